' Prints a customer directory from the open recordset Rs1 on the PowerPacks VB6-compatible
' Printer, one four-line bordered box per record. On the first call (FSTPRT "Y") a print dialog
' picks the printer and makes it the Windows default before the Printer object is built;
' cancelling leads to a return-button screen instead. Each record is copied into the Text1 boxes
' and then printed from them, with a title and a column-heading row drawn before the first box of
' every page. Rs1, Conn1, Printer, g, XFont and the position counters are shared with the rest of
' the form, and the run ends by closing the data objects and this form and showing CMBALL.
Imports ADODB
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks


Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints every row of Rs1 in NAMEA index order, 14 entry boxes per page, and then closes Rs1,
    ''' Conn1 and this form and shows CMBALL. If the print dialog is cancelled, it only shows a
    ''' return button.
    ''' </summary>
    Public Sub OdrRmkListPrt()
        ' The print button stays hidden on both the cancel path and the print path.
        CmdPrt.Visible = False
        ' FSTPRT works as a three-state flag: "Y" asks for a printer, "STOP" marks a cancelled
        ' dialog, and "N" means a printer was already chosen. Any value other than "Y" skips the
        ' dialog and reuses the existing Printer object.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            ' 1 is DialogResult.OK; Cancel or any other result becomes "STOP", which the next test
            ' turns into the return-button screen.
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' PrintUIEntry /y /n makes the chosen printer the Windows default. The final True
                ' makes Shell wait for rundll32 to exit, so the default has already changed when
                ' the Printer object is created on the next line.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)
                ' The compatibility Printer prints to the default printer, so it has to be built
                ' after the Shell call above.
                Printer = New PowerPacks.Printing.Compatibility.VB6.Printer

            End If
        End If
        If FSTPRT = "STOP" Then
            Call ControlHide()
            CmdReturn(0).Visible = True
            CmdReturn(0).Text = "你選了取消, 請點一下這裏回主畫面 !! "
            ' ScrRate multiplies Top and Height and ScrRate2 multiplies Left and Width, so the
            ' base values 2500, 500, 600 and 5600 are scaled separately on each axis.
            CmdReturn(0).Top = ScrRate * 2500
            CmdReturn(0).Left = ScrRate2 * 500
            CmdReturn(0).Height = ScrRate * 600
            CmdReturn(0).Width = ScrRate2 * 5600

        Else
            Printer.DrawStyle = 0
            ' Requery re-reads the rows before printing. The NAMEA index set next orders them, and
            ' MoveFirst below starts at the first row in that order.
            Rs1.Requery()
            Rs1.Index = "NAMEA"
            If Rs1.RecordCount > 0 Then
                ' Page origin in twips (ScaleMode 1 is set below): 500 in from the left and top.
                ' CX stays fixed, and CY moves down as each block is drawn.
                CX = 500
                CY = 500

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.ScaleMode = 1
                ' Rect counts boxes on the current page starting at 1, and box 1 also draws the
                ' page header. Pag counts pages.
                Rect = 1
                Pag = 1

                Rs1.MoveFirst()
                While Not Rs1.EOF


                    ' Each field falls back to a run of spaces when it is null or blank, so Text1
                    ' never keeps the previous record's text. For the name and both address lines
                    ' only the first field is tested, so a blank NAMEA blanks the whole line even
                    ' when NAMEB has text.
                    If Not IsDBNull(Rs1.Fields("SNME").Value) AndAlso Trim(Rs1.Fields("SNME").Value) <> "" Then
                        Text1(0).Text = Rs1.Fields("SNME").Value
                    Else
                        Text1(0).Text = Space(14)
                    End If
                    If Not IsDBNull(Rs1.Fields("CNTY").Value) AndAlso Trim(Rs1.Fields("CNTY").Value) <> "" Then
                        Text1(1).Text = Rs1.Fields("CNTY").Value
                    Else
                        Text1(1).Text = Space(20)
                    End If

                    If Not IsDBNull(Rs1.Fields("NAMEA").Value) AndAlso Trim(Rs1.Fields("NAMEA").Value) <> "" Then
                        Text1(2).Text = Rs1.Fields("NAMEA").Value & Rs1.Fields("NAMEB").Value
                    Else
                        Text1(2).Text = Space(60)
                    End If

                    If Not IsDBNull(Rs1.Fields("ADDA").Value) AndAlso Trim(Rs1.Fields("ADDA").Value) <> "" Then
                        Text1(3).Text = Rs1.Fields("ADDA").Value & Rs1.Fields("ADDB").Value
                    Else
                        Text1(3).Text = Space(60)
                    End If
                    If Not IsDBNull(Rs1.Fields("ADDC").Value) AndAlso Trim(Rs1.Fields("ADDC").Value) <> "" Then
                        Text1(4).Text = Rs1.Fields("ADDC").Value & Rs1.Fields("ADDD").Value
                    Else
                        Text1(4).Text = Space(60)
                    End If

                    If Not IsDBNull(Rs1.Fields("TEL1").Value) AndAlso Trim(Rs1.Fields("TEL1").Value) <> "" Then
                        Text1(5).Text = Rs1.Fields("TEL1").Value
                    Else
                        Text1(5).Text = Space(30)
                    End If

                    If Not IsDBNull(Rs1.Fields("FAX1").Value) AndAlso Trim(Rs1.Fields("FAX1").Value) <> "" Then
                        Text1(6).Text = Rs1.Fields("FAX1").Value
                    Else
                        Text1(6).Text = Space(20)
                    End If

                    If Not IsDBNull(Rs1.Fields("EMAIL1").Value) AndAlso Trim(Rs1.Fields("EMAIL1").Value) <> "" Then
                        Text1(7).Text = Rs1.Fields("EMAIL1").Value
                    Else
                        Text1(7).Text = Space(40)
                    End If

                    ' Box 1 of a page first draws the title and the column-heading row and then
                    ' the record box. Later boxes go straight to the box.
                    If Rect = 1 Then
                        Printer.CurrentX = CX
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 15
                        Printer.FontBold = True

                        Printer.Print("客戶名錄報表")
                        Printer.CurrentX = CX
                        ' MeasureString returns pixels at g's resolution; multiplying by 1440 and
                        ' dividing by DpiY gives twips. For example, a 20-pixel line at 96 dpi is
                        ' 300 twips.
                        Printer.CurrentY = CY + g.MeasureString("客戶名錄", XFont).Height * 1440 / g.DpiY  '將游標末端定位
                        LINH = g.MeasureString("客戶名錄", XFont).Height * 1440 / g.DpiY
                        ' CY becomes the top of the heading row, 100 twips below the title line.
                        CY = Printer.CurrentY + 100

                        Printer.DrawWidth = 3
                        ' Thick border of the heading row, running from CX to the right edge at
                        ' 10900 and LINH high.
                        Printer.Line((CX), CY, CX, CY + LINH, -1, False, False)
                        Printer.Line(10900, CY, 10900, CY + LINH, -1, False, False)
                        Printer.Line(CX, CY, 10900, CY, -1, False, False)
                        Printer.Line(CX, CY + LINH, 10900, CY + LINH, -1, False, False)

                        Printer.DrawWidth = 2

                        ' The divider at 8390 splits the page into a wide left column (name,
                        ' address, e-mail) and a narrow right column (short name, country, phone,
                        ' fax), matching the two heading captions.
                        Printer.Line(8390, CY, 8390, CY + LINH, -1, False, False)
                        ' The caption x positions work out to 2045 twips (a third of 6135) and
                        ' 8535 twips.
                        Printer.CurrentX = 1 / 3 * 6135
                        Printer.CurrentY = CY + 50        '將游標末端定位
                        Printer.FontSize = 10
                        Printer.Print("客 戶 名 稱 地 址 / E-MAIL ")  '列印文字
                        Printer.CurrentX = 9025 - 490        '將游標末端定位
                        Printer.CurrentY = CY + 50
                        Printer.FontSize = 10
                        Printer.Print("簡名/國家/電話/傳真")  '列印文字

                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = 9

                        Printer.CurrentX = CX
                        Printer.CurrentY = CY + LINH  '將游標末端定位
                        ' From here on LINH is the 250-twip record line height instead of the
                        ' measured heading height, so every record box is 4 × 250 = 1000 twips
                        ' tall.
                        LINH = 250
                        CY = Printer.CurrentY
                        Printer.DrawWidth = 3
                        ' Vertical sides are drawn at width 3 and horizontal edges at width 2, so
                        ' the rule between stacked boxes is thinner than the outer sides.
                        Printer.Line(CX, CY, CX, CY + LINH * 4, -1, False, False)
                        Printer.Line(10900, CY, 10900, CY + LINH * 4, -1, False, False)
                        Printer.DrawWidth = 2
                        Printer.Line(CX, CY, 10900, CY, -1, False, False)
                        Printer.Line(CX, CY + LINH * 4, 10900, CY + LINH * 4, -1, False, False)
                        Printer.Line(8390, CY, 8390, CY + LINH * 4, -1, False, False)

                        ' Text starts 45 twips inside each column (545 from the 500 edge, 8435
                        ' from the 8390 divider) and 12 twips below each line top. Rows read: name
                        ' | short name, address A+B | country (size 10), address C+D | phone,
                        ' e-mail | fax.
                        Printer.CurrentX = 545    '將游標末端定位
                        Printer.CurrentY = CY + 12
                        Printer.FontSize = 9
                        Printer.Print(Text1(2).Text)  '列印文字

                        Printer.CurrentX = 8435   '將游標末端定位
                        Printer.CurrentY = CY + 12
                        Printer.FontSize = 9
                        Printer.Print(Text1(0).Text)  '列印文字

                        Printer.CurrentX = 545    '將游標末端定位
                        Printer.CurrentY = CY + LINH + 12
                        Printer.FontSize = 9
                        Printer.Print(Text1(3).Text)  '列印文字

                        Printer.CurrentX = 8435   '將游標末端定位
                        Printer.CurrentY = CY + LINH + 12
                        Printer.FontSize = 10
                        Printer.Print(Text1(1).Text)  '列印文字

                        Printer.CurrentX = 545    '將游標末端定位
                        Printer.CurrentY = CY + LINH * 2 + 12
                        Printer.FontSize = 9
                        Printer.Print(Text1(4).Text)  '列印文字

                        Printer.CurrentX = 8435   '將游標末端定位
                        Printer.CurrentY = CY + LINH * 2 + 12
                        Printer.FontSize = 9
                        Printer.Print(Text1(5).Text)  '列印文字

                        Printer.CurrentX = 545    '將游標末端定位
                        Printer.CurrentY = CY + LINH * 3 + 12
                        Printer.FontSize = 9
                        Printer.Print(Text1(7).Text)  '列印文字

                        Printer.CurrentX = 8435   '將游標末端定位
                        Printer.CurrentY = CY + LINH * 3 + 12
                        Printer.FontSize = 9
                        Printer.Print(Text1(6).Text)  '列印文字

                        ' Moves to the next record and sets CY to the bottom of this box, which is
                        ' where the next box's top edge is drawn.
                        Rs1.MoveNext()
                        CY = CY + LINH * 4
                        Rect = Rect + 1

                    Else
                        ' Boxes 2 to 14 use the same layout without the header, so a page holds 14
                        ' records. For example, box 14 starts 13 × 1000 = 13000 twips below the
                        ' bottom of the heading row.
                        If Rect <= 14 Then
                            Printer.CurrentX = CX
                            Printer.CurrentY = CY  '將游標末端定位
                            LINH = 250
                            CY = Printer.CurrentY
                            Printer.DrawWidth = 3
                            Printer.Line(CX, CY, CX, CY + LINH * 4, -1, False, False)
                            Printer.Line(10900, CY, 10900, CY + LINH * 4, -1, False, False)
                            Printer.DrawWidth = 2
                            Printer.Line(CX, CY, 10900, CY, -1, False, False)
                            If Rect = 15 Then
                                Printer.DrawWidth = 3
                                Printer.Line(CX, CY + LINH * 4, 10900, CY + LINH * 4, -1, False, False)
                                Printer.DrawWidth = 2
                            Else
                                Printer.DrawWidth = 2
                                Printer.Line(CX, CY + LINH * 4, 10900, CY + LINH * 4, -1, False, False)
                            End If

                            Printer.Line(8390, CY, 8390, CY + LINH * 4, -1, False, False)

                            Printer.CurrentX = 545    '將游標末端定位
                            Printer.CurrentY = CY + 12
                            Printer.FontSize = 9
                            Printer.Print(Text1(2).Text)  '列印文字

                            Printer.CurrentX = 8435   '將游標末端定位
                            Printer.CurrentY = CY + 12
                            Printer.FontSize = 9
                            Printer.Print(Text1(0).Text)  '列印文字

                            Printer.CurrentX = 545    '將游標末端定位
                            Printer.CurrentY = CY + LINH + 12
                            Printer.FontSize = 9
                            Printer.Print(Text1(3).Text)  '列印文字

                            Printer.CurrentX = 8435   '將游標末端定位
                            Printer.CurrentY = CY + LINH + 12
                            Printer.FontSize = 10
                            Printer.Print(Text1(1).Text)  '列印文字

                            Printer.CurrentX = 545    '將游標末端定位
                            Printer.CurrentY = CY + LINH * 2 + 12
                            Printer.FontSize = 9
                            Printer.Print(Text1(4).Text)  '列印文字

                            Printer.CurrentX = 8435   '將游標末端定位
                            Printer.CurrentY = CY + LINH * 2 + 12
                            Printer.FontSize = 9
                            Printer.Print(Text1(5).Text)  '列印文字

                            Printer.CurrentX = 545    '將游標末端定位
                            Printer.CurrentY = CY + LINH * 3 + 12
                            Printer.FontSize = 9
                            Printer.Print(Text1(7).Text)  '列印文字

                            Printer.CurrentX = 8435   '將游標末端定位
                            Printer.CurrentY = CY + LINH * 3 + 12
                            Printer.FontSize = 9
                            Printer.Print(Text1(6).Text)  '列印文字

                            Rs1.MoveNext()
                            Rect = Rect + 1
                            CY = CY + LINH * 4

                        Else
                            ' When Rect reaches 15 the record is not advanced. The page is ejected
                            ' and Rect is reset to 1, so the same record comes round again and
                            ' prints as box 1 under a fresh header.
                            Pag = Pag + 1
                            Rect = 1
                            CX = 500   '印完一頁重新定位
                            CY = 500
                            Printer.NewPage()

                        End If
                    End If

                End While
                ' EndDoc finishes the job begun by the first Print call and sends it to the
                ' printer.
                Printer.EndDoc()
                MsgBox("印好了, 請點一下這裏 !!")
                ' Rs1 is closed before its connection Conn1, and then control goes back to CMBALL.
                Rs1.Close()
                Conn1.Close()
                Me.Close()
                My.Forms.CMBALL.Show()

            Else
                ' An empty recordset prints nothing and starts no print job; it only reports and
                ' then closes the same objects as the print path.
                MsgBox("客戶名錄沒有資料, 請點一下這裏離開!!")
                Rs1.Close()
                Conn1.Close()
                Me.Close()
                My.Forms.CMBALL.Show()
            End If

        End If
    End Sub
End Class
