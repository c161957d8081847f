' Writes the closing block of an invoice into the Excel worksheet held in oXL, one merged A-to-I
' row at a time, and then calls ExcelJalrinexInvP2 to carry on. The row text comes from form-level
' state (TAMT, OTAMT, OTEXPN, ExpTableStru) and from pairs of text boxes on the form that hold
' charge and deduction labels and amounts. Three shared counters drive the layout: RowTrn is the
' last sheet row written, PAGEREST is the height left on the current page, and Pag is the next
' page number to print. Before each row, PAGEREST is checked. On a page break, a page-number row
' is written, PAGEREST is reset to PAGEHIGH and ExcelTitle is called before the row is placed.
Imports ADODB
Imports ADOX
Imports ExcelApp = Microsoft.Office.Interop.Excel
Imports System.DirectoryServices
Imports System.Math
Partial Public Class OldOrigin
    Inherits Form
#Region "INVOICE GENERATE USING EXCEL"
    ''' <summary>
    ''' Writes the invoice's closing rows: the total, up to six added charges, up to six deductions,
    ''' a separator and final total when OTEXPN is "Y", and the end marker. It then hands over to
    ''' ExcelJalrinexInvP2. Every row is placed by the same rule: if PAGEREST still holds about one and a
    ''' half line heights (LINH * 1.5), the row goes on the current page. Otherwise a page-number
    ''' row fills the rest of the page, the title is redrawn and the row is written after it.
    ''' </summary>
    Public Sub ExcelJalrinexInvP3()
        ' Holds the largest measured width, times 15, of any charge or deduction row written
        ' below. It starts at 0, so the first non-empty row always replaces it.
        Dim tammk As Object = 0
        Dim ams As Integer
        ' FONTSZ has a floor of 9, so a smaller setting coming from the caller is raised here and
        ' stays raised for later code that reads FONTSZ.
        If FONTSZ < 9 Then FONTSZ = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Printer.FontSize = FONTSZ
        ' The total row uses >= while every later row uses >. If PAGEREST is exactly LINH * 1.5,
        ' the total stays on the current page, but a charge row at that same value forces a break.
        If PAGEREST >= LINH * 1.5 Then
            ' The label uses MTERM when OTEXPN is "N" and MPTERM for any other value, so a blank
            ' or unexpected OTEXPN takes the MPTERM form.
            If OTEXPN = "N" Then OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00") Else OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            ' This row gets 5 extra height units, and the same 5 are subtracted from PAGEREST
            ' below, so the page budget matches the height actually given to the row.
            oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627 + 5
            oXL.Range(Range1).Value = OMK
            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627) - 5
        Else
            ' Clamping to 0 keeps the page-number row from getting a height smaller than its base
            ' of 15.2851 when earlier rows overdrew the page.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            ' XFont is replaced by a 10-point font here and is not set back to FONTSZ. After any
            ' break, later measurements in this method use 10 points, while the cells are still
            ' given FONTSZ.
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            ' Adding the whole leftover PAGEREST to this row stretches it to the bottom of the
            ' page, so the next row starts on a new page. For example, a leftover of 8 gives a
            ' height of 23.2851.
            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
            Pag = Pag + 1
            ' PAGEREST is reset and MTIT is set before ExcelTitle runs. The row that follows is
            ' placed at RowTrn as ExcelTitle leaves it, plus one.
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            If OTEXPN = "N" Then OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00") Else OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            ' Unlike the same row in the branch above, this one gets no extra 5 units after a page
            ' break. Its PAGEREST deduction drops the 5 as well, so the two stay in step.
            oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627
            oXL.Range(Range1).Value = OMK
            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627)
        End If

        ' VB applies the arithmetic before &, so the label box for ams = 1 is "Text881" with its
        ' amount in "Text882", and for ams = 6 the boxes are "Text891" and "Text892". Each charge
        ' uses an odd and even pair.
        For ams = 1 To 6
            ' A charge is written only when its label box is non-blank after trimming. An amount
            ' whose label is blank is skipped entirely and never measured.
            If Trim(Me.Controls("Text8" & ams * 2 - 1 + 80).Text) <> "" Then
                VOTP1 = Trim(Me.Controls("Text8" & ams * 2 - 1 + 80).Text) & "..... + " & Trim(ExpTableStru.MDLR) & Trim(Format(Me.Controls("Text8" & ams * 2 - 1 + 81).Text, "##,###,##0.00"))
                ' The width is taken with XFont as it stands at this point. That is FONTSZ before
                ' any break and 10 points after one.
                If g.MeasureString(VOTP1, XFont).Width * 15 > tammk Then tammk = g.MeasureString(VOTP1, XFont).Width * 15
                ' From here on, the check is strictly greater than, and each row is measured with
                ' the plain height expression and no +5 margin.
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627
                    oXL.Range(Range1).Value = VOTP1
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627)
                Else
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627
                    oXL.Range(Range1).Value = VOTP1
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627)
                End If
            End If
        Next
        ' Deductions use the next run of boxes. For ams = 1 these are "Text893" for the label and
        ' "Text894" for the amount, and for ams = 6 they are "Text8103" and "Text8104".
        For ams = 1 To 6
            If Trim(Me.Controls("Text8" & ams * 2 - 1 + 92).Text) <> "" Then

                ' Deductions follow the same layout as the charges above. They differ only in the
                ' " - " sign and in MDLR being inserted without Trim.
                VOTP1 = Trim(Me.Controls("Text8" & ams * 2 - 1 + 92).Text) & "..... - " & ExpTableStru.MDLR & Trim(Format(Me.Controls("Text8" & ams * 2 - 1 + 93).Text, "##,###,##0.00"))
                If g.MeasureString(VOTP1, XFont).Width * 15 > tammk Then tammk = g.MeasureString(VOTP1, XFont).Width * 15
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627
                    oXL.Range(Range1).Value = VOTP1
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627)
                Else
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627
                    oXL.Range(Range1).Value = VOTP1
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627)
                End If
            End If
        Next
        ' The separator and final total are written only when OTEXPN is exactly "Y". Any other
        ' value goes straight from the last charge or deduction row to the end marker.
        If OTEXPN = "Y" Then
            If PAGEREST > LINH * 1.5 Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627
                ' The separator row is checked for space on its own, so it can end one page while
                ' the final total starts the next.
                oXL.Range(Range1).Value = "--------------------------------------------------"
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627)
            Else
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627
                oXL.Range(Range1).Value = "--------------------------------------------------"
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627)
            End If

            If PAGEREST > LINH * 1.5 Then
                ' The final total always uses MTERM, whatever OTEXPN is, and adds OTAMT to TAMT.
                ' For example, TAMT 1200.5 and OTAMT 300 give "1,500.50".
                OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627 + 5
                oXL.Range(Range1).Value = OMK
                ' As with the first total, the 5-unit margin is charged to PAGEREST only when the
                ' row fits on the current page.
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627) - 5
            Else
                OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627
                oXL.Range(Range1).Value = (OMK)
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627)
            End If
        End If
        ' The end marker is written on every path, whatever OTEXPN is and whether or not any
        ' charges or deductions exist. This makes it the last row before ExcelJalrinexInvP2
        ' starts.
        If PAGEREST > LINH * 1.5 Then
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627 + 5
            oXL.Range(Range1).Value = OMK
            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627) - 5
        Else
            ' The clamp comes before OMK is set, but the order has no effect, because OMK is only
            ' read after the page-number row and title are written.
            If PAGEREST < 0 Then PAGEREST = 0
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            ' After a break, the marker row drops the 5-unit margin it gets in the branch above,
            ' and the PAGEREST left for ExcelJalrinexInvP2 reflects that.
            oXL.Range(Range1).RowHeight = g.MeasureString("W", XFont).Height * 15 / 19.627
            oXL.Range(Range1).Value = (OMK)
            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15 / 19.627)
        End If


        ' ExcelJalrinexInvP2 continues from the RowTrn, PAGEREST and Pag values left here, so its rows
        ' come after the end marker.
        ExcelJalrinexInvP2()


    End Sub
#End Region

End Class
