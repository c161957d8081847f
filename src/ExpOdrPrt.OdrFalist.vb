' Prints a factory directory for one order: one boxed entry of code, names, addresses and phone
' numbers per factory listed in Rs6, with details looked up in Rs8 by code. OdrFalist first checks
' that Rs6 has rows and asks the user for a printer, then walks Rs6 in CODE order and seeks each
' code in Rs8. It copies the fields into Text10–Text19 and draws one box per factory on the
' compatibility Printer, fifteen boxes to a page. The shared counters Rect, Pag, CX, CY and LINH
' carry the page position from one record to the next. CmdReturn0 reports each outcome (empty
' order, cancelled, done).
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each exit path ends by resizing and relabelling CmdReturn0, so the caller only needs to show
    ''' the form and let the user click that button.
    ''' </summary>
    Public Sub OdrFalist()

        ' Both recordsets must be open before RecordCount and the Rs6/Rs8 navigation below are
        ' used.
        OpenRs8()
        OpenRs6()
        ' With no rows the button is stretched across the form's bottom edge (600 units scaled by
        ' ScrRate) with a message saying this order has no factory to print, and nothing is sent
        ' to the printer.
        If Rs6.RecordCount = 0 Then
            CmdReturn0.Top = Me.Height - ScrRate * 600
            CmdReturn0.Height = ScrRate * 600
            CmdReturn0.Left = Me.Left
            CmdReturn0.Width = Me.Width
            CmdReturn0.Text = "此訂單沒有一家工廠可印名錄 !!!!!  請點此一下 !!!!"
            Exit Sub
        End If
        ' FSTPRT is set to "Y" just before the test, so the print dialog is shown on every call.
        FSTPRT = "Y"
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            ' ShowDialog returns DialogResult, where OK is 1; any other result, such as Cancel,
            ' marks the run as "STOP".
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' printui /y makes the chosen printer the Windows default, and the final True
                ' makes Shell wait for rundll32 to exit. The Printer object created next is
                ' therefore made only after the default has changed.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)

                Printer = New VB6.Printer
            End If
        End If
        ' The cancelled path shows a centred "not printed, click here" button and leaves before
        ' any drawing or page setup.
        If FSTPRT = "STOP" Then
            FSTPRT = "STOP"
            CmdReturn0.Visible = True
            CmdReturn0.Text = "沒有印, 請點一下這裏 !!"
            CmdReturn0.Top = ScrRate * 1750
            CmdReturn0.Left = ScrRate2 * 1500
            CmdReturn0.Height = ScrRate * 500
            CmdReturn0.Width = ScrRate2 * 2000
            Exit Sub
        End If

        ' CX and CY are the current left margin and pen position in twips (ScaleMode 1). Every
        ' page starts 500 twips from the top-left corner.
        CX = 500
        CY = 500

        Printer.FontName = "標楷體"
        Printer.ScaleMode = 1
        ' Rect counts the box slots on the current page, from 1 to 16, and Pag is the page number
        ' printed in the footer.
        Rect = 1
        Pag = 1

        ' Requery with the CODE index set before MoveFirst makes the loop visit the factories in
        ' code order.
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.MoveFirst()

        ' Every record takes one of three paths: Rect 1 draws the page title, the header row and
        ' the first box; Rect 2–15 draws one more box; Rect 16 closes the page and revisits the
        ' same record.
        Do While Not Rs6.EOF
            MFA = Rs6.Fields("CODE").Value

            ' Rs8 is requeried and its Index set again before each Seek, because ADO Seek works
            ' through the recordset's current Index.
            Rs8.Requery()
            Rs8.Index = "CODE"
            ' adSeekFirstEQ goes to the first row whose CODE equals MFA. When no row matches, the
            ' recordset is left at EOF, which sends control to the placeholder branch further
            ' down.
            Rs8.Seek(MFA, SeekEnum.adSeekFirstEQ)
            If Not Rs8.EOF Then
                ' A null or all-blank field is replaced by a fixed run of spaces (8, 5, 30 or 15
                ' wide), so Print always gets a string and draws nothing visible for it.
                If Not IsDBNull(Rs8.Fields("CODE").Value) AndAlso Trim(Rs8.Fields("CODE").Value) <> "" Then
                    Text10.Text = Rs8.Fields("CODE").Value
                Else
                    Text10.Text = Space(8)
                End If
                If Not IsDBNull(Rs8.Fields("SNME").Value) AndAlso Trim(Rs8.Fields("SNME").Value) <> "" Then
                    Text11.Text = Rs8.Fields("SNME").Value
                Else
                    Text11.Text = Space(8)
                End If
                If Not IsDBNull(Rs8.Fields("MAILCODE").Value) AndAlso Trim(Rs8.Fields("MAILCODE").Value) <> "" Then
                    Text12.Text = Rs8.Fields("MAILCODE").Value
                Else
                    Text12.Text = Space(5)
                End If
                If Not IsDBNull(Rs8.Fields("NAME").Value) AndAlso Trim(Rs8.Fields("NAME").Value) <> "" Then
                    Text13.Text = Rs8.Fields("NAME").Value
                Else
                    Text13.Text = Space(30)
                End If
                If Not IsDBNull(Rs8.Fields("ADD1").Value) AndAlso Trim(Rs8.Fields("ADD1").Value) <> "" Then
                    Text14.Text = Rs8.Fields("ADD1").Value
                Else
                    Text14.Text = Space(30)
                End If
                If Not IsDBNull(Rs8.Fields("ADD2").Value) AndAlso Trim(Rs8.Fields("ADD2").Value) <> "" Then
                    Text15.Text = Rs8.Fields("ADD2").Value
                Else
                    Text15.Text = Space(30)
                End If
                If Not IsDBNull(Rs8.Fields("TEL1").Value) AndAlso Trim(Rs8.Fields("TEL1").Value) <> "" Then
                    Text16.Text = Rs8.Fields("TEL1").Value
                Else
                    Text16.Text = Space(15)
                End If
                If Not IsDBNull(Rs8.Fields("TEL2").Value) AndAlso Trim(Rs8.Fields("TEL2").Value) <> "" Then
                    Text17.Text = Rs8.Fields("TEL2").Value
                Else
                    Text17.Text = Space(15)
                End If
                If Not IsDBNull(Rs8.Fields("FAX1").Value) AndAlso Trim(Rs8.Fields("FAX1").Value) <> "" Then
                    Text18.Text = Rs8.Fields("FAX1").Value
                Else
                    Text18.Text = Space(15)
                End If
                ' Text19 fills the fourth column of each box's first row and is always spaces, so
                ' that column prints empty.
                Text19.Text = Space(30)

                ' The title uses font size 15 and bold; the later Print calls set FontSize to 10
                ' but leave FontBold as set here.
                If Rect = 1 Then
                    Printer.CurrentX = CX
                    Printer.CurrentY = CY
                    Printer.FontSize = 15
                    Printer.FontBold = True
                    Printer.Print("訂單 " & PINO & " 工廠名錄報表")

                    Printer.CurrentX = CX
                    ' LINH is measured at size 15 and becomes the header row's height. CY moves
                    ' 100 twips below the title, for example to 500 + h + 100 if the text height
                    ' is h.
                    Printer.CurrentY = CY + Printer.TextHeight("工廠名錄")
                    LINH = Printer.TextHeight("工廠名錄")
                    CY = Printer.CurrentY + 100
                    Printer.DrawWidth = 3

                    ' The outer frame runs from x=500 to x=10900 at width 3. The column dividers
                    ' at 1550, 5240 and 7040 use width 2, splitting the page into code,
                    ' name/address, phone and notes columns.
                    Printer.Line(CX, CY, CX, CY + LINH)
                    Printer.Line(10900, CY, 10900, CY + LINH)
                    Printer.Line(CX, CY, 10900, CY)
                    Printer.Line(CX, CY + LINH, 10900, CY + LINH)


                    Printer.DrawWidth = 2
                    Printer.Line(1550, CY, 1550, CY + LINH)
                    Printer.Line(5240, CY, 5240, CY + LINH)
                    Printer.Line(7040, CY, 7040, CY + LINH)

                    ' Each label or value starts 45 twips right of its divider and 50 twips below
                    ' the row's top line. The second header label sits further right, at 2395,
                    ' within its wider column.
                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print("代碼簡名")
                    Printer.CurrentX = 2395
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print("工 廠 名 稱 地 址")

                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print("電話(1/2)/傳真")
                    Printer.CurrentX = 7085
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print("箱號, 出貨記錄備註:")

                    ' After the header row, LINH switches to a fixed 300 twips per text line, so
                    ' each factory box is 3 × 300 = 900 twips tall.
                    Printer.CurrentX = CX
                    Printer.CurrentY = CY + LINH
                    LINH = 300
                    CY = Printer.CurrentY
                    Printer.DrawWidth = 3

                    ' The box's side edges are thick (width 3) and its top, bottom and inner
                    ' dividers thin (width 2), so boxes stacked on one page read as one framed
                    ' table.
                    Printer.Line(CX, CY, CX, CY + (LINH * 3))
                    Printer.Line(10900, CY, 10900, CY + (LINH * 3))
                    Printer.DrawWidth = 2
                    Printer.Line(CX, CY, 10900, CY)
                    Printer.Line(CX, CY + (LINH * 3), 10900, CY + (LINH * 3))
                    Printer.Line(1550, CY, 1550, CY + (LINH * 3))
                    Printer.Line(5240, CY, 5240, CY + (LINH * 3))
                    Printer.Line(7040, CY, 7040, CY + (LINH * 3))

                    ' The first line of the box holds CODE, NAME, TEL1 and the blank notes field,
                    ' printed at y = CY + 50.
                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text10.Text)
                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text13.Text)

                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text16.Text)
                    Printer.CurrentX = 7085
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text19.Text)

                    ' The second line, at y = CY + 350, holds SNME, ADD1 and TEL2.
                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text11.Text)
                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text14.Text)

                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text17.Text)
                    ' The third line, at y = CY + 650, holds MAILCODE, ADD2 and FAX1; the notes
                    ' column stays empty below its first line.
                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text12.Text)

                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text15.Text)
                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text18.Text)

                    ' CY advances by 900 twips to the next box's top edge. Rect goes to 2, so the
                    ' next record skips the title and header.
                    CY = CY + (LINH * 3)
                    Rect = Rect + 1
                ElseIf Rect <= 15 Then
                    ' Later boxes start exactly at the previous box's bottom edge, so each shared
                    ' border is drawn twice.
                    Printer.CurrentX = CX
                    Printer.CurrentY = CY
                    LINH = 300
                    CY = Printer.CurrentY
                    Printer.DrawWidth = 3

                    Printer.Line(CX, CY, CX, CY + (LINH * 3))
                    Printer.Line(10900, CY, 10900, CY + (LINH * 3))
                    Printer.DrawWidth = 2
                    Printer.Line(CX, CY, 10900, CY)
                    ' Only the fifteenth box, the last slot on a page, gets a thick bottom line,
                    ' closing the frame for that page.
                    If Rect = 15 Then
                        Printer.DrawWidth = 3
                        Printer.Line(CX, CY + (LINH * 3), 10900, CY + (LINH * 3))
                        Printer.DrawWidth = 2
                    Else
                        Printer.DrawWidth = 2
                        Printer.Line(CX, CY + (LINH * 3), 10900, CY + (LINH * 3))
                    End If
                    Printer.Line(1550, CY, 1550, CY + (LINH * 3))
                    Printer.Line(5240, CY, 5240, CY + (LINH * 3))
                    Printer.Line(7040, CY, 7040, CY + (LINH * 3))

                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text10.Text)
                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text13.Text)

                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text16.Text)
                    Printer.CurrentX = 7085
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text19.Text)

                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text11.Text)
                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text14.Text)

                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text17.Text)
                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text12.Text)

                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text15.Text)
                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text18.Text)

                    ' After slot 15, Rect becomes 16, which sends the next record to the
                    ' page-break branch instead of drawing a box.
                    Rect = Rect + 1
                    CY = CY + (LINH * 3)
                Else
                    ' The page number goes at x = 8000, 10 twips below the last box's bottom. CX
                    ' and CY are then reset to 500 so the next page starts with its title.
                    Printer.CurrentX = 8000
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = 10
                    Printer.Print("PAGE " & Pag)
                    Pag = Pag + 1
                    Rect = 1
                    CX = 500
                    CY = 500
                    ' The record that reached this branch drew nothing. MovePrevious undoes the
                    ' MoveNext at the end of the loop, so the same factory is read again and
                    ' becomes box 1 of the new page.
                    Rs6.MovePrevious()
                    ' NewPage is called after the position reset, so all later drawing lands on
                    ' the fresh page.
                    Printer.NewPage()
                End If
            Else
                ' When the code has no Rs8 match, the box still prints, showing only the Rs6 code
                ' with every other field blanked.
                Text10.Text = MFA

                Text11.Text = Space(8)
                Text12.Text = Space(5)
                Text13.Text = Space(30)
                Text14.Text = Space(30)
                Text15.Text = Space(30)
                Text16.Text = Space(15)
                Text17.Text = Space(15)
                Text18.Text = Space(15)
                Text19.Text = Space(30)

                ' This branch repeats the same title, header, box geometry and page-break rules as
                ' the found branch, so a layout change must be made in both places.
                If Rect = 1 Then
                    Printer.CurrentX = CX
                    Printer.CurrentY = CY
                    Printer.FontSize = 15
                    Printer.FontBold = True
                    Printer.Print("訂單 " & PINO & " 工廠名錄報表")

                    Printer.CurrentX = CX
                    Printer.CurrentY = CY + Printer.TextHeight("工廠名錄")
                    LINH = Printer.TextHeight("工廠名錄")
                    CY = Printer.CurrentY + 100
                    Printer.DrawWidth = 3

                    Printer.Line(CX, CY, CX, CY + LINH)
                    Printer.Line(10900, CY, 10900, CY + LINH)
                    Printer.Line(CX, CY, 10900, CY)
                    Printer.Line(CX, CY + LINH, 10900, CY + LINH)


                    Printer.DrawWidth = 2
                    Printer.Line(1550, CY, 1550, CY + LINH)
                    Printer.Line(5240, CY, 5240, CY + LINH)
                    Printer.Line(7040, CY, 7040, CY + LINH)

                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print("代碼簡名")
                    Printer.CurrentX = 2395
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print("工 廠 名 稱 地 址")

                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print("電話(1/2)/傳真")
                    Printer.CurrentX = 7085
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print("箱號, 出貨記錄備註:")

                    Printer.CurrentX = CX
                    Printer.CurrentY = CY + LINH
                    LINH = 300
                    CY = Printer.CurrentY
                    Printer.DrawWidth = 3

                    Printer.Line(CX, CY, CX, CY + (LINH * 3))
                    Printer.Line(10900, CY, 10900, CY + (LINH * 3))
                    Printer.DrawWidth = 2
                    Printer.Line(CX, CY, 10900, CY)
                    Printer.Line(CX, CY + (LINH * 3), 10900, CY + (LINH * 3))
                    Printer.Line(1550, CY, 1550, CY + (LINH * 3))
                    Printer.Line(5240, CY, 5240, CY + (LINH * 3))
                    Printer.Line(7040, CY, 7040, CY + (LINH * 3))

                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text10.Text)
                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text13.Text)

                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text16.Text)
                    Printer.CurrentX = 7085
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text19.Text)

                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text11.Text)
                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text14.Text)

                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text17.Text)
                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text12.Text)

                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text15.Text)

                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text18.Text)

                    CY = CY + (LINH * 3)
                    Rect = Rect + 1
                ElseIf Rect <= 15 Then
                    ' Same slot-2-to-15 box drawing as above, using the blank placeholder fields.
                    Printer.CurrentX = CX
                    Printer.CurrentY = CY
                    LINH = 300
                    CY = Printer.CurrentY
                    Printer.DrawWidth = 3

                    Printer.Line(CX, CY, CX, CY + (LINH * 3))
                    Printer.Line(10900, CY, 10900, CY + (LINH * 3))
                    Printer.DrawWidth = 2
                    Printer.Line(CX, CY, 10900, CY)
                    ' Again only slot 15 gets the thick bottom border.
                    If Rect = 15 Then
                        Printer.DrawWidth = 3
                        Printer.Line(CX, CY + (LINH * 3), 10900, CY + (LINH * 3))
                        Printer.DrawWidth = 2
                    Else
                        Printer.DrawWidth = 2
                        Printer.Line(CX, CY + (LINH * 3), 10900, CY + (LINH * 3))
                    End If
                    Printer.Line(1550, CY, 1550, CY + (LINH * 3))
                    Printer.Line(5240, CY, 5240, CY + (LINH * 3))
                    Printer.Line(7040, CY, 7040, CY + (LINH * 3))

                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text10.Text)
                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text13.Text)

                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text16.Text)
                    Printer.CurrentX = 7085
                    Printer.CurrentY = CY + 50
                    Printer.FontSize = 10
                    Printer.Print(Text19.Text)

                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text11.Text)
                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text14.Text)

                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + LINH + 50
                    Printer.FontSize = 10
                    Printer.Print(Text17.Text)
                    Printer.CurrentX = 545
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text12.Text)

                    Printer.CurrentX = 1595
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text15.Text)
                    Printer.CurrentX = 5285
                    Printer.CurrentY = CY + (LINH * 2) + 50
                    Printer.FontSize = 10
                    Printer.Print(Text18.Text)

                    Rect = Rect + 1
                    CY = CY + (LINH * 3)
                Else
                    ' Same page break as the found branch: print the footer, reset the counters
                    ' and position, step back one record, then start a new page.
                    Printer.CurrentX = 8000
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = 10
                    Printer.Print("PAGE " & Pag)
                    Pag = Pag + 1
                    Rect = 1
                    CX = 500
                    CY = 500
                    Rs6.MovePrevious()
                    Printer.NewPage()
                End If
            End If

            ' Together with MovePrevious in the page-break branches, this step either moves to the
            ' next factory or returns to the one just deferred.
            Rs6.MoveNext()
        Loop
        ' EndDoc sends the whole job to the printer chosen earlier, once every Rs6 row has been
        ' placed.
        Printer.EndDoc()

        ' CloseRsConn runs only after printing has finished, followed by a centred "printing
        ' finished, click here" button that uses the same size and position as the cancelled case.
        CloseRsConn()
        CmdReturn0.Visible = True
        CmdReturn0.Text = "印好了, 請點一下這裏 !!"
        CmdReturn0.Top = ScrRate * 1750
        CmdReturn0.Left = ScrRate2 * 1500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 2000

    End Sub
End Class
