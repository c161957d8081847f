' Writes the closing block of an invoice to an Excel worksheet through oXL, one row at a time. The
' rows are a subtotal line, up to six added-charge lines, up to six deducted-charge lines, a final
' or grand total and a closing marker row; after them control passes to ExcelInvP2. Each line
' lands on its own row, with columns A to K merged into one cell. Layout is tracked in shared
' fields: RowTrn is the last row used, PAGEREST the height left on the current page and Pag the
' page number. Whenever too little height is left, the same page-break sequence runs: a
' page-number row that uses up the remaining height, counters reset, a call to ExcelTitle, then
' the pending line on the new page.
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is returned. All results are side effects on the worksheet and on the fields RowTrn,
    ''' PAGEREST, Pag, SignHeight, MTIT and FONTSZ, so anything that writes after this method sees
    ''' the advanced row and page state.
    ''' </summary>
    Sub ExcelInvP3()
        Dim lencompare As Object = 0

        ' For the PRTFORM values PRCEXCEL, PRCPRT and PRCMAIL the method returns at once, so no
        ' rows are written and ExcelInvP2 is not reached from here.
        If ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "PRCMAIL" Then Exit Sub

        ' FONTSZ is raised to at least 9, and the new value stays in the shared field for later
        ' writers: a value of 7 becomes 9, while 12 stays 12.
        If FONTSZ < 9 Then FONTSZ = 9
        ' The subtotal fits when at least one and a half lines remain; with LINH = 20 that needs
        ' PAGEREST of 30 or more. This test uses >= while the charge loops and the marker use >,
        ' so a PAGEREST of exactly 30 fits here but forces a page break there.
        If PAGEREST >= LINH * 1.5 Then
            If OTEXPN = "N" Then
                ' OTEXPN = N picks MTERM as the term text and any other value picks MPTERM. The
                ' mask adds group separators and two decimals, so a TAMT of 1234.5 prints as
                ' 1,234.50 and 0 prints as 0.00.
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If

            ' RowTrn is advanced before writing so that each line takes a fresh row; columns A to
            ' K of that row are merged and the text goes into the merged cell.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = -4152
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            ' The subtotal row gets 5 extra points of height, and PAGEREST drops by the same
            ' Xsz.Height + 5 below, so the tracked space matches the space used.
            oXL.Range(Range1).RowHeight = Xsz.Height + 5
            oXL.Range(Range1).Cells.Text = OMK

            PAGEREST = PAGEREST - Xsz.Height - 5

        Else
            ' On a page break a negative remainder is clamped to 0, so the page-number row below
            ' is never shorter than LINH.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = -4152
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            ' The page-number row is LINH plus whatever height was left, which fills out the page;
            ' with LINH = 20 and PAGEREST = 12 the row is 32 high.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

            ' The page counter moves on, SignHeight grows by one page height and PAGEREST starts
            ' over at a full page before ExcelTitle is called with MTIT set to 2.
            Pag += 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"

            ExcelTitle()
            ' XFont is set again after ExcelTitle, so later MeasureString calls use 10-point Times
            ' New Roman.
            XFont = New Font("TIMES NEW ROMAN", 10)
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = -4152
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            ' On a new page the subtotal row uses plain Xsz.Height, without the 5 extra points of
            ' the other branch, and PAGEREST drops by the same amount.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Cells.Text = OMK

            PAGEREST = PAGEREST - Xsz.Height
        End If

        For I = 1 To 6
            ' Charge labels and amounts sit in control pairs found by name. For I = 1 the label is
            ' Text877 and the amount Text878; for I = 6 they are Text887 and Text888. A blank
            ' label skips the row. A filled label whose amount is blank or not numeric shows 0,
            ' the amount CmdAray0 saved for it.
            If Trim(Me.Controls("Text8" & I * 2 - 1 + 76).Text) = "" Then Continue For
            ' For STA, STB and STM the charge is shown without a sign; other case types mark it
            ' with + as an added amount. For example, label FREIGHT with amount 250 gives
            ' FREIGHT..... + followed by MDLR and 250.00.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                VOTP1 = Trim(Me.Controls("Text8" & I * 2 - 1 + 76).Text) & "....... " & ExpTableStru.MDLR & Trim(Format(If(IsNumeric(Me.Controls("Text8" & I * 2 - 1 + 77).Text), CDbl(Me.Controls("Text8" & I * 2 - 1 + 77).Text), 0), "##,###,##0.00"))
            Else
                VOTP1 = Trim(Me.Controls("Text8" & I * 2 - 1 + 76).Text) & "..... + " & ExpTableStru.MDLR & Trim(Format(If(IsNumeric(Me.Controls("Text8" & I * 2 - 1 + 77).Text), CDbl(Me.Controls("Text8" & I * 2 - 1 + 77).Text), 0), "##,###,##0.00"))
            End If

            If (g.MeasureString((VOTP1), XFont).Width * 15) > lencompare Then lencompare = g.MeasureString((VOTP1), XFont).Width * 15
            ' Each charge line is placed by the same fit-or-break rule as the subtotal, except
            ' that this test is strictly greater than LINH * 1.5.
            If PAGEREST > LINH * 1.5 Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = -4152
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Cells.Text = VOTP1
                PAGEREST = PAGEREST - Xsz.Height
            Else
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = -4152
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                Pag += 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"

                ExcelTitle()
                XFont = New Font("TIMES NEW ROMAN", 10)

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = -4152
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Cells.Text = VOTP1
                PAGEREST = PAGEREST - Xsz.Height

            End If
        Next I

        For I = 1 To 6
            ' Deduction pairs follow the same naming scheme starting from 89: I = 1 reads label
            ' Text889 and amount Text890, and I = 6 reads Text899 and Text8100. Blank labels are
            ' skipped, and amounts that are not numeric print as 0.00.
            If Trim(Me.Controls("Text8" & I * 2 - 1 + 88).Text) = "" Then Continue For
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                VOTP1 = Trim(Me.Controls("Text8" & I * 2 - 1 + 88).Text) & "....... " & ExpTableStru.MDLR & Trim(Format(If(IsNumeric(Me.Controls("Text8" & I * 2 - 1 + 89).Text), CDbl(Me.Controls("Text8" & I * 2 - 1 + 89).Text), 0), "##,###,##0.00"))
            Else
                ' Outside STA, STB and STM the deduction is marked with a minus, but the sign is
                ' only text: the amount prints as entered, and nothing here changes TAMT or OTAMT.
                VOTP1 = Trim(Me.Controls("Text8" & I * 2 - 1 + 88).Text) & "..... - " & ExpTableStru.MDLR & Trim(Format(If(IsNumeric(Me.Controls("Text8" & I * 2 - 1 + 89).Text), CDbl(Me.Controls("Text8" & I * 2 - 1 + 89).Text), 0), "##,###,##0.00"))
            End If
            If (g.MeasureString((VOTP1), XFont).Width * 15) > lencompare Then lencompare = g.MeasureString((VOTP1), XFont).Width * 15

            If PAGEREST > LINH * 1.5 Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = -4152
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Cells.Text = VOTP1
                PAGEREST = PAGEREST - Xsz.Height
            Else
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = -4152
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                Pag += 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                XFont = New Font("TIMES NEW ROMAN", 10)

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = -4152
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Cells.Text = VOTP1
                PAGEREST = PAGEREST - Xsz.Height

            End If
        Next I

        If OTEXPN = "Y" Then OMK2 = ""
        ' With OTEXPN = Y a dashed separator comes before the total, so the space test adds one
        ' Xsz.Height for it. The separator takes exactly that height, so the inner test below
        ' always passes once this one does. With LINH = 20 and Xsz.Height = 15 this test needs
        ' more than 45; a PAGEREST of 50 leaves 35 after the separator, still over 30.
        If PAGEREST > LINH * 1.5 + If(OTEXPN = "Y", Xsz.Height, 0) Then
            If OTEXPN = "Y" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = -4152
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Cells.Text = "--------------------------------------------------"
                PAGEREST = PAGEREST - Xsz.Height
            End If
            If PAGEREST > LINH * 1.5 Then
                ' The label depends on CaseType: RT gives GRAND TOTAL, STA, STB and STM take the
                ' wording typed in Text876, and any other value gives FINAL TOTAL. Each form shows
                ' TAMT + OTAMT, so 1000 + 250.5 prints 1,250.50.
                If CaseType = "RT" Then
                    OMK = "GRAND TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                Else
                    If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                        OMK = Trim(Text876.Text) & "........  " & ExpTableStru.MDLR & Trim(Format((TAMT) + OTAMT, "##,###,##0.00"))
                    Else
                        OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format((TAMT) + OTAMT, "##,###,##0.00"))
                    End If

                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = -4152
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height + 5
                oXL.Range(Range1).Cells.Text = OMK
                PAGEREST = PAGEREST - Xsz.Height - 5

            End If
        Else
            ' When the total does not fit, the label is chosen the same way, but no dashed
            ' separator is written even with OTEXPN = Y; the total goes straight after the title
            ' on the new page.
            If CaseType = "RT" Then
                OMK = "GRAND TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
            Else
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    OMK = Trim(Text876.Text) & "........  " & ExpTableStru.MDLR & Trim(Format((TAMT) + OTAMT, "##,###,##0.00"))
                Else
                    OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format((TAMT) + OTAMT, "##,###,##0.00"))
                End If
            End If

            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = -4152
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

            Pag += 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"

            ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = -4152
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Cells.Text = OMK
            PAGEREST = PAGEREST - Xsz.Height

        End If

        If PAGEREST > LINH * 1.5 Then
            ' A row of V characters closes the block. It is placed by the same fit-or-break rule
            ' and gets 5 extra points of height when it fits on the current page.
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = -4152
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height + 5
            oXL.Range(Range1).Cells.Text = OMK
            PAGEREST = PAGEREST - Xsz.Height - 5


        Else
            If PAGEREST < 0 Then PAGEREST = 0
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = -4152
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

            Pag += 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"

            ExcelTitle()
            XFont = New Font("TIMES NEW ROMAN", 10)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = -4152
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Cells.Text = OMK
            PAGEREST = PAGEREST - Xsz.Height

        End If

        ' ExcelInvP2 runs only after the whole block is written, with RowTrn and PAGEREST as the
        ' last row written left them.
        ExcelInvP2()
    End Sub
End Class
