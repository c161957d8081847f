' Handles keyboard lookups and focus movement on the ExpOdrPrt form. The six TxtNbr boxes share
' one KeyDown handler. Depending on Para, TxtR1Show and the counter T1, it seeks the typed key in
' Rs2 or Rs1. It stores the matched key in PageBeginItem, and for factory lookups the record in
' PageBgnRec, then clears DGd1 and calls PiQtRcdShow or PiItemShow to redraw from that start. The
' Text10–Text14 boxes use T1 as the index of the focused box: clicks set it, and their KeyDown
' handler moves it. Because T1 is shared, clicking Text14 makes Enter in any TxtNbr box run the
' TxtNbr4 lookup.
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key the redrawn page starts from; when a lookup finds nothing it keeps its prior value, so
    ''' the list redraws from the old start.
    ''' </summary>
    Private PageBeginItem As String
    ''' <summary>
    ''' ITMREC of the start row; only factory (FCTY) lookups update it, while numeric ITMREC lookups
    ''' leave it as it was.
    ''' </summary>
    Private PageBgnRec As Double

    ''' <summary>
    ''' Handles Enter, and PageDown for the item list, in the TxtNbr boxes. Each lookup picks where
    ''' the redrawn page starts: an exact key match, else the record after the nearest lower key,
    ''' else the nearest higher key. If none of these is found, a numbered warning
    ''' is shown and the previous start point is kept.
    ''' </summary>
    Private Sub TxtNbr0_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr5.KeyDown, TxtNbr4.KeyDown, TxtNbr3.KeyDown, TxtNbr2.KeyDown, TxtNbr1.KeyDown, TxtNbr0.KeyDown
        T1 = T1
        ' The order lookup runs only in these three Para modes and only for Enter (KeyCode 13);
        ' PageDown does nothing here.
        If Para = "ODPRNT" Or Para = "FALST" Or Para = "ODCHOP" Then
            If e.KeyCode = 13 Then
                ' T1, not sender, decides which box is read: since all six TxtNbr boxes share this
                ' handler, any of them uses TxtNbr4's text when T1 is 4.
                If T1 = 4 Then
                    ' Blank input skips both the lookup and the redraw.
                    If Not Trim(TxtNbr4.Text) = "" Then
                        ' Each attempt refreshes Rs2 and re-selects the PINUMBER index before
                        ' seeking, so each seek mode starts from a fresh recordset rather than the
                        ' failed position.
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Trim(TxtNbr4.Text), 1)
                        If Not Rs2.EOF Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                        Else
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            ' First fallback: the nearest key below the text, then one step
                            ' forward; e.g. typing A150 between stored A100 and A200 lands on
                            ' A100, and MoveNext yields A200.
                            Rs2.Seek(Trim(TxtNbr4.Text), 16)
                            If Not Rs2.EOF Then
                                Rs2.MoveNext()
                                If Not Rs2.EOF Then
                                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If

                            Else
                                ' Last fallback, reached only when no lower key exists: the
                                ' nearest key at or above the text.
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(TxtNbr4.Text), 4)
                                If Not Rs2.EOF Then
                                    If Not Rs2.BOF Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    ' PageBeginItem is not assigned here, so the page redraws from
                                    ' the previous start.
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If
                        ' The grid is cleared and redrawn after every non-blank Enter, including
                        ' after a warning.
                        DGd1.Rows.Clear()
                        PiQtRcdShow()
                    End If
                End If
            End If
        End If

        ' Item-list lookup: accepts Enter or PageDown (34), and acts only when T1 is 5.
        If TxtR1Show = "ODITEM" Then
            If e.KeyCode = 13 Or e.KeyCode = 34 Then
                If T1 = 5 Then
                    If Not Trim(TxtNbr5.Text) = "" Then
                        ' Rs1's current index chooses the search: FCTY means a factory-code
                        ' search, and any other index falls to the numeric ITMREC search below.
                        If Rs1.Index = "FCTY" Then
                            Rs1.Requery()
                            Rs1.Index = "FCTY"
                            Rs1.Seek(Trim(TxtNbr5.Text), 1)
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("FCTY").Value
                                PageBgnRec = Rs1.Fields("ITMREC").Value
                            Else
                                Rs1.Requery()
                                Rs1.Index = "FCTY"
                                ' Same three-step order as the Rs2 lookup, but each hit also
                                ' carries the row's ITMREC into PageBgnRec.
                                Rs1.Seek(Trim(TxtNbr5.Text), 16)
                                If Not Rs1.EOF Then
                                    Rs1.MoveNext()
                                    If Not Rs1.EOF Then
                                        PageBeginItem = Rs1.Fields("FCTY").Value
                                        PageBgnRec = Rs1.Fields("ITMREC").Value
                                    Else
                                        MsgBox("找不到此種系列的工廠 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                        PageBgnRec = PageBgnRec
                                    End If
                                Else
                                    Rs1.Requery()
                                    Rs1.Index = "FCTY"
                                    Rs1.Seek(Trim(TxtNbr5.Text), 4)
                                    If Not Rs1.EOF Then
                                        If Not Rs1.BOF Then
                                            PageBeginItem = Rs1.Fields("FCTY").Value
                                            PageBgnRec = Rs1.Fields("ITMREC").Value
                                        Else
                                            MsgBox("找不到此種系列的工廠 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                            PageBgnRec = PageBgnRec
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的工廠 [1] ! 請再試別的 !! ")
                                    End If
                                End If
                            End If
                            ' Redraw runs whether or not a factory was found.
                            DGd1.Rows.Clear()
                            PiItemShow()
                        Else
                            ' ITMREC is sought as a Double, so the text must pass IsNumeric before
                            ' CDbl; otherwise a warning shows and the list redraws from the
                            ' unchanged start.
                            If IsNumeric(TxtNbr5.Text) Then
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(CDbl(TxtNbr5.Text), 1)
                                If Not Rs1.EOF Then
                                    ' PageBeginItem is a String and receives the numeric ITMREC by
                                    ' implicit conversion; this path never touches PageBgnRec.
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                Else
                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.Seek(CDbl(TxtNbr5.Text), 16)
                                    If Not Rs1.EOF Then
                                        Rs1.MoveNext()
                                        If Not Rs1.EOF Then
                                            PageBeginItem = Rs1.Fields("ITMREC").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        Rs1.Requery()
                                        Rs1.Index = "ITMREC"
                                        Rs1.Seek(CDbl(TxtNbr5.Text), 4)
                                        If Not Rs1.EOF Then
                                            If Not Rs1.BOF Then
                                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                            Else
                                                MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                                PageBeginItem = PageBeginItem
                                            End If
                                        Else
                                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                        End If
                                    End If
                                End If
                                DGd1.Rows.Clear()
                                PiItemShow()
                            Else
                                MsgBox("請輸數字 !!!")
                                PageBeginItem = PageBeginItem
                                DGd1.Rows.Clear()
                                PiItemShow()
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each Text1n click stores n in T1, the index that the arrow and Enter navigation below starts
    ''' from.
    ''' </summary>
    Private Sub Text10_Click(sender As Object, e As System.EventArgs) Handles Text10.Click
        T1 = 0
    End Sub
    Private Sub Text11_Click(sender As Object, e As System.EventArgs) Handles Text11.Click
        T1 = 1
    End Sub
    Private Sub Text12_Click(sender As Object, e As System.EventArgs) Handles Text12.Click
        T1 = 2
    End Sub
    Private Sub Text13_Click(sender As Object, e As System.EventArgs) Handles Text13.Click
        T1 = 3
    End Sub
    Private Sub Text14_Click(sender As Object, e As System.EventArgs) Handles Text14.Click
        T1 = 4
    End Sub
    Private Sub Text10_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text14.KeyDown, Text13.KeyDown, Text12.KeyDown, Text11.KeyDown, Text10.KeyDown
        T1 = T1
        If Para = "ODAD" Or Para = "ODAM" Then
        End If
        ' KeyDown fires before the key's character is inserted, so this checks Text10 as it stood;
        ' a non-numeric, non-blank value is wiped on the next key pressed while T1 is 0.
        If T1 = 0 Then
            If Not IsNumeric(Text10.Text) And Trim(Text10.Text) <> "" Then
                Text10.Text = ""
                MsgBox("上一個欄位要輸數字, 要不然就空白, 請重輸 !!!")
            End If
        End If
        ' Up arrow (38) moves to the previous box; from Text10 focus stays there.
        If e.KeyCode = 38 Then
            If T1 > 0 Then
                ' Boxes are found by the name "Text1" plus the index in Me.Controls, which holds
                ' only the form's direct children; a box placed inside a container would come back
                ' as Nothing, and Focus would throw.
                CType(Me.Controls("Text1" & (T1 - 1).ToString), TextBox).Focus()
                T1 = T1 - 1
            Else
                Text10.Focus()
            End If
        End If
        ' Down arrow (40) moves forward but stops at Text14: with T1 at 4 it stays 4.
        If e.KeyCode = 40 Then
            If T1 < 4 Then
                CType(Me.Controls("Text1" & (T1 + 1).ToString), TextBox).Focus()
                T1 = T1 + 1
            Else
                Text14.Focus()
                T1 = 4
            End If
        End If
        ' Enter also moves forward but wraps: from Text14 (T1 4) it returns to Text10 and resets
        ' T1 to 0.
        If e.KeyCode = 13 Then
            If T1 < 4 Then
                CType(Me.Controls("Text1" & (T1 + 1).ToString), TextBox).Focus()
                T1 = T1 + 1
            Else
                If T1 = 4 Then
                    Text10.Focus()
                    T1 = 0
                End If
            End If
        End If
        If e.KeyCode = 34 Then
        End If
    End Sub
End Class
