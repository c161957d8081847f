' Prints delivery-date notices, one for each qualifying order row, and sends one print job per PI
' number. AdviseToPrint asks for a printer on the first run, walks Rs6 in PINUMBER order and seeks
' the matching rows in Rs1. For each row it copies the supplier and delivery fields into the
' form's text boxes, then draws the notice from those boxes with the shared Printer. CY carries
' the vertical pen position from step to step, the FldPnt fields fix the table's column edges, and
' ExpTableStru.REC lets two notices share a page. Each printed row is marked in PTMK. At the end
' the form's controls are hidden and only CmdEnd is left showing.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A single printer object serves every group, and each group is closed with EndDoc, so each PI
    ''' number goes out as its own print job.
    ''' </summary>
    Dim Printer As New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    ''' <summary>
    ''' CY is the running vertical pen position. Each drawing step adds to it before placing text or
    ''' lines, and it is reset to 400 at the start of each group and each new page.
    ''' </summary>
    Dim CX, CY
    Dim LINH As Single
    ''' <summary>
    ''' These are the x positions of the table's seven vertical lines, left to right, which bound
    ''' six columns. FldPnt1 and FldPnt7 are the outer edges, and FldPnt7 equals TtlWidth.
    ''' </summary>
    Dim FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5, FldPnt6, FldPnt7
    Dim TtlWidth
    Dim MPCOD As String
    Dim SECOD As String
    Dim HAVEPRT As String

    Sub AdviseToPrint()
        If FSTPRT = "Y" Then
            ' Any error from the dialog also lands at L0, but only 32755 counts as a cancel. Every
            ' other outcome, including OK, sets FSTPRT to "N", so later calls skip the dialog.
            On Error GoTo L0
            ' A cancelled print dialog raises 32755, the cancel error that the check below looks for.
            If PDialog1.ShowDialog() <> DialogResult.OK Then Err.Raise(32755)
L0:
            If Err.Number = 32755 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
            End If
            ' The handler is switched off before printing, so later errors are no longer routed to
            ' L0.
            On Error GoTo 0
        End If
        If FSTPRT = "STOP" Then
            ' On cancel, the controls are hidden and CmdEnd alone shows the message. Top and
            ' Height are scaled by ScrRate, while Left and Width are scaled by ScrRate2.
            Call ControlHide()
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdEnd.Top = ProSinMdl01.ScrRate * 2500
            CmdEnd.Left = ProSinMdl01.ScrRate2 * 2000
            CmdEnd.Height = ProSinMdl01.ScrRate * 600
            CmdEnd.Width = ProSinMdl01.ScrRate2 * 5600
            Exit Sub
        End If

        HAVEPRT = "N"

        ' PAGEREST is reduced in step with every CY advance, so it tracks the page height still
        ' free.
        PAGEHIGH = 14000
        PAGEREST = PAGEHIGH

        TtlWidth = 10773
        LINH = 300
        CX = 200
        CY = 400
        FldPnt1 = 400
        FldPnt2 = 2000
        FldPnt3 = 3000
        FldPnt4 = 5300
        FldPnt5 = 6800
        FldPnt6 = 9100
        FldPnt7 = 10773

        Call OurNameChk()

        ' Rs6 supplies the PI numbers to print, in PINUMBER index order.
        Rs6.Requery()
        Rs6.Index = "PINUMBER"
        Rs6.MoveFirst()
        Do While Not Rs6.EOF
            MPCOD = Rs6.Fields("PINUMBER").Value
            ' Rs1 is re-read for each group and then positioned by Seek on the group's PI number.
            Rs1.Requery()
            Rs1.Index = "PINUMBER"
            Rs1.Seek(MPCOD, 1)

            ' Each group starts a fresh page layout: top at 400, the full height budget, and REC
            ' back to 1.
            CY = 400
            PAGEREST = PAGEHIGH
            ExpTableStru.REC = 1
            Do While Not Rs1.EOF
                SECOD = Rs1.Fields("PINUMBER").Value
                ' Rows follow PINUMBER index order, so the first row with another key ends the
                ' group. MoveLast followed by MoveNext forces EOF and leaves the inner loop.
                If SECOD = MPCOD Then
                    ' When ODRNBR is blank, the PI number is printed as the order number instead.
                    If Trim(Rs1.Fields("ODRNBR").Value) <> "" Then
                        MODR = Rs1.Fields("ODRNBR").Value
                    Else
                        MODR = Rs1.Fields("PINUMBER").Value
                    End If
                    ' A delivery date of 0 prints as a blank cell.
                    If Rs1.Fields("DELDTE").Value = 0 Then
                        ExpTableStru.MDLDT = ""
                    Else
                        ExpTableStru.MDLDT = Rs1.Fields("DELDTE").Value
                    End If
                    ExpTableStru.MFA = Rs1.Fields("FCTY").Value
                    Text212.Text = Rs1.Fields("FCTYSNME").Value
                    Text211.Text = Rs1.Fields("NAME").Value
                    Text213.Text = Rs1.Fields("ADD1").Value
                    Text214.Text = Rs1.Fields("ADD2").Value
                    Text215.Text = Rs1.Fields("TEL1").Value
                    Text216.Text = Rs1.Fields("FAX1").Value
                    Text217.Text = Rs1.Fields("EMAIL1").Value
                    Text21.Text = Rs1.Fields("WSCODE").Value
                    Text22.Text = Rs1.Fields("WSNAME").Value
                    Text23.Text = Rs1.Fields("WSSNME").Value
                    Text24.Text = Rs1.Fields("WSADD1").Value
                    Text25.Text = Rs1.Fields("WSADD2").Value
                    Text26.Text = Rs1.Fields("WSATN").Value
                    Text27.Text = Rs1.Fields("WSTEL1").Value
                    Text28.Text = Rs1.Fields("WSFAX1").Value
                    Text29.Text = Rs1.Fields("WSEMAIL1").Value
                    ' If PCHK is "Y", every matching row prints. Otherwise only rows whose PTMK is
                    ' still blank print, that is, rows not yet marked below.
                    If PCHK = "Y" Or Trim(Rs1.Fields("PTMK").Value) = "" Then
                        MTIT = "0"
                        ' ChtTitle is called with MTIT "0" to draw the heading, and the PI number
                        ' is then printed near the right edge, 400 left of FldPnt6.
                        Call ChtTitle()
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt6 - 400
                        Printer.CurrentY = CY + 35
                        Printer.Print(MPCOD)

                        '供應商資料
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 75
                        Printer.Print("TO: " + Trim(Text211.Text) + "  FAX: " + Trim(Text216.Text) + "  TEL: " + Trim(Text215.Text) + " EMAIL: " + Trim(Text217.Text))

                        ' Horizontal rules sit 150 below a text line's slot, so each rule clears
                        ' the text above it.
                        CY = CY + LINH + 150
                        PAGEREST = PAGEREST - LINH - 150
                        Printer.DrawWidth = 6
                        Printer.Line(FldPnt1, CY, FldPnt7, CY)
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 400
                        Printer.CurrentY = CY + 75
                        Printer.Print("   以下為敝公司訂單的交貨日期, 請準時交貨不得有誤, 速傳來包裝明細.")

                        ' The header row is LINH + 150 = 450 high. Its top and outer sides use
                        ' DrawWidth 4, and the inner separators at FldPnt2 to FldPnt6 use width 1.
                        CY = CY + LINH + 150
                        PAGEREST = PAGEREST - LINH - 150
                        Printer.DrawWidth = 4
                        Printer.Line(FldPnt1, CY, FldPnt7, CY)
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH + 150)
                        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH + 150)
                        Printer.DrawWidth = 1
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH + 150)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH + 150)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH + 150)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH + 150)
                        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH + 150)

                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print("訂 單 號 碼")

                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt2 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print("件  數")

                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt3 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print("  箱     號")

                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt4 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print("數  量")

                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt5 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print("    備    註")

                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt6 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print(" 交 貨 期")

                        ' The data row is LINH * 2 = 600 high. Only the order number and delivery
                        ' date cells are filled; the other four cells print empty.
                        CY = CY + LINH + 150
                        PAGEREST = PAGEREST - LINH - 150
                        Printer.DrawWidth = 1
                        Printer.Line(FldPnt1, CY, FldPnt7, CY)
                        Printer.DrawWidth = 4
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH * 2)
                        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH * 2)
                        Printer.DrawWidth = 1
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH * 2)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH * 2)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH * 2)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH * 2)
                        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH * 2)

                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 250
                        Printer.Print(MODR)

                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt6 + 50
                        Printer.CurrentY = CY + 250
                        Printer.Print(ExpTableStru.MDLDT)

                        CY = CY + LINH * 2
                        PAGEREST = PAGEREST - LINH * 2
                        Printer.DrawWidth = 4
                        ' The thick rule closes the table before the delivery address, consignee
                        ' name and receiver contact lines.
                        Printer.Line(FldPnt1, CY, FldPnt7, CY)
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 35
                        Printer.Print("交貨地點: " + Trim(Text24.Text) + " " + Trim(Text25.Text))

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 35
                        Printer.Print("        : " + Trim(Text22.Text))

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                        Printer.FontName = ("標楷體")
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 35
                        Printer.Print("收貨人員: " + Trim(Text26.Text) + " 電話: " + Trim(Text27.Text) + " 傳真: " + Trim(Text28.Text))

                        ' Worked example: the steps shown advance CY by
                        ' 300+300+450+300+450+450+600+300+300+300 = 3750, and this gap adds 3000,
                        ' for 6750 per notice plus whatever ChtTitle adds. Starting from 400, two
                        ' notices end at 13900, within PAGEHIGH 14000.
                        CY = CY + LINH * 10
                        PAGEREST = PAGEREST - LINH * 10
                        ' When REC is 1, the next notice goes on the same page. After the second
                        ' notice, a new page starts and the layout resets, so each page holds at
                        ' most two notices.
                        If ExpTableStru.REC = 1 Then
                            ExpTableStru.REC = ExpTableStru.REC + 1
                        Else
                            Printer.NewPage()
                            PAGEREST = PAGEHIGH
                            CY = 400
                            ExpTableStru.REC = 1
                        End If

                        ' The row is marked "*" and saved right after it prints, so a later run
                        ' skips it unless PCHK is "Y".
                        Rs1.Fields("PTMK").Value = "*"
                        Rs1.Update()
                        Rs1.MoveNext()
                    Else
                        ' A row already marked is passed over without printing.
                        Rs1.MoveNext()
                    End If
                Else
                    Rs1.MoveLast()
                    Rs1.MoveNext()
                End If
            Loop
            ' Closing the document here sends this PI number's notices as one job, before the next
            ' Rs6 record starts.
            Printer.EndDoc()
            Rs6.MoveNext()
        Loop

        ' Once every group has printed, the controls are hidden and CmdEnd shows the finished
        ' message, sized with the same ScrRate and ScrRate2 scaling.
        Call ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "印好了, 請點一下這裏 !!"
        CmdEnd.Top = ProSinMdl01.ScrRate * 1750
        CmdEnd.Left = ProSinMdl01.ScrRate2 * 1500
        CmdEnd.Height = ProSinMdl01.ScrRate * 500
        CmdEnd.Width = ProSinMdl01.ScrRate2 * 2000

    End Sub

End Class
