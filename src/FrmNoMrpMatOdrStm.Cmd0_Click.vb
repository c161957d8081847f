' Handles clicks on the Cmd0 button array, picking an action by the clicked button's TabIndex. It
' acts only when Para is "ODAM". When CloseA is "N", buttons 0 to 3 set the matching Para2 and
' OperMode codes and hand off to LOdrQtNbrAdd or LodrQtItemShow, and button 4 prints through
' LqtPrt. For any other CloseA value, only printing is offered. Every branch works on the shared
' Rs1 recordset cursor and form-level mode fields.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Private Sub Cmd0_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Cmd0_Button As Object
        Dim i As Integer
        ' TabIndex is reset to each button's array position on every click, so the checks below
        ' map the sender back to its index; Cmd0(3) always reads 3.
        For i = 0 To 5
            Cmd0(i).TabIndex = i
        Next i
        Cmd0_Button = sender
        If Para = "ODAM" Or Para = "ODAM" Then
            ' Any other CloseA value only allows printing, in the Else branch.
            If CloseA = "N" Then
                If Cmd0_Button.Tabindex = 0 Then
                    Para2 = "AD"
                    OperMode = "AD"
                    ControlHide()
                    ControlHide2()
                    ' MAMT becomes the sum of BEODRQ times SCST over every Rs1 row; rows (2, 10)
                    ' and (3, 5) give 45, and an empty recordset leaves 0.
                    MAMT = 0
                    MMM = 0

                    If Rs1.RecordCount > 0 Then
                        Rs1.MoveFirst()
                        Do While Not Rs1.EOF
                            MAMT = MAMT + (Rs1.Fields("BEODRQ").Value * Rs1.Fields("SCST").Value)
                            MMM = MMM
                            Rs1.MoveNext()
                        Loop
                    End If
                    ' The summing loop leaves the cursor at EOF, so Rs1 is refreshed, given the
                    ' ITMREC index and moved to its last record before LOdrQtNbrAdd runs.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()

                    LOdrQtNbrAdd()
                End If

                If Cmd0_Button.Tabindex = 1 Then
                    Para2 = "AM"
                    OperMode = "AM"
                    BeginShow = "Y"
                    ShowColum = 9
                    LodrQtItemShow()
                End If

                If Cmd0_Button.Tabindex = 2 Then
                    VOTP1 = ""
                    ' The scan stops at the first row whose BQ01 or BQ02 is positive, which marks
                    ' the order as having shipped goods.
                    If Rs1.RecordCount > 0 Then Rs1.MoveFirst()
                    Do While Not Rs1.EOF
                        If Rs1.Fields("BQ01").Value > 0 Or Rs1.Fields("BQ02").Value > 0 Then
                            VOTP1 = "NOTZERO"
                            Exit Do
                        End If

                        Rs1.MoveNext()
                    Loop

                    ' A shipped order cannot have items deleted, so the mode falls back to "AM"
                    ' after the warning.
                    If VOTP1 = "NOTZERO" Then
                        MsgBox("此張訂單已經有出過貨了 !!  不能刪項了 !!")
                        Para2 = "AM"
                        OperMode = "AM"
                        BeginShow = "Y"
                        ShowColum = 9
                    Else
                        Para2 = "DL"
                        OperMode = "DL"
                        BeginShow = "Y"
                        ShowColum = 9
                    End If
                    LodrQtItemShow()
                End If

                If Cmd0_Button.Tabindex = 3 Then
                    VOTP1 = ""
                    If Rs1.RecordCount > 0 Then Rs1.MoveFirst()
                    Do While Not Rs1.EOF
                        If Rs1.Fields("BQ01").Value > 0 Or Rs1.Fields("BQ02").Value > 0 Then
                            VOTP1 = "NOTZERO"
                            Exit Do
                        End If

                        Rs1.MoveNext()
                    Loop

                    ' Inserting items is refused the same way, falling back to "AM" instead of
                    ' "IN".
                    If VOTP1 = "NOTZERO" Then
                        MsgBox("此張訂單已經有出過貨了 !!  不能插項了 !!")
                        Para2 = "AM"
                        OperMode = "AM"
                        BeginShow = "Y"
                        ShowColum = 9
                    Else
                        Para2 = "IN"
                        OperMode = "IN"
                        BeginShow = "Y"
                        ShowColum = 9
                    End If
                    LodrQtItemShow()
                End If
                If Cmd0_Button.Tabindex = 4 Then
                    ' FSTPRT is set to "Y" before each LqtPrt call.
                    FSTPRT = "Y"
                    LqtPrt()
                End If
                If Cmd0_Button.Tabindex = 5 Then
                End If


            Else
                If Cmd0_Button.Tabindex = 4 Then
                    FSTPRT = "Y"
                    LqtPrt()
                End If
            End If
        End If
    End Sub

End Class
