' Writes the heading block of a purchase order into an Excel worksheet through oXL, one row at a
' time, advancing the shared row counter RowTrn and subtracting each row's height from PAGEREST.
' Each line is measured with g.MeasureString in Times New Roman, and that measurement both picks
' the font size for lines that must fit a width of 718.2 and becomes the Excel row height. MTIT
' chooses the layout: "0" gives the full heading, while "1" and "2" give a short heading, with "2"
' adding one blank row. Under "0" the rows holding the company name, address and contact details
' are also added to SignHeight. The method reads and updates class-level state (RowTrn, Range1,
' Range2, XFont, XSZ, PAGEREST, SignHeight, PIQTTLE), so RowTrn must point at the row above the
' block, and g and oXL must be ready before the call.
Partial Public Class ExpOdrP
    Inherits Form

    ''' <summary>
    ''' Emits the heading rows starting one row below RowTrn and leaves RowTrn on the last row it
    ''' used, so the caller continues at RowTrn + 1. Each row it uses lowers PAGEREST by that row's
    ''' height, which tells the caller how much vertical space the heading consumed.
    ''' </summary>
    Public Sub NoPicEngTitle()

        ' This first increment is shared by both layouts, since the MTIT "1"/"2" block writes the
        ' company name into the Range1 and Range2 set here. When MTIT is none of "0", "1" or "2",
        ' this row is reserved but nothing is written to it.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn
        ' The full heading has four parts in order: the company name, two address lines, the
        ' contact line, then the title and the order, supplier and delivery rows. Only the first
        ' four of these rows add to SignHeight.
        If MTIT = "0" Then
            ' The company name uses a shrink-to-fit cascade. It tries 20, 18, 14 and 12 point and
            ' keeps the first size whose measured width is at most 718.2. For example, a name
            ' measuring 760 at 20 point and 690 at 18 point is written at 18 point.
            XFont = New Font("TIMES NEW ROMAN", 20)
            XSZ = g.MeasureString(OURCO, XFont)
            ' The same 718.2 width limit is repeated in every shrink-to-fit test in this method,
            ' so a change to the A:J width has to be made in each one.
            If XSZ.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                ' The measured height becomes the row height, and the same amount is taken from
                ' PAGEREST and added to SignHeight, so the three values move together. The cell
                ' gets a space on each side of the name, but the measurement is taken without
                ' them.
                oXL.Range(Range1).RowHeight = XSZ.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' For example, with PAGEREST at 900 and a measured height of 31, PAGEREST drops to
                ' 869 and SignHeight grows by 31.
                PAGEREST = PAGEREST - XSZ.Height
                SignHeight = SignHeight + XSZ.Height
            Else
                ' The second attempt uses 18 point. This cascade then jumps to 14 point, whereas
                ' the MTIT "1"/"2" cascade also tries 16 point.
                XFont = New Font("TIMES NEW ROMAN", 18)
                XSZ = g.MeasureString(OURCO, XFont)
                If XSZ.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = XSZ.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - XSZ.Height
                    SignHeight = SignHeight + XSZ.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    XSZ = g.MeasureString(OURCO, XFont)
                    If XSZ.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = XSZ.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - XSZ.Height
                        SignHeight = SignHeight + XSZ.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        XSZ = g.MeasureString(OURCO, XFont)
                        ' This is the last attempt, at 12 point. If the name is still wider than
                        ' 718.2, no branch writes anything: the row stays empty and unmerged,
                        ' RowTrn has already moved past it, and neither PAGEREST nor SignHeight
                        ' changes.
                        If XSZ.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = XSZ.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - XSZ.Height
                            SignHeight = SignHeight + XSZ.Height
                        End If
                    End If
                End If
            End If
            ' Every later line first claims a new row by advancing RowTrn and rebuilding the
            ' A-to-J range for that row, and only then measures its text.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            ' Address and contact lines start smaller than the name and step down through 12, 11,
            ' 10 and 9 point. They use the same width limit, and if nothing fits they leave the
            ' row empty in the same way.
            XFont = New Font("TIMES NEW ROMAN", 12)
            XSZ = g.MeasureString(OURADD1, XFont)
            If XSZ.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = XSZ.Height
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST = PAGEREST - XSZ.Height
                SignHeight = SignHeight + XSZ.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                XSZ = g.MeasureString(OURADD1, XFont)
                If XSZ.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = XSZ.Height
                    oXL.Range(Range1).Value = " " & OURADD1 & " "
                    PAGEREST = PAGEREST - XSZ.Height
                    SignHeight = SignHeight + XSZ.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    XSZ = g.MeasureString(OURADD1, XFont)
                    If XSZ.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = XSZ.Height
                        oXL.Range(Range1).Value = " " & OURADD1 & " "
                        PAGEREST = PAGEREST - XSZ.Height
                        SignHeight = SignHeight + XSZ.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        XSZ = g.MeasureString(OURADD1, XFont)
                        If XSZ.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = XSZ.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & " "
                            PAGEREST = PAGEREST - XSZ.Height
                            SignHeight = SignHeight + XSZ.Height
                        End If
                    End If
                End If
            End If
            ' The second address line goes through the same cascade and the same PAGEREST and
            ' SignHeight bookkeeping as the first.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            XSZ = g.MeasureString(OURADD2, XFont)
            If XSZ.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = XSZ.Height
                oXL.Range(Range1).Value = " " & OURADD2 & " "
                PAGEREST = PAGEREST - XSZ.Height
                SignHeight = SignHeight + XSZ.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                XSZ = g.MeasureString(OURADD2, XFont)
                If XSZ.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = XSZ.Height
                    oXL.Range(Range1).Value = " " & OURADD2 & " "
                    PAGEREST = PAGEREST - XSZ.Height
                    SignHeight = SignHeight + XSZ.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    XSZ = g.MeasureString(OURADD2, XFont)
                    If XSZ.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = XSZ.Height
                        oXL.Range(Range1).Value = " " & OURADD2 & " "
                        PAGEREST = PAGEREST - XSZ.Height
                        SignHeight = SignHeight + XSZ.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        XSZ = g.MeasureString(OURADD2, XFont)
                        If XSZ.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = XSZ.Height
                            oXL.Range(Range1).Value = " " & OURADD2 & " "
                            PAGEREST = PAGEREST - XSZ.Height
                            SignHeight = SignHeight + XSZ.Height
                        End If
                    End If
                End If
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            ' Telephone, fax and e-mail are joined with two spaces and measured as one string, so
            ' the width test applies to their combined length. Unlike the name and address rows,
            ' this text is written without padding spaces.
            XSZ = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If XSZ.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = XSZ.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - XSZ.Height
                SignHeight = SignHeight + XSZ.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                XSZ = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                If XSZ.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = XSZ.Height
                    oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST = PAGEREST - XSZ.Height
                    SignHeight = SignHeight + XSZ.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    XSZ = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                    If XSZ.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = XSZ.Height
                        oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST = PAGEREST - XSZ.Height
                        SignHeight = SignHeight + XSZ.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        XSZ = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                        If XSZ.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = XSZ.Height
                            oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST = PAGEREST - XSZ.Height
                            SignHeight = SignHeight + XSZ.Height
                        End If
                    End If
                End If
            End If
            ' The title row uses a fixed 17 point bold underlined font with no width test. Its
            ' height is not added to SignHeight, so SignHeight covers only the company rows above.
            PIQTTLE = "PURCHASE ORDER"
            XFont = New Font("TIMES NEW ROMAN", 17)
            XSZ = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            ' The row is given 1.5 times the measured height, and PAGEREST is charged that
            ' enlarged amount. For example, a measured height of 27 gives a row height of 40.5 and
            ' lowers PAGEREST by 40.5.
            oXL.Range(Range1).RowHeight = XSZ.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - (XSZ.Height * 1.5)
            ' A bold font is measured here so that the measurement matches the bold text placed in
            ' the cell.
            XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
            ' MFA and MUNI are joined by 67 spaces on one row. Unlike the other rows, this one is
            ' merged only across A to D, and it uses alignment code 2, as the detail rows below
            ' do, instead of the 3 used by the heading rows.
            XSZ = g.MeasureString(ExpTableStru.MFA & Space(67) & MUNI, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).RowHeight = XSZ.Height * 1.2
            ' When CaseType is "SAYO" the cell receives only blanks. The row height still comes
            ' from measuring the full MFA/MUNI string, so the vertical layout is the same in both
            ' cases.
            If CaseType = "SAYO" Then
                oXL.Range(Range1)(1, 1).Text = "    "
            Else
                oXL.Range(Range1)(1, 1).Text = ExpTableStru.MFA & Space(67) & MUNI
            End If

            ' PAGEREST is charged 1.2 times the measured height, which matches the row height set
            ' above.
            PAGEREST = PAGEREST - (XSZ.Height * 1.2)
            ' This spacer row gets a height only, reusing the bold 11 point measurement. It is not
            ' merged and receives no text.
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = XSZ.Height
            PAGEREST = PAGEREST - XSZ.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The order number and the order date from Text80 share one row, separated by 14
            ' spaces, and the whole string is measured for the row height.
            XSZ = g.MeasureString("ORDER NO.:  " & PPINO & Space(14) & "ORDER DATE:  " & Text80.Text, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = XSZ.Height
            oXL.Range(Range1)(1, 1).Text = "ORDER NO.:  " & PPINO & Space(14) & "ORDER DATE:  " & Text80.Text
            PAGEREST = PAGEREST - XSZ.Height
            XFont = New Font("TIMES NEW ROMAN", 11)
            ' "SHIPPING MARK" is only measured here to obtain the height of one 11 point line for
            ' a blank spacer row. The string itself is never written.
            XSZ = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = XSZ.Height
            PAGEREST = PAGEREST - XSZ.Height
            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The delivery date from Text81 and the payment term OURPTERM share one row, separated
            ' by 10 spaces.
            XSZ = g.MeasureString("DELIVERY DATE:  " & Text81.Text & Space(10) & "PAYMENT:  " & OURPTERM, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = XSZ.Height
            oXL.Range(Range1)(1, 1).Text = "DELIVERY DATE:  " & Text81.Text & Space(10) & "PAYMENT:  " & OURPTERM
            oXL.Range(Range1).RowHeight = XSZ.Height
            PAGEREST = PAGEREST - XSZ.Height
            XFont = New Font("TIMES NEW ROMAN", 11)
            XSZ = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = XSZ.Height
            PAGEREST = PAGEREST - XSZ.Height
            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The supplier block puts the name on one row, then address rows indented by nine
            ' leading spaces. Those spaces are part of both the measured string and the written
            ' string.
            XSZ = g.MeasureString("SUPPLIER:  " & ExpTableStru.CSTMNAME, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = XSZ.Height
            oXL.Range(Range1)(1, 1).Text = "SUPPLIER:  " & ExpTableStru.CSTMNAME
            PAGEREST = PAGEREST - XSZ.Height
            XFont = New Font("TIMES NEW ROMAN", 11)
            XSZ = g.MeasureString(Space(9) & ExpTableStru.MADDA, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = XSZ.Height
            oXL.Range(Range1)(1, 1).Text = Space(9) & ExpTableStru.MADDA
            PAGEREST = PAGEREST - XSZ.Height
            ' The second supplier address line is added only when PrintLang is "EN". Otherwise the
            ' block is one row shorter and PAGEREST is charged one row less.
            If PrintLang = "EN" Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                XSZ = g.MeasureString(Space(9) & ExpTableStru.MADDB, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = XSZ.Height
                oXL.Range(Range1)(1, 1).Text = Space(9) & ExpTableStru.MADDB
                PAGEREST = PAGEREST - XSZ.Height
            End If
            XFont = New Font("TIMES NEW ROMAN", 11)
            XSZ = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = XSZ.Height
            PAGEREST = PAGEREST - XSZ.Height
            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The delivery options line holds bracketed blanks, and its row height comes from this
            ' measurement.
            XSZ = g.MeasureString("DELIVERY : [    ]  PORT/CONTAINER YARD    [    ]   WAITING ADVISE", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = XSZ.Height
            oXL.Range(Range1)(1, 1).Text = "DELIVERY: [    ]  PORT/CONTAINER YARD    [    ]    WAITING ADVISE"
            PAGEREST = PAGEREST - XSZ.Height
            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The warehouse option continues the delivery choices on its own row, written as
            ' leading spaces and a bracketed blank followed by WAREHOUSE.
            XSZ = g.MeasureString("         [    ] " & WAREHOUSE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = XSZ.Height
            oXL.Range(Range1)(1, 1).Text = "         [    ] " & WAREHOUSE
            PAGEREST = PAGEREST - XSZ.Height
        End If


        ' The short heading for MTIT "1" and "2" holds the company name, the title and the order
        ' number. PAGEREST is reduced, but SignHeight is left unchanged throughout this block.
        If MTIT = "1" Or MTIT = "2" Then
            XFont = New Font("TIMES NEW ROMAN", 20)
            XSZ = g.MeasureString(OURCO, XFont)
            If XSZ.Width <= 718.2 Then
                ' This cascade tries 20, 18, 16 and 14 point. If no size fits, the row claimed at
                ' the start stays empty, but the title still goes on the next row.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = XSZ.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - XSZ.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                XSZ = g.MeasureString(OURCO, XFont)
                If XSZ.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = XSZ.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - XSZ.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 16)
                    XSZ = g.MeasureString(OURCO, XFont)
                    If XSZ.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = XSZ.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - XSZ.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 14)
                        XSZ = g.MeasureString(OURCO, XFont)
                        If XSZ.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = XSZ.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - XSZ.Height
                        End If
                    End If
                End If
            End If
            ' This title row takes its height from measuring the padded company name at 17 point,
            ' not the title text, and reserves 1.5 times that height.
            PIQTTLE = "PURCHASE ORDER"
            XFont = New Font("TIMES NEW ROMAN", 17)
            XSZ = g.MeasureString(" " & OURCO & " ", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = XSZ.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - (XSZ.Height * 1.5)

            ' Only the order number is written here, without the date, and the row gets 1.5 times
            ' its measured height. Bold and underline are switched off because the same settings
            ' were just applied to the title row above.
            XFont = New Font("TIMES NEW ROMAN", 11)
            XSZ = g.MeasureString("ORDER NO.:  " & PPINO, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = XSZ.Height * 1.5
            oXL.Range(Range1).Value = "ORDER NO.:  " & PPINO
            PAGEREST = PAGEREST - (XSZ.Height * 1.5)
            If MTIT = "2" Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                XSZ = g.MeasureString(" ", XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 8
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = XSZ.Height
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - XSZ.Height
            End If
        End If


    End Sub

End Class
