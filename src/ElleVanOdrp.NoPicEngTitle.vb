' Writes the header block of a purchase order into the worksheet reached through oXL, one row at a
' time, for the layout without a picture. It keeps three running values in step: RowTrn, the
' current row; PAGEREST, which drops by each row's height; and ProSinMdl01.SignHeight, which grows
' for the company-detail rows. Each row's height comes from g.MeasureString on that row's text.
' The company, address and contact rows also try smaller font sizes until the measured width is at
' most 718.2. MTIT picks the layout: "0" writes a full header with order, delivery and supplier
' rows, while "1" and "2" write only the company name, the title and the order number. RowTrn ends
' on the last row the method touched.
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and works only through form members. RowTrn must hold the last row
    ''' already used on entry, because it is incremented before each row is filled. With RowTrn = 4,
    ''' the company name goes to row 5 and, for MTIT "0", later rows follow at 6, 7 and so on. An
    ''' MTIT value other than "0", "1" or "2" advances RowTrn by one and writes nothing.
    ''' </summary>
    Public Sub NoPicEngTitle()

        ' Both MTIT branches write the company name into the Range1 to Range2 span set here. That
        ' is why the "1"/"2" branch does not advance RowTrn before its first row.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn

        If MTIT = "0" Then

            ' The company name is tried at 20 points, then 18, 14 and 12, and the first size that
            ' fits is used. For example, if OURCO measures 760 wide at 20 points and 690 at 18,
            ' the row is written at 18 and the 14 and 12 point attempts never run.
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)

            ' Each size that fits writes identical cell settings except the font size. The row
            ' height, the PAGEREST deduction and the SignHeight addition all take the height
            ' measured at that same size, so the sheet and both counters stay consistent.
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20

                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The cell gets the name with one space on each side. The width check measured the
                ' name without that padding.
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' PAGEREST shrinks by exactly the height given to the row. In this method,
                ' SignHeight is raised only by the company name, the two address lines and the
                ' contact line of the MTIT "0" layout.
                PAGEREST = PAGEREST - Xsz.Height
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height

            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18

                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height

                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)

                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                        ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height

                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)

                        ' If the name is still wider than 718.2 at 12 points, nothing is merged or
                        ' written and neither counter changes. The row number is already used,
                        ' though, so that row stays empty at its existing height.
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If

            ' Every later row follows the same steps: advance RowTrn, rebuild the A-to-J range for
            ' the new row, measure the text, then merge, format, size and fill the cell.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            ' The first address line tries 12, 11, 10 and then 9 points against the same 718.2
            ' limit. A line that is still too wide at 9 points leaves an empty row and no
            ' deduction from PAGEREST.
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD1, XFont)

            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST = PAGEREST - Xsz.Height
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height

            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURADD1, XFont)

                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD1 & " "
                    PAGEREST = PAGEREST - Xsz.Height
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height

                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD1, XFont)

                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD1 & " "
                        PAGEREST = PAGEREST - Xsz.Height
                        ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height

                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD1, XFont)

                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & " "
                            PAGEREST = PAGEREST - Xsz.Height
                            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height

                        End If
                    End If
                End If
            End If

            ' The second address line uses the same 12-to-9 point sequence and the same rule for
            ' an empty row as the first address line.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD2, XFont)

            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD2 & " "
                PAGEREST = PAGEREST - Xsz.Height
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height

            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURADD2, XFont)

                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD2 & " "
                    PAGEREST = PAGEREST - Xsz.Height
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height

                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD2, XFont)

                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD2 & " "
                        PAGEREST = PAGEREST - Xsz.Height
                        ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD2, XFont)

                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD2 & " "
                            PAGEREST = PAGEREST - Xsz.Height
                            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            ' Telephone, fax and e-mail are joined with two spaces between each and measured as
            ' one string. That same joined string is written without the outer spaces that the
            ' name and address rows get.
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)

            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - Xsz.Height
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height

            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)

                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST = PAGEREST - Xsz.Height
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height

                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)

                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST = PAGEREST - Xsz.Height
                        ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)

                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST = PAGEREST - Xsz.Height
                            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If

            ' From the title onward, no smaller fallback sizes are tried: each row is written at a
            ' fixed size whatever its width, and SignHeight is no longer increased.
            PIQTTLE = "PURCHASE ORDER"
            XFont = New Font("TIMES NEW ROMAN", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            ' The title row gets one and a half times its measured height, and PAGEREST drops by
            ' the same product. A measured height of 26 gives a row height of 39 and a 39
            ' deduction.
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height * 1.5

            XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
            ' The text is measured as MFA, 67 spaces and MUNI even in the ELBEFEN case, so the row
            ' height does not depend on which text is written. Only columns A to D are merged for
            ' this row.
            Xsz = g.MeasureString(ExpTableStru.MFA & Space(67) & MUNI, XFont)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            ' Only columns A to D are merged here, unlike the A-to-J rows around it.
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True
            ' This row is 1.2 times the measured height, and the same product is taken off
            ' PAGEREST further down. A measured height of 17 gives 20.4.
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.2
            ' For ELBEFEN the cell gets four spaces instead of the MFA and MUNI text.
            If ProSinMdl01.CaseType = "ELBEFEN" Then
                oXL.Range(Range1).Text = "    "
            Else
                oXL.Range(Range1).Text = ExpTableStru.MFA & Space(67) & MUNI
            End If
            PAGEREST = PAGEREST - Xsz.Height * 1.2

            ' This spacer row gets no text. It reuses the size measured for the row above, so its
            ' height is that bold 11-point measurement without the 1.2 factor.
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The order number and the date taken from Text80 share one row, separated by 14
            ' spaces. The measured string is the one written, so the row height matches the text.
            Xsz = g.MeasureString("ORDER NO.:  " & PPINO & Space(14) & "ORDER DATE:  " & Text80.Text, XFont)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "ORDER NO.:  " & PPINO & Space(14) & "ORDER DATE:  " & Text80.Text
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' Spacer rows measure the fixed text "SHIPPING MARK" only to get an 11-point line
            ' height. Nothing is written to the row, and only column A's row height is set, which
            ' sizes the whole row.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The delivery date from Text81 and the payment term OURPTERM share one row, separated
            ' by ten spaces, using the same measure-then-write pattern as the order row.
            Xsz = g.MeasureString("DELIVERY DATE:  " & Text81.Text & Space(10) & "PAYMENT:  " & OURPTERM, XFont)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "DELIVERY DATE:  " & Text81.Text & Space(10) & "PAYMENT:  " & OURPTERM
            oXL.Range(Range1).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The supplier row and the address rows below it are measured and written with the
            ' same string, so each row height matches its own text.
            Xsz = g.MeasureString("SUPPLIER:  " & ExpTableStru.CSTMNAME, XFont)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "SUPPLIER:  " & ExpTableStru.CSTMNAME
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' Nine leading spaces indent each supplier address line. The spaces are included in
            ' the measured string as well as the written one.
            Xsz = g.MeasureString(Space(9) & ExpTableStru.MADDA, XFont)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = Space(9) & ExpTableStru.MADDA
            PAGEREST = PAGEREST - Xsz.Height

            ' The second supplier address line is written only when PrintLang is "EN". Otherwise
            ' the spacer comes straight after the first address line and the header is one row
            ' shorter, which also leaves PAGEREST one row higher.
            If ProSinMdl01.PrintLang = "EN" Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(Space(9) & ExpTableStru.MADDB, XFont)

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = Space(9) & ExpTableStru.MADDB
                PAGEREST = PAGEREST - Xsz.Height
            End If

            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' Only the height of this measured string is used. The delivery options written below
            ' are a fixed line with empty bracket boxes to mark by hand.
            Xsz = g.MeasureString("DELIVERY : [    ]  PORT/CONTAINER YARD    [    ]   WAITING ADVISE", XFont)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "DELIVERY: [    ]  PORT/CONTAINER YARD    [    ]    WAITING ADVISE"
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The warehouse line opens with nine spaces and another empty bracket box, followed by
            ' the WAREHOUSE text. It is the last row of the MTIT "0" layout.
            Xsz = g.MeasureString("         [    ] " & WAREHOUSE, XFont)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "         [    ] " & WAREHOUSE
            PAGEREST = PAGEREST - Xsz.Height
        End If

        ' This is a separate If rather than an ElseIf, but MTIT cannot match both tests, so at
        ' most one branch runs. This branch fills the row that was advanced at the start of the
        ' method.
        If MTIT = "1" Or MTIT = "2" Then

            ' Here the company name tries 20, 18, 16 and then 14 points, a different sequence from
            ' the first branch. None of these rows adds to SignHeight. A name too wide even at 14
            ' points leaves the row empty and PAGEREST unchanged.
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)

            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 16)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 14)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If

            End If

            PIQTTLE = "PURCHASE ORDER"
            XFont = New Font("TIMES NEW ROMAN", 17)
            ' The title row height is measured from the padded company name at 17 points rather
            ' than from the title text, and is then scaled by 1.5 as in the first branch.
            Xsz = g.MeasureString(" " & OURCO & " ", XFont)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height * 1.5

            ' In this layout the order number stands alone, with no date, and its row is also
            ' given 1.5 times its measured height. The deduction from PAGEREST uses the same
            ' product.
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("ORDER NO.:  " & PPINO, XFont)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            ' Bold and underline are switched off explicitly for this cell, just after the bold,
            ' underlined title row.
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = "ORDER NO.:  " & PPINO
            PAGEREST = PAGEREST - Xsz.Height * 1.5

            ' Only MTIT "2" adds the trailing blank row. MTIT "1" ends on the order-number row.
            If MTIT = "2" Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                ' The blank row's height comes from a single space measured at 11 points, while
                ' the cell font is set to 8 points and its value is empty. The row therefore keeps
                ' the 11-point height, and PAGEREST drops by that amount.
                Xsz = g.MeasureString(" ", XFont)

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 8
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - Xsz.Height
            End If

        End If
    End Sub

End Class
