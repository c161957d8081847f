' Builds the heading block of a purchase order in the Excel worksheet reached through oXL, one row
' at a time, within the single routine PicEngTitle. Each written row advances the shared RowTrn
' counter, usually merges columns A to C, sets font and alignment, sizes the row from a
' g.MeasureString measurement and subtracts that height from PAGEREST, so code run afterwards sees
' how much page height is left. MTIT chooses the layout: "0" writes the full letterhead with
' order, delivery, supplier and warehouse rows, while "1" and "2" write only company name, title
' and order number. oXL, g, RowTrn, PAGEREST and the order fields must be set before the call.
Imports ADODB
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices.Marshal
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the heading rows starting one row below the current RowTrn and leaves RowTrn on the
    ''' last row it used. The caller can read the remaining height from PAGEREST, and in the "0"
    ''' layout the letterhead height from SignHeight.
    ''' </summary>
    Sub PicEngTitle()
        ' This first row is claimed before MTIT is examined, so it is consumed even when MTIT
        ' matches no branch. The "1"/"2" branch writes its company name into this same A:C pair
        ' without advancing RowTrn again.
        RowTrn += 1
        Range1 = "A" & RowTrn
        Range2 = "C" & RowTrn
        ' Layout "0": every text row tries a list of font sizes from largest to smallest and keeps
        ' the first size whose width from g.MeasureString is within 718.2. The four nested blocks
        ' per row differ only in the size they try.
        If MTIT = "0" Then
            XFont = New Font("TIMES NEW ROMAN", 20)
            ' The company name is measured without the single spaces that pad it when it is
            ' written, so the width test ignores that padding.
            Xsz = g.MeasureString(OURCO, XFont)
            ' Worked example: if OURCO is wider than 718.2 at 20 and at 18 but fits at 14, the row
            ' gets size 14 and the 14-point measured height.
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' PAGEREST and SignHeight both move by the measured height of the size actually
                ' used, so they stay in step with the row height set just above.
                PAGEREST -= Xsz.Height
                ' SignHeight grows only for the company, address and contact rows of layout "0".
                ' The title and order rows further down reduce PAGEREST but leave SignHeight
                ' alone.
                SignHeight = SignHeight + Xsz.Height
            Else
                ' Second attempt at size 18, reached only when the 20-point width exceeded 718.2.
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST -= Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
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
                        PAGEREST -= Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
                    Else
                        ' Last attempt at size 12. If even this is too wide, nothing is written:
                        ' the row has already been claimed, so it stays empty at its default
                        ' height, and neither PAGEREST nor SignHeight changes.
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST -= Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If
            ' First address line. Its size list starts lower, at 12, and goes down to 9, with the
            ' same 718.2 width test and the same empty-row outcome when nothing fits.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD1, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST -= Xsz.Height
                SignHeight = SignHeight + Xsz.Height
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
                    PAGEREST -= Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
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
                        PAGEREST -= Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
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
                            PAGEREST -= Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If
            ' Second address line, handled exactly like the first. An empty OURADD2 still claims a
            ' row and still reduces PAGEREST by the measured height of an empty string.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD2 & " "
                PAGEREST -= Xsz.Height
                SignHeight = SignHeight + Xsz.Height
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
                    PAGEREST -= Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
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
                        PAGEREST -= Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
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
                            PAGEREST -= Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If

            ' The contact row joins telephone, fax and e-mail with two spaces each. Unlike the
            ' company and address rows, it is written without padding spaces.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12)
            ' The joined string is rebuilt for each measurement and again for the cell value. A
            ' change to the separator must be made in all eight places so the measured width
            ' matches the text written.
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST -= Xsz.Height
                SignHeight = SignHeight + Xsz.Height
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
                    PAGEREST -= Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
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
                        PAGEREST -= Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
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
                            PAGEREST -= Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If
            ' The title text is fixed here, overwriting whatever PIQTTLE held before.
            PIQTTLE = "PURCHASE ORDER"
            'end Title
            XFont = New Font("TIMES NEW ROMAN", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            ' The title row is made 1.5 times the measured height. For example, a measured height
            ' of 26 gives a 39-high row, and PAGEREST drops by 39 on the next line.
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST -= Xsz.Height * 1.5
            XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
            ' The measurement uses the bold 11-point font that the cell is given below, with MFA
            ' and MUNI separated by 67 spaces. The row height therefore follows that combined text
            ' even when it is not shown.
            Xsz = g.MeasureString(ExpTableStru.MFA & Space(67) & MUNI, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.2
            ' For CaseType "SAYO" the cell shows only blanks. The row keeps the height measured
            ' from the MFA/MUNI text, and PAGEREST is reduced by the same amount, so the row
            ' positions below do not depend on CaseType.
            If CaseType = "SAYO" Then
                oXL.Range(Range1)().Text = "    "
            Else
                oXL.Range(Range1)().Text = ExpTableStru.MFA & Space(67) & MUNI
            End If
            PAGEREST -= Xsz.Height * 1.2
            ' A blank spacer row is not merged and has no text. Its height reuses the bold
            ' measurement from the row above, without the 1.2 factor.
            RowTrn += 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The order date is read from the Text80 control at the moment of the call. PPINO and
            ' the date are separated by 14 spaces in both the measured and the written string.
            Xsz = g.MeasureString("ORDER NO.:  " & PPINO & Space(14) & "ORDER DATE:  " & Text80.Text, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = "ORDER NO.:  " & PPINO & Space(14) & "ORDER DATE:  " & Text80.Text
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' "SHIPPING MARK" is measured only to obtain an 11-point line height for the blank
            ' spacer row. The text itself is never written.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The delivery date comes from the Text81 control and the payment term from OURPTERM,
            ' separated by 10 spaces.
            Xsz = g.MeasureString("DELIVERY DATE:  " & Text81.Text & Space(10) & "PAYMENT:  " & OURPTERM, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = "DELIVERY DATE:  " & Text81.Text & Space(10) & "PAYMENT:  " & OURPTERM
            ' The row height is assigned a second time with the same value, so the row ends up the
            ' same height either way.
            oXL.Range(Range1).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' Another blank spacer row sized from the "SHIPPING MARK" measurement. Its PAGEREST
            ' deduction is the first statement after the blank line below.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).RowHeight = Xsz.Height

            PAGEREST -= Xsz.Height
            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The supplier name comes from ExpTableStru.CSTMNAME and is written after a fixed
            ' label in one merged row.
            Xsz = g.MeasureString("SUPPLIER:  " & ExpTableStru.CSTMNAME, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = "SUPPLIER:  " & ExpTableStru.CSTMNAME
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The first address line of the supplier is prefixed with nine spaces, and the
            ' measurement includes them, so the row height matches the indented text.
            Xsz = g.MeasureString(Space(9) & ExpTableStru.MADDA, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = Space(9) & ExpTableStru.MADDA
            PAGEREST -= Xsz.Height


            ' The second supplier address line exists only when PrintLang is "EN". In any other
            ' case one row fewer is written, and every later row, including the caller's next
            ' RowTrn, moves up by one.
            If PrintLang = "EN" Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(Space(9) & ExpTableStru.MADDB, XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1)().Text = Space(9) & ExpTableStru.MADDB
                PAGEREST -= Xsz.Height
            End If

            ' Spacer row between the supplier block and the delivery options, sized like the
            ' earlier spacers.
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' Only the height of this measurement is used for the row. The width is not tested
            ' here or for any later row in this layout, so long text is written at size 11
            ' regardless of width.
            Xsz = g.MeasureString("DELIVERY :   [    ]  PORT/CONTAINER YARD    [    ]   WAITING ADVISE", XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = "DELIVERY: [    ]  PORT/CONTAINER YARD    [    ]    WAITING ADVISE"
            PAGEREST -= Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' Third delivery option, naming WAREHOUSE after an empty bracket.
            Xsz = g.MeasureString("         [    ] " & WAREHOUSE, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = "               [    ] " & WAREHOUSE
            PAGEREST -= Xsz.Height
            ' A 1-high closing row ends the layout "0" block. It is merged and given an empty
            ' value, and PAGEREST is reduced by exactly 1.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            ' This row uses a different font name from every other row, but it is only 1 high and
            ' holds no text.
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1, Range2).RowHeight = 1
            oXL.Range(Range1).Value = ""
            PAGEREST -= 1
        End If

        ' Layouts "1" and "2". Range1 and Range2 still point at the row claimed at the top of the
        ' routine, because the "0" block that would move them is skipped. This keeps the company
        ' name on the first claimed row.
        If MTIT = "1" Or MTIT = "2" Then
            'PIC & ENG
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST -= Xsz.Height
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
                    PAGEREST -= Xsz.Height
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
                        PAGEREST -= Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 14)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            ' If the name is still wider than 718.2 at size 14, the first row
                            ' stays empty and PAGEREST is not reduced for it.
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST -= Xsz.Height
                        End If
                    End If
                End If
            End If
            ' Same fixed title as layout "0", written on a new row at 1.5 times its measured
            ' height.
            PIQTTLE = "PURCHASE ORDER"
            'end Title
            XFont = New Font("TIMES NEW ROMAN", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST -= Xsz.Height * 1.5

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' Only the order number is shown in these layouts, with no date. Its row also gets 1.5
            ' times its measured height, and PAGEREST drops by the same scaled amount.
            Xsz = g.MeasureString("ORDER NO.:  " & PPINO, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            ' Bold and underline are set off explicitly for this row, so it does not show the
            ' bold, underlined style used on the title row above.
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = "ORDER NO.:  " & PPINO
            PAGEREST -= Xsz.Height * 1.5

            ' A 1-high separator follows the order number, as at the end of layout "0", reducing
            ' PAGEREST by 1.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1, Range2).RowHeight = 1
            oXL.Range(Range1).Value = ""
            PAGEREST -= 1

            ' Layout "2" only: one more empty row. Its height is that of a single space at 11
            ' points, although the cell font is set to size 8.
            If MTIT = "2" Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(" ", XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 8
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = ""
                ' PAGEREST is reduced by that 11-point space height, so layout "2" leaves slightly
                ' less room than layout "1" for the rows written after this routine.
                PAGEREST -= Xsz.Height
            End If

        End If

    End Sub

End Class
