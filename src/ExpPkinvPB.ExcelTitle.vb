' Writes the heading block of an export document into an Excel sheet through oXL, one merged row
' at a time, picking text and column span from ExpTableStru.PRTFORM, CaseType and the form's text
' boxes. Each row advances the shared row counter RowTrn and builds cell addresses in Range1 and
' Range2. It measures sample text with g.MeasureString to set the row height, and subtracts that
' height from the running PAGEREST total. MTIT picks the layout: "0" writes the full header, while
' "1" and "2" write only the company name, the title and the number/date row. Rows are written
' strictly top to bottom, so the order of the blocks below is the order of the rows on the sheet.
Imports Microsoft.Office.Interop
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters and returns nothing. Input comes from class members and form controls,
    ''' and output is cell merges, formatting and text on oXL plus the updated RowTrn and PAGEREST.
    ''' oXL and g must be ready before the call, because each MTIT branch merges cells through one
    ''' and measures text through the other. An MTIT value other than "0", "1" or "2" writes
    ''' nothing, yet RowTrn has still moved on one row.
    ''' </summary>
    Sub ExcelTitle()
        'LINE1----------------------------------
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        ' The nested test always ends the same way: HKSPK widens the row to column M, and every
        ' other form, inside or outside this group, ends at K. For RowTrn 6 this gives A6:M6 for
        ' HKSPK and A6:K6 otherwise. The same three-way test recurs before most rows below, with
        ' the same outcome.
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            If ExpTableStru.PRTFORM = "HKSPK" Then
                Range2 = "M" & RowTrn
            Else
                Range2 = "K" & RowTrn
            End If
        Else
            Range2 = "K" & RowTrn
        End If
        ' Full layout: company name, two address rows, contact row, title, number and date,
        ' customer and address rows, shipping or delivery terms, optional extra rows and a closing
        ' spacer. The MTIT "1" and "2" blocks test for other values, so only one layout runs per
        ' call.
        If MTIT = "0" Then
            ' Fit-to-width cascade: the company name is measured at 20, 18, 14 and then 12 points.
            ' The first size whose measured width is at most 718.2 sets both the font and the row
            ' height. If even 12 points is too wide, the row is left unmerged and empty and
            ' PAGEREST keeps its value, though RowTrn has already moved past that row.
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                ' The merge spans A to K or A to M. Formatting and the value then go to the
                ' top-left cell alone, which is the cell a merged area displays.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                ' Row height comes from the string measured at the chosen size, so a smaller
                ' fallback font also gives a shorter row.
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The written value gets one space of padding on each side, while the width test
                ' above measured OURCO without that padding.
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' PAGEREST drops by exactly the height just given to the row, which keeps the
                ' running total in step with what was written.
                PAGEREST = PAGEREST - (Xsz.Height)
            Else
                ' Second attempt at 18 points, reached only when the 20-point width was over the
                ' limit. The string is measured again because both width and height change with
                ' the font size.
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - (Xsz.Height)
                Else
                    ' Third attempt at 14 points. There is no 16-point step; the sizes tried are
                    ' 20, 18, 14 and 12.
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - (Xsz.Height)
                    Else
                        ' Last attempt, with no Else below it. A name wider than the limit even at
                        ' 12 points produces no merge, no text and no PAGEREST deduction for this
                        ' row.
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - (Xsz.Height)

                        End If
                    End If
                End If
            End If
            'LINE1A-----------------------------------------------
            RowTrn = RowTrn + 1
            ' Range2 is fixed at K here with no HKSPK test, so on that form the first address row
            ' spans two columns fewer than the company name row above it.
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn

            ' Addresses use a smaller cascade than the company name: 12, 11, 10 and then 9 points,
            ' each checked against the same 718.2 width. For example, an address that is too wide
            ' at 12 and 11 points but fits at 10 is written in 10 point with the 10-point row
            ' height.
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD1, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST = PAGEREST - (Xsz.Height)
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
                    PAGEREST = PAGEREST - (Xsz.Height)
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
                        PAGEREST = PAGEREST - (Xsz.Height)
                    Else
                        ' Final 9-point try for the first address. Text still too wide here leaves
                        ' an empty row of default height, and PAGEREST is not reduced.
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD1, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & " "
                            PAGEREST = PAGEREST - (Xsz.Height)
                        End If
                    End If
                End If
            End If
            'LINE1B-----------------------------------------------
            RowTrn = RowTrn + 1
            ' The second address row uses OURADD2 with the same 12-to-9 point cascade and the same
            ' fixed A-to-K span as the first one.
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD2 & " "
                PAGEREST = PAGEREST - (Xsz.Height)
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
                    PAGEREST = PAGEREST - (Xsz.Height)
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
                        PAGEREST = PAGEREST - (Xsz.Height)
                    Else
                        ' Smallest size for the second address; no further fallback follows it.
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD2, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD2 & " "
                            PAGEREST = PAGEREST - (Xsz.Height)
                        End If
                    End If
                End If
            End If
            'LINE2-----------------------------------------------------
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            ' The three Mexico forms end the contact line with MUNINBR, and every other form ends
            ' it with OUREMAIL. Both variants measure the same joined string they write, so the
            ' width that is tested matches what appears in the cell.
            If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                XFont = New Font("TIMES NEW ROMAN", 12)
                ' The whole joined line is measured as one string, so a long third part can push
                ' all three parts down to a smaller font together. Telephone, fax and the third
                ' item always share one size.
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & MUNINBR, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & MUNINBR
                    PAGEREST = PAGEREST - (Xsz.Height)
                Else
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & MUNINBR, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & MUNINBR
                        PAGEREST = PAGEREST - (Xsz.Height)
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 10)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & MUNINBR, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & MUNINBR

                            PAGEREST = PAGEREST - (Xsz.Height)
                        Else
                            ' 9-point try for the Mexico contact line. If the joined text is still
                            ' too wide, the row stays empty and PAGEREST keeps its value.
                            XFont = New Font("TIMES NEW ROMAN", 9)
                            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & MUNINBR, XFont)
                            If Xsz.Width <= 718.2 Then
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 3
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 9
                                oXL.Range(Range1).RowHeight = Xsz.Height
                                oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & MUNINBR

                                PAGEREST = PAGEREST - (Xsz.Height)
                            End If
                        End If
                    End If
                End If
            Else
                XFont = New Font("TIMES NEW ROMAN", 12)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                ' Same cascade as the Mexico branch, with OUREMAIL as the third part. If the
                ' joined string is too wide at 12 and 11 points but fits at 10, the whole line is
                ' written at 10 points with the 10-point height.
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST = PAGEREST - (Xsz.Height)
                Else
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST = PAGEREST - (Xsz.Height)
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 10)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST = PAGEREST - (Xsz.Height)
                        Else
                            XFont = New Font("TIMES NEW ROMAN", 9)
                            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                            If Xsz.Width <= 718.2 Then
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 3
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 9
                                oXL.Range(Range1).RowHeight = Xsz.Height
                                oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                                PAGEREST = PAGEREST - (Xsz.Height)
                            End If
                        End If
                    End If
                End If
            End If
            'LINE3----------------------------------------------------
            If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "HKSINV" Or ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                PIQTTLE = " INVOICE "
            End If
            ' PACKING LIST goes to four forms. PKPRNT and PKMAIL are grouped with the packing
            ' forms for column spans elsewhere, but they are not in this list.
            If ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                PIQTTLE = " PACKING LIST "
            End If
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                PIQTTLE = "PROFORMA INVOICE"
            End If
            If ExpTableStru.PRTFORM = "PRCEXCEL" Then
                PIQTTLE = "PRICE LIST"
            End If
            If ExpTableStru.PRTFORM = "QTEXCEL" Then
                PIQTTLE = "QUOTATION"
            End If
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            ' Same right-edge rule as the company name row, so the title spans the same columns.
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            ' The title height is measured from PIQTTLE at 15 points. Unlike the rows above, there
            ' is no width check and no smaller fallback, so a long title is always written at 15
            ' points.
            XFont = New Font("TIMES NEW ROMAN", 15)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height

            oXL.Range(Range1).Text = PIQTTLE
            PAGEREST = PAGEREST - (Xsz.Height)
            'LINE4-------------------------------------------------------
            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
            ' Only the height of this measurement is used. A single line of 10-point text gives
            ' the same height whatever its content, so measuring OURCO serves for the number cell.
            Xsz = g.MeasureString(OURCO, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' The number shown depends on CaseType and PRTFORM. With CaseType "RT", INEXCEL and
            ' RTMEXICO show INVOICE NO. with MACODR. PKEXCEL, WTEXCEL and MEXICOPK show PACKING
            ' NO. with MACODR followed by PKTRN in brackets, so MACODR "A100" and PKTRN "3" give
            ' "PACKING NO. : A100[3]". Any other form shows INVOICE NO. with MACODR.
            If CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                Else
                    If ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = ("PACKING NO. : " & ExpTableStru.MACODR) & "[" & ExpTableStru.PKTRN & "]"
                    Else
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                    End If
                End If
            Else
                ' Without "RT" the number comes from PPINO. Only INEXCEL is labelled INVOICE NO.;
                ' every other form is labelled PACKING NO., and both labels append PKTRN in
                ' brackets.
                If ExpTableStru.PRTFORM = "INEXCEL" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
                Else
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "PACKING NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
                End If
            End If
            ' The date cell starts at column E on the same row, so it is merged separately from
            ' the A:D number cell. Its end column follows the usual rule: M for HKSPK, K
            ' otherwise.
            Range1 = "E" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            ' Only the height of this sample is used; the date text itself is never measured.
            Xsz = g.MeasureString("DATE:W ", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "DATE: " & Text822.Text
            ' One PAGEREST deduction covers the whole row, since the number and date cells sit
            ' side by side on it.
            PAGEREST = PAGEREST - Xsz.Height
            'LINE5----------------------------------------------
            XFont = New Font("TIMES NEW ROMAN", 10)
            ' Customer row. The span of the MESSRS cell depends on both PRTFORM and CaseType, as
            ' set out in the comments below.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                ' HKSPK reaches column M only when CaseType is not "RT". With "RT" it falls to the
                ' inner test and ends at H, like the other forms of this group.
                If ExpTableStru.PRTFORM = "HKSPK" And CaseType <> "RT" Then
                    Range2 = "M" & RowTrn
                Else
                    ' With CaseType "RT" the customer cell stops early so a REF NO. cell fits on
                    ' the same row. For PKPRNT, PKMAIL, PKEXCEL, HKSPK, SASOPK and MEXICOPK it ends at H.
                    ' For forms outside the packing list it ends at F.
                    If CaseType = "RT" Then
                        Range2 = "H" & RowTrn
                    Else
                        Range2 = "K" & RowTrn
                    End If
                End If
            Else
                If CaseType = "RT" Then
                    Range2 = "F" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("MESSRS,W ", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' The customer name comes from a different box by form. PIEXCEL, PRCEXCEL, QTEXCEL and
            ' MEXICOPI read Text829, and all other forms read Text827. The address rows that
            ' follow are shifted the same way, by two boxes.
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "MESSRS, " & (Text829.Text)
            Else
                oXL.Range(Range1).Text = "MESSRS, " & (Text827.Text)
            End If
            If CaseType = "RT" Then
                ' The REF NO. cell sits in J..K for PKPRNT, PKMAIL, PKEXCEL, SASOPK and MEXICOPK,
                ' in J..M for HKSPK, and in G..K for every other form.
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Range1 = "J" & RowTrn
                    ' The If picks M for HKSPK and K for the rest, matching the right edge of the
                    ' other rows of that form. HKSPK with "RT" on row 12 gives A12:H12 for the
                    ' customer and J12:M12 for REF NO., leaving I12 unmerged.
                    Range2 = If(ExpTableStru.PRTFORM = "HKSPK", "M", "K") & RowTrn
                Else
                    Range1 = "G" & RowTrn
                    Range2 = "K" & RowTrn
                End If
                XFont = New Font("TIMES NEW ROMAN", 10)
                ' The REF NO. cell is measured from the same 10-point sample as the MESSRS cell,
                ' so it gives this row the same height again.
                Xsz = g.MeasureString("MESSRS,W ", XFont)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' REF NO. is the trimmed content of Text55, written with no space after the colon.
                oXL.Range(Range1).Text = "REF NO.:" & Trim(Text55.Text)
            End If
            ' A single deduction for the row, placed after the optional REF NO. cell. On both
            ' paths Xsz holds the height of the 10-point MESSRS sample.
            PAGEREST = PAGEREST - (Xsz.Height)
            'REM LINE6-------------------------------------------
            RowTrn = RowTrn + 1
            ' First customer address row, with the same wide span as the title.
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' Eighteen leading spaces indent the address past the start of the MESSRS label.
                ' The four proforma-type forms read Text830, and the rest read Text828.
                oXL.Range(Range1).Text = "                  " & Text830.Text
            Else
                oXL.Range(Range1).Text = "                  " & Text828.Text
            End If
            PAGEREST = PAGEREST - (Xsz.Height)
            'REM LINE7------------------------------------------------
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' Second address row: Text831 on the four proforma-type forms and Text829 on the
                ' rest, keeping the two-box shift begun with the customer name.
                oXL.Range(Range1).Text = "                  " & Text831.Text
            Else
                oXL.Range(Range1).Text = "                  " & Text829.Text
            End If
            PAGEREST = PAGEREST - (Xsz.Height)
            ' Optional third address row, written only when Text8101 holds more than whitespace.
            ' It uses the same box on every form and the same eighteen-space indent. When it is
            ' skipped, neither RowTrn nor PAGEREST changes.
            If Trim(Text8101.Text) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    If ExpTableStru.PRTFORM = "HKSPK" Then
                        Range2 = "M" & RowTrn
                    Else
                        Range2 = "K" & RowTrn
                    End If
                Else
                    Range2 = "K" & RowTrn
                End If
                XFont = New Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString("W", XFont)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = "                  " & Text8101.Text
                PAGEREST = PAGEREST - (Xsz.Height)
            End If
            'Rem LINE8-----------------------------------------------
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = 4
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - (4)
            'REM LINE9---------------------------------------------
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' On the proforma-type forms this row reads Text873, and Text824 appears two rows
            ' later as payment terms. Other forms show Text824 here, after the SHIPPED PER S/S
            ' label.
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "TERM OF DELIVERY: " & Text873.Text
            Else
                oXL.Range(Range1).Text = "SHIPPED PER S/S: " & Text824.Text
            End If
            PAGEREST = PAGEREST - (Xsz.Height)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' Text823 feeds this row on both sides; only the label changes with the form.
                oXL.Range(Range1).Text = "TIME OF DELIVERY: " & Text823.Text
            Else
                oXL.Range(Range1).Text = "SAILING ON/ABT: " & Text823.Text
            End If
            PAGEREST = PAGEREST - (Xsz.Height)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' Text824 carries the payment terms on the proforma-type forms, the same box the
                ' other forms show after SHIPPED PER S/S.
                oXL.Range(Range1).Text = "TERMS OF PAYMENT: " & Text824.Text
            Else
                oXL.Range(Range1).Text = "SHIP FROM: " & Text825.Text
            End If
            PAGEREST = PAGEREST - (Xsz.Height)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            ' This row does not measure again. It reuses the 10-point W height left in Xsz by the
            ' row above.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' Text825 is shown as PACKING on the proforma-type forms and as SHIP FROM on
                ' others. Text826 is SHIP TO on the other forms, but on the proforma-type forms it
                ' is shown below as REMARKS.
                oXL.Range(Range1).Text = "PACKING: " & Text825.Text
            Else
                oXL.Range(Range1).Text = "SHIP TO: " & Text826.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height

            ' Trailing optional rows. The proforma-type forms add REMARKS from Text826 and a
            ' continuation line from Text827, while other forms add Text830, Text831 and Text832
            ' as bare lines. Each row is written only when its box is non-blank after Trim, and
            ' only then are RowTrn and PAGEREST moved.
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                If Trim(Text826.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    ' Inside this branch PRTFORM is always one of the four proforma-type forms, so
                    ' the packing-list test cannot match and Range2 ends at K.
                    If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & RowTrn
                        Else
                            Range2 = "K" & RowTrn
                        End If
                    Else
                        Range2 = "K" & RowTrn
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "REMARKS: " & Text826.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
                If Trim(Text827.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & RowTrn
                        Else
                            Range2 = "K" & RowTrn
                        End If
                    Else
                        Range2 = "K" & RowTrn
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    ' Twenty-three leading spaces indent the continuation line past the REMARKS
                    ' label of the row above.
                    oXL.Range(Range1).Value = "                       " & Text827.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
            Else
                ' Shipping-side forms get up to three extra lines, from Text830, Text831 and
                ' Text832 in that order. A blank box is skipped without leaving an empty row, so
                ' the later lines move up.
                If Trim(Text830.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & RowTrn
                        Else
                            Range2 = "K" & RowTrn
                        End If
                    Else
                        Range2 = "K" & RowTrn
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    ' The line is written as typed, with no label and no indent, unlike the
                    ' address rows above.
                    oXL.Range(Range1).Text = Text830.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
                If Trim(Text831.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & RowTrn
                        Else
                            Range2 = "K" & RowTrn
                        End If
                    Else
                        Range2 = "K" & RowTrn
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = Text831.Text

                    PAGEREST = PAGEREST - Xsz.Height
                End If
                If Trim(Text832.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & RowTrn
                        Else
                            Range2 = "K" & RowTrn
                        End If
                    Else
                        Range2 = "K" & RowTrn
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = Text832.Text

                    PAGEREST = PAGEREST - Xsz.Height
                End If
            End If
            ' Closing spacer of the full layout. It is empty, has a fixed height of 4 and takes 4
            ' off PAGEREST, and it uses alignment code 1 where the rows above use 2.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = 4
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - (4)
        End If
        ' Short layout. The company name row reuses Range1 and Range2 from the start of the
        ' method, so it lands in the row RowTrn was moved to on entry, with the usual A-to-K or
        ' A-to-M span. Only the 20-point attempt measures OURCO on its own; the 18, 14 and 12
        ' point attempts measure it with the padding spaces that are written.
        If MTIT = "1" Then
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = " " & OURCO & " "
                PAGEREST = PAGEREST - (Xsz.Height)
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                ' Including the padding in the measurement makes the width test a little stricter
                ' than at 20 points, by two space widths.
                Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = " " & OURCO & " "
                    PAGEREST = PAGEREST - (Xsz.Height)
                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = " " & OURCO & " "
                        PAGEREST = PAGEREST - (Xsz.Height)
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Text = " " & OURCO & " "
                            PAGEREST = PAGEREST - (Xsz.Height)
                        End If
                    End If
                End If
            End If
            'Line3+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            ' The title row follows directly after the company name row; this layout has no
            ' address, contact, customer or terms rows.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = PIQTTLE
            PAGEREST = PAGEREST - (Xsz.Height)
            XFont = New Font("TIMES NEW ROMAN", 10)
            ' Height is measured from the invoice-number string, and only that height is used,
            ' whichever label ends up written.
            Xsz = g.MeasureString("INVOICE NO. : " & ExpTableStru.MACODR, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' The "RT" choices are the same as in the full layout. Without "RT" the label is
            ' always PACKING NO. with PPINO and PKTRN in brackets, INEXCEL included, unlike the
            ' full layout.
            If CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                Else
                    If ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = ("PACKING NO. : " & ExpTableStru.MACODR) & "[" & ExpTableStru.PKTRN & "]"
                    Else
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                    End If
                End If
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
                oXL.Range(Range1).Text = "PACKING NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
            End If
            ' The date cell shares the number row, from E to K, or to M for HKSPK.
            Range1 = "E" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "DATE: " & Text822.Text
            PAGEREST = PAGEREST - (Xsz.Height)
        End If
        ' Second short layout, with the same row sequence as layout "1": company name, title, then
        ' number and date.
        If MTIT = "2" Then
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                ' Once the 20-point width test passes, Xsz is replaced by a measurement of the
                ' single letter W. The row height and the PAGEREST deduction therefore come from W
                ' at 20 points, not from the company name.
                XFont = New Font("TIMES NEW ROMAN", 20)
                Xsz = g.MeasureString("W", XFont)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = " " & OURCO & " "
                PAGEREST = PAGEREST - (Xsz.Height)
            Else
                ' From this point each width test measures W at the candidate size rather than
                ' OURCO, and each row height comes from that same W measurement.
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString("W", XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = " " & OURCO & " "
                    PAGEREST = PAGEREST - (Xsz.Height)
                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString("W", XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = " " & OURCO & " "
                        PAGEREST = PAGEREST - (Xsz.Height)
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString("W", XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Text = " " & OURCO & " "
                            PAGEREST = PAGEREST - (Xsz.Height)
                        End If
                    End If
                End If
            End If
            ' Title row as in the other layouts, using the PIQTTLE value carried in from before
            ' the call.
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = PIQTTLE
            PAGEREST = PAGEREST - (Xsz.Height)
            XFont = New Font("TIMES NEW ROMAN", 10)
            ' Number row of this layout. The height comes from the PACKING NO. string with MACODR,
            ' and the alignment code is 1 rather than the 2 used in layout "1".
            Xsz = g.MeasureString("PACKING NO. : " & ExpTableStru.MACODR, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' Same number and label choices as layout "1". Without "RT" the row gets one and a
            ' half times the measured height, so a measured 15 becomes 22.5.
            If CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                Else
                    If ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = ("PACKING NO. : " & ExpTableStru.MACODR) & "[" & ExpTableStru.PKTRN & "]"
                    Else
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                    End If
                End If
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
                oXL.Range(Range1).Text = "PACKING NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
            End If
            Range1 = "E" & RowTrn
            If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & RowTrn
                Else
                    Range2 = "K" & RowTrn
                End If
            Else
                Range2 = "K" & RowTrn
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' The date cell also uses one and a half times the W height, and PAGEREST is reduced
            ' by that same multiple, so a measured height of 15 takes 22.5 off the total.
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Text = "DATE: " & Text822.Text
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)
        End If
    End Sub

End Class
