' Checks a quantity entered on the picking screen against the ordered quantity and, in amend and
' delete modes, passes it on to PkItemAmd. ChkQtyOLD first turns the six boxes Text10 to Text15
' into numeric strings, then works out QTYCHK and QTYCHK2 for the mode in Para2. It then reads the
' current record from Rs5 and compares the sum of the BQ fields plus QTYCHK with that record's
' QTY. The inputs arrive through shared form state: Para2, Para, OPKTQ, RECN and Rs5.
Imports ADODB
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic

Imports System.Data.OleDb
Imports System.Windows.Forms
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Public Sub ChkQtyOLD()
        Dim I As Integer
        ' Blank or non-numeric boxes become "0" and numeric ones are rewritten through CDbl, so "
        ' 5" becomes "5". The numeric comparisons and arithmetic below rely on this step.
        For I = 0 To 5
            If Trim(PanelRs1Pk.Controls("Text1" & CStr(I)).Text) <> "" Then
                If IsNumeric(PanelRs1Pk.Controls("Text1" & CStr(I)).Text) = False Then
                    PanelRs1Pk.Controls("Text1" & CStr(I)).Text = CStr(0)
                Else
                    PanelRs1Pk.Controls("Text1" & CStr(I)).Text = CStr(CDbl(PanelRs1Pk.Controls("Text1" & CStr(I)).Text))
                End If
            Else
                PanelRs1Pk.Controls("Text1" & CStr(I)).Text = CStr(0)
            End If
        Next I
        ' A nonzero Text11 marks a range, so the quantity is the number of items from Text10 to
        ' Text11 inclusive times Text12. For example, 3, 7 and 20 give (7 - 3 + 1) * 20 = 100.
        ' When Text11 is zero, Text12 alone is used.
        If Para2 = "AD" Or Para = "PKAD" Then    '揀貨 單據數量需加總
            If Text11.Text <> 0 Then
                QTYCHK = (Text11.Text - Text10.Text + 1) * Text12.Text
                QTYCHK2 = (Text11.Text - Text10.Text + 1) * Text12.Text
            Else
                QTYCHK = Text12.Text
                QTYCHK2 = Text12.Text
            End If
        End If
        '出貨
        If Para2 = "AM" Then
            If Text11.Text <> 0 Then
                ' QTYCHK takes OPKTQ off the total, so it holds only the difference from OPKTQ.
                ' QTYCHK2 keeps the full total.
                QTYCHK = ((Text11.Text - Text10.Text + 1) * Text12.Text) - OPKTQ
                QTYCHK2 = (Text11.Text - Text10.Text + 1) * Text12.Text
            Else
                QTYCHK = Text12.Text - OPKTQ
                QTYCHK2 = Text12.Text
            End If
        End If
        ' Both branches are the same, so in delete mode QTYCHK is always -OPKTQ and QTYCHK2 is 0.
        If Para2 = "DL" Then
            If Text11.Text <> 0 Then
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            Else
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            End If
        End If
        If Para2 = "AD" Or Para2 = "IN" Then
            If Text11.Text <> 0 Then
                QTYCHK = (Text11.Text - Text10.Text + 1) * Text12.Text
                QTYCHK2 = (Text11.Text - Text10.Text + 1) * Text12.Text
            Else
                QTYCHK = Text12.Text
                QTYCHK2 = Text12.Text
            End If
        End If
        Dim BQA As Double
        ' Requery refreshes Rs5 before Seek places it on the record whose ITMREC index matches
        ' RECN.
        If RECN <> 0 Then
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN))
            ' BQA is the sum of the ten BQ fields and forms the base that QTYCHK is added to.
            BQA = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            ' Each of the four quantity fields that is null is set to 0 and saved on its own.
            ' Later code can then read them as numbers, for example TSHQTY in the messages below.
            If IsDBNull(Rs5.Fields("PSHQTY").Value) = True Then
                Rs5.Fields("PSHQTY").Value = 0
                Rs5.Update()
            Else
            End If
            If IsDBNull(Rs5.Fields("TSHQTY").Value) = True Then
                Rs5.Fields("TSHQTY").Value = 0
                Rs5.Update()
            End If
            If IsDBNull(Rs5.Fields("TARQTY").Value) = True Then
                Rs5.Fields("TARQTY").Value = 0
                Rs5.Update()
            End If
            If IsDBNull(Rs5.Fields("PARQTY").Value) = True Then
                Rs5.Fields("PARQTY").Value = 0
                Rs5.Update()
            End If
        Else
            BQA = 0
        End If
        If Para2 = "AD" Then
            If Text12.Text = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                Else
                End If
            ElseIf (BQA + QTYCHK) > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + (QTYCHK))
                If Para2 = "IN" Then
                Else
                End If
            Else
            End If
        End If
        ' In amend and delete modes, PkItemAmd runs only when BQA plus QTYCHK does not exceed QTY.
        ' In AD and IN modes, a failed check only shows a message.
        If Para2 = "AM" Then
            If (BQA + QTYCHK) > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + (QTYCHK))
            Else
                PkItemAmd()
            End If
        End If
        If Para2 = "DL" Then
            If (BQA + QTYCHK) > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + (QTYCHK))
            Else
                PkItemAmd()
            End If
        End If

        If Para2 = "IN" Then
            If Text12.Text = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                Else
                End If
            ElseIf (BQA + QTYCHK) > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + (QTYCHK))
                If Para2 = "IN" Then
                Else
                End If
            Else
            End If
        End If
    End Sub

End Class
