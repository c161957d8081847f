' Writes the closing totals block of an invoice onto an Excel sheet, one merged A-to-J row at a
' time, while tracking how much vertical space is left on the current printed page. Each row
' follows one pattern: if PAGEREST still exceeds one and a half line heights, the row is written
' at Xsz.Height and that height is subtracted. Otherwise a "PAGE n" row is stretched to use up the
' rest of the page, the page counters advance, ExcelTitle is called with MTIT set to "2", and the
' row is written after it. The block holds the total, up to six additions and six deductions read
' from form text boxes, an optional dashed rule and final total, and a closing row of V
' characters. RowTrn, PAGEREST, Pag and XFont are shared state that this method advances before it
' hands off to ExcelInvP2Hks.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Public Sub ExcelInvP3Hks()
        ' Holds the widest measured line seen so far, as the MeasureString width times 15; it
        ' starts at 0, so the first non-empty line always sets it.
        Dim Maxchar As Object = 0

        ' For the QTPRT print form the whole totals block is skipped, and so is the ExcelInvP2Hks
        ' call at the end.
        If ExpTableStru.PRTFORM = "QTPRT" Then
            Exit Sub
        End If

        ' This test uses >= while every later row uses >, so at exactly 1.5 line heights the total
        ' stays on the current page but any other row would force a page break.
        If PAGEREST >= LINH * 1.5 Then
            ' The two branches differ only in the term text: MTERM when OTEXPN is "N", MPTERM
            ' otherwise. For example, TAMT 1234567.5 is formatted as "1,234,567.50".
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If
            ' RowTrn is advanced before every write, so it always points at the last row written.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = OMK
            ' PAGEREST is measured in the same units as the row heights, so each written row uses
            ' up exactly its own height.
            PAGEREST = PAGEREST - Xsz.Height
        Else
            ' A negative remainder is clamped so the footer row is never shorter than LINH.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            ' The old font is disposed before a new one is assigned, so replacing it does not
            ' leave an undisposed Font behind.
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            ' The footer row takes up the leftover space, which pushes the next row to the top of
            ' a new page. For example, with LINH 15 and PAGEREST 10 the row is 25 high; with
            ' PAGEREST -3, clamped to 0, it is 15.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1
            ' SignHeight grows by one full page each time a break happens, keeping it in step with
            ' the pages added.
            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            ' MTIT is set to "2" just before ExcelTitle; every page break in this method calls it
            ' with this value.
            MTIT = "2"
            ExcelTitle()
            ' XFont is rebuilt after ExcelTitle, so later MeasureString calls measure against
            ' 10-point Times New Roman whatever the title step left in it.
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", 10)
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
            End If
            ' After the break, the total is written as the first row under the new heading, and
            ' PAGEREST counts down from PAGEHIGH.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = OMK
            PAGEREST = PAGEREST - Xsz.Height

        End If

        ' Additions come from paired text boxes. The label is in Text8 followed by y*2+75 and the
        ' amount in the next number, so y=1 reads Text877/Text878 and y=6 reads Text887/Text888.
        For y = 1 To 6
            ' A blank label skips the pair entirely, amount included, and uses no page space.
            If Trim(Me.Controls("Text8" & (y * 2 - 1 + 76)).Text) = "" Then
            Else
                ' Each addition line shows the label, a "+" marker, the currency prefix MDLR and
                ' the amount formatted with thousands separators and two decimals.
                VOTP1 = Trim(Me.Controls("Text8" & (y * 2 - 1 + 76)).Text) & "..... + " & ExpTableStru.MDLR & Trim(Format(Me.Controls("Text8" & (y * 2 - 1 + 77)).Text, "##,###,##0.00"))

                ' The width is measured with the current XFont, which may have been replaced by an
                ' earlier page break in this method.
                If g.MeasureString(VOTP1, XFont).Width * 15 > Maxchar Then
                    Maxchar = g.MeasureString(VOTP1, XFont).Width * 15
                End If

                ' If the line fits, it is written at Xsz.Height; otherwise the page-break path
                ' below runs first.
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = VOTP1
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    ' This is the same page-break sequence as for the total, except that the row
                    ' written after the heading is this addition line.
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    If XFont IsNot Nothing Then XFont.Dispose()
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    ' Here too the footer height is LINH plus the clamped remainder, so the
                    ' addition line lands on the new page.
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    If XFont IsNot Nothing Then XFont.Dispose()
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
                    oXL.Range(Range1).Value = VOTP1
                    PAGEREST = PAGEREST - Xsz.Height
                End If
            End If
        Next y
        ' Deductions use the next set of boxes. The label is in Text8 followed by dh*2+87, so dh=1
        ' reads Text889/Text890 and dh=6 reads Text899/Text8100.
        For dh = 1 To 6
            If Trim(Me.Controls("Text8" & (dh * 2 - 1 + 88)).Text) = "" Then
            Else
                ' Deduction lines match the addition lines except for the "-" marker. No
                ' arithmetic is done here; the amounts are only displayed.
                VOTP1 = Trim(Me.Controls("Text8" & (dh * 2 - 1 + 88)).Text) & "..... - " & ExpTableStru.MDLR & Trim(Format(Me.Controls("Text8" & (dh * 2 - 1 + 89)).Text, "##,###,##0.00"))

                If g.MeasureString(VOTP1, XFont).Width * 15 > Maxchar Then
                    Maxchar = g.MeasureString(VOTP1, XFont).Width * 15
                End If

                ' This uses the same fit test and page-break handling as for additions.
                If PAGEREST > LINH * 1.5 Then

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = VOTP1
                    PAGEREST = PAGEREST - Xsz.Height

                Else
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    If XFont IsNot Nothing Then XFont.Dispose()
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    If XFont IsNot Nothing Then XFont.Dispose()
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
                    oXL.Range(Range1).Value = VOTP1
                    PAGEREST = PAGEREST - Xsz.Height
                End If
            End If
        Next dh
        ' The dashed rule and the final total appear only when OTEXPN is "Y". When it is "N", the
        ' block goes straight from the deductions to the closing marker.
        If OTEXPN = "Y" Then
            ' The dashed rule passes through the same fit check, so it can be the first row on a
            ' new page.
            If PAGEREST > LINH * 1.5 Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "--------------------------------------------------"
                PAGEREST = PAGEREST - Xsz.Height
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                If XFont IsNot Nothing Then XFont.Dispose()
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                If XFont IsNot Nothing Then XFont.Dispose()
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
                oXL.Range(Range1).Value = "--------------------------------------------------"
                PAGEREST = PAGEREST - Xsz.Height
            End If
            ' The final total is checked on its own, so a page break can fall between the dashed
            ' rule and the total.
            If PAGEREST > LINH * 1.5 Then
                ' The final total adds OTAMT to TAMT and always uses MTERM, even though OTEXPN is
                ' "Y" on this path. For example, TAMT 1000 and OTAMT 250.5 give "1,250.50".
                OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - Xsz.Height
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                If XFont IsNot Nothing Then XFont.Dispose()
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                If XFont IsNot Nothing Then XFont.Dispose()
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
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - Xsz.Height
            End If
        End If
        ' The row of V characters is written whatever OTEXPN is, so it is always the last row of
        ' the totals block.
        If PAGEREST > LINH * 1.5 Then
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = OMK
            PAGEREST = PAGEREST - Xsz.Height
        Else
            ' If the marker does not fit, it still gets a full page break with footer and heading,
            ' so it never appears on its own without a title above it.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1
            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ExcelTitle()
            If XFont IsNot Nothing Then XFont.Dispose()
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
            oXL.Range(Range1).Value = OMK
            PAGEREST = PAGEREST - Xsz.Height
        End If

        ' Control passes to ExcelInvP2Hks with RowTrn, PAGEREST and Pag already advanced past the
        ' totals block.
        ExcelInvP2Hks()
    End Sub
End Class
