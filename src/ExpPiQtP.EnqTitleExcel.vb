' Writes the header block of an inquiry sheet (詢價單) into an Excel worksheet through the oXL
' automation object, one merged row at a time. MTIT chooses between the full header and the short
' one. RowTrn is the running row cursor, and Range1/Range2 hold the current cell span. g measures
' each text with XFont into Xsz, and PAGEREST is reduced by every written row's measured height.
' Long lines are fitted by re-measuring at smaller font sizes until the width is at most 718.2.
' oXL, g and the OUR* values must already be set before the call; RowTrn and PAGEREST are left
' advanced for the next writer.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Emits the header rows starting at RowTrn+1 and leaves RowTrn on the last row written. For
    ''' "0" that is nine rows, for "1" or "2" three. If MTIT is none of "0", "1" or "2", only the
    ''' cursor moves by one and nothing is written.
    ''' </summary>
    Sub EnqTitleExcel()
        ' This first increment is shared by both layouts: the company-name row of either branch
        ' uses the span set here, so the later branches must not advance again before writing the
        ' name.
        RowTrn = RowTrn + 1 '列印標頭名稱
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn
        ' Layout "0" prints company name, address, contact line, title, number/date, and three
        ' recipient lines.
        If MTIT = "0" Then  '公司名稱
            ' The shrink-to-fit ladder tries 20, 18, 16 and then 14 points. Each step re-measures
            ' OURCO and writes at the first size whose width is at most 718.2. For example, a name
            ' measuring 760 at 20 and 700 at 18 is written at 18.
            XFont = New Font("標楷體", 20)   '讀取寬度(測試字串訂約)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                ' Merging A:J gives the name the full table width; the font, alignment, height and
                ' value are then set through the top-left cell, which stands for the merged area.
                oXL.Range(Range1, Range2).Merge()
                ' Alignment code 3 centres the text across the merged cells; the detail rows below
                ' use 2, which left-aligns.
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                ' The row height is taken from the GDI+ measurement rather than left to Excel, so
                ' the height written and the height subtracted from PAGEREST are the same number.
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The padding spaces are added only to the written value; the width check above
                ' measured OURCO without them.
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("標楷體", 18)   '讀取寬度(測試字串訂約)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("標楷體", 16)   '讀取寬度(測試字串訂約)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        ' This is the last size tried. If the name is still wider than 718.2 at 14
                        ' points, no branch writes it: the row stays empty with default height,
                        ' and PAGEREST is not reduced.
                        XFont = New Font("標楷體", 14)   '讀取寬度(測試字串訂約)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If

            ' The address row joins OURADD1 and OURADD2 with no separator. It tries 12, 11, 10 and
            ' 9 points, a smaller range than the name.
            RowTrn = RowTrn + 1 '列印標頭地址
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("標楷體", 12)   '讀取寬度(測試字串訂約)
            Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The leading space is not part of the measured string, so the fitted width
                ' excludes it.
                oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                PAGEREST = PAGEREST - Xsz.Height   '頁面行高殘餘
            Else
                XFont = New Font("標楷體", 11)   '讀取寬度(測試字串訂約)
                Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                    PAGEREST = PAGEREST - Xsz.Height   '頁面行高殘餘
                Else
                    XFont = New Font("標楷體", 10)   '讀取寬度(測試字串訂約)
                    Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                        PAGEREST = PAGEREST - Xsz.Height   '頁面行高殘餘
                    Else
                        ' At 9 points the ladder ends. An address too wide even here leaves the
                        ' row blank, but RowTrn has already moved past it.
                        XFont = New Font("標楷體", 9)   '讀取寬度(測試字串訂約)
                        Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                            PAGEREST = PAGEREST - Xsz.Height   '頁面行高殘餘
                        End If
                    End If

                End If
            End If

            ' This contact row is fitted in the same 12 to 9 point steps, but it is written in
            ' Times New Roman.
            RowTrn = RowTrn + 1 '列印標頭電話
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("標楷體", 12)   '讀取寬度(測試字串訂約)
            ' The width is measured in 標楷體 on the bare values joined by two spaces. The written
            ' text adds the "TEL:", "FAX:" and "E-mail:" labels, so the measured string and the
            ' printed one differ.
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "TEL:" & OURTEL & "  FAX:" & OURFAX & "  E-mail:" & OUREMAIL
                PAGEREST = PAGEREST - Xsz.Height   '頁面行高殘餘
            Else
                XFont = New Font("標楷體", 11)   '讀取寬度(測試字串訂約)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "TEL:" & OURTEL & "  FAX:" & OURFAX & "  E-mail:" & OUREMAIL
                    PAGEREST = PAGEREST - Xsz.Height   '頁面行高殘餘
                Else
                    XFont = New Font("標楷體", 10)   '讀取寬度(測試字串訂約)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = "TEL:" & OURTEL & "  FAX:" & OURFAX & "  E-mail:" & OUREMAIL
                        PAGEREST = PAGEREST - Xsz.Height   '頁面行高殘餘
                    Else
                        ' The final 9-point attempt; as with the other ladders, failing it writes
                        ' nothing and keeps PAGEREST unchanged.
                        XFont = New Font("標楷體", 9)   '讀取寬度(測試字串訂約)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = "TEL:" & OURTEL & "  FAX:" & OURFAX & "  E-mail:" & OUREMAIL
                            PAGEREST = PAGEREST - Xsz.Height   '頁面行高殘餘
                        End If
                    End If
                End If
            End If
            ' The title is fixed text, so it is written without a fit check. It is bold,
            ' underlined and 17 points, and its row height is still measured so PAGEREST stays in
            ' step.
            PIQTTLE = "詢 價 單"
            XFont = New Font("標楷體", 17)   '讀取寬度(測試字串訂約)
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
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE '列印標題
            PAGEREST = PAGEREST - Xsz.Height

            ' One 11-point measurement of the label "詢價單號碼:" sets the height for this row and the
            ' four rows after it. Their own texts are never measured, so long recipient lines are
            ' not shrunk.
            XFont = New Font("標楷體", 11)   '讀取寬度(測試字串訂約)

            Xsz = g.MeasureString("詢價單號碼:", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            ' The number and the date share one row: the number occupies A:D and the date G:J, so
            ' E:F are left empty between them.
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            ' Bold and underline are reset explicitly because the title row just above set both.
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' The inquiry number comes from ExpTableStru.PINO.
            oXL.Range(Range1).Value = "詢價單號碼:  " & ExpTableStru.PINO

            Range1 = "G" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' Today() joined with & becomes text in the current culture's short date format, so
            ' the printed date layout follows the machine's regional settings.
            oXL.Range(Range1).Value = "詢價日期:  " & Today()
            ' PAGEREST is reduced once for the shared number/date row, not once per half.
            PAGEREST = PAGEREST - Xsz.Height

            ' The three recipient rows take their text from Text61, Text62 and Text63. The last
            ' two are indented four spaces so they sit under the text after "致: ".
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            ' Xsz still holds the 11-point label measurement from the number row, so every
            ' recipient row gets that same height.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "致: " & Text61.Text
            PAGEREST = PAGEREST - Xsz.Height

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "    " & Text62.Text
            PAGEREST = PAGEREST - Xsz.Height

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "    " & Text63.Text
            PAGEREST = PAGEREST - Xsz.Height
        End If

        ' Layouts "1" and "2" print only the company name, the title and the number/date row. They
        ' skip the address, contact and recipient rows, so the block is six rows shorter than
        ' layout "0".
        If MTIT = "1" Or MTIT = "2" Then  '公司名稱
            XFont = New Font("標楷體", 20)   '讀取寬度(測試字串訂約)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                ' Range1/Range2 still point at the A:J span set at the top of the method, which is
                ' why no RowTrn increment precedes this merge.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("標楷體", 18)   '讀取寬度(測試字串訂約)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("標楷體", 16)   '讀取寬度(測試字串訂約)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        ' As in layout "0", a name wider than 718.2 even at 14 points leaves this
                        ' row unwritten and PAGEREST untouched.
                        XFont = New Font("標楷體", 14)   '讀取寬度(測試字串訂約)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If

            ' From here the title and number/date rows repeat layout "0" line for line, so any
            ' change to their format has to be made in both places.
            PIQTTLE = "詢 價 單"
            XFont = New Font("標楷體", 17)   '讀取寬度(測試字串訂約)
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
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE '列印標題
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("標楷體", 11)   '讀取寬度(測試字串訂約)

            ' The height of the number/date row again comes from measuring the label, not the
            ' number or date text.
            Xsz = g.MeasureString("詢價單號碼:", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "詢價單號碼:  " & ExpTableStru.PINO

            ' The date half sits in G:J on the same row as the number; only one height is
            ' subtracted below.
            Range1 = "G" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "詢價日期:  " & Today()
            ' After this row RowTrn points at the number/date line, the last header row for these
            ' layouts.
            PAGEREST = PAGEREST - Xsz.Height

            If MTIT = "2" Then
            End If
        End If
    End Sub

End Class
