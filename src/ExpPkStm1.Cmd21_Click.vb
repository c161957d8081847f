' Handles one button click on the packing form. It either adds item rows, or checks carton and
' quantity entries and then amends or deletes them. The choice depends on the ProSinMdl01 mode
' strings Para and Para2 and on the form's InsertType, TXT1SHOW, Opt7True and Opt8True strings.
' The add path runs when Para is "PKAD" or Para2 is "IN" or "AD". It calls PkItemAddForParts or
' PkItemAdd with Text1ReShow, or it checks Text10 (start carton), Text11 (end carton) and Text12
' (quantity) before ChkQty. The "PKAM" path can add parts rows, then goes through ChkQty,
' PkAmItemSeek or PkItemAmd.
Imports ADODB
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Value written back into TxtNbr0 before PkAmItemSeek is called again after a rejected amend
    ''' entry; it is declared as Object, so the assignment converts it to text.
    ''' </summary>
    Dim PKREC As Object
    ''' <summary>
    ''' Picks the add or amend action from the mode strings and checks the entries; each failed
    ''' check only shows a message box, and the click then ends without calling ChkQty, PkItemAdd or
    ''' PkItemAmd.
    ''' </summary>
    Private Sub Cmd21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd21.Click

        ' Or does not short-circuit in VB, so all three comparisons are evaluated, and any one
        ' that is true enters the add path.
        If ProSinMdl01.Para = "PKAD" Or ProSinMdl01.Para2 = "IN" Or ProSinMdl01.Para2 = "AD" Then
            If InsertType = "Y" Then
                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        ' When all ten boxes from Text18 to Text117 are blank after trimming,
                        ' Opt8True is set to "N" before the add, so a later click with the same
                        ' flags skips this add; when any box has text, Opt8True stays "Y" and
                        ' Text1ReShow follows the add.
                        If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                            If Opt8True = "Y" Then
                                Opt8True = "N"
                                PkItemAddForParts()
                            End If
                        Else
                            If Opt8True = "Y" Then
                                PkItemAddForParts()
                                Text1ReShow()
                            End If
                        End If
                    End If
                End If
            Else
                If TXT1SHOW = "2" Then
                    If Opt7True = "Y" Then
                        If Opt7True = "Y" Then
                            ' With both Opt7True and Opt8True at "Y", PkItemAdd runs once here and
                            ' again in the Opt8True block below, so one click can call it twice.
                            Call PkItemAdd()
                        End If
                    End If
                    If Opt8True = "Y" Then
                        If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                            If Opt8True = "Y" Then
                                Opt8True = "N"
                                PkItemAdd()
                            End If
                        Else
                            If Opt8True = "Y" Then
                                If ProSinMdl01.NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
                                End If
                                PkItemAdd()
                                Text1ReShow()
                            End If
                        End If
                    End If
                Else
                    ' Non-numeric or blank entries become 0, so the comparisons and CDbl calls
                    ' below can convert the text to a number, and a 0 end carton means none was
                    ' entered. Example: Text10 "5", Text11 blank, OptItem0 checked; Text11 becomes
                    ' 0, the end-carton test is skipped, and ChkQty runs if Text12 is 0 or more.
                    If IsNumeric(Text10.Text) = False Then
                        Text10.Text = 0
                    End If
                    If IsNumeric(Text11.Text) = False Then
                        Text11.Text = 0
                    End If
                    If IsNumeric(Text12.Text) = False Then
                        Text12.Text = 0
                    End If
                    ' Only OptItem4 needs both a start and an end carton, with start <= end.
                    ' OptItem0 and OptItem1 need a start carton. OptItem0 to OptItem3 check the end
                    ' carton only when one is given. The other options check only the quantity.
                    If OptItem4.Checked = True Then
                        ' These comparisons convert the box text to a number implicitly, and they
                        ' cannot fail here because all three boxes were made numeric above.
                        If Text10.Text > 0 Then
                            If Text11.Text > 0 Then
                                If CDbl(Text10.Text) <= CDbl(Text11.Text) Then
                                    If Text12.Text >= 0 Then
                                        ChkQty()
                                    Else
                                        MsgBox("數量不能小於0")
                                    End If
                                Else
                                    MsgBox("起始箱數沒有小等於於結束箱數")
                                End If
                            Else
                                MsgBox("結束箱數為負數或0")
                            End If
                        Else
                            MsgBox("起始箱數為負數或0")
                        End If
                    Else
                        ' The option checks below are separate If blocks, not ElseIf, so if more
                        ' than one option were checked, each one would run its own checks and its
                        ' own ChkQty.
                        If OptItem0.Checked = True Then
                            If Text10.Text > 0 Then
                                If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                    MsgBox("起始箱數沒有小等於於結束箱數")
                                ElseIf Text12.Text >= 0 Then
                                    ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If
                            Else
                                MsgBox("起始箱數為負數或0")
                            End If
                        End If
                        If OptItem1.Checked = True Then
                            If Text10.Text > 0 Then
                                If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                    MsgBox("起始箱數沒有小等於於結束箱數")
                                ElseIf Text12.Text >= 0 Then
                                    ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If
                            Else
                                MsgBox("起始箱數為負數或0")
                            End If
                        End If
                        If OptItem2.Checked = True Then
                            ' On their own, OptItem2 and OptItem3 need no start carton, but once
                            ' an end carton is given, the start must be above 0 and not exceed it.
                            ' Example: Text10 0 with Text11 4 gives the order message, while
                            ' Text10 0 with Text11 0 goes on to the quantity check.
                            If CDbl(Text11.Text) <> 0 And (CDbl(Text10.Text) <= 0 Or CDbl(Text11.Text) < CDbl(Text10.Text)) Then
                                MsgBox("起始箱數沒有小等於於結束箱數")
                            ElseIf Text12.Text >= 0 Then
                                ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        End If
                        If OptItem3.Checked = True Then
                            If CDbl(Text11.Text) <> 0 And (CDbl(Text10.Text) <= 0 Or CDbl(Text11.Text) < CDbl(Text10.Text)) Then
                                MsgBox("起始箱數沒有小等於於結束箱數")
                            ElseIf Text12.Text >= 0 Then
                                ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        End If
                        If OptItem5.Checked = True Or OptItem6.Checked = True Or OptItem7.Checked = True Or OptItem8.Checked = True Then
                            If Text12.Text >= 0 Then
                                ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' This block is tested separately from the add block above; the parts add is skipped
        ' here when Para2 is "IN" or "AD", as the add block has already made it.
        If ProSinMdl01.Para = "PKAM" Then
            If InsertType = "Y" And Not (ProSinMdl01.Para2 = "IN" Or ProSinMdl01.Para2 = "AD") Then
                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                            If Opt8True = "Y" Then
                                Opt8True = "N"
                                PkItemAddForParts()
                            End If
                        Else
                            If Opt8True = "Y" Then
                                PkItemAddForParts()
                                Text1ReShow()
                            End If
                        End If
                    End If
                End If
            End If
            If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "DL" Then
                If ProSinMdl01.Para2 = "DL" Then
                    ' For a delete, Text12 is enabled and focused before the checks below.
                    Text12.Enabled = True
                    Text12.Focus()
                End If
                ' An empty ExpTableStru.PINO skips all entry checks and goes straight to
                ' PkItemAmd, for both AM and DL.
                If ExpTableStru.PINO <> "" Then
                    If ProSinMdl01.Para2 = "AM" Then
                        ' Unlike the add path, non-numeric entries are rejected rather than set to
                        ' 0. This test comes first because the CDbl calls after it would fail on
                        ' non-numeric text. Each rejection puts PKREC back in TxtNbr0 and calls
                        ' PkAmItemSeek, then ends the click without ChkQty.
                        If Not IsNumeric(Text10.Text) Or Not IsNumeric(Text11.Text) Or Not IsNumeric(Text12.Text) Then
                            MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                            TxtNbr0.Text = PKREC
                            Call PkAmItemSeek()
                        Else
                            If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                                TxtNbr0.Text = PKREC
                                Call PkAmItemSeek()
                            Else
                                If CDbl(Text10.Text) < 0 Or CDbl(Text11.Text) < 0 Or CDbl(Text12.Text) < 0 Then
                                    MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                                    TxtNbr0.Text = PKREC
                                    Call PkAmItemSeek()
                                Else
                                    ' Example: Text10 0, Text11 3, Text12 10 passes the order and
                                    ' sign checks, since end 3 is not below start 0. It is stopped
                                    ' here because a nonzero end carton needs a start above 0.
                                    If CDbl(Text11.Text) <> 0 And CDbl(Text10.Text) <= 0 Then
                                        MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                                        TxtNbr0.Text = PKREC
                                        Call PkAmItemSeek()
                                    Else
                                        Call ChkQty()
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' DL with PINO set goes to ChkQty without checking the carton or quantity
                        ' boxes.
                        Call ChkQty()
                    End If
                Else
                    Call PkItemAmd()
                End If
            End If
        End If

    End Sub

End Class
