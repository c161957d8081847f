' Exports one Excel enquiry workbook per supplier marked in Rs19. First it makes repeated passes
' over the item recordset Rs1, renumbering items and measuring each column's text with
' g.MeasureString at a shrinking font size until the summed widths fit a fixed total. The measured
' widths, plus an even share of the spare space, then become ten Excel column widths. For each
' marked supplier it deletes any old workbook under C:\EXCEL-ENQ\<PINO>, walks Rs1 again to pick
' that supplier's rows by the quantity and price options, and passes each row to EnqTitleExcel,
' EnqClmTleExcel and EnqFldKindExcel through shared fields such as MTIT, xxi, RowTrn and PAGEREST.
' When page space runs out it writes page footers, and at the end it saves the workbook, quits
' Excel and clears the supplier's print mark.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub PiQtEnqToExcel()

        ControlHide()

        Dim i As Integer
        Dim TMPSTR As String = ""
        ' Sizing starts at 11 points and only steps down from there; FONTSZ is decremented at the
        ' end of a pass that does not fit.
        FONTSZ2 = 11
        FONTSZ = 11
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        ' A DifLen of 0 forces at least one measuring pass. The outer loop repeats only while the
        ' leftover width stays below 1.
        DifLen = 0
        Do While DifLen < 1
            ' The font is rebuilt at the start of every pass, so a size lowered at the end of the
            ' previous pass takes effect here.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' Every maximum is reset each pass, because widths measured at the larger font would
            ' otherwise survive into the smaller one.
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            ' FldLen8 starts at 1300 rather than 0, which gives the pack column a minimum width.
            ' Measured pack strings only raise it.
            FldLen8 = 1300
            FldLen9 = 0
            FldChr1 = 0
            FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0 : TAMT = 0
            ' Items are renumbered from 1 in record order on every pass, and each changed row is
            ' written back with Update.
            PIRECNO = 1
            ' Requery reloads the rows before the index is set and the cursor moved to the first
            ' record.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                If IsDBNull(ExpTableStru.MPUMK) Or Trim(ExpTableStru.MPUMK) = "" Then
                    Rs1.Fields("ITMREC").Value = PIRECNO
                    Rs1.Update()
                    PIRECNO = PIRECNO + 1
                End If
                ' The item column is sized from CSREC or ITMREC depending on OptIndex1, with a
                ' trailing "." included in the measured text.
                If OptIndex1.Checked Then
                    Text61.Text = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont).Width * 15
                Else
                    Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15
                End If
                ' Each measurement lands in a text box as a string and is read back with CDbl.
                ' Only the largest width across all rows is kept per column.
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                ' OptNbr10 means no number columns. OptNbr0 to OptNbr3 size one number column
                ' (FldLen2). OptNbr4 to OptNbr9 size two columns (FldLen2 and FldLen3) from a pair
                ' of fields.
                If OptNbr10.Checked Then
                    FldLen2 = 0 : FldLen3 = 0
                End If
                If OptNbr0.Checked Then
                    Text62.Text = g.MeasureString(CStr(Rs1.Fields("PINBR").Value), XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr1.Checked Then
                    Text62.Text = g.MeasureString(CStr(Rs1.Fields("NBR").Value), XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr2.Checked Then
                    Text62.Text = g.MeasureString(CStr(Rs1.Fields("OURNBR").Value), XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr3.Checked Then
                    Text62.Text = g.MeasureString(CStr(Rs1.Fields("FCTYNBR").Value), XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr4.Checked Then
                    Text62.Text = g.MeasureString(CStr(Rs1.Fields("PINBR").Value), XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(CStr(Rs1.Fields("NBR").Value), XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr5.Checked Then
                    Text62.Text = g.MeasureString(CStr(Rs1.Fields("PINBR").Value), XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(CStr(Rs1.Fields("OURNBR").Value), XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr6.Checked Then
                    Text62.Text = g.MeasureString(CStr(Rs1.Fields("PINBR").Value), XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(CStr(Rs1.Fields("FCTYNBR").Value), XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr7.Checked Then
                    Text62.Text = g.MeasureString(CStr(Rs1.Fields("NBR").Value), XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(CStr(Rs1.Fields("OURNBR").Value), XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr8.Checked Then
                    Text62.Text = g.MeasureString(CStr(Rs1.Fields("NBR").Value), XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(CStr(Rs1.Fields("FCTYNBR").Value), XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr9.Checked Then
                    Text62.Text = g.MeasureString(CStr(Rs1.Fields("OURNBR").Value), XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(CStr(Rs1.Fields("FCTYNBR").Value), XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                ' Format(i, "##") has no leading zero, so the fields read are DES1 to DES10, or
                ' DESP1 to DESP10 when OptWord1 is not checked; for example, i = 3 gives "DES3".
                ' The widest description line across all ten fields and all rows sets FldLen4.
                For i = 1 To 10
                    If OptWord1.Checked Then
                        DESVAR1 = "DES" & Format(i, "##")
                    Else
                        DESVAR1 = "DESP" & Format(i, "##")
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                        Text64.Text = g.MeasureString(Trim(CStr(Rs1.Fields(DESVAR1).Value)), XFont).Width * 15 'TextWidth
                    Else
                        Text64.Text = 0
                    End If
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                Next
                ' With brand printing on, the brand, model and year text competes for the
                ' description column width. BndLin records whether it fits on one line or splits
                ' into two.
                If OptBnd1.Checked Then
                    If Not IsDBNull(Rs1.Fields("BRAND").Value) Or Not IsDBNull(Rs1.Fields("MODELA").Value) Then
                        Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value & "") & _
                                                       Trim(Rs1.Fields("MODELA").Value & "") & _
                                                       Trim(Rs1.Fields("MODELB").Value & "") & _
                                                       Trim(Rs1.Fields("YEA").Value & ""), XFont).Width * 15 'TextWidth
                        Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value & "") & _
                                                        Trim(Rs1.Fields("MODELA").Value & ""), XFont).Width * 15 'TextWidth
                        Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value & "") & _
                                                        Trim(Rs1.Fields("YEA").Value & ""), XFont).Width * 15 'TextWidth
                    Else
                        Text64.Text = 0
                        Text610.Text = 0
                        Text611.Text = 0
                    End If
                    If CDbl(Text64.Text) > FldLen4 Then
                        If Text64.Text < 240 Then '如果小於240，表示只有一行
                            FldLen4 = CDbl(Text64.Text)
                            BndLin = 1
                        Else
                            BndLin = 2
                            If CDbl(Text610.Text) > FldLen4 Then FldLen4 = CDbl(Text610.Text)
                            If CDbl(Text611.Text) > FldLen4 Then FldLen4 = CDbl(Text611.Text)
                        End If
                    End If
                Else
                    ' With brand printing off, BndLin is 0, so no extra lines are reserved for it.
                    BndLin = 0
                End If
                Text65.Text = g.MeasureString(CStr(Rs1.Fields("QTY").Value), XFont).Width * 15
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Text66.Text = g.MeasureString(CStr(Rs1.Fields("UNIT").Value), XFont).Width * 15
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                ' CaseType "ST" sizes the price column from PICST, and every other case uses CST.
                ' A null or zero price measures as 0.
                If CaseType = "ST" Then
                    If Not IsDBNull(Rs1.Fields("PICST").Value) AndAlso Rs1.Fields("PICST").Value <> 0 Then
                        ' The decimal option picks the format mask: none, 1, 3 or 4 decimals. When
                        ' none of OptDci0, OptDci1, OptDci3 or OptDci4 is checked, two decimals
                        ' are used. The width is measured on the formatted text so it matches what
                        ' is printed.
                        If OptDci0.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "##########"), XFont).Width * 15
                        Else
                            If OptDci1.Checked Then
                                Text67.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "#######0.0"), XFont).Width * 15
                            Else
                                If OptDci3.Checked Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "#####0.000"), XFont).Width * 15
                                Else
                                    If OptDci4.Checked Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "####0.0000"), XFont).Width * 15
                                    Else
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "######0.00"), XFont).Width * 15
                                    End If
                                End If
                            End If
                        End If
                    Else
                        Text67.Text = "0"
                    End If
                Else
                    If Not IsDBNull(Rs1.Fields("CST").Value) AndAlso Rs1.Fields("CST").Value <> 0 Then
                        If OptDci0.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15
                        Else
                            If OptDci1.Checked Then
                                Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15
                            Else
                                If OptDci3.Checked Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15
                                Else
                                    If OptDci4.Checked Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15
                                    Else
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15
                                    End If
                                End If
                            End If
                        End If
                    Else
                        Text67.Text = "0"
                    End If
                End If
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                ' The quantity/pack/NW/GW string is measured only when QNTY and PACK are both
                ' present and non-zero. Otherwise the row leaves FldLen8 unchanged.
                If (Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Not IsDBNull(Rs1.Fields("PACK").Value)) AndAlso _
                (Rs1.Fields("QNTY").Value <> 0) AndAlso _
                (Rs1.Fields("PACK").Value <> 0) Then
                    Text68.Text = g.MeasureString(Format(Rs1.Fields("QNTY").Value, "#####") & "/" & _
                                                       Format(Rs1.Fields("PACK").Value, "#0.000") & "/" & _
                                                        Format(Rs1.Fields("NW").Value, "##0.00") & "/" & _
                                                        Format(Rs1.Fields("GW").Value, "##0.00"), XFont).Width * 15 'TextWidth
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                ' The "NT$" width is the same on every row. It is kept in FldLen9, which later
                ' sizes two columns.
                Text69.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                Rs1.MoveNext()
            Loop

            '計算每個欄位寬度超過兩行的可能性
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + _
                       FldLen5 + FldLen6 + FldLen7 + FldLen8 + (FldLen9 * 2)

            ' DifLen is the width left over after all columns; a value below 1 keeps the loop
            ' going. For example, TtlWidth 10000 gives DifLen = 10773 - 10000 - 18 = 755.
            DifLen = 10773 - TtlWidth - 18
            If DifLen >= 16 Then
                ' With a two-number option, seven shares are needed, otherwise six. Columns 1 to 4
                ' (or 1, 2 and 4) each take a full share, and the six remaining columns take half
                ' a share each: 4 + 3 = 7, or 3 + 3 = 6. For example, 755 / 7 is about 107.86 per
                ' share.
                If Not OptNbr10.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked And Not OptNbr2.Checked And Not OptNbr3.Checked Then
                    EaMLen = DifLen / 7
                Else
                    EaMLen = DifLen / 6
                End If
                ' A share under 20 lowers the font size and sets DifLen to 14, and that value ends
                ' the loop.
                If EaMLen < 20 Then
                    FONTSZ = FONTSZ - 1 : DifLen = 14
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' At 8 points or below, FONTNME is switched before the size is lowered again.
                If FONTSZ <= 8 Then
                    FONTNME = "SMALL FONTS"
                End If
                FONTSZ = FONTSZ - 1
            End If
        Loop

        ' Each Excel column width is the measured width plus its share, divided by 129.17118. For
        ' example, FldLen1 600 with a share of 107.86 gives 707.86 / 129.17118, about 5.48.
        FldChr1 = (FldLen1 + EaMLen) / 129.17118 : FldChr2 = (FldLen2 + EaMLen) / 129.17118
        ' The second number column (C) gets a width only for two-number options. Otherwise it is
        ' set to 0.
        If Not OptNbr10.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked And Not OptNbr2.Checked And Not OptNbr3.Checked Then
            FldChr3 = (FldLen3 + EaMLen) / 129.17118
        Else
            FldChr3 = 0
        End If
        FldChr4 = (FldLen4 + EaMLen) / 129.17118
        FldChr5 = (FldLen5 + (EaMLen / 2)) / 129.17118 : FldChr6 = (FldLen6 + (EaMLen / 2)) / 129.17118
        FldChr7 = (FldLen9 + (EaMLen / 2)) / 129.17118
        FldChr8 = (FldLen7 + (EaMLen / 2)) / 129.17118
        If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Then
            FldChr9 = (FldLen9 + (EaMLen / 2)) / 129.17118 : FldChr10 = (FldLen8 + (EaMLen / 2)) / 129.17118
        Else
            FldChr9 = (FldLen9 + (EaMLen / 2)) / 129.17118 : FldChr10 = (FldLen8 + (EaMLen / 2)) / 129.17118
        End If

        ' Rs19 is read in CODE order. Only records with a non-empty PRTMK produce a workbook; all
        ' other records are stepped past.
        Rs19.Requery()
        Rs19.Index = "CODE"
        Rs19.MoveFirst()
        Do Until Rs19.EOF
            If Rs19.Fields("PRTMK").Value = "" Then
                Rs19.MoveNext()
            Else
                ExpTableStru.MFA = Rs19.Fields("CODE").Value
                ' The code ZZZZZZZZ is turned into an empty MFA so that it matches item rows whose
                ' FCTY is empty.
                If ExpTableStru.MFA = "ZZZZZZZZ" Then
                    ExpTableStru.MFA = ""
                End If
                ' Text61 to Text64 hold the supplier's heading lines: mail code and name (plus the
                ' code unless CaseType is "SAYO"), address, phone and fax line, and trimmed
                ' e-mail.
                If CaseType = "SAYO" Then
                    Text61.Text = Rs19.Fields("MAILCODE").Value & "  " & Rs19.Fields("NAME").Value
                Else
                    Text61.Text = Rs19.Fields("MAILCODE").Value & "  " & Rs19.Fields("NAME").Value & "  " & "[代碼]: " & Rs19.Fields("CODE").Value
                End If
                Text62.Text = Rs19.Fields("ADD1").Value & Rs19.Fields("ADD2").Value
                Text63.Text = "電話:  " & Rs19.Fields("TEL1").Value & ", " & Rs19.Fields("TEL2").Value & "   " & "傳真:  " & Rs19.Fields("FAX1").Value & ", " & Rs19.Fields("FAX2").Value & "  " & "E-MAIL: " & Rs19.Fields("EMAIL1").Value
                If IsDBNull(Rs19.Fields("EMAIL1").Value) Then
                    Text64.Text = ""
                Else
                    Text64.Text = Trim(Rs19.Fields("EMAIL1").Value)
                End If
                ' The print mark is cleared and saved before the export runs, so this supplier is
                ' not picked up again on a later call.
                Rs19.Fields("PRTMK").Value = ""
                Rs19.Update()
                ' Dir returns an empty string for a missing folder, so the root folder and the
                ' per-PINO subfolder are each created only when absent.
                If Trim(Dir("C:\EXCEL-ENQ\", FileAttribute.Directory)) = "" Then
                    MkDir("C:\EXCEL-ENQ\")
                End If
                If Trim(Dir("C:\EXCEL-ENQ\" & ExpTableStru.PINO, FileAttribute.Directory)) = "" Then
                    MkDir("C:\EXCEL-ENQ\" & ExpTableStru.PINO)
                End If
                ' An old workbook for this supplier is deleted before the new one is written, under
                ' the name it is saved with (ZZZZZZZZ for a blank code). An ExcelVer above 10 means .xlsx; otherwise the file
                ' is .xls.
                Dim MfaFile As String = ExpTableStru.MFA
                If Trim(MfaFile) = "" Then MfaFile = "ZZZZZZZZ"
                If Trim(MfaFile) <> "" Then
                    If CDbl(ExcelVer) > 10 Then
                        If Trim(Dir("C:\EXCEL-ENQ\" & ExpTableStru.PINO & "\" & MfaFile & ".XLSX", FileAttribute.Normal)) <> "" Then
                            Kill("C:\EXCEL-ENQ\" & ExpTableStru.PINO & "\" & MfaFile & ".XLSX")
                        End If
                    Else
                        If Trim(Dir("C:\EXCEL-ENQ\" & ExpTableStru.PINO & "\" & MfaFile & ".XLS", FileAttribute.Normal)) <> "" Then
                            Kill("C:\EXCEL-ENQ\" & ExpTableStru.PINO & "\" & MfaFile & ".XLS")
                        End If
                    End If
                End If
                ' Row, layout and page counters start over for each supplier, because every
                ' supplier gets its own workbook.
                RowTrn = 0
                Rect = 1
                Pag = 1
                ' TMPSTR is empty until the first printable row opens a workbook. A supplier with
                ' no printable rows gets no workbook, even though its old file was already deleted
                ' above.
                TMPSTR = ""

                Rs1.MoveFirst()
                If Not Rs1.EOF Then
                    GG = 1
                    ' GG and FF drive the progress caption, where GG is the current row number and
                    ' FF is the total record count.
                    FF = Rs1.RecordCount
                    Do While Not Rs1.EOF
                        '確定才印單，是否印零數量的品項
                        If OptPSRec0.Checked Then
                            If (Rs1.Fields("QTY").Value > 0) Then
                                Qty0PorNo = "P"
                            Else
                                Qty0PorNo = "N"
                            End If
                        Else
                            Qty0PorNo = "P"
                        End If

                        If Qty0PorNo = "P" Then
                            ' Only rows whose FCTY equals this supplier's code go into its
                            ' workbook.
                            If Rs1.Fields("FCTY").Value = ExpTableStru.MFA Then
                                ' CSTPON "B" or "P" prints every matching row. Any other value
                                ' prints only rows with no price, meaning a null or zero PICST for
                                ' "ST", or CST otherwise.
                                If CSTPON = "B" Or CSTPON = "P" Then
                                    ENQPRT = "Y"
                                Else
                                    '確定才印單，是否印無單價的單子
                                    If CaseType = "ST" Then
                                        If IsDBNull(Rs1.Fields("PICST").Value) OrElse Rs1.Fields("PICST").Value = 0 Then
                                            ENQPRT = "Y"
                                        Else
                                            ENQPRT = "N"
                                        End If
                                    Else
                                        If IsDBNull(Rs1.Fields("CST").Value) OrElse Rs1.Fields("CST").Value = 0 Then
                                            ENQPRT = "Y"
                                        Else
                                            ENQPRT = "N"
                                        End If
                                    End If
                                End If
                                If ENQPRT = "Y" Then
                                    Me.Text = "----" & GG & "/" & FF & " 將 " & ExpTableStru.MFA & " 的詢價單儲存到 C:\EXCEL-ENQ\" & ExpTableStru.PINO & _
                                              "\" & " 的目錄 ! 檔名: " & ExpTableStru.MFA & ".xlsx"
                                    ' Excel is started and the workbook and sheet created only
                                    ' once per supplier, on the first printable row. TMPSTR is
                                    ' then set to "Y" so later rows reuse them.
                                    If TMPSTR = "" Then
                                        ' The "CN" version uses a shorter printable page height
                                        ' than other versions. PAGEREST starts at the full page
                                        ' height.
                                        If QuareTecMdl01.Version = "CN" Then
                                            PAGEHIGH = 669
                                        Else
                                            PAGEHIGH = 805
                                        End If
                                        LINH = 16.5
                                        ' SignHeight accumulates the heights of finished pages,
                                        ' starting from 0.
                                        PAGEREST = PAGEHIGH
                                        SignHeight = 0
                                        oXL = New Microsoft.Office.Interop.Excel.Application
                                        oBook = oXL.Workbooks.Add
                                        oSheet = oBook.Worksheets(1)
                                        ' The ten column widths computed above are applied to
                                        ' columns A to J before any row is written.
                                        oXL.Windows.Application.ActiveWindow.DisplayGridlines = False
                                        XlsOpen = "Y"
                                        oSheet.Range("A1").ColumnWidth = FldChr1
                                        oSheet.Range("B1").ColumnWidth = FldChr2
                                        oSheet.Range("C1").ColumnWidth = FldChr3
                                        oSheet.Range("D1").ColumnWidth = FldChr4
                                        oSheet.Range("E1").ColumnWidth = FldChr5
                                        oSheet.Range("F1").ColumnWidth = FldChr6
                                        oSheet.Range("G1").ColumnWidth = FldChr7
                                        oSheet.Range("H1").ColumnWidth = FldChr8
                                        oSheet.Range("I1").ColumnWidth = FldChr9
                                        oSheet.Range("J1").ColumnWidth = FldChr10
                                        TMPSTR = "Y"
                                    End If
                                    ' TtlLin counts the lines this item needs: 1 for the first
                                    ' description, one for each non-empty description 2 to 10,
                                    ' plus BndLin. For example, DES1 to DES3 filled with a
                                    ' two-line brand gives 3 + 2 = 5.
                                    TtlLin = 1
                                    For i = 1 To 10
                                        If OptWord1.Checked Then
                                            DESVAR1 = "DES" & Format(i, "##")
                                        Else
                                            DESVAR1 = "DESP" & Format(i, "##")
                                        End If
                                        If i > 1 Then
                                            If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso _
                                               Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                                TtlLin = TtlLin + 1
                                            End If
                                        End If
                                    Next
                                    ' The brand line count is recomputed here against the final
                                    ' FldLen4. Text that is narrower takes one line, and text at
                                    ' least as wide takes two.
                                    If OptBnd1.Checked Then
                                        If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                                            Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & _
                                                                           Trim(Rs1.Fields("MODELA").Value & "") & _
                                                                           Trim(Rs1.Fields("MODELB").Value & "") & _
                                                                           Trim(Rs1.Fields("YEA").Value & ""), XFont).Width * 15
                                            Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & _
                                                                            Trim(Rs1.Fields("MODELA").Value & ""), XFont).Width * 15
                                            Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value & "") & _
                                                                            Trim(Rs1.Fields("YEA").Value & ""), XFont).Width * 15
                                        Else
                                            Text64.Text = 0
                                            Text610.Text = 0
                                            Text611.Text = 0
                                        End If
                                        If Text64.Text > 0 Then
                                            If CDbl(Text64.Text) < FldLen4 Then
                                                BndLin = 1
                                            Else
                                                BndLin = 2
                                            End If
                                        Else
                                            BndLin = 0
                                        End If
                                    Else
                                        BndLin = 0
                                    End If
                                    TtlLin = TtlLin + BndLin
                                    Dim xyz As Integer
                                    ' With Rect at 1, the page title is written first, with MTIT
                                    ' "0" on page 1 and "1" on later pages. The column titles
                                    ' follow, and then the whole item goes to EnqFldKindExcel in a
                                    ' single call with MTIT "1".
                                    If Rect = 1 Then
                                        If Pag = 1 Then
                                            MTIT = "0"
                                            EnqTitleExcel()
                                        Else
                                            MTIT = "1"
                                            EnqTitleExcel()
                                        End If
                                        EnqClmTleExcel()
                                        MTIT = "1"
                                        xxi = xyz
                                        EnqFldKindExcel()
                                        Rs1.MoveNext()
                                        GG = GG + 1
                                    Else
                                        ' Otherwise the item is sent line by line, with xxi giving
                                        ' the line number and MTIT "2", as long as at least 1.5
                                        ' line heights remain on the page. With LINH 16.5, that
                                        ' means 24.75.
                                        For xyz = 1 To TtlLin
                                            xxi = xyz
                                            If PAGEREST >= LINH * 1.5 Then
                                                MTIT = "2"
                                                EnqFldKindExcel()
                                            Else
                                                ' Decrementing xyz makes the For loop retry the same
                                                ' line after the page break, so no line of the item
                                                ' is lost.
                                                xyz = xyz - 1
                                                If PAGEREST < 0 Then PAGEREST = 0
                                                ' The footer is a merged A:J row with a top border
                                                ' that carries the page number.
                                                RowTrn = RowTrn + 1
                                                Range1 = "A" & RowTrn
                                                Range2 = "J" & RowTrn
                                                oXL.Range(Range1, Range2).Merge()
                                                oXL.Range(Range1).HorizontalAlignment = 4
                                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                                oXL.Range(Range1).Font.Size = 10
                                                oXL.Range(Range1, Range2).Cells.Borders( _
                                                Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                                                oXL.Range(Range1).RowHeight = LINH
                                                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                                                Pag = Pag + 1
                                                ' After a footer, the full page height is added to
                                                ' SignHeight and PAGEREST is refilled. The page and
                                                ' column titles are then repeated with MTIT "1" and
                                                ' PAGTRN set to "Y".
                                                SignHeight = SignHeight + PAGEHIGH
                                                PAGEREST = PAGEHIGH
                                                MTIT = "1"
                                                EnqTitleExcel()
                                                PAGTRN = "Y"
                                                EnqClmTleExcel()
                                            End If
                                        Next
                                        Rs1.MoveNext()
                                        GG = GG + 1
                                    End If
                                Else
                                    Rs1.MoveNext()
                                    GG = GG + 1
                                End If
                            Else
                                Rs1.MoveNext()
                                GG = GG + 1
                            End If
                        Else
                            Rs1.MoveNext()
                        End If
                    Loop
                    ' Page setup and saving run only when this supplier had at least one printable
                    ' row.
                    If TMPSTR = "Y" Then
                        Me.Text = "EXCEL 現正與印表機溝通 !!   "
                        oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
                        oSheet.DisplayPageBreaks = True
                        oSheet.PageSetup.LeftMargin = 40
                        oSheet.PageSetup.RightMargin = 1
                        oSheet.PageSetup.TopMargin = 28.8
                        oSheet.PageSetup.BottomMargin = 23.2
                        ' An empty code is saved as ZZZZZZZZ, the same name the deletion step
                        ' checks for.
                        If Trim(ExpTableStru.MFA) = "" Then
                            ExpTableStru.MFA = "ZZZZZZZZ"
                        End If
                        ' An ExcelVer above 10 saves as .xlsx, and any other value saves as .xls,
                        ' matching the extension used when deleting the old file.
                        If CDbl(ExcelVer) > 10 Then
                            oBook.SaveAs("C:\EXCEL-ENQ\" & ExpTableStru.PINO & "\" & ExpTableStru.MFA & ".xlsx")
                        Else
                            oBook.SaveAs("C:\EXCEL-ENQ\" & ExpTableStru.PINO & "\" & ExpTableStru.MFA & ".xls")
                        End If
                        ' Excel is closed and released for each supplier. TMPSTR is reset so the
                        ' next marked supplier opens a new workbook, and GG restarts at 1.
                        oBook.Close()
                        oXL.Quit()
                        oXL = Nothing
                        XlsOpen = "N"
                        TMPSTR = ""
                        GG = 1
                    End If
                End If
                ' The next Rs19 record is reached here for a processed supplier, or at the top of
                ' the loop for an unmarked one.
                Rs19.MoveNext()
            End If
        Loop
        ' Once every supplier has been processed, the finish button is shown with the output
        ' folder in its caption. Its position and size are scaled by ScrRate and ScrRate2.
        CmdEnd.Visible = True
        CmdEnd.Text = "處理好了, 請點一下這裏 !! 所有 工廠代碼 的工廠詢價單都被儲存到 C:\EXCEL-ENQ\" & ExpTableStru.PINO & " 資料夾中了 !!!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 500
        CmdEnd.Height = ScrRate * 900
        CmdEnd.Width = ScrRate2 * 8600

    End Sub
#End Region

End Class
