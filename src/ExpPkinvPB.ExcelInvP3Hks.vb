' Writes the closing totals block of an invoice into an Excel sheet through `oXL`, one merged A:K
' row at a time, unless `PRTFORM` is "QTPRT". The block is a TOTAL line, up to six "+" and six "-"
' adjustment lines read from form text boxes, and, when `OTEXPN` is "Y", a dash rule and a FINAL
' TOTAL line, then a row of V characters. Every row goes through the same pagination check against
' the shared `PAGEREST` budget. When a page is full, the method writes a page-number row that
' fills the rest of the page, resets the budget to `PAGEHIGH` and calls `ExcelTitle` before
' writing the pending row. The shared counters `RowTrn`, `Pag`, `SignHeight` and `PAGEREST` carry
' the layout state into `ExcelInvP2Hks`, which is called last.
Imports System.Data.OleDb
Imports System.Math
Imports ADODB
Imports ADOX
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Resources

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The row cursor `RowTrn` must already point at the last written row, because every write
    ''' first increments it and then targets that row. `PAGEREST` must hold the height left on the
    ''' current page, in the same units as `LINH`, `Xsz.Height` and `PAGEHIGH`.
    ''' </summary>
    Sub ExcelInvP3Hks()
        Dim mHgt As Object = 0

        ' For the "QTPRT" print form nothing is written, and `ExcelInvP2Hks` is not reached
        ' either, because the sub exits here.
        If ExpTableStru.PRTFORM = "QTPRT" Then Exit Sub


        ' A row fits only if at least one and a half line heights remain; for example, with `LINH`
        ' = 15 the page breaks once `PAGEREST` drops below 22.5. This first test uses >= while
        ' every later test uses >, so at exactly 22.5 the TOTAL line stays on the page but a
        ' following line breaks.
        If PAGEREST >= LINH * 1.5 Then
            ' `OTEXPN` picks the term text: `MTERM` for "N" and `MPTERM` otherwise. The amount
            ' pattern renders 1234567.8 as "1,234,567.80" and 0 as "0.00".
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If

            ' Each row merges columns A to K and writes its text into the A cell, which holds the
            ' merged value.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn

            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            ' The row height and the `PAGEREST` deduction both use `Xsz.Height`, so the Excel
            ' layout and the page budget stay in step.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = OMK

            PAGEREST = PAGEREST - Xsz.Height
        Else
            ' A negative remainder is clamped so the page-number row below is never given a height
            ' smaller than `LINH`.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            ' The page-number row absorbs all remaining space on the page, so the next row starts
            ' on a new printed page; for example, `LINH` 15 plus `PAGEREST` 10 gives a row 25
            ' high.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            ' `Pag` is advanced only after its value is written, so the footer shows the number of
            ' the page just closed.
            Pag = Pag + 1
            ' `SignHeight` grows by one full page height for every break taken here.
            SignHeight += PAGEHIGH

            ' The budget is reset to a full page before `ExcelTitle` runs, and `MTIT` is set to
            ' "2" before that call.
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            ' `XFont` is replaced with a fresh 10-point Times New Roman font after the title, so
            ' the measurements in the loops below use that font.
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If


            ' This writes the TOTAL line that did not fit before the break as the first row after
            ' the new title.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn

            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = OMK

            PAGEREST = PAGEREST - Xsz.Height
        End If

        ' The VB `&` operator binds more loosely than arithmetic, so the control name is "Text8"
        ' plus the number y*2-1+76. For y = 1 the label box is Text877 and the amount box Text878;
        ' for y = 6 they are Text887 and Text888.
        For y = 1 To 6

            ' A blank label box skips its line entirely, even if its amount box holds a value.
            If Trim(Controls("Text8" & y * 2 - 1 + 76).Text) <> "" Then
                ' `Val` turns an empty or non-numeric amount into 0, so such an entry prints as
                ' "0.00"; for example, label "FREIGHT" with amount "45" gives "FREIGHT..... + "
                ' followed by `MDLR` and "45.00".
                VOTP1 = Trim(Controls("Text8" & y * 2 - 1 + 76).Text) & "..... + " & ExpTableStru.MDLR & Trim(Format(Val(Controls("Text8" & y * 2 - 1 + 77).Text), "##,###,##0.00"))
                If g.MeasureString(VOTP1, XFont).Width * 15 > mHgt Then mHgt = g.MeasureString(VOTP1, XFont).Width * 15
                ' Unlike the TOTAL test, this one needs strictly more than 1.5 line heights.
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn

                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = VOTP1

                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    ' This break path is the same as the TOTAL one: clamp, a filler page-number
                    ' row, page advance, title, then the pending adjustment line.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    If XFont IsNot Nothing Then XFont.Dispose()
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)

                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight += PAGEHIGH

                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    If XFont IsNot Nothing Then XFont.Dispose()
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn

                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = VOTP1

                    PAGEREST = PAGEREST - Xsz.Height
                End If

            End If

        Next

        ' Deductions use the next band of boxes: for dh = 1 the label is Text889 and the amount
        ' Text890; for dh = 6 the label is Text899 and the amount Text8100, because 6*2-1+89 =
        ' 100.
        For dh = 1 To 6

            If Trim(Controls("Text8" & dh * 2 - 1 + 88).Text) <> "" Then
                ' The " - " marker sets these lines apart from the additions. The amount is
                ' printed as entered, and nothing here subtracts it from `TAMT`.
                VOTP1 = Trim(Controls("Text8" & dh * 2 - 1 + 88).Text) & "..... - " & ExpTableStru.MDLR & Trim(Format(Val(Controls("Text8" & dh * 2 - 1 + 89).Text), "##,###,##0.00"))
                If g.MeasureString(VOTP1, XFont).Width * 15 > mHgt Then mHgt = g.MeasureString(VOTP1, XFont).Width * 15
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn

                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = VOTP1

                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    If XFont IsNot Nothing Then XFont.Dispose()
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight += PAGEHIGH

                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    If XFont IsNot Nothing Then XFont.Dispose()
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn

                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = VOTP1

                    PAGEREST = PAGEREST - Xsz.Height
                End If

            End If

        Next

        ' The dash rule and FINAL TOTAL appear only when `OTEXPN` is exactly "Y"; any other value
        ' goes straight to the closing row.
        If OTEXPN = "Y" Then

            ' The rule and the final total are checked for space separately, so a page break can
            ' fall between them.
            If PAGEREST > LINH * 1.5 Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn

                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "--------------------------------------------------"

                PAGEREST = PAGEREST - Xsz.Height
            Else
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                If XFont IsNot Nothing Then XFont.Dispose()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                SignHeight += PAGEHIGH

                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                If XFont IsNot Nothing Then XFont.Dispose()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn

                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "--------------------------------------------------"

                PAGEREST = PAGEREST - Xsz.Height
            End If

            If PAGEREST > LINH * 1.5 Then
                ' The final amount is the sum `TAMT + OTAMT`; for example, 1000 + 250.5 prints
                ' "1,250.50". This line always uses `MTERM`, even though the TOTAL line used
                ' `MPTERM` on this branch.
                OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn

                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OMK

                PAGEREST = PAGEREST - Xsz.Height
            Else
                ' The final total text is built before the break, so the same `OMK` value is
                ' written after the new title.
                If PAGEREST < 0 Then PAGEREST = 0
                OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                If XFont IsNot Nothing Then XFont.Dispose()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                SignHeight += PAGEHIGH

                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                If XFont IsNot Nothing Then XFont.Dispose()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn

                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OMK

                PAGEREST = PAGEREST - Xsz.Height
            End If

        End If

        ' A row of V characters closes the block and goes through the same page-fit test as every
        ' other row.
        If PAGEREST > LINH * 1.5 Then
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn

            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = OMK

            PAGEREST = PAGEREST - Xsz.Height
        Else
            If PAGEREST < 0 Then PAGEREST = 0
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1
            SignHeight += PAGEHIGH

            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "K" & RowTrn

            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = OMK

            PAGEREST = PAGEREST - Xsz.Height
        End If
        ' `ExcelInvP2Hks` continues from the `RowTrn` and `PAGEREST` values left here, so any
        ' change to the rows above shifts where its output begins.
        ExcelInvP2Hks()
    End Sub

End Class
