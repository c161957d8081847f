' Writes the heading block of an invoice, packing list, proforma invoice, price list or quotation
' worksheet through the Excel object oXL, one merged row at a time, choosing wording and width
' from ExpTableStru.PRTFORM, CaseType and MTIT. The method works through state it shares with the
' class. RowTrn holds the last row used and is advanced before each new row, and Range1 and Range2
' are rebuilt as the corners of each merge. XFont and Xsz carry the current font and its size from
' g.MeasureString, and PAGEREST is reduced by each height given to a row. Callers must have oXL, g
' and RowTrn ready first; on return RowTrn is the last heading row written, so body rows can
' follow below it. MTIT "0" writes the full heading, while "1" and "2" write a short heading of
' company, title and number/date.
Imports Microsoft.Office.Interop

Partial Public Class ExpPkInvP
    Inherits Form

    ''' <summary>
    ''' At most one of the three MTIT blocks below runs, because MTIT can match only one value. For
    ''' any other MTIT value the method only advances RowTrn and sets Range1 and Range2, writing
    ''' nothing. On entry RowTrn must be the row just above where the heading starts.
    ''' </summary>
    Sub ExcelTitle() 'ADD 2008/12/03
        ' The first heading row is claimed here. The MTIT "1" and "2" blocks do not advance again
        ' for the company name; they write it into this row using the Range1/Range2 pair built
        ' just below.
        RowTrn = RowTrn + 1
        Range1 = "A" & CStr(RowTrn)
        ' Merge width rule repeated throughout: HKSPK spans A to M, the other five packing forms
        ' in this list span A to K, and every other form spans A to J. For example, PRTFORM =
        ' "SASOPK" with RowTrn = 7 gives A7:K7, while "INEXCEL" gives A7:J7.
        If ExpTableStru.PRTFORM = "PKPRNT" _
            Or ExpTableStru.PRTFORM = "PKMAIL" _
            Or ExpTableStru.PRTFORM = "PKEXCEL" _
            Or ExpTableStru.PRTFORM = "HKSPK" _
            Or ExpTableStru.PRTFORM = "SASOPK" _
            Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK 
                Range2 = "M" & CStr(RowTrn)
            Else
                Range2 = "K" & CStr(RowTrn)
            End If
        Else
            Range2 = "J" & CStr(RowTrn)
        End If
        ' Full heading. It writes the company name, two address lines and the phone line, then the
        ' document title and the number and date. Next come the customer name and address and the
        ' shipping or delivery terms, then optional extra lines, and it ends with a short spacer
        ' row.
        If MTIT = "0" Then
            ' The company name is tried at 20, 18, 14 and 12 points, stopping at the first size
            ' whose measured width is at most 718.2. That size's measured height becomes the row
            ' height. For example, a name measuring 760 wide at 20 points and 690 at 18 is written
            ' at 18.
            XFont = New Font("TIMES NEW ROMAN", 20)
            ' The width test is made on OURCO alone, while the cell receives it with one space
            ' added on each side.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                ' After Merge the content lives in the top-left cell, so alignment, font, height
                ' and value are set on Range1 alone. This merge-then-format-Range1 pattern repeats
                ' for every row below.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                ' Row height follows the measured text height, so a smaller fallback size also
                ' gives a shorter row and a smaller PAGEREST step.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' PAGEREST falls by exactly the height just given to this row, keeping it in step
                ' with what was written.
                PAGEREST = PAGEREST - Xsz.Height
            Else
                ' Reached only when the 20-point width exceeded 718.2. The whole merge-and-format
                ' sequence is repeated at 18 points.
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
                    ' Third try at 14 points, a larger step down than the 20-to-18 step.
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
                    Else
                        ' Last fallback size. If the name is still wider than 718.2 at 12 points,
                        ' no branch runs: the row gets no merge, text or height of its own and
                        ' PAGEREST is unchanged. RowTrn has already advanced, though, so the next
                        ' line still goes one row lower.
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            ' Address rows are always merged A to J, even for forms whose other rows reach K or M.
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
            ' The first address line uses a gentler cascade of 12, 11, 10, then 9 points, with the
            ' same 718.2 width test. Text wider than that at 9 points leaves the row empty, as
            ' with the company name.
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
            Else
                ' 11-point retry of the first address line, used only when 12 points measured
                ' wider than 718.2.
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
                    Else
                        ' Final 9-point try. A line still too wide here is not written, and
                        ' nothing is taken from PAGEREST for it.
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
                        End If
                    End If
                End If
            End If
            ' The second address line repeats the first one's 12-to-9 point cascade on OURADD2,
            ' one row lower.
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "J" & CStr(RowTrn)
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
                        End If
                    End If
                End If
            End If
            ' Phone row. Its width follows the form rule again, not the fixed A to J used for the
            ' address rows.
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            ' The three Mexico forms put MUNINBR after phone and fax; every other form uses
            ' OUREMAIL. The fields are joined with two spaces and the whole joined string is
            ' measured, so a long third field can push the line down to a smaller size.
            If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                XFont = New Font("TIMES NEW ROMAN", 12)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & MUNINBR, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    ' The joined string written here is the same one measured above, so the width
                    ' test applies to the text actually shown.
                    oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & MUNINBR
                    PAGEREST = PAGEREST - Xsz.Height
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
                        PAGEREST = PAGEREST - Xsz.Height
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
                            PAGEREST = PAGEREST - Xsz.Height
                        Else
                            XFont = New Font("TIMES NEW ROMAN", 9)
                            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & MUNINBR, XFont)
                            If Xsz.Width <= 718.2 Then
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 3
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 9
                                oXL.Range(Range1).RowHeight = Xsz.Height
                                oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & MUNINBR
                                PAGEREST = PAGEREST - Xsz.Height
                            End If
                        End If
                    End If
                End If
            Else
                ' Non-Mexico variant of the phone row, measuring and writing phone, fax and email
                ' through the same 12, 11, 10, 9 cascade.
                XFont = New Font("TIMES NEW ROMAN", 12)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont) 'MARK 2020/03/26
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 10)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont) 'MARK 2020/03/26
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST = PAGEREST - Xsz.Height
                        Else
                            XFont = New Font("TIMES NEW ROMAN", 9)
                            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont) 'MARK 2020/03/26
                            If Xsz.Width <= 718.2 Then
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 3
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 9
                                oXL.Range(Range1).RowHeight = Xsz.Height
                                oXL.Range(Range1).Text = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                                PAGEREST = PAGEREST - Xsz.Height
                            End If
                        End If
                    End If
                End If
            End If
            ' PIQTTLE is chosen by form in the assignments below. They cover disjoint sets of
            ' forms, so at most one applies. Forms listed in none of them, such as PKPRNT, PKMAIL
            ' or WTEXCEL, keep whatever value PIQTTLE already held in the class.
            If ExpTableStru.PRTFORM = "INEXCEL" _
                Or ExpTableStru.PRTFORM = "PIFBND" _
                Or ExpTableStru.PRTFORM = "HKSINV" _
                Or ExpTableStru.PRTFORM = "SASOINV" _
                Or ExpTableStru.PRTFORM = "NTURMK" _
                Or ExpTableStru.PRTFORM = "RTMEXICO" Then PIQTTLE = " INVOICE "

            ' The packing list title is padded with a space on each side, like the invoice title.
            ' The proforma, price list and quotation titles are not padded.
            If ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then PIQTTLE = " PACKING LIST "

            If ExpTableStru.PRTFORM = "PIEXCEL" _
                Or ExpTableStru.PRTFORM = "MEXICOPI" Then PIQTTLE = "PROFORMA INVOICE"

            If ExpTableStru.PRTFORM = "PRCEXCEL" Then PIQTTLE = "PRICE LIST"
            If ExpTableStru.PRTFORM = "QTEXCEL" Then PIQTTLE = "QUOTATION"
            ' This bold font is replaced by the regular 15-point font below before any
            ' measurement. The title's row height therefore comes from the regular size, while the
            ' cell itself is set to bold.
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            ' Document title row, merged to the form width and given the same alignment code as
            ' the company name.
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            XFont = New Font("TIMES NEW ROMAN", 15)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            ' The title is written at a fixed 15 points with no width check, unlike the company,
            ' address and phone rows.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height

            ' This 10-point measurement of OURCO supplies only the height for the number cell
            ' below; its width is not used.
            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
            Xsz = g.MeasureString(OURCO, XFont)

            '2008/07/03
            RowTrn = RowTrn + 1
            ' Number and date share one row. The number occupies A to D, and the date occupies E
            ' to the form's right edge.
            Range1 = "A" & CStr(RowTrn)
            Range2 = "D" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            ' The number cell uses alignment code 2, the same as the customer rows below. The
            ' title rows use 3, and the date cell on this row uses 4.
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' For CaseType "RT" the number comes from ExpTableStru.MACODR, with PKTRN in brackets
            ' only on PKEXCEL, WTEXCEL and MEXICOPK. Other cases use PPINO with PKTRN always in
            ' brackets. For example, MACODR "A12" and PKTRN "3" on PKEXCEL give "PACKING NO. :
            ' A12[3]".
            If CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                Else
                    ' In the RT case, forms other than INEXCEL, RTMEXICO and these three fall
                    ' through to the INVOICE label with no bracketed PKTRN; PIEXCEL is one
                    ' example.
                    If ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then 'EditWT 2020.03.16
                        oXL.Range(Range1).RowHeight = Xsz.Height 'add 2013/10/2
                        oXL.Range(Range1).Text = "PACKING NO. : " & ExpTableStru.MACODR & "[" & ExpTableStru.PKTRN & "]"
                    Else
                        oXL.Range(Range1).RowHeight = Xsz.Height 'add 2013/10/2
                        oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR 'Mark 2017/03/14
                    End If
                End If
            Else
                ' Outside the RT case only INEXCEL gets the INVOICE label. Every other form is
                ' labelled PACKING NO., including RTMEXICO.
                If ExpTableStru.PRTFORM = "INEXCEL" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
                Else
                    oXL.Range(Range1).RowHeight = Xsz.Height 'add 2013/10/2
                    oXL.Range(Range1).Text = "PACKING NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
                End If
            End If

            ' The right part of the same row holds the date. Nothing was taken from PAGEREST for
            ' the number cell, so this row is counted once, at the date.
            Range1 = "E" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            ' The "DATE:" plus "W " string is measured only for its height; the text written is
            ' the date from Text822.
            Xsz = g.MeasureString("DATE:" & "W ", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' RowHeight applies to the whole worksheet row, so this assignment replaces the height
            ' set for the number cell. This height is also the one subtracted from PAGEREST.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "DATE: " & Text822.Text
            PAGEREST = PAGEREST - Xsz.Height
            XFont = New Font("TIMES NEW ROMAN", 10)

            '2008/07/03	ADD
            RowTrn = RowTrn + 1
            ' Customer name row. For CaseType "RT" the name block is narrowed to make room for the
            ' reference cell: A to H on packing forms other than HKSPK, and A to F on non-packing
            ' forms. HKSPK keeps A to M in both cases.
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    If CaseType = "RT" Then
                        Range2 = "H" & CStr(RowTrn)
                    Else
                        Range2 = "K" & CStr(RowTrn)
                    End If
                End If
            Else
                If CaseType = "RT" Then
                    Range2 = "F" & CStr(RowTrn)
                Else
                    Range2 = "J" & CStr(RowTrn)
                End If
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            ' A fixed sample is measured for height only; the width of the customer name is never
            ' checked.
            Xsz = g.MeasureString("MESSRS," & "W ", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' Proforma, price list, quotation and MEXICOPI forms take the buyer block from
            ' Text829, Text830 and Text831. All other forms take it from Text827, Text828 and
            ' Text829, so Text829 is the name for one group and the second address line for the
            ' other.
            If ExpTableStru.PRTFORM = "PIEXCEL" _
                Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                Or ExpTableStru.PRTFORM = "QTEXCEL" _
                Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "MESSRS, " & Text829.Text 'ADD 2013/07/12 取消'MESSRS'單顯示全稱
            Else
                oXL.Range(Range1).Text = "MESSRS, " & Text827.Text 'ADD 2013/07/12 取消'MESSRS'單顯示全稱
            End If

            ' Reference number cell, written in the RT case only. The four packing forms listed go
            ' to J:K, and everything else goes to G:J. It sits on the same row as the name, so
            ' RowTrn does not advance for it.
            If CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "PKPRNT" _
                    Or ExpTableStru.PRTFORM = "PKMAIL" _
                    Or ExpTableStru.PRTFORM = "PKEXCEL" _
                    Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Range1 = "J" & CStr(RowTrn)
                    Range2 = "K" & CStr(RowTrn)
                Else
                    Range1 = "G" & CStr(RowTrn)
                    Range2 = "J" & CStr(RowTrn)
                End If
                XFont = New Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString("MESSRS," & "W ", XFont)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' Trim strips surrounding spaces from Text55 before the value follows the "REF
                ' NO.:" label.
                oXL.Range(Range1).Text = "REF NO.:" & Trim(Text55.Text) 'MARK 20150814
            End If
            ' PAGEREST is reduced once for the name row whether or not the reference cell was
            ' written. Both branches measured the same sample string, so the height is the same
            ' either way.
            PAGEREST = PAGEREST - Xsz.Height

            '2008/07/03	ADD
            RowTrn = RowTrn + 1
            ' Two buyer address rows follow. Each is prefixed with a fixed run of spaces, and each
            ' is sized by the height of a single 10-point W.
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' Same form grouping as the name row: proforma-type forms read Text830 here, and the
            ' rest read Text828.
            If ExpTableStru.PRTFORM = "PIEXCEL" _
                Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                Or ExpTableStru.PRTFORM = "QTEXCEL" _
                Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "                  " & Text830.Text 'ADD 2013/07/12
            Else
                oXL.Range(Range1).Text = "                  " & Text828.Text 'ADD 2013/07/12
            End If
            PAGEREST = PAGEREST - Xsz.Height

            '2008/07/03	ADD
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' The second address row reads Text831 for proforma-type forms and Text829 for the
            ' rest.
            If ExpTableStru.PRTFORM = "PIEXCEL" _
                Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                Or ExpTableStru.PRTFORM = "QTEXCEL" _
                Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "                  " & Text831.Text 'ADD 2013/07/12
            Else
                oXL.Range(Range1).Text = "                  " & Text829.Text 'ADD 2013/07/12
            End If
            PAGEREST = PAGEREST - Xsz.Height

            ' Optional extra buyer line. Text8101 is written only when it is not blank after
            ' trimming, and only then does RowTrn advance, so an empty field adds no row.
            If Trim(Text8101.Text) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & CStr(RowTrn)
                If ExpTableStru.PRTFORM = "PKPRNT" _
                    Or ExpTableStru.PRTFORM = "PKMAIL" _
                    Or ExpTableStru.PRTFORM = "PKEXCEL" _
                    Or ExpTableStru.PRTFORM = "HKSPK" _
                    Or ExpTableStru.PRTFORM = "SASOPK" _
                    Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                        Range2 = "M" & CStr(RowTrn)
                    Else
                        Range2 = "K" & CStr(RowTrn)
                    End If
                Else
                    Range2 = "J" & CStr(RowTrn)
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
                PAGEREST = PAGEREST - Xsz.Height
            End If

            '2008/07/03	ADD
            RowTrn = RowTrn + 1
            ' Spacer row with a fixed height of 4, and exactly 4 is taken from PAGEREST. The "W"
            ' measurement just below does not affect this row's height.
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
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
            PAGEREST = PAGEREST - 4

            '2008/07/03	ADD
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            ' First terms row, sized by a 10-point "W" like the buyer rows.
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' Proforma-type forms show delivery terms, delivery time, payment terms and packing;
            ' every other form shows vessel, sailing date, ship-from and ship-to. Text823, Text824
            ' and Text825 feed both groups under different labels. For example, Text824 is the
            ' vessel for one group and the payment terms for the other.
            If ExpTableStru.PRTFORM = "PIEXCEL" _
                Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                Or ExpTableStru.PRTFORM = "QTEXCEL" _
                Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "TERM OF DELIVERY: " & Text873.Text 'ADD 2013/07/12
            Else
                oXL.Range(Range1).Text = "SHIPPED PER S/S: " & Text824.Text 'ADD 2013/07/12
            End If
            PAGEREST = PAGEREST - Xsz.Height

            '2008/07/03	ADD
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            ' Second terms row. Text823 appears here for both groups, shown as delivery time or as
            ' sailing date.
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" _
                Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                Or ExpTableStru.PRTFORM = "QTEXCEL" _
                Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "TIME OF DELIVERY: " & Text823.Text 'ADD 2013/07/12
            Else
                oXL.Range(Range1).Text = "SAILING ON/ABT: " & Text823.Text 'ADD 2013/07/12
            End If
            PAGEREST = PAGEREST - Xsz.Height

            ' Third terms row: payment terms from Text824, or ship-from from Text825.
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" _
                Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                Or ExpTableStru.PRTFORM = "QTEXCEL" _
                Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "TERMS OF PAYMENT: " & Text824.Text 'ADD 20080903'Mark 2013/07/12
            Else
                oXL.Range(Range1).Text = "SHIP FROM: " & Text825.Text 'ADD 20080903
            End If
            PAGEREST = PAGEREST - Xsz.Height

            '2008/07/03
            RowTrn = RowTrn + 1
            ' No new measurement is made here. Xsz still holds the 10-point "W" size from the row
            ' above, which supplies this row's height and its PAGEREST step.
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then

                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If

            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" _
                Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                Or ExpTableStru.PRTFORM = "QTEXCEL" _
                Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "PACKING: " & Text825.Text 'ADD 20080903
            Else
                oXL.Range(Range1).Text = "SHIP TO: " & Text826.Text 'ADD 20080903
            End If
            PAGEREST = PAGEREST - Xsz.Height

            ' The trailing optional lines differ by group. Proforma-type forms add REMARKS from
            ' Text826 and a line from Text827; other forms add lines from Text830, Text831 and
            ' Text832. Each line is written only when non-blank after trimming, and each one
            ' written advances RowTrn by one.
            If ExpTableStru.PRTFORM = "PIEXCEL" _
                Or ExpTableStru.PRTFORM = "PRCEXCEL" _
                Or ExpTableStru.PRTFORM = "QTEXCEL" _
                Or ExpTableStru.PRTFORM = "MEXICOPI" Then 'ADD 2013/07/12 LOCAL NO CHANGE
                If Trim(Text826.Text) <> "" Then 'ADD 20080903
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    ' Within this branch PRTFORM is one of the four proforma-type forms, so this
                    ' packing-form test never matches and the row always spans A to J.
                    If ExpTableStru.PRTFORM = "PKPRNT" _
                        Or ExpTableStru.PRTFORM = "PKMAIL" _
                        Or ExpTableStru.PRTFORM = "PKEXCEL" _
                        Or ExpTableStru.PRTFORM = "HKSPK" _
                        Or ExpTableStru.PRTFORM = "SASOPK" _
                        Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                            Range2 = "M" & CStr(RowTrn)
                        Else
                            Range2 = "K" & CStr(RowTrn)
                        End If
                    Else
                        Range2 = "J" & CStr(RowTrn)
                    End If
                    ' The REMARKS label is used only here, and the remark row is sized by the same
                    ' 10-point "W" height as the other text rows.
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
                ' The Text827 line is prefixed with a longer run of spaces than the buyer address
                ' rows and is written through Value rather than Text.
                If Trim(Text827.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    ' As in the remarks row, no packing form reaches this branch, so the A to J
                    ' span is the only outcome.
                    If ExpTableStru.PRTFORM = "PKPRNT" _
                        Or ExpTableStru.PRTFORM = "PKMAIL" _
                        Or ExpTableStru.PRTFORM = "PKEXCEL" _
                        Or ExpTableStru.PRTFORM = "HKSPK" _
                        Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                            Range2 = "M" & CStr(RowTrn)
                        Else
                            Range2 = "K" & CStr(RowTrn)
                        End If
                    Else
                        Range2 = "J" & CStr(RowTrn)
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "                       " & Text827.Text 'Mark 2013/07/12
                    PAGEREST = PAGEREST - Xsz.Height
                End If
            Else
                ' Non-proforma forms: Text830, Text831 and Text832 are written as they are, with
                ' no label or leading spaces, each on its own row.
                If Trim(Text830.Text) <> "" Then 'ADD 20080903
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    If ExpTableStru.PRTFORM = "PKPRNT" _
                        Or ExpTableStru.PRTFORM = "PKMAIL" _
                        Or ExpTableStru.PRTFORM = "PKEXCEL" _
                        Or ExpTableStru.PRTFORM = "HKSPK" _
                        Or ExpTableStru.PRTFORM = "SASOPK" _
                        Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                            Range2 = "M" & CStr(RowTrn)
                        Else
                            Range2 = "K" & CStr(RowTrn)
                        End If
                    Else
                        Range2 = "J" & CStr(RowTrn)
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    ' The field content becomes the cell value unchanged, with no label in front.
                    oXL.Range(Range1).Value = Text830.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
                If Trim(Text831.Text) <> "" Then 'ADD 20080903
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    If ExpTableStru.PRTFORM = "PKPRNT" _
                        Or ExpTableStru.PRTFORM = "PKMAIL" _
                        Or ExpTableStru.PRTFORM = "PKEXCEL" _
                        Or ExpTableStru.PRTFORM = "HKSPK" _
                        Or ExpTableStru.PRTFORM = "SASOPK" _
                        Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                            Range2 = "M" & CStr(RowTrn)
                        Else
                            Range2 = "K" & CStr(RowTrn)
                        End If
                    Else
                        Range2 = "J" & CStr(RowTrn)
                    End If
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = Text831.Text 'Mark 2013/07/12
                    PAGEREST = PAGEREST - Xsz.Height
                End If
                ' The third optional line, Text832, is assigned through Text like the labelled
                ' rows above, not through Value like the two before it.
                If Trim(Text832.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    If ExpTableStru.PRTFORM = "PKPRNT" _
                        Or ExpTableStru.PRTFORM = "PKMAIL" _
                        Or ExpTableStru.PRTFORM = "PKEXCEL" _
                        Or ExpTableStru.PRTFORM = "HKSPK" _
                        Or ExpTableStru.PRTFORM = "SASOPK" _
                        Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                            Range2 = "M" & CStr(RowTrn)
                        Else
                            Range2 = "K" & CStr(RowTrn)
                        End If
                    Else
                        Range2 = "J" & CStr(RowTrn)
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
            ' Closing spacer row of the full heading, height 4, taken from PAGEREST like the
            ' earlier spacer. With RowTrn = 0 on entry and no optional lines, rows 1 to 15 are
            ' used and RowTrn ends at 15. Each non-blank optional field adds one row, up to 19 for
            ' non-proforma forms.
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            ' Alignment code 1 is used here, unlike the code 2 of the other left-block rows. The
            ' row is empty, so only its height of 4 enters PAGEREST.
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = 4
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 4
        End If

        ' Short heading: company name, document title, then number and date. The company name goes
        ' into the Range1/Range2 row prepared at the top of the method, and RowTrn advances twice
        ' more here, so the block fills three rows.
        If MTIT = "1" Then '每一頁PAGE都印抬頭
            XFont = New Font("TIMES NEW ROMAN", 20)
            ' The 20-point attempt measures OURCO without its padding spaces. The 18, 14 and 12
            ' point attempts measure it with the spaces it is written with, so those sizes are
            ' judged on slightly wider text.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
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
                        PAGEREST = PAGEREST - Xsz.Height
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
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            ' PIQTTLE is assigned only inside the MTIT "0" block, so here the title is whatever
            ' value the class already holds from earlier use. Unlike in the full heading, the
            ' height comes from the bold 15-point font.
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            ' The title merge uses the same width rule as the company row above it.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = PIQTTLE  '取消[PACKING LIST]與[PROFORMA INVOICE]並存印於一行
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 10)
            ' The number row's height comes from measuring the INVOICE label with MACODR at 10
            ' points, whichever label ends up being written.
            Xsz = g.MeasureString("INVOICE NO. : " & ExpTableStru.MACODR, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "D" & CStr(RowTrn)
            ' Number cell spans A to D, as in the full heading, with the date taking the rest of
            ' the row.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            If CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                Else
                    If ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then  'EditWT 2020.03.16
                        oXL.Range(Range1).RowHeight = Xsz.Height 'add 2013/10/2
                        oXL.Range(Range1).Text = "PACKING NO. : " & ExpTableStru.MACODR & "[" & ExpTableStru.PKTRN & "]"
                    Else
                        oXL.Range(Range1).RowHeight = Xsz.Height 'add 2013/10/2
                        oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR 'ADD 2017/03/1
                    End If
                End If
            Else
                If ExpTableStru.PRTFORM = "INEXCEL" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
                Else
                    ' Non-RT rows other than INEXCEL get 1.5 times the measured height. The date
                    ' cell below then sets the whole row again, so its 1.5 × "W" height is what
                    ' the row keeps.
                    oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
                    oXL.Range(Range1).Text = "PACKING NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]" 'ADD 2020/03/09
                End If
            End If


            ' Date cell on the same row. PAGEREST is reduced once for the row, by 1.5 times the
            ' 10-point "W" height. For example, a measured height of 16 takes 24 off PAGEREST.
            Range1 = "E" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Text = "DATE: " & Text822.Text
            PAGEREST = PAGEREST - Xsz.Height * 1.5
        End If

        ' The MTIT "2" block follows the "1" short heading but differs in three ways. Every
        ' company-name size is measured without padding spaces. The number cell uses alignment
        ' code 1 and is measured with the PACKING label. Every non-RT case writes PACKING NO. with
        ' PPINO, INEXCEL included.
        If MTIT = "2" Then
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = " " & OURCO & " "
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
                    oXL.Range(Range1).Text = " " & OURCO & " "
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
                        oXL.Range(Range1).Text = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Text = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            ' The title is measured with the bold font as in MTIT "1", and PIQTTLE again carries
            ' whatever value the class already holds.
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 10)
            ' The number cell's height comes from the PACKING label with MACODR at 10 points. RT
            ' rows use it as measured, and non-RT rows use 1.5 times it.
            Xsz = g.MeasureString("PACKING NO. : " & ExpTableStru.MACODR, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "D" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            If CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                Else
                    ' Same RT rule as MTIT "1": PKTRN appears in brackets only for PKEXCEL,
                    ' WTEXCEL and MEXICOPK.
                    If ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "PACKING NO. : " & ExpTableStru.MACODR & "[" & ExpTableStru.PKTRN & "]"
                    Else
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                    End If
                End If
            Else
                ' Non-RT: every form, INEXCEL included, is labelled PACKING NO. with PPINO and
                ' PKTRN in brackets, whereas MTIT "1" gives INEXCEL the INVOICE label.
                oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
                oXL.Range(Range1).Text = "PACKING NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
            End If

            ' The date cell closes the short heading. As in MTIT "1", its 1.5 × "W" height becomes
            ' the final row height and is the only amount taken from PAGEREST for this row.
            Range1 = "E" & CStr(RowTrn)
            If ExpTableStru.PRTFORM = "PKPRNT" _
                Or ExpTableStru.PRTFORM = "PKMAIL" _
                Or ExpTableStru.PRTFORM = "PKEXCEL" _
                Or ExpTableStru.PRTFORM = "HKSPK" _
                Or ExpTableStru.PRTFORM = "SASOPK" _
                Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                If ExpTableStru.PRTFORM = "HKSPK" Then 'ADD 2011/02/8 For HKSPK
                    Range2 = "M" & CStr(RowTrn)
                Else
                    Range2 = "K" & CStr(RowTrn)
                End If
            Else
                Range2 = "J" & CStr(RowTrn)
            End If
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Text = "DATE: " & Text822.Text
            PAGEREST = PAGEREST - Xsz.Height * 1.5
        End If


    End Sub
End Class
