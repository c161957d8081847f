' Prints a delivery notice for each order record, grouped by the PINUMBER values read from Rs6,
' through the VB6-compatible Printer object. For each PINUMBER, Rs1 is positioned by Seek and read
' forward while its PINUMBER matches. Each qualifying record is copied into the form's text boxes,
' which then supply the printed recipient, address and receiver lines. CY, PAGEREST and the FldPnt
' column edges are form fields carried from record to record, and ChtTitle is called before each
' record's body. Printed records are stamped in PTMK, and each PINUMBER group is closed as its own
' document with EndDoc.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CY is the running vertical print position; PAGEREST is decremented in step with CY and reset
    ''' to PAGEHIGH whenever a new page or document starts.
    ''' </summary>
    Dim PAGEREST, PAGEHIGH, MTIT, CX, CY As Object
    ''' <summary>
    ''' FldPnt1 to FldPnt7 are the x positions of the table's vertical rules, left to right; the
    ''' gaps between them form six columns, and FldPnt7 equals TtlWidth.
    ''' </summary>
    Dim FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5, FldPnt6, FldPnt7, TtlWidth As Object
    ''' <summary>
    ''' MPCOD is the PINUMBER of the current Rs6 group; SECOD, read from each Rs1 row, is compared
    ''' with it to find the end of the group.
    ''' </summary>
    Dim MPCOD As String
    Dim SECOD As String
    Dim HAVEPRT As String
    Dim oXL As Microsoft.Office.Interop.Excel.Application
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
    Dim RowTrn As Double
    Dim Range1, Range2 As Object
    Dim FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6 As Object
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6 As Object
    Dim CMBPI, OMFA, BGN, BGN2 As String

    Friend WithEvents PDialog1 As System.Windows.Forms.PrintDialog

    '*** main printing entry.
    Public Sub AdviseToPrint()

        ' FSTPRT works as a state flag: "Y" shows the print dialog, "STOP" means cancelled, and
        ' any other value goes straight on to printing.
        If FSTPRT = "Y" Then
            ProSinMdl01.AA = PDialog1.ShowDialog
            ' ShowDialog returns a DialogResult in which 1 is OK, so any other result stops
            ' printing.
            If ProSinMdl01.AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
            End If
        End If
        ' On cancel, the form's controls are hidden and only CmdEnd is shown; Top and Height scale
        ' by ScrRate, Left and Width by ScrRate2.
        If FSTPRT = "STOP" Then
            ControlHide()
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdEnd.Top = CInt(ProSinMdl01.ScrRate * 2500)
            CmdEnd.Left = CInt(ProSinMdl01.ScrRate2 * 2000)
            CmdEnd.Height = CInt(ProSinMdl01.ScrRate * 600)
            CmdEnd.Width = CInt(ProSinMdl01.ScrRate2 * 5600)
            Exit Sub
        End If

        HAVEPRT = "N"

        ' With LINH = 300, a header band is LINH + 150 = 450 tall and a data band LINH * 2 = 600.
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
        ProSinMdl01.Rs6.Requery()
        ProSinMdl01.Rs6.Index = "PINUMBER"
        ProSinMdl01.Rs6.MoveFirst()
        Do While Not ProSinMdl01.Rs6.EOF
            MPCOD = ProSinMdl01.Rs6.Fields("PINUMBER").Value
            ProSinMdl01.Rs1.Requery()
            ProSinMdl01.Rs1.Index = "PINUMBER"
            ' REC restarts at 1 so each group begins with a fresh page count.
            ProSinMdl01.Rs1.Seek(MPCOD)
            ExpTableStru.REC = 1
            Do While Not ProSinMdl01.Rs1.EOF
                SECOD = ProSinMdl01.Rs1.Fields("PINUMBER").Value
                ' A row with another PINUMBER ends the group: MoveLast then MoveNext puts Rs1 at
                ' EOF, which exits the inner loop.
                If SECOD = MPCOD Then
                    ' A blank order number falls back to the PINUMBER for the order cell.
                    If Trim(ProSinMdl01.Rs1.Fields("ODRNBR").Value) <> "" Then
                        MODR = ProSinMdl01.Rs1.Fields("ODRNBR").Value
                    Else
                        MODR = ProSinMdl01.Rs1.Fields("PINUMBER").Value
                    End If
                    ' 30 Dec 1899 is the zero value of an OLE Automation date, so a zero delivery
                    ' date prints as an empty cell.
                    If ProSinMdl01.Rs1.Fields("DELDTE").Value = #12/30/1899# Then
                        ExpTableStru.MDLDT = ""
                    Else
                        ExpTableStru.MDLDT = ProSinMdl01.Rs1.Fields("DELDTE").Value
                    End If
                    ExpTableStru.MFA = ProSinMdl01.Rs1.Fields("FCTY").Value
                    Text212.Text = ProSinMdl01.Rs1.Fields("FCTYSNME").Value
                    Text211.Text = ProSinMdl01.Rs1.Fields("NAME").Value
                    Text213.Text = ProSinMdl01.Rs1.Fields("ADD1").Value
                    Text214.Text = ProSinMdl01.Rs1.Fields("ADD2").Value
                    Text215.Text = ProSinMdl01.Rs1.Fields("TEL1").Value
                    Text216.Text = ProSinMdl01.Rs1.Fields("FAX1").Value
                    Text217.Text = ProSinMdl01.Rs1.Fields("EMAIL1").Value
                    Text21.Text = ProSinMdl01.Rs1.Fields("WSCODE").Value
                    Text22.Text = ProSinMdl01.Rs1.Fields("WSNAME").Value
                    Text23.Text = ProSinMdl01.Rs1.Fields("WSSNME").Value
                    Text24.Text = ProSinMdl01.Rs1.Fields("WSADD1").Value
                    Text25.Text = ProSinMdl01.Rs1.Fields("WSADD2").Value
                    Text26.Text = ProSinMdl01.Rs1.Fields("WSATN").Value
                    Text27.Text = ProSinMdl01.Rs1.Fields("WSTEL1").Value
                    Text28.Text = ProSinMdl01.Rs1.Fields("WSFAX1").Value
                    Text29.Text = ProSinMdl01.Rs1.Fields("WSEMAIL1").Value
                    ' With PCHK = "Y" every row of the group prints again; otherwise only rows
                    ' whose PTMK is still blank.
                    If PCHK = "Y" Or Trim(ProSinMdl01.Rs1.Fields("PTMK").Value) = "" Then
                        MTIT = "0"
                        Call ChtTitle()
                        ' The PI number goes near the right edge, 400 left of the delivery date
                        ' column.
                        CY += LINH
                        PAGEREST -= LINH
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt6 - 400
                        Printer.CurrentY = CY + 35
                        Printer.Print(MPCOD)
                        CY += LINH
                        PAGEREST -= LINH
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 75
                        Printer.Print("TO: " & Trim(Text211.Text) & "  FAX: " & Trim(Text216.Text) & "  TEL: " & Trim(Text215.Text) & " EMAIL: " & Trim(Text217.Text))
                        CY += LINH + 150
                        PAGEREST -= LINH + 150
                        Printer.DrawWidth = 6
                        Printer.Line(FldPnt1, CY, FldPnt7, CY)
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 400
                        Printer.CurrentY = CY + 75
                        Printer.Print("   以下為敝公司訂單的交貨日期, 請準時交貨不得有誤, 速傳來包裝明細.")

                        CY += LINH + 150
                        PAGEREST -= LINH + 150
                        ' Header band: thick outer border, thin inner dividers at FldPnt2 to
                        ' FldPnt6, each 450 tall, then six column captions 110 below the band top.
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
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print("訂 單 號 碼")
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt2 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print("件  數")
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt3 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print("  箱     號")
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt4 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print("數  量")
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt5 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print("    備    註")
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt6 + 50
                        Printer.CurrentY = CY + 110
                        Printer.Print(" 交 貨 期")

                        CY += LINH + 150
                        PAGEREST -= LINH + 150
                        Printer.DrawWidth = 1
                        ' Data band, 600 tall; only the order number column and the delivery date
                        ' column are filled, 250 below the band top.
                        Printer.Line(FldPnt1, CY, FldPnt7, CY)
                        Printer.DrawWidth = 4
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + (LINH * 2))
                        Printer.Line(FldPnt7, CY, FldPnt7, CY + (LINH * 2))
                        Printer.DrawWidth = 1
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + (LINH * 2))
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + (LINH * 2))

                        Printer.Line(FldPnt4, CY, FldPnt4, CY + (LINH * 2))
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + (LINH * 2))
                        Printer.Line(FldPnt6, CY, FldPnt6, CY + (LINH * 2))
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 250
                        Printer.Print(MODR)
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt6 + 50
                        Printer.CurrentY = CY + 250
                        Printer.Print(ExpTableStru.MDLDT)

                        CY += LINH * 2
                        PAGEREST -= LINH * 2
                        ' A thick rule closes the table; the delivery location, site name and
                        ' receiver lines follow, each LINH below the last.
                        Printer.DrawWidth = 4
                        Printer.Line(FldPnt1, CY, FldPnt7, CY)
                        CY += LINH
                        PAGEREST -= LINH
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 35
                        Printer.Print("交貨地點: " & Trim(Text24.Text) & " " & Trim(Text25.Text))
                        CY += LINH
                        PAGEREST -= LINH
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 35
                        Printer.Print("        : " & Trim(Text22.Text))
                        CY += LINH
                        PAGEREST -= LINH
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 11
                        Printer.CurrentX = FldPnt1 + 50
                        Printer.CurrentY = CY + 35
                        Printer.Print("收貨人員: " & Trim(Text26.Text) & " 電話: " & Trim(Text27.Text) & " 傳真: " & Trim(Text28.Text))
                        ' A gap of LINH * 10 = 3000 follows each notice.
                        CY += LINH * 10
                        PAGEREST -= LINH * 10

                        ' Two notices share a page: the first moves REC from 1 to 2; the second
                        ' finds REC = 2, so NewPage runs and CY, PAGEREST and REC reset. For
                        ' records A, B, C: A prints with REC 1 to 2, B prints below it then starts
                        ' page 2, C prints on page 2.
                        If ExpTableStru.REC = 1 Then
                            ExpTableStru.REC += 1
                        Else
                            Printer.NewPage()
                            PAGEREST = PAGEHIGH
                            CY = 400
                            ExpTableStru.REC = 1
                        End If
                        ' Stamping PTMK with "*" lets a later run with PCHK other than "Y" skip
                        ' this record; Update writes it before MoveNext leaves the row.
                        ProSinMdl01.Rs1.Fields("PTMK").Value = "*"
                        ProSinMdl01.Rs1.Update()
                        ProSinMdl01.Rs1.MoveNext()
                    Else
                        ProSinMdl01.Rs1.MoveNext()
                    End If
                Else
                    ProSinMdl01.Rs1.MoveLast()
                    ProSinMdl01.Rs1.MoveNext()
                End If
            Loop
            ' Each PINUMBER group ends as its own print document, and layout state resets so the
            ' next group starts at the top.
            Printer.EndDoc()
            PAGEREST = PAGEHIGH
            ExpTableStru.REC = 1
            CY = 400
            ProSinMdl01.Rs6.MoveNext()
        Loop

        ' After all groups, the same CmdEnd-only screen as the cancel path appears, with a
        ' completion message.
        Printer.EndDoc()
        Call ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "印好了, 請點一下這裏 !!"
        CmdEnd.Top = CInt(ProSinMdl01.ScrRate * 1750)
        CmdEnd.Left = CInt(ProSinMdl01.ScrRate2 * 1500)
        CmdEnd.Height = CInt(ProSinMdl01.ScrRate * 500)
        CmdEnd.Width = CInt(ProSinMdl01.ScrRate2 * 2000)
    End Sub
End Class
