' Handles keyboard movement and record lookups across six numbered text boxes on a form, with
' behaviour set by the shared mode values Para and Para2. The click handlers store the active box
' index in T1, and the shared KeyDown handler reads T1 to choose what to do. Arrow and Enter keys
' either move focus among boxes 0 to 3, or Enter in box 4 or 5 looks up a record by key. A lookup
' stores its starting key in PageBeginItem and passes control to PiQtRcdShow, PkItemChoose or
' PiNbrChs. PageDown on empty boxes either leaves the form, releasing recordsets Rs1 to Rs4, or
' switches to the AM mode.
Imports ADODB
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid is cleared before the list is shown again when TutorStatus is Y or X.
    ''' </summary>
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' PageBeginItem holds the key found by the last lookup, and a failed lookup leaves its
    ''' previous value in place. ScreenTurns is set to "1" when PageDown is pressed while any of
    ''' boxes 0 to 3 holds text.
    ''' </summary>
    Dim PageBeginItem, ScreenTurns As String
    ''' <summary>
    ''' Holds the ITMREC value of the record found in insert mode, so it can be compared with the
    ''' recordset's record count.
    ''' </summary>
    Dim InsertRec As Double

    ''' <summary>
    ''' Each click handler sets T1 to its own box index so the KeyDown handler knows which box is
    ''' active. Focus reached by Tab or by code does not pass through these handlers, so only the
    ''' KeyDown moves below and these clicks keep T1 current.
    ''' </summary>
    Private Sub TxtNbr0_Click(sender As Object, e As EventArgs) Handles TxtNbr0.Click

        T1 = 0

    End Sub

    Private Sub TxtNbr1_Click(sender As Object, e As EventArgs) Handles TxtNbr1.Click

        T1 = 1

    End Sub

    Private Sub TxtNbr2_Click(sender As Object, e As EventArgs) Handles TxtNbr2.Click

        T1 = 2

    End Sub

    Private Sub TxtNbr3_Click(sender As Object, e As EventArgs) Handles TxtNbr3.Click

        T1 = 3

    End Sub

    Private Sub TxtNbr4_Click(sender As Object, e As EventArgs) Handles TxtNbr4.Click

        T1 = 4

    End Sub

    Private Sub TxtNbr5_Click(sender As Object, e As EventArgs) Handles TxtNbr5.Click

        T1 = 5

    End Sub

    Private Sub TxtNbr0_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtNbr5.KeyDown, TxtNbr4.KeyDown, TxtNbr3.KeyDown, TxtNbr2.KeyDown, TxtNbr1.KeyDown, TxtNbr0.KeyDown

        T1 = T1

        ' Keys are ignored entirely outside these four modes.
        If Para = "PKAD" Or Para = "QTAD" Or Para = "PKAM" Or Para = "QTAM" Then

            ' In the plain entry modes only boxes 0 to 3 take part in navigation. The AM, DL, IN,
            ' PR and ODQTRCD modes use boxes 4 and 5 as lookup fields instead.
            If Not Para2 = "AM" And Not Para2 = "DL" And Not Para2 = "IN" And Not Para2 = "PR" And Not Para2 = "ODQTRCD" Then

                If e.KeyCode = Keys.Up Then

                    ' Up from box 0 keeps focus on box 0 rather than wrapping.
                    If T1 > 0 Then
                        Me.Controls("TxtNbr" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If

                End If

                If e.KeyCode = Keys.Down Then

                    ' Down wraps from box 3 back to box 0, so with T1 = 3 focus goes to TxtNbr0
                    ' and T1 becomes 0.
                    If T1 < 3 Then
                        Me.Controls("TxtNbr" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TxtNbr0.Focus()
                        T1 = 0
                    End If

                End If

                If e.KeyCode = Keys.Enter Then

                    ' Enter moves forward the same way as Down for boxes 0 to 2.
                    If T1 < 3 Then
                        Me.Controls("TxtNbr" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else

                        If T1 = 1 Then
                            TxtNbr0.Focus()
                            T1 = 0
                        End If

                    End If

                End If

            Else

                If e.KeyCode = Keys.Enter Then           '在輸入儲別

                    If T1 = 4 Then                       '在輸入儲別 Enter

                        ' A blank key is ignored, so no lookup or redisplay happens.
                        If Not Trim(TxtNbr4.Text) = "" Then

                            ' Requery runs before every Seek so the search sees current data and
                            ' starts fresh after an earlier seek left the cursor at EOF. The Index
                            ' must be set before Seek can be used.
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)

                            If Not Rs2.EOF Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                            Else

                                ' With no exact match, the code seeks the nearest key at or before
                                ' the typed value and then steps forward to the next one. Example:
                                ' with keys A100 and A110, typing A105 lands on A100, and MoveNext
                                ' gives PageBeginItem = A110.
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)

                                If Not Rs2.EOF Then

                                    Rs2.MoveNext()

                                    If Not Rs2.EOF Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        ' This is reached when the typed value comes after every
                                        ' key, because MoveNext runs off the end. PageBeginItem
                                        ' keeps its old value.
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If

                                Else

                                    ' This is reached when no key lies at or before the typed
                                    ' value. For a value below the first key, the seek lands on
                                    ' the first record, and MovePrevious then reaches BOF, so
                                    ' message [3] is shown.
                                    Rs2.Requery()
                                    Rs2.Index = "PINUMBER"
                                    Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)

                                    If Not Rs2.EOF Then

                                        Rs2.MovePrevious()

                                        If Not Rs2.BOF Then
                                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If

                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If

                                End If

                            End If

                            ' In these tutor states, T1 is reset and the grid is emptied before
                            ' PiQtRcdShow redraws it. Otherwise PiQtRcdShow runs on the existing
                            ' grid.
                            If TutorStatus = "Y" Or TutorStatus = "X" Then
                                T1 = 0
                                ShowOrNo01 = "2"
                                DGd1.Rows.Clear()
                                PiQtRcdShow()
                            Else
                                PiQtRcdShow()
                            End If

                        End If

                    End If

                    If T1 = 5 Then

                        If Not Trim(TxtNbr5.Text) = "" Then

                            ' Insert mode accepts only an exact ITMREC match; there is no
                            ' nearest-key fallback here.
                            If Para2 = "IN" Then

                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)

                                If Not Rs1.EOF Then

                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                    InsertRec = Rs1.Fields("ITMREC").Value
                                    PKREC = Rs1.Fields("ITMREC").Value
                                    ' A blank NMK goes to number selection. A non-blank NMK sets
                                    ' Para3 to "IN" and returns to item choice.
                                    InsertType = Trim(Rs1.Fields("NMK").Value)

                                    If InsertType = "" Then

                                        ' When the matched ITMREC equals the record count, the
                                        ' user is told to use add mode instead, and item choice is
                                        ' shown again.
                                        If InsertRec = Rs1.RecordCount Then
                                            MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                                            PageBeginItem = PageBeginItem
                                            PkItemChoose()
                                        Else
                                            PiNbrChs()
                                        End If

                                    Else
                                        Para3 = "IN"
                                        PageBeginItem = PageBeginItem
                                        PkItemChoose()
                                    End If

                                Else

                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                    PkItemChoose()

                                End If

                            Else

                                ' Other lookup modes use the same nearest-key search as box 4, but
                                ' on ITMREC in Rs1. PkItemChoose is called afterwards whether or
                                ' not a key was found.
                                Rs1.Requery()
                                Rs1.Index = "ITMREC"
                                Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)

                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("ITMREC").Value
                                Else

                                    Rs1.Requery()
                                    Rs1.Index = "ITMREC"
                                    Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekBeforeEQ)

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
                                        Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekAfterEQ)

                                        If Not Rs1.EOF Then

                                            Rs1.MovePrevious()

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

                                PkItemChoose()

                            End If

                        End If

                    End If

                End If

                ' F1 attaches help text only while box 4 is active.
                If e.KeyCode = Keys.F1 Then

                    If T1 = 4 Then
                        TxtNbrHelp()
                    End If

                End If

            End If

            ' This PageDown check sits outside the Para2 test, so it applies in every Para2 mode
            ' for PKAD and QTAD.
            If Para = "PKAD" Or Para = "QTAD" Then

                If e.KeyCode = Keys.Next Then

                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                        ' Connections are closed only when GoVer is neither LOCAL nor AZURE. Each
                        ' RsOp flag is set to "N" to record that its recordset is now closed
                        ' before the form closes and EXPALL is shown.
                        Rs1.Close() : If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then Conn1.Close()
                        RsOp1 = "N"
                        Rs2.Close() : If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then Conn2.Close()
                        RsOp2 = "N"
                        Rs3.Close() : If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then Conn3.Close()
                        RsOp3 = "N"
                        Rs4.Close() : If Not GoVer = "LOCAL" And Not GoVer = "AZURE" Then Conn4.Close()
                        RsOp4 = "N"
                        CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        ScreenTurns = "1"
                    End If

                End If

            End If

            ' In PKAM or QTAM with Para2 set to AD or IN, PageDown on empty boxes 0 to 3 switches
            ' both Para2 and OperMode to AM. This does not happen while box 5 is active.
            If Para = "PKAM" Or Para = "QTAM" Then

                If Para2 = "AD" Or Para2 = "IN" Then

                    If Not T1 = 5 Then

                        If e.KeyCode = Keys.Next Then

                            If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then
                                Para2 = "AM"
                                OperMode = "AM"
                                PkItemChoose()
                            Else
                                ScreenTurns = "1"
                            End If

                        End If

                    End If

                Else

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sets the help text on TxtNbr4 through HelpProvider1, but only when T1 is 4. The provider
    ''' displays the text when help is requested on that box.
    ''' </summary>
    Sub TxtNbrHelp() '說明 ( 搜尋鍵只能拿來當成功能表 )

        If T1 = 4 Then
            HelpProvider1.SetHelpString(TxtNbr4, "1. 每個系統都有提供搜尋鍵以方便使用者輸入快速找到所需要的資料 ! 這沒有甚麼了不起 !" & vbCrLf & vbCrLf _
                                                 & "2. 當資料筆數少的時候也都生龍活虎, 速度飛快 ! 但當資料筆數越來越大的時候就會不一樣了 ! 一般系統光是要將上萬筆" & vbCrLf _
                                                 & "    甚至幾十萬筆的資料調出來就要花費好多時間了 ! " & vbCrLf & vbCrLf _
                                                 & "3. 問題就是調出資料的方式. 跟系統的畫面美醜無關 ! 跟電腦的快慢也沒有很大的關係 !" & vbCrLf _
                                                 & "   本系提供的搜尋方式, 即使資料筆數多到幾百萬筆, 也不會慢 !! " & vbCrLf & vbCrLf _
                                                 & "4. 可惜的是您要花好幾年的時間才能證明我們所說的是真的 !!" & vbCrLf)
        End If

    End Sub

End Class
