' Exports shipment advice notices from the Rs15 recordset to Excel, one workbook per factory,
' saved under C:\ADVPKG\ in a subfolder named by PKNO1ST. Rows are walked in FCTYPINO index order,
' and OMFA and MfaBgn track which factory's workbook is open. A factory's first row creates the
' workbook and its header rows from Rs8 contact lookups. Every row then adds an order line and a
' carton-range line. When the factory changes or the rows run out, the footer and page setup are
' written and the workbook is saved. Callers must have Rs15, Rs8 and Rs19 open, and all three are
' closed here at the end.
Imports Microsoft.Office.Interop
Imports ADODB
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Sub PkBthAdviseToExcelNoDetail()
        ' Excel is started only to read its version number and is quit at once. ExcelVer later
        ' picks between the .XLSX and .XLS save paths.
        oXL = New Excel.Application
        ExcelVer = oXL.Version
        oXL.Quit()
        oXL = Nothing
        ' Creates the base folder and then the per-packing subfolder, so every SaveAs below has an
        ' existing target directory.
        If Dir(Trim("C:\ADVPKG"), vbDirectory) = "" Then MkDir("C:\ADVPKG")
        If Dir(Trim("C:\ADVPKG\" & Trim(PKNO1ST)), vbDirectory) = "" Then MkDir("C:\ADVPKG\" & PKNO1ST)
        ' ExcelPkFldLenHks fills FldLen1..FldLen19 and EaMLen. Each FldChr width below is a sum of
        ' those lengths divided by the same constant, and column A also adds a fixed 20.
        ExcelPkFldLenHks()
        FldChr1 = (FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + 20 + EaMLen) / 129.17118
        FldChr2 = (FldLen6 + EaMLen) / 129.17118
        FldChr3 = (FldLen7 + EaMLen) / 129.17118
        ' Column D gets a real width only when none of the seven OptNbr options is checked. If any
        ' one is checked, its width is 0, so the column collapses in every workbook.
        If (OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False _
            And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False) Then
            FldChr4 = (FldLen8 + EaMLen) / 129.17118
        Else
            FldChr4 = 0
        End If
        FldChr5 = (FldLen9 + EaMLen) / 129.17118
        FldChr6 = (FldLen10 + FldLen11 + EaMLen) / 129.17118
        FldChr7 = (FldLen12 + EaMLen) / 129.17118
        FldChr8 = (FldLen13 + FldLen14 + EaMLen) / 129.17118
        FldChr9 = (FldLen15 + FldLen16 + EaMLen) / 129.17118
        FldChr10 = (FldLen17 + FldLen18 + EaMLen) / 129.17118
        FldChr11 = (FldLen19 + EaMLen) / 129.17118
        HAVEPRT = "Y"
        TOPRINT = "Y"
        ' Requery and MoveFirst under the FCTYPINO index put rows of the same factory next to each
        ' other. The grouping below relies on that order, because a factory appearing again later
        ' would start a second workbook that overwrites the first file.
        Rs15.Requery()
        Rs15.Index = "FCTYPINO"
        Rs15.MoveFirst()
        ' OMFA is seeded from the first row, so the first pass of the loop matches and opens the
        ' first workbook.
        OMFA = Trim(Rs15.Fields("FCTY").Value)
        ExpTableStru.OPINO = Trim(Rs15.Fields("PIODNB").Value)
        Pi1stItem = "Y"
        MfaBgn = "Y"
        ' The loop has three exits from a row: the same factory continues, the end of the data
        ' saves and exits, or a new factory saves the old workbook. In the last case the loop
        ' repeats without MoveNext, so the same row is processed again as the first row of the new
        ' factory.
        Do While Rs15.EOF = False
            ExpTableStru.MFA = Trim(Rs15.Fields("FCTY").Value)
            ExpTableStru.PINO = Trim(Rs15.Fields("PIODNB").Value)
            DLDTE = CDate(Rs15.Fields("DELDTE").Value)
            CMPISUBPKG = CDbl(Rs15.Fields("SUBPKG").Value)
            CMPISHPMEA = CDbl(Rs15.Fields("SUBMEA").Value)
            BGNPKG = CDbl(Rs15.Fields("FROMPKG").Value)
            ENDPKG = CDbl(Rs15.Fields("TOPKG").Value)
            MPKTL = CStr(Rs15.Fields("PKTL").Value)
            ' For these CaseType values the printed order number comes from Rs16, looked up by
            ' factory code. Rs16 and its connection are opened and closed again for every row, and
            ' RsOp16 is set to "N" to record that they are closed.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "LAUREL" Then
                OpenRs16()
                Rs16.Requery()
                Rs16.Index = "CODE"
                Rs16.Seek(ExpTableStru.MFA)
                If Rs16.EOF = False Then
                    ' Every null field of the found Rs16 row is replaced and saved: text columns
                    ' (adVarWChar) get an empty string, and all other types get 0. This keeps the
                    ' CStr on ODRNBR from meeting a DBNull.
                    For i = 0 To Rs16.Fields.Count - 1
                        If IsDBNull(Rs16.Fields(i).Value) Then
                            If Rs16.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs16.Fields(i).Value = ""
                            Else
                                Rs16.Fields(i).Value = 0
                            End If
                            Rs16.Update()
                        End If
                    Next
                    MODR = CStr(Rs16.Fields("ODRNBR").Value)
                Else
                    ' No Rs16 entry for this factory, so the row's own order number is used
                    ' instead.
                    MODR = ExpTableStru.PINO
                End If
                Rs16.Close()
                Conn16.Close()
                RsOp16 = "N"
            Else
                ' For other case types the row's PIODNB is written back into its ODRNBR column. A
                ' row processed twice at a factory change simply writes the same value again.
                Rs15.Fields("ODRNBR").Value = ExpTableStru.PINO
                Rs15.Update()
                MODR = ExpTableStru.PINO
            End If
            If ExpTableStru.MFA = OMFA Then
                Me.Text = "目前在轉工廠 " & ExpTableStru.MFA & " 訂單 " & ExpTableStru.PINO & " 的出貨通知 !!"
                ' MfaBgn is "Y" only for a factory's first row. It is reset to "N" once the
                ' workbook and its header exist, and set back to "Y" after each save.
                If MfaBgn = "Y" Then
                    oXL = New Excel.Application
                    oBook = oXL.Workbooks.Add
                    oSheet = oBook.Worksheets(1)
                    ' PAGEREST starts at PAGEHIGH and loses LINH for each single-height row and
                    ' LINH*2 for each double-height row. The four header rows take
                    ' 16.335+32.67+16.335+32.67 = 98.01, leaving 706.99.
                    PAGEHIGH = 805
                    LINH = 16.335
                    SignHeight = 0
                    PAGEREST = PAGEHIGH
                    ''=================================================================================================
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
                    oSheet.Range("K1").ColumnWidth = FldChr11
                    ''=================================================================================================
                    RowTrn = 0
                    ' RowTrn is reset to 0 just before this. ExcelTitle and OurNameChk may advance
                    ' it, and every later row is placed at RowTrn + 1, so the content continues
                    ' below whatever they wrote.
                    OurNameChk()
                    MTIT = "0"
                    ExcelTitle()
                    MfaBgn = "N"
                    ' The first lookup fills Text211..Text217 with the factory's contact details,
                    ' using the factory code as the key. Fields are joined with "" so a null
                    ' becomes an empty string, and a missing code clears the boxes rather than
                    ' leaving the previous factory's values.
                    Rs8.Requery()
                    Rs8.Index = "CODE"
                    Rs8.Seek(ExpTableStru.MFA)
                    If Rs8.EOF = False Then
                        Text212.Text = Rs8.Fields("SNME").Value & ""
                        Text211.Text = Rs8.Fields("NAME").Value & ""
                        Text213.Text = Rs8.Fields("ADD1").Value & ""
                        Text214.Text = Rs8.Fields("ADD2").Value & ""
                        Text215.Text = Rs8.Fields("TEL1").Value & ""
                        Text216.Text = Rs8.Fields("FAX1").Value & ""
                        Text217.Text = Rs8.Fields("EMAIL1").Value & ""
                    Else
                        Text212.Text = ""
                        Text211.Text = ""
                        Text213.Text = ""
                        Text214.Text = ""
                        Text215.Text = ""
                        Text216.Text = ""
                        Text217.Text = ""
                    End If
                    ' The second lookup uses the code in Text60 and fills Text21..Text29. These
                    ' boxes feed the footer's delivery address, warehouse name and receiver
                    ' details, so the footer is the same for every factory.
                    Rs8.Requery()
                    Rs8.Index = "CODE"
                    Rs8.Seek(Text60.Text)
                    If Rs8.EOF = False Then
                        Text21.Text = Rs8.Fields("CODE").Value & ""
                        Text22.Text = Rs8.Fields("NAME").Value & ""
                        HH1 = Text22.Text
                        Text23.Text = Rs8.Fields("SNME").Value & ""
                        Text24.Text = Rs8.Fields("ADD1").Value & ""
                        Text25.Text = Rs8.Fields("ADD2").Value & ""
                        Text26.Text = Rs8.Fields("OPER").Value & ""
                        Text27.Text = Rs8.Fields("TEL1").Value & ""
                        Text28.Text = Rs8.Fields("FAX1").Value & ""
                        Text29.Text = Rs8.Fields("EMAIL1").Value & ""
                    Else
                        Text21.Text = ""
                        Text22.Text = ""
                        Text23.Text = ""
                        Text24.Text = ""
                        Text25.Text = ""
                        Text26.Text = ""
                        Text27.Text = ""
                        Text28.Text = ""
                        Text29.Text = ""
                    End If
                    XFont = New Font("標楷體", 11)
                    ' Each text row merges columns A to K and writes into the merged cell through
                    ' A, so the line spans the full page width.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "TO: " & Trim(Text211.Text) & "  FAX: " & Trim(Text216.Text) _
                        & "  TEL: " & Trim(Text215.Text) & " EMAIL: " & Trim(Text217.Text)

                    PAGEREST = PAGEREST - LINH
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = LINH * 2
                    oXL.Range(Range1).Value = "   以下為敝公司下列訂單的交貨日期, 請準時交貨不得有誤."
                    PAGEREST = PAGEREST - LINH * 2

                    ' The order line joins MODR, the BATCH field, carton count, volume and
                    ' delivery date. For example, MODR "P100", batch 2, 30 cartons, 45.5 CFT gives
                    ' "ORDER NO. P100 第 2 批, 共 30 箱, 45.5 CFT,  交貨日: " followed by the date.
                    OMK2 = "ORDER NO. " & MODR & " 第 " & Rs15.Fields("BATCH").Value & " 批, " _
                        & "共 " & CMPISUBPKG & " 箱, " & CMPISHPMEA & " CFT,  " & "交貨日: " & DLDTE
                    XFont = New Font("TIMES NEW ROMAN", 12)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 12
                    ' Border index 8 is the top edge of the merged row, separating the header from
                    ' the first order. Later orders only get the bottom border (index 9) on their
                    ' carton row.
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK2
                    PAGEREST = PAGEREST - LINH

                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH * 2
                    ' A range is printed only when ENDPKG is greater than BGNPKG. For example, 5
                    ' to 12 shows both numbers with MPKTL after each, while equal values, or an
                    ' end below the start, print just BGNPKG.
                    If ENDPKG > BGNPKG Then
                        oXL.Range(Range1).Value = "此批箱號:  從 " & BGNPKG & MPKTL & " 到 " & _
                            ENDPKG & MPKTL & " [根據  貴號傳來之裝箱單] "
                    Else
                        oXL.Range(Range1).Value = "此批箱號:  " & BGNPKG & MPKTL
                    End If
                    PAGEREST = PAGEREST - LINH * 2
                    MfaBgn = "N"
                Else
                    ' This is a later row for the same factory, so it gets the same two lines
                    ' without a header or top border.
                    XFont = New Font("TIMES NEW ROMAN", 12)
                    OMK2 = "ORDER NO. " & MODR & " 第 " & Rs15.Fields("BATCH").Value & " 批, " _
                        & "共 " & CMPISUBPKG & " 箱, " & CMPISHPMEA & " CFT,  " & "交貨日: " & DLDTE
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK2
                    PAGEREST = PAGEREST - LINH

                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH * 2
                    If ENDPKG > BGNPKG Then
                        oXL.Range(Range1).Value = "此批箱號:  從 " & BGNPKG & MPKTL & " 到 " & _
                            ENDPKG & MPKTL & " [根據  貴號傳來之裝箱單] "
                    Else
                        oXL.Range(Range1).Value = "此批箱號:  " & BGNPKG & MPKTL
                    End If
                    PAGEREST = PAGEREST - LINH * 2
                End If
                ' The cursor advances only on the same-factory path. If rows remain, the loop
                ' re-tests the factory of the next row.
                Rs15.MoveNext()
                If Rs15.EOF = False Then
                    ExpTableStru.OPINO = Trim(Rs15.Fields("PIODNB").Value)
                    Pi1stItem = "Y"
                Else
                    ' Last row of the data: the footer starts two rows down, leaving a blank row
                    ' after the final carton line.
                    XFont = New Font("標楷體", 11)
                    RowTrn = RowTrn + 2
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "交貨地點: " & Trim(Text24.Text) & " " & Trim(Text25.Text)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "倉 庫 名: " & Trim(Text22.Text)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & CStr(RowTrn)
                    Range2 = "K" & CStr(RowTrn)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "收貨人員: " & Trim(Text26.Text) & " 電話: " & Trim(Text27.Text) & " 傳真: " & Trim(Text28.Text)
                    ' Page setup is applied just before saving, with A4 paper and margins in
                    ' points.
                    oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
                    oSheet.DisplayPageBreaks = True
                    oSheet.PageSetup.LeftMargin = 15
                    oSheet.PageSetup.RightMargin = 1
                    oSheet.PageSetup.TopMargin = 28.8
                    oSheet.PageSetup.BottomMargin = 23.2
                    If CDbl(ExcelVer) > 10 Then  ''XP2003 is 11, 2007 is 12, 2010 is 14
                        ' An existing file with the same factory name is deleted first, so SaveAs
                        ' never meets an older notice from an earlier run.
                        If Dir(Trim("C:\ADVPKG\" & Trim(PKNO1ST) & "\" & OMFA & ".XLSX"), vbDirectory) <> "" Then Kill("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLSX")
                    Else
                        If Dir(Trim("C:\ADVPKG\" & Trim(PKNO1ST) & "\" & OMFA & ".XLS"), vbDirectory) <> "" Then Kill("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLS")
                    End If
                    ' The file is named after OMFA, the factory whose rows were just written.
                    ' Excel is quit after each workbook, so only one instance is open at a time.
                    If CDbl(ExcelVer) > 10 Then oSheet.SaveAs("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLSX") Else oSheet.SaveAs("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLS")
                    oBook.Close()
                    oXL.Quit()
                    oXL = Nothing
                    Exit Do
                End If
            Else
                ' The factory changed, so the footer closes the previous factory's workbook. The
                ' new factory's values in the Text boxes are not loaded until the row is processed
                ' again.
                XFont = New Font("標楷體", 11)
                RowTrn = RowTrn + 2
                Range1 = "A" & CStr(RowTrn)
                Range2 = "K" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "交貨地點: " & Trim(Text24.Text) & " " & Trim(Text25.Text)
                RowTrn = RowTrn + 1
                Range1 = "A" & CStr(RowTrn)
                Range2 = "K" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "倉 庫 名: " & Trim(Text22.Text)
                RowTrn = RowTrn + 1
                Range1 = "A" & CStr(RowTrn)
                Range2 = "K" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "收貨人員: " & Trim(Text26.Text) & " 電話: " & Trim(Text27.Text) & " 傳真: " & Trim(Text28.Text)
                oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
                oSheet.DisplayPageBreaks = True
                oSheet.PageSetup.LeftMargin = 15
                oSheet.PageSetup.RightMargin = 1
                oSheet.PageSetup.TopMargin = 28.8
                oSheet.PageSetup.BottomMargin = 23.2
                If CDbl(ExcelVer) > 10 Then  ''XP2003 is 11, 2007 is 12, 2010 is 14
                    If Dir(Trim("C:\ADVPKG\" & Trim(PKNO1ST) & "\" & OMFA & ".XLSX"), vbDirectory) <> "" Then Kill("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLSX")
                Else
                    If Dir(Trim("C:\ADVPKG\" & Trim(PKNO1ST) & "\" & OMFA & ".XLS"), vbDirectory) <> "" Then Kill("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLS")
                End If
                If CDbl(ExcelVer) > 10 Then oSheet.SaveAs("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLSX") Else oSheet.SaveAs("C:\ADVPKG\" & PKNO1ST & "\" & OMFA & ".XLS")
                oBook.Close()
                oXL.Quit()
                oXL = Nothing
                ' OMFA is taken from the row that has not yet been written, and MfaBgn is set to
                ' "Y", so the next pass opens a fresh workbook for it.
                OMFA = Trim(Rs15.Fields("FCTY").Value)
                ExpTableStru.OPINO = Trim(Rs15.Fields("PIODNB").Value)
                Pi1stItem = "Y"
                MfaBgn = "Y"
            End If
        Loop
        ' All three recordsets and their connections are closed, and each RsOp flag is set to "N"
        ' to record that they are closed.
        Rs19.Close()
        Conn19.Close()
        RsOp19 = "N"
        Rs15.Close()
        Conn15.Close()
        RsOp15 = "N"
        Rs8.Close()
        Conn8.Close()
        RsOp8 = "N"
        ' After the hide calls, only the end button is shown, enlarged and scaled by ScrRate and
        ' ScrRate2. Its caption names the output folder.
        ControlHide()
        ControlHide2()
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 所有工廠的出貨通知都被轉到 C:\ADVPKG\" & PKNO1ST & " 這個目錄, 裏面有各工廠的出貨通知 !!! 請點一下這裏結束 !!"
        CmdEnd.Top = 1750 * ScrRate
        CmdEnd.Left = 0 * ScrRate2
        CmdEnd.Height = 1000 * ScrRate
        CmdEnd.Width = 9600 * ScrRate2
    End Sub

End Class
