' Writes the header block of an order sheet into the worksheet that oXL points to, one merged row
' at a time. Each text is first measured with g, and that height, sometimes scaled, becomes both
' the row height and the amount taken off PAGEREST, so the two stay in step. RowTrn is the row
' cursor shared with the caller: it is read on entry and left on the last row written. CaseType,
' MTIT and Version pick among the layouts. In the 標楷體 layouts, GoTo labels end cascades that try
' smaller font sizes until a text fits within 718.2 measured units.
Partial Public Class ElleVanOdrp
    Inherits Form

    ''' <summary>
    ''' Writes the order-sheet header row by row, advancing RowTrn before each new row and
    ''' subtracting each row's height from PAGEREST. CaseType ELLEVAN gets a 新細明體 layout and leaves
    ''' through PPX. Other case types get a 標楷體 layout: MTIT "0" writes the full header, and "1" or
    ''' "2" write a short one. Any other MTIT writes nothing. oXL, g and PAGEREST must already be
    ''' assigned before the call.
    ''' </summary>
    Public Sub NoPicChtTitle()
        ' The company-name rows in the non-ELLEVAN branches write to the range set here and do
        ' not advance RowTrn first, so the name goes on the row after the last one used.
        RowTrn = RowTrn + 1
        ' If the case is not ELLEVAN and MTIT is not 0, 1 or 2, no block runs and the method
        ' returns with RowTrn one higher than on entry and nothing written.
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn

        ' Only ELLEVAN takes this block. The GoTo PPX at its end keeps it from also running the
        ' 標楷體 layouts below. Its rows advance RowTrn themselves, so the step above is undone.
        If ProSinMdl01.CaseType = "ELLEVAN" Then
            ' After this, an ELLEVAN call whose MTIT is not 0, 1 or 2 leaves RowTrn and PAGEREST
            ' exactly as they were on entry.
            RowTrn = RowTrn - 1
            If MTIT = "0" Then
                ' Only an exact Version of "TW" picks the first title, and every other Version
                ' value gets the second.
                If ProSinMdl01.Version = "TW" Then PIQTTLE = "採 購 訂 單" Else PIQTTLE = "採 購 合 同"
                XFont = New Font("新細明體", 17)
                ' The title is measured in the same 17-point face it is written in. The row is
                ' made 1.3 times that height, and the same scaled amount comes off PAGEREST. For
                ' example, a measured height of 30 gives a 39-high row and takes 39 from PAGEREST.
                Xsz = g.MeasureString(PIQTTLE, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "新細明體"
                oXL.Range(Range1).Font.Size = 17
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = Xsz.Height * 1.3
                oXL.Range(Range1).Value = PIQTTLE
                PAGEREST = PAGEREST - (Xsz.Height * 1.3)


                XFont = New Font("新細明體", 12)
                ' The string measured here also holds the order date, though only the order-number
                ' part is written in this row. The height comes from that longer string, scaled by
                ' 0.8.
                Xsz = g.MeasureString("訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "新細明體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height * 0.8
                oXL.Range(Range1).Text = "訂單號碼:  " & PPINO
                PAGEREST = PAGEREST - (Xsz.Height * 0.8)

                XFont = New Font("新細明體", 12)
                ' The date gets its own row, measured from exactly the text written, with the same
                ' 0.8 scaling as the order-number row.
                Xsz = g.MeasureString("訂單日期:  " & Text80.Text, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "新細明體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height * 0.8
                oXL.Range(Range1).Text = "訂單日期:  " & Text80.Text
                PAGEREST = PAGEREST - (Xsz.Height * 0.8)

                XFont = New Font("新細明體", 12)
                ' The company details go in columns G to J of their own rows, and columns A to F
                ' of those rows stay empty.
                RowTrn = RowTrn + 1
                Range1 = "G" & RowTrn
                Range2 = "J" & RowTrn

                XFont = New Font("新細明體", 12)
                ' The height of the company-name row comes from this measurement. The address row
                ' after it does not measure again, so it reuses this OURCO height.
                Xsz = g.MeasureString(OURCO, XFont)

                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "新細明體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height * 0.8
                oXL.Range(Range1).Value = OURCO
                PAGEREST = PAGEREST - (Xsz.Height * 0.8)

                RowTrn = RowTrn + 1
                Range1 = "G" & RowTrn
                Range2 = "J" & RowTrn

                XFont = New Font("新細明體", 12)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "新細明體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height * 0.8
                ' Both address parts are joined with no separator, and the row height still comes
                ' from the company-name measurement.
                oXL.Range(Range1).Value = OURADD1 & OURADD2
                PAGEREST = PAGEREST - (Xsz.Height * 0.8)

                XFont = New Font("新細明體", 12)
                ' The supplier row is split in two. Columns A to D hold the supplier name and
                ' columns G to J hold phone and fax. Both halves take their height from this one
                ' measurement.
                Xsz = g.MeasureString("供應廠商:  " & ExpTableStru.CSTMNAME, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "D" & RowTrn

                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "新細明體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height * 0.8
                oXL.Range(Range1).Text = "供應廠商:  " & ExpTableStru.CSTMNAME

                ' RowTrn is not advanced here, so this range is the G to J half of the supplier
                ' row just written.
                Range1 = "G" & RowTrn
                Range2 = "J" & RowTrn

                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "新細明體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height * 0.8
                ' PAGEREST is reduced only once for the supplier row, even though both halves set
                ' its height.
                oXL.Range(Range1).Value = OURTEL & " " & OURFAX
                PAGEREST = PAGEREST - (Xsz.Height * 0.8)

                XFont = New Font("新細明體", 12)
                Xsz = g.MeasureString("" & ExpTableStru.MADDB, XFont)
                ' The supplier address row has the same split as the row above it: the address
                ' goes in A to D and the company email goes in G to J.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "D" & RowTrn

                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "新細明體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height * 0.8
                oXL.Range(Range1).Text = ExpTableStru.MADDB

                Range1 = "G" & RowTrn
                Range2 = "J" & RowTrn

                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "新細明體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                ' This half sets the row to the full measured height, with no 0.8 factor. It is
                ' the last write to the shared row, so this height is the one that stays, and
                ' PAGEREST is reduced by the same unscaled amount.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OUREMAIL
                PAGEREST = PAGEREST - (Xsz.Height)

            End If

            ' Short ELLEVAN header: only the title and the order number.
            If MTIT = "1" Or MTIT = "2" Then
                ' The short ELLEVAN header writes only two rows, the title and the order number.
                ' They are laid out the same way as the first two rows of the full ELLEVAN header
                ' above.
                If ProSinMdl01.Version = "TW" Then PIQTTLE = "採 購 訂 單" Else PIQTTLE = "採 購 合 同"

                XFont = New Font("新細明體", 17)
                Xsz = g.MeasureString(PIQTTLE, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "新細明體"
                oXL.Range(Range1).Font.Size = 17
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = Xsz.Height * 1.3
                oXL.Range(Range1).Value = PIQTTLE
                PAGEREST = PAGEREST - (Xsz.Height * 1.3)

                XFont = New Font("新細明體", 12)
                ' As in the full header, the order date is measured for height but not written.
                Xsz = g.MeasureString("訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "新細明體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height * 0.8
                oXL.Range(Range1).Text = "訂單號碼:  " & PPINO
                PAGEREST = PAGEREST - (Xsz.Height * 0.8)
            End If
            ' Without this jump, ELLEVAN would fall into the MTIT blocks below and get a second
            ' header.
            GoTo PPX
        End If
        '**********標楷
        If MTIT = "0" Then
            ' The company name is tried at 20, 18, 16 and 14 points, and the first size whose
            ' measured width is no more than 718.2 is written. For example, if the name measures
            ' 800 wide at 20 points and 700 at 18, it is written at 18 points and the smaller
            ' sizes are never tried.
            XFont = New Font("標楷體", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The name is padded with one space on each side when written, but the width check
                ' was made on the bare name.
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - (Xsz.Height)
                ' Jumping to ppB skips the smaller sizes, so only one size is ever written to the
                ' row.
                GoTo ppB
            End If
            XFont = New Font("標楷體", 18)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 18
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppB
            End If
            XFont = New Font("標楷體", 16)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 16
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppB
            End If
            XFont = New Font("標楷體", 14)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 14
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppB
            End If

' Control reaches ppB either by a jump or by falling through when no size fits. In the
' fall-through case the company-name row is left empty, its height is never set, and PAGEREST is
' not reduced for it.
ppB:
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("標楷體", 12)
            ' The address is tried at 12, 13, 12 and 11 points, in that order, against the same
            ' 718.2 width limit. The first size that fits is written and the rest are skipped
            ' through ppC.
            Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The address gets a single leading space, and its width was checked without that
                ' space.
                oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppC
            End If
            XFont = New Font("標楷體", 13)
            Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 13
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppC
            End If
            XFont = New Font("標楷體", 12)
            Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppC
            End If
            XFont = New Font("標楷體", 11)
            Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppC
            End If

' If no size fits the address, its row stays empty in the same way as the name row, and the
' contact row still moves on to a new row.
ppC:
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("標楷體", 12)
            ' The contact line is measured in 標楷體 at 12, 11, 10 and 9 points but written in TIMES
            ' NEW ROMAN at the matching size. So both the width check and the row height come from
            ' the 標楷體 measurement.
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' Phone, fax and email are each separated by two spaces, and the string written is
                ' exactly the one that was measured.
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppD
            End If
            XFont = New Font("標楷體", 11)
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppD
            End If
            XFont = New Font("標楷體", 10)
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppD
            End If
            XFont = New Font("標楷體", 9)
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 9
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppD
            End If

ppD:
            ' The title choice follows the same Version rule as the ELLEVAN branch.
            If ProSinMdl01.Version = "TW" Then PIQTTLE = "採 購 訂 單" Else PIQTTLE = "採 購 合 同"


            ' The title row is 1.5 times the measured height here, against 1.3 in the ELLEVAN
            ' layout.
            XFont = New Font("標楷體", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            ' For example, a measured height of 30 gives a 45-high row here, and 45 comes off
            ' PAGEREST.
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)

            XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
            ' The measured string is always MFA, 67 spaces and MUNI, whichever text the CaseType
            ' checks below put into the row. So the row height does not change with CaseType.
            Xsz = g.MeasureString(ExpTableStru.MFA & Space(67) & MUNI, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "G" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True
            ' The row is made 1.2 times the bold 11-point measured height, and the same amount
            ' comes off PAGEREST after the text is written.
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.2
            ' ELBEFEN gets a blank placeholder in this row instead of the MFA text.
            If ProSinMdl01.CaseType = "ELBEFEN" Then
                oXL.Range(Range1).Text = "    "
            ElseIf ProSinMdl01.CaseType = "ELLEVAN" Then
                oXL.Range(Range1).Text = ExpTableStru.MFA
            Else
                oXL.Range(Range1).Text = ExpTableStru.MFA & Space(67) & MUNI
            End If

            PAGEREST = PAGEREST - (Xsz.Height * 1.2)
            ' This row gets no text. It only advances RowTrn and sets a height, reusing the MFA
            ' measurement, which gives a blank spacer before the order-number row.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("標楷體", 11)
            ' In this layout the order number and order date share one row and are separated by 14
            ' spaces. The text written matches the text measured.
            Xsz = g.MeasureString("訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text
            PAGEREST = PAGEREST - (Xsz.Height)

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' "SHIPPING MARK" is measured only to get an 11-point height for another blank spacer
            ' row, and the text is not written anywhere.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - (Xsz.Height)

            XFont = New Font("標楷體", 11)
            ' The delivery date comes from Text81 and the payment term from OURPTERM, separated by
            ' 16 spaces on one left-aligned row.
            Xsz = g.MeasureString("交貨日期:  " & Text81.Text & Space(16) & "付款條件:  " & OURPTERM, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "交貨日期:  " & Text81.Text & Space(16) & "付款條件:  " & OURPTERM
            PAGEREST = PAGEREST - (Xsz.Height)

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' This is a second blank spacer, made and sized the same way as the one after the
            ' order-number row.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - (Xsz.Height)

            XFont = New Font("標楷體", 11)
            ' The supplier row spans A to J here. This differs from the ELLEVAN layout, where it
            ' shares the row with the phone and fax.
            Xsz = g.MeasureString("供應廠商:  " & ExpTableStru.CSTMNAME, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "供應廠商:  " & ExpTableStru.CSTMNAME
            PAGEREST = PAGEREST - (Xsz.Height)


            XFont = New Font("標楷體", 11)
            ' The supplier address is indented by nine spaces, and those spaces are part of the
            ' measured text.
            Xsz = g.MeasureString(Space(9) & ExpTableStru.MADDA, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = Space(9) & ExpTableStru.MADDA
            PAGEREST = PAGEREST - (Xsz.Height)
            If ProSinMdl01.CaseType <> "ELLEVAN" Then
                ' This spacer takes its height from the supplier-address measurement still held in
                ' Xsz, and it reduces PAGEREST by the same amount.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                oXL.Range(Range1).RowHeight = Xsz.Height
                PAGEREST = PAGEREST - (Xsz.Height)

                XFont = New Font("標楷體", 11)
                ' The delivery-place line is a fixed literal, measured and written exactly as it
                ' stands.
                Xsz = g.MeasureString("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知", XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = "交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知"
                PAGEREST = PAGEREST - (Xsz.Height)


                XFont = New Font("標楷體", 11)
                ' The warehouse row starts with the same nine-space indent, followed by the
                ' bracket text and WAREHOUSE.
                Xsz = g.MeasureString("         [    ] " & WAREHOUSE, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = "         [    ] " & WAREHOUSE
                PAGEREST = PAGEREST - (Xsz.Height)
            End If
        End If

        ' The short 標楷體 header writes the company name to the row prepared at the top of the
        ' method, using the same 20, 18, 16 and 14 point cascade as the full header.
        If MTIT = "1" Or MTIT = "2" Then

            XFont = New Font("標楷體", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppE
            End If
            XFont = New Font("標楷體", 18)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 18
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppE
            End If
            XFont = New Font("標楷體", 16)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 16
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - (Xsz.Height)
                GoTo ppE
            End If
            XFont = New Font("標楷體", 14)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 14
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' The 14-point attempt has no jump, so control falls through to ppE whether it
                ' fits or not. If no size fits, the name row is left empty and PAGEREST is not
                ' reduced for it.
                PAGEREST = PAGEREST - (Xsz.Height)
            End If

ppE:
            ' In this header the title is fixed and does not depend on Version, unlike the other
            ' layouts.
            PIQTTLE = "採 購 訂 單"
            XFont = New Font("標楷體", 17)
            ' The title row's height comes from measuring the padded company name at 17 points,
            ' not the title text. It is scaled by 1.5, and that same amount comes off PAGEREST.
            Xsz = g.MeasureString(" " & OURCO & " ", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)

            XFont = New Font("標楷體", 11)
            ' Only the order number is measured and written here, with no date. The 1.5 factor
            ' below gives this row extra height too.
            Xsz = g.MeasureString("訂單號碼:  " & PPINO, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            ' Underline is turned off explicitly, so this row does not keep the underline set on
            ' the title row above it.
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = "訂單號碼:  " & PPINO
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)
            ' MTIT "2" adds one blank row after the order number. Its height comes from a single
            ' space measured in 11-point 標楷體, while the cell font is set to 8-point TIMES NEW
            ' ROMAN.
            If MTIT = "2" Then
                XFont = New Font("標楷體", 11)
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
                PAGEREST = PAGEREST - (Xsz.Height)
            End If
        End If

' Every ELLEVAN call arrives here by jump. The non-ELLEVAN layouts reach it by running off the end
' of their blocks.
PPX:
    End Sub


End Class
