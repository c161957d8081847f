' Lays out and drives two screens of the ExpPiQtPrt form, with every position and size scaled by
' ScrRate vertically and ScrRate2 horizontally. PiQtEnqEmail walks the Rs19 rows from the first.
' For each row whose PRTMK is set, it shows that row's code, name, address, phone, fax and e-mail
' in Text61 to Text64, clears the mark and writes the row back. It then shows CmdEnd as the finish
' button. SppPrtKind places the option frames and buttons, adding a height box and a sort-order
' frame when MAUT is "3" or "4". Both methods start with ControlHide, then make visible the
' controls they need and read the shared values MAUT, MDCI, MFA and CC.
Imports ADODB

Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds OptIndex0 and OptIndex1, which SppPrtKind shows only when MAUT is "3" or "4" and looks
    ''' up by the name "Optindex" plus an index.
    ''' </summary>
    Friend WithEvents FramIndex As System.Windows.Forms.GroupBox
    Friend WithEvents OptIndex1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptIndex0 As System.Windows.Forms.RadioButton

    Public Sub PiQtEnqEmail()
        Call ControlHide()

        Dim lsCONO As String
        lsCONO = ""
        ' CC starts at "N" and becomes "Y" at the first row that has both a factory code and an
        ' e-mail while OptBnd2 is not checked.
        CC = "N"
        ' Starts from the first row whatever the recordset's current position is.
        Rs19.MoveFirst()
        Do While Not Rs19.EOF
            ' Only rows with a non-empty PRTMK are processed; the others are stepped over.
            If Rs19.Fields("PRTMK").Value = "" Then
                Rs19.MoveNext()
            Else
                MFA = Rs19.Fields("CODE").Value   '(工廠編號)
                ' A code of all Z's is treated as having no factory code, so the row is still
                ' displayed and cleared but fails the code test further down.
                If MFA = "ZZZZZZZZ" Then MFA = ""

                Text61.Text = Rs19.Fields("MAILCODE").Value & "  " & Rs19.Fields("NAME").Value & "  " & "[代碼]: " & Rs19.Fields("CODE").Value
                Text62.Text = Rs19.Fields("ADD1").Value & Rs19.Fields("ADD2").Value
                Text63.Text = "電話:  " & Rs19.Fields("TEL1").Value & ", " & Rs19.Fields("TEL2").Value & "   " & "傳真:  " & Rs19.Fields("FAX1").Value & ", " & Rs19.Fields("FAX2").Value & "  " & "E-MAIL: " & Rs19.Fields("EMAIL1").Value

                ' The e-mail is null-checked here before Trim, although the line above
                ' concatenates the same field without that guard.
                If IsDBNull(Rs19.Fields("EMAIL1").Value) Then
                    Text64.Text = ""
                Else
                    Text64.Text = Trim(Rs19.Fields("EMAIL1").Value)
                End If


                ' The mark is cleared and saved before the code and e-mail test, so every marked
                ' row is consumed once, even one without an e-mail.
                Rs19.Fields("PRTMK").Value = ""
                Rs19.Update()

                ' Both a non-blank factory code and a non-blank e-mail are required for the branch
                ' below.
                If Trim(MFA) <> "" And Trim(Text64.Text) <> "" Then

                    If OptBnd2.Checked = True Then

                    Else
                        If CC = "N" Then
                            CC = "Y"
                        End If
                    End If

                    If OptBnd2.Checked = True Then

                    Else

                    End If
                End If
                Rs19.MoveNext()
            End If
        Loop
        If CC = "Y" Then

        End If

        ' The finish button is placed at fixed scaled coordinates once every row has been visited.
        CmdEnd.Visible = True
        CmdEnd.Text = "處理好了, 請點一下這裏 !! 所有有 E-MAIL 的工廠詢價單都被儲存到 OURLOOK EXPRESS 的寄件夾中了 !!!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000

    End Sub


    Public Sub SppPrtKind()
        Dim IX As Integer
        Call ControlHide()
        ' PSETRTN is emptied each time this screen is built.
        PSETRTN = ""
        Me.Top = ScrRate * 100
        Me.Left = ScrRate2 * 1500
        ' Levels "3" and "4" get a taller form, 6100 versus 5150 scaled units, leaving room for
        ' the height row and the sort-order frame.
        If MAUT = "3" Or MAUT = "4" Then
            Me.Height = ScrRate * 6100
        Else
            Me.Height = ScrRate * 5150
        End If
        Me.Width = ScrRate2 * 6600

        FramNbr.Visible = True
        ' The frame's top adds the form's own top, so with Me.Top = ScrRate*100 it lands at
        ' ScrRate*300.
        FramNbr.Top = Me.Top + ScrRate * 200
        FramNbr.Left = ScrRate2 * 50
        FramNbr.Height = ScrRate * 2200
        FramNbr.Width = ScrRate2 * 3800
        FramNbr.Text = "列印編號選項:"
        OptNbr0.Text = "客 戶 編 號"
        OptNbr1.Text = "原 廠 編 號"
        OptNbr2.Text = "公 司 編 號"
        OptNbr3.Text = "工 廠 編 號"
        OptNbr4.Text = "客戶 + 原廠"
        OptNbr5.Text = "客戶 + 公司"
        OptNbr6.Text = "客戶 + 工廠"
        OptNbr7.Text = "原廠 + 公司"
        OptNbr8.Text = "原廠 + 工廠"
        OptNbr9.Text = "公司 + 工廠"
        OptNbr10.Text = "不 印 編 號"
        OptNbr1.Checked = True

        FramBnd.Visible = True
        FramBnd.Top = FramNbr.Top
        ' Placed just right of FramNbr: 50 + 3800 ScrRate2 units plus a 50 ScrRate gap.
        FramBnd.Left = FramNbr.Left + FramNbr.Width + ScrRate * 50
        FramBnd.Height = ScrRate * 1050
        FramBnd.Width = ScrRate2 * 2700
        FramBnd.Text = "廠牌型式選項:"
        OptBnd1.Visible = True
        OptBnd1.Top = ScrRate * 250
        OptBnd1.Left = ScrRate2 * 100
        OptBnd1.Height = ScrRate * 300
        OptBnd1.Width = ScrRate2 * 2500
        OptBnd1.Text = "加印廠牌型式"
        OptBnd2.Visible = True
        OptBnd2.Top = OptBnd1.Top + ScrRate * 400
        OptBnd2.Left = ScrRate2 * 100
        OptBnd2.Height = ScrRate * 300
        OptBnd2.Width = ScrRate2 * 2500
        OptBnd2.Text = "不加印廠牌型式"
        OptBnd2.Checked = True


        FramDci.Visible = True
        FramDci.Top = FramNbr.Top + FramNbr.Height + ScrRate * 50
        FramDci.Left = FramNbr.Left
        FramDci.Height = ScrRate * 500
        ' Spans both frames above, 3800 + 50 + 2700 = 6550 ScrRate2 units, just inside the
        ' 6600-unit form width.
        FramDci.Width = FramNbr.Width + 50 * ScrRate2 + FramBnd.Width
        FramDci.Text = "小數點位數"
        OptDci0.Text = "不要"
        OptDci1.Text = "一位"
        OptDci2.Text = "兩位"
        OptDci3.Text = "三位"
        OptDci4.Text = "四位"
        ' MDCI picks the decimal-place option; any value other than "0", "1", "3" or "4",
        ' including "2" or empty, selects two places.
        If MDCI = "0" Then
            OptDci0.Checked = True
        ElseIf MDCI = "1" Then
            OptDci1.Checked = True
        ElseIf MDCI = "3" Then
            OptDci3.Checked = True
        ElseIf MDCI = "4" Then
            OptDci4.Checked = True
        Else
            OptDci2.Checked = True
        End If

        FramPrtKind.Visible = True
        FramPrtKind.Top = FramDci.Top + FramDci.Height + ScrRate * 50
        FramPrtKind.Left = FramDci.Left
        FramPrtKind.Height = ScrRate * 500
        FramPrtKind.Width = FramDci.Width
        FramPrtKind.Text = "成本選項"
        OptPrtKind0.Text = "印 P/I 成本"
        OptPrtKind1.Text = "印 採購成本"
        OptPrtKind0.Checked = True

        ' One loop lays out all three groups; the IX < 5 and IX < 2 guards limit it to the five
        ' decimal buttons and the two cost buttons.
        For IX = 0 To 10
            FramNbr.Controls("OptNbr" & IX).Visible = True
            ' OptNbr0 to OptNbr5 form the first column and OptNbr6 to OptNbr10 the second; for
            ' example, IX = 7 gets top ScrRate*(300+250) and left FramNbr.Left + ScrRate*1900.
            If IX < 6 Then
                FramNbr.Controls("OptNbr" & IX).Top = ScrRate * IX * 300 + ScrRate * 250
                FramNbr.Controls("OptNbr" & IX).Left = FramNbr.Left + ScrRate * 50
                FramNbr.Controls("OptNbr" & IX).Width = ScrRate2 * 1650
                FramNbr.Controls("OptNbr" & IX).Height = ScrRate * 290
            Else
                FramNbr.Controls("OptNbr" & IX).Top = ScrRate * (IX - 6) * 300 + ScrRate * 250
                FramNbr.Controls("OptNbr" & IX).Left = FramNbr.Left + ScrRate * 1900
                FramNbr.Controls("OptNbr" & IX).Width = ScrRate2 * 1650
                FramNbr.Controls("OptNbr" & IX).Height = ScrRate * 290
            End If

            If IX < 5 Then
                FramDci.Controls("OptDci" & IX).Visible = True
                FramDci.Controls("OptDci" & IX).Top = ScrRate * 100
                ' The decimal buttons sit side by side, 940 units each; OptDci4 starts at 3760 and
                ' ends at 4700.
                FramDci.Controls("OptDci" & IX).Left = ScrRate2 * IX * 940 + ScrRate2 * 0
                FramDci.Controls("OptDci" & IX).Height = ScrRate * 290
                FramDci.Controls("OptDci" & IX).Width = ScrRate2 * 940
            End If

            If IX < 2 Then
                FramPrtKind.Controls("OptPrtKind" & IX).Visible = True
                FramPrtKind.Controls("OptPrtKind" & IX).Height = ScrRate * 250
                ' Each cost button is a third of the frame width minus 100; the second starts
                ' exactly one such width after the first, past a 200-unit margin.
                FramPrtKind.Controls("OptPrtKind" & IX).Width = FramPrtKind.Width / 3 - ScrRate2 * 100
                FramPrtKind.Controls("OptPrtKind" & IX).Top = ScrRate * 150
                FramPrtKind.Controls("OptPrtKind" & IX).Left = ScrRate2 * 200 + IX * (FramPrtKind.Width / 3 - ScrRate2 * 100)
            End If
        Next
        If MAUT = "3" Or MAUT = "4" Then
            Label55.Visible = True
            Label55.Top = FramPrtKind.Top + FramPrtKind.Height + ScrRate * 50
            Label55.Left = ScrRate2 * 300
            Label55.Width = ScrRate2 * 3600
            Label55.Height = ScrRate * 300
            Label55.Text = "系統內定印表高度如右 , 可於此修改 !"

            Text55.Visible = True
            Text55.Top = Label55.Top
            Text55.Left = Label55.Left + Label55.Width
            Text55.Height = Label55.Height
            Text55.Width = ScrRate2 * 1500
            ' The integer 14000 is converted to its string form as the default shown in the box.
            Text55.Text = 14000

            FramIndex.Visible = True
            FramIndex.Left = FramDci.Left
            FramIndex.Top = Label55.Top + ScrRate * 350
            FramIndex.Height = ScrRate * 500
            FramIndex.Width = FramDci.Width
            FramIndex.Text = "索引順序"
            For IX = 0 To 1
                ' The name differs in case from OptIndex0 and OptIndex1; the WinForms
                ' ControlCollection key lookup ignores case, so these controls are still found.
                FramIndex.Controls("Optindex" & IX).Visible = True
                FramIndex.Controls("Optindex" & IX).Top = ScrRate * 150
                FramIndex.Controls("Optindex" & IX).Height = ScrRate * 275
                FramIndex.Controls("Optindex" & IX).Width = ScrRate2 * 1800
                FramIndex.Controls("Optindex" & IX).Left = ScrRate2 * 300 + IX * ScrRate2 * 1800
            Next
            OptIndex0.Checked = True
            OptIndex0.Text = "PI 序號"
            OptIndex1.Text = "客戶原始序號"

        End If

        CmdPrtSend.Visible = True

        ' Levels "3" and "4" place the buttons below the sort-order frame; other levels place them
        ' below the cost frame.
        If MAUT = "3" Or MAUT = "4" Then
            CmdPrtSend.Top = FramIndex.Top + FramIndex.Height + ScrRate * 100
        Else
            CmdPrtSend.Top = FramPrtKind.Top + FramPrtKind.Height + ScrRate * 100
        End If

        CmdPrtSend.Left = FramDci.Left
        CmdPrtSend.Height = ScrRate * 400
        ' The widths 2.5/5, 1.2/5 and 1.3/5 add up to 5/5, so the three buttons together fill the
        ' cost frame's width.
        CmdPrtSend.Width = FramPrtKind.Width / 5 * 2.5
        CmdPrtSend.Text = "選好後, 請在這裏點一下開始做"

        CmdPrtMore.Visible = True
        CmdPrtMore.Top = CmdPrtSend.Top
        CmdPrtMore.Left = CmdPrtSend.Left + CmdPrtSend.Width
        CmdPrtMore.Height = ScrRate * 400
        CmdPrtMore.Width = FramPrtKind.Width / 5 * 1.2
        CmdPrtMore.Text = "進階選項"


        CmdReturn.Visible = True
        If MAUT = "3" Or MAUT = "4" Then
            CmdReturn.Top = CmdPrtSend.Top
        Else
            CmdReturn.Top = CmdPrtSend.Top
        End If
        ' Placed at the frame's left plus the widths of the two buttons before it, so it sits
        ' right after CmdPrtMore.
        CmdReturn.Left = FramPrtKind.Left + CmdPrtSend.Width + CmdPrtMore.Width
        CmdReturn.Height = ScrRate * 400
        CmdReturn.Width = FramPrtKind.Width / 5 * 1.3
        CmdReturn.Text = "回前一畫面"

    End Sub


End Class
