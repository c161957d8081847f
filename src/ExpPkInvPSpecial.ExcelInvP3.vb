' Appends a totals trailer to the worksheet reached through oXL, writing each line into a merged
' A-to-J row below RowTrn and charging its height against PAGEREST, the space left on the current
' page. When too little space remains, it closes the page with a "PAGE n" row stretched over the
' leftover height, refills PAGEREST with PAGEHIGH, adds a page to SignHeight and calls ExcelTitle
' before writing the pending row. The trailer runs from a TOTAL line, through up to six added and
' six deducted amounts read from the form's text boxes, to an optional divider and final total,
' then a row of V characters, and ends by calling ExcelInvP2. RowTrn, Pag, PAGEREST, SignHeight
' and XFont are shared with the rest of the class and are all moved forward here.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. It reads shared fields (TAMT, OTAMT, OTEXPN,
    ''' CaseType, ExpTableStru, FONTSZ, LINH, PAGEHIGH, Xsz) and the text boxes Text876 and Text877
    ''' onward. Its results are the rows added to the sheet and the updated RowTrn, Pag, PAGEREST
    ''' and SignHeight.
    ''' </summary>
    Sub ExcelInvP3()

        Dim dVOTLEN As Object
        Dim as1 As Integer
        Dim dj As Integer

        ' Page size, program tag and row height are assigned before the format check below, so
        ' they change even when the method returns without writing anything.
        LW = 8.5
        LH = 11
        PGM = "EXCEL"
        RH = 0.1986
        dVOTLEN = 0
        ' Returns at once for the PRCEXCEL, PRCPRT and PRCMAIL forms, skipping both the trailer
        ' and the closing ExcelInvP2 call.
        If ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "PRCMAIL" Then Exit Sub
        ''======================================================


        If FONTSZ < 9 Then FONTSZ = 9
        ' FONTSZ has just been raised to at least 9, so every FONTSZ row is 9 points or larger.
        ' Total rows fit when PAGEREST is at least one and a half line heights (>=). The item rows
        ' below need strictly more (>), so at exactly 1.5 * LINH a total row stays on the page but
        ' an item row forces a break.
        If PAGEREST >= 1.5 * LINH Then


            ' OTEXPN "N" labels the total with MTERM and any other value uses MPTERM. TAMT is
            ' printed with thousands separators and two decimals, so 1234.5 becomes "1,234.50".
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")

            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")

            End If
            ' RowTrn is advanced before each write, so it always names the last row filled.
            ' Merging A through J lets the text run across all ten columns.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            ' The total row is five units taller than a plain row, and the same five come off
            ' PAGEREST so the page tally matches the sheet.
            oXL.Range(Range1).RowHeight = Xsz.Height + 5
            oXL.Range(Range1).Text = OMK

            PAGEREST = PAGEREST - Xsz.Height - 5

        Else

            ' A negative PAGEREST is clamped to zero, so the page row below is never shorter than
            ' LINH.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            ' Stretching the page row by the leftover PAGEREST uses up the rest of the current
            ' page, so the next row starts a fresh one. For example, LINH 15 with PAGEREST 10
            ' gives a 25-high row.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            ' With Pag 3 this writes "PAGE   3     ". Pag then moves on for the page about to
            ' begin.
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1
            ' SignHeight grows by one full page per break. PAGEREST is refilled before ExcelTitle
            ' runs, so any space the new heading takes comes out of the new page.
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            ' XFont is reset after the heading, so the MeasureString calls further down use
            ' 10-point Times New Roman whatever ExcelTitle left in it.
            XFont = New Font("TIMES NEW ROMAN", 10)

            ' Builds the same TOTAL text as the other branch, now written as the first trailer row
            ' on the new page.
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")

            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")

            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            ' Unlike the other branch, this total row gets no extra five units of height, and only
            ' Xsz.Height is taken off PAGEREST.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = OMK

            PAGEREST = PAGEREST - Xsz.Height

        End If

        ''~~~~~~~~~~~~~~~~~~~~~~

        For as1 = 1 To 6

            ' The added lines come from paired text boxes. Because "+" binds tighter than "&",
            ' (as1 * 2 - 1) + 76 is computed first: as1 = 1 reads the label from Text877 and the
            ' amount from Text878, and as1 = 6 reads Text887 and Text888. A blank label skips the
            ' pair whatever its amount.
            If Trim(Me.Controls("Text8" & (as1 * 2 - 1) + 76).Text) <> "" Then


                ' For STA, STB and STM cases the line carries no sign. Every other case marks it
                ' as an addition with " + ".
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then


                    ' Val turns a non-numeric amount into 0, printed as "0.00". Label "ABC" with
                    ' amount "1500" gives "ABC....... " followed by MDLR and "1,500.00".
                    VOTP1 = Trim(Me.Controls("Text8" & (as1 * 2 - 1) + 76).Text) & "....... " & ExpTableStru.MDLR & Trim(Format(Val(Me.Controls("Text8" & (as1 * 2 - 1) + 77).Text), "##,###,##0.00"))


                Else

                    VOTP1 = Trim(Me.Controls("Text8" & (as1 * 2 - 1) + 76).Text) & "..... + " & ExpTableStru.MDLR & Trim(Format(Val(Me.Controls("Text8" & (as1 * 2 - 1) + 77).Text), "##,###,##0.00"))

                End If


                If (g.MeasureString(VOTP1, XFont).Width * 15) > dVOTLEN Then dVOTLEN = g.MeasureString(VOTP1, XFont).Width * 15


                ' Each item row is a plain Xsz.Height row, so one full line of space is charged
                ' against PAGEREST per filled pair.
                If PAGEREST > 1.5 * LINH Then

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = VOTP1
                    PAGEREST = PAGEREST - Xsz.Height

                Else
                    ' Same page-break sequence as for the TOTAL line, after which this item row
                    ' opens the new page.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = VOTP1
                    PAGEREST = PAGEREST - Xsz.Height

                End If

            End If

        Next

        ''~~~~~~~~~~~~~~~~~~~~~~

        For dj = 1 To 6

            ' Deductions use the next twelve boxes: dj = 1 reads Text889 with its amount in
            ' Text890, and dj = 6 reads Text899 with its amount in Text8100, since 11 + 89 is 100.
            If Trim(Me.Controls("Text8" & (dj * 2 - 1) + 88).Text) <> "" Then


                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then


                    VOTP1 = Trim(Me.Controls("Text8" & (dj * 2 - 1) + 88).Text) & "....... " & ExpTableStru.MDLR & Trim(Format(Val(Me.Controls("Text8" & (dj * 2 - 1) + 89).Text), "##,###,##0.00"))


                Else

                    ' Outside STA, STB and STM these lines are marked " - " instead of the " + "
                    ' used above. The amount is printed with the sign Val gives it and is not
                    ' negated.
                    VOTP1 = Trim(Me.Controls("Text8" & (dj * 2 - 1) + 88).Text) & "..... - " & ExpTableStru.MDLR & Trim(Format(Val(Me.Controls("Text8" & (dj * 2 - 1) + 89).Text), "##,###,##0.00"))


                End If


                If (g.MeasureString(VOTP1, XFont).Width * 15) > dVOTLEN Then dVOTLEN = g.MeasureString(VOTP1, XFont).Width * 15


                If PAGEREST > 1.5 * LINH Then

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = VOTP1
                    PAGEREST = PAGEREST - Xsz.Height

                Else
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = VOTP1
                    PAGEREST = PAGEREST - Xsz.Height

                End If

            End If

        Next




        ' The divider and final total appear only when OTEXPN is exactly "Y". Any other value goes
        ' straight from the item lines to the V row.
        If OTEXPN = "Y" Then

            If PAGEREST > 1.5 * LINH Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The dashed divider is a plain-height row and follows the same page check as the
                ' item rows.
                oXL.Range(Range1).Text = "--------------------------------------------------"
                PAGEREST = PAGEREST - Xsz.Height

            Else
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                XFont = New Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = "--------------------------------------------------"
                PAGEREST = PAGEREST - Xsz.Height
            End If


            ' The final amount is TAMT + OTAMT, so 1000 and 250.5 print as "1,250.50". RT cases
            ' label it GRAND TOTAL with MTERM, STA, STB and STM take the label from Text876, and
            ' all other cases use FINAL TOTAL with MTERM.
            If PAGEREST >= 1.5 * LINH Then

                If CaseType = "RT" Then
                    OMK = "GRAND TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format((TAMT + OTAMT), "##,###,##0.00"))
                Else
                    If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then

                        OMK = Trim(Text876.Text) & "........  " & ExpTableStru.MDLR & Trim(Format((TAMT + OTAMT), "##,###,##0.00"))
                    Else
                        OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format((TAMT + OTAMT), "##,###,##0.00"))
                    End If
                End If

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height + 5
                oXL.Range(Range1).Text = OMK

                PAGEREST = PAGEREST - Xsz.Height - 5

            Else

                ' The label is chosen before the page break here, so the finished text becomes the
                ' first row after the new heading.
                If CaseType = "RT" Then
                    OMK = "GRAND TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format((TAMT + OTAMT), "##,###,##0.00"))
                Else
                    If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then

                        OMK = Trim(Text876.Text) & "........  " & ExpTableStru.MDLR & Trim(Format((TAMT + OTAMT), "##,###,##0.00"))
                    Else
                        OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format((TAMT + OTAMT), "##,###,##0.00"))
                    End If

                End If

                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                XFont = New Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = OMK
                PAGEREST = PAGEREST - Xsz.Height


            End If


        End If


        ' Every call that gets past the format check writes this closing row of V characters,
        ' using the same check as the total lines.
        If PAGEREST >= 1.5 * LINH Then
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height + 5
            oXL.Range(Range1).Text = OMK

            PAGEREST = PAGEREST - Xsz.Height - 5

        Else
            If PAGEREST < 0 Then PAGEREST = 0
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = OMK
            ' This is the last trailer row. ExcelInvP2 is called right after it, with RowTrn and
            ' PAGEREST already including this row.
            PAGEREST = PAGEREST - Xsz.Height

        End If

        ''~~~~~~~~~~~~~~~ Trailer !

        ''------------------------
        ExcelInvP2()

    End Sub

End Class
