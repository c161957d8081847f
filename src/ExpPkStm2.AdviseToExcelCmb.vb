' Exports delivery notices to Excel, one workbook per factory. It walks the order recordset in
' factory order, and each run of records with the same factory becomes a file saved in a folder
' named from the first order number. A header block is written once per workbook, then one
' bordered detail row per record. When the factory changes or the recordset ends, a footer with
' the delivery site and receiver is added, the file is saved and that Excel instance is shut down.
' The flags BGN and BGN2 and the row counter RowTrn carry state between loop passes, and the
' form's text boxes keep the previous record's address fields so the footer can be written after
' the cursor has moved on.
Imports ADODB
Imports System.Math
Imports System.Drawing.Color
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    Sub AdviseToExcelCmb()
        Dim Range1 As String
        Dim Range2 As String
        Dim MODR As String
        ' A temporary Excel instance is started only to read its version, which later chooses the
        ' .XLSX or .XLS extension; it is quit before any workbook is built.
        oXL = New Excel.Application
        ProSinMdl01.ExcelVer = oXL.Version
        oXL.Quit()
        oXL = Nothing
        ' Each column width is given in one unit and divided by the same constant to get the value
        ' assigned to ColumnWidth; for example 1600 / 129.17118 gives about 12.39 for column A.
        FldLen1 = 1600
        FldLen2 = 1000
        FldLen3 = 2300
        FldLen4 = 1500
        FldLen5 = 2300
        FldLen6 = 1670

        FldChr1 = FldLen1 / 129.17118
        FldChr2 = FldLen2 / 129.17118
        FldChr3 = FldLen3 / 129.17118
        FldChr4 = FldLen4 / 129.17118
        FldChr5 = FldLen5 / 129.17118
        FldChr6 = FldLen6 / 129.17118

        ' Page height depends on the Version setting: "CN" gives 734.855 and anything else gives
        ' 805; PAGEREST starts equal to it, and LINH holds the single-line row height that the
        ' footer rows also use.
        If ProSinMdl01.Version = "CN" Then
            PAGEHIGH = 734.855
        Else
            PAGEHIGH = 805
        End If
        LINH = 15.2851
        PAGEREST = PAGEHIGH
        OurNameChk()
        ' The first record under the PINUMBER index supplies the folder name, so every factory
        ' file from this run is written to C:\ADVFILE\CMB followed by that number.
        ProSinMdl01.Rs6.Requery()
        ProSinMdl01.Rs6.Index = "PINUMBER"
        ProSinMdl01.Rs6.MoveFirst()
        CMBPI = "CMB" & Trim(ProSinMdl01.Rs6.Fields("PINUMBER").Value)
        ' Dir with vbDirectory returns an empty string when the path is missing, so MkDir runs
        ' only when the folder does not exist yet; running again reuses the folder.
        If Dir(Trim("C:\ADVFILE\" & Trim(CMBPI)), vbDirectory) = "" Then
            MkDir("C:\ADVFILE\" & Trim(CMBPI))
        End If
        ProSinMdl01.Rs6.Requery()
        ' Switching to the FCTY index orders the records by factory, which the grouping below
        ' depends on: a factory counts as finished only when the next record's FCTY differs, so
        ' its records must be adjacent. OMFA holds the factory of the group being built.
        ProSinMdl01.Rs6.Index = "FCTY"
        ProSinMdl01.Rs6.MoveFirst()
        OMFA = ProSinMdl01.Rs6.Fields("FCTY").Value
        ' BGN = "Y" means no workbook is open and the next matching record must create one; BGN2 =
        ' "Y" means the header block still has to be written.
        BGN = "Y"
        BGN2 = "Y"
        ' The loop keeps running after EOF while BGN is "N", so the last factory's open workbook
        ' still gets its footer and is saved. With factories A, A, B: passes one and two write A
        ' rows, pass three sees B and saves A without moving, pass four writes the B row and
        ' reaches EOF, pass five uses "*" to close B, and the loop stops.
        Do Until ProSinMdl01.Rs6.EOF And BGN = "Y"
            If Not ProSinMdl01.Rs6.EOF Then MPCOD = ProSinMdl01.Rs6.Fields("PINUMBER").Value
            ' At EOF the factory becomes "*" so it differs from OMFA and drives the save branch;
            ' MPCOD keeps the last record's order number.
            If ProSinMdl01.Rs6.EOF Then MFA = "*" Else MFA = ProSinMdl01.Rs6.Fields("FCTY").Value
            ' Records with a blank factory go to the Else branch at the bottom instead of being
            ' written.
            If Trim(MFA) <> "" Then
                If MFA = OMFA Then
                    ' The order column shows ODRNBR, or PINUMBER when ODRNBR is blank.
                    If Trim(ProSinMdl01.Rs6.Fields("ODRNBR").Value) <> "" Then
                        MODR = ProSinMdl01.Rs6.Fields("ODRNBR").Value
                    Else
                        MODR = ProSinMdl01.Rs6.Fields("PINUMBER").Value
                    End If
                    ' 12/30/1899 is the OLE Automation zero date, treated here as no delivery date
                    ' so column F stays empty.
                    If ProSinMdl01.Rs6.Fields("DELDTE").Value = #12/30/1899# Then
                        MDLDT = ""
                    Else
                        MDLDT = ProSinMdl01.Rs6.Fields("DELDTE").Value
                    End If

                    ' The factory and warehouse fields are copied into text boxes on each matching
                    ' record. The footer branch reads Text22 and Text24 to Text28 after the cursor
                    ' is already on the next factory, so at that point these boxes still hold the
                    ' finished group's last record.
                    Text212.Text = ProSinMdl01.Rs6.Fields("FCTYSNME").Value
                    Text211.Text = ProSinMdl01.Rs6.Fields("NAME").Value
                    Text213.Text = ProSinMdl01.Rs6.Fields("ADD1").Value
                    Text214.Text = ProSinMdl01.Rs6.Fields("ADD2").Value
                    Text215.Text = ProSinMdl01.Rs6.Fields("TEL1").Value
                    Text216.Text = ProSinMdl01.Rs6.Fields("FAX1").Value
                    Text217.Text = ProSinMdl01.Rs6.Fields("EMAIL1").Value


                    Text21.Text = ProSinMdl01.Rs6.Fields("WSCODE").Value
                    Text22.Text = ProSinMdl01.Rs6.Fields("WSNAME").Value
                    Text23.Text = ProSinMdl01.Rs6.Fields("WSSNME").Value
                    Text24.Text = ProSinMdl01.Rs6.Fields("WSADD1").Value
                    Text25.Text = ProSinMdl01.Rs6.Fields("WSADD2").Value
                    Text26.Text = ProSinMdl01.Rs6.Fields("WSATN").Value
                    Text27.Text = ProSinMdl01.Rs6.Fields("WSTEL1").Value
                    Text28.Text = ProSinMdl01.Rs6.Fields("WSFAX1").Value
                    Text29.Text = ProSinMdl01.Rs6.Fields("WSEMAIL1").Value
                    ' Each factory gets a new Excel instance, workbook and sheet, and RowTrn
                    ' restarts at 0 so each file's rows begin at the top.
                    If BGN = "Y" Then
                        oXL = New Excel.Application
                        oBook = oXL.Workbooks.Add
                        oSheet = oBook.Worksheets(1)
                        RowTrn = 0
                        BGN = "N"
                    End If
                    ' Column widths are reapplied on each matching record, not only when the
                    ' workbook is created.
                    oSheet.Range("A1").ColumnWidth = FldChr1
                    oSheet.Range("B1").ColumnWidth = FldChr2
                    oSheet.Range("C1").ColumnWidth = FldChr3
                    oSheet.Range("D1").ColumnWidth = FldChr4
                    oSheet.Range("E1").ColumnWidth = FldChr5
                    oSheet.Range("F1").ColumnWidth = FldChr6
                    ' The header block runs once per workbook: after ExcelTitle, four rows follow
                    ' at RowTrn + 1 to RowTrn + 4, namely the padded order number, the contact
                    ' line, a notice line and the column titles.
                    If BGN2 = "Y" Then
                        MTIT = "0"
                        ExcelTitle()
                        RowTrn = RowTrn + 1

                        Range1 = "A" & RowTrn
                        Range2 = "F" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).RowHeight = 30.5702
                        ' MPCOD is the order number of the record that opened this group, pushed
                        ' to the right by leading spaces inside the merged A:F cell.
                        oXL.Range(Range1).Value = "                                                         " & MPCOD

                        RowTrn = RowTrn + 1

                        Range1 = "A" & RowTrn
                        Range2 = "F" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).RowHeight = 15.2851
                        ' The recipient line uses the factory name, fax, telephone and e-mail just
                        ' copied from the current record.
                        oXL.Range(Range1).Value = "TO: " & Trim(Text211.Text) & "  FAX: " & Trim(Text216.Text) & "  TEL: " & Trim(Text215.Text) & " EMAIL: " & Trim(Text217.Text)

                        RowTrn = RowTrn + 1

                        Range1 = "A" & RowTrn
                        Range2 = "F" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).RowHeight = 30.5702
                        oXL.Range(Range1).Value = "   以下為敝公司訂單的交貨日期, 請準時交貨不得有誤, 速傳來包裝明細."


                        ' Column title row: the six cells below repeat one pattern, with Range1
                        ' moving from A to F while Range2 stays on column F of the same row.
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "F" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        ' Borders go on the right edge of column F, the top and bottom of Range1
                        ' through F, and the left edge of Range1. As Range1 moves across the row,
                        ' the left edges together form the inner dividers, and the top and bottom
                        ' are reapplied over a shrinking span.
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                        oXL.Range(Range1).RowHeight = 22.92765

                        oXL.Range(Range1).Value = "訂 單 號 碼"

                        Range1 = "B" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                        oXL.Range(Range1).RowHeight = 22.92765

                        oXL.Range(Range1).Value = "件  數"


                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                        oXL.Range(Range1).RowHeight = 22.92765

                        oXL.Range(Range1).Value = "  箱     號"

                        Range1 = "D" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                        oXL.Range(Range1).RowHeight = 22.92765

                        oXL.Range(Range1).Value = "數  量"


                        Range1 = "E" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                        oXL.Range(Range1).RowHeight = 22.92765

                        oXL.Range(Range1).Value = "    備    註"


                        Range1 = "F" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                        oXL.Range(Range1).RowHeight = 22.92765

                        oXL.Range(Range1).Value = " 交 貨 期"
                        BGN2 = "N"
                    End If
                    ' One detail row per record: the order number in A, columns B to E blank, and
                    ' the delivery date or a blank in F. It uses the same border pattern as the
                    ' title row with a taller row height.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "F" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                    oXL.Range(Range1).RowHeight = 38.21275

                    oXL.Range(Range1).Value = MODR

                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                    oXL.Range(Range1).RowHeight = 38.21275

                    oXL.Range(Range1).Value = ""

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                    oXL.Range(Range1).RowHeight = 38.21275

                    oXL.Range(Range1).Value = ""

                    Range1 = "D" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                    oXL.Range(Range1).RowHeight = 38.21275

                    oXL.Range(Range1).Value = ""

                    Range1 = "E" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                    oXL.Range(Range1).RowHeight = 38.21275

                    oXL.Range(Range1).Value = ""

                    Range1 = "F" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

                    oXL.Range(Range1).RowHeight = 38.21275

                    oXL.Range(Range1).Value = MDLDT


                    ' In the matching path the cursor advances here. The factory-change branch
                    ' leaves the current record in place, so the next pass handles it as the first
                    ' row of the new factory.
                    ProSinMdl01.Rs6.MoveNext()
                Else
                    ' Adding 2 leaves one empty row between the last detail row and the three
                    ' footer lines.
                    RowTrn = RowTrn + 2
                    Range1 = "A" & RowTrn
                    Range2 = "F" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = 15.2851
                    ' The footer reads the warehouse text boxes, which still hold the finished
                    ' group's last record because they are refilled only in the matching branch.
                    oXL.Range(Range1).Value = "交貨地點: " & Trim(Text24.Text) & " " & Trim(Text25.Text)

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "F" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = 15.2851
                    oXL.Range(Range1).Value = "        : " & Trim(Text22.Text)

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "F" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = 15.2851
                    oXL.Range(Range1).Value = "收貨人員: " & Trim(Text26.Text) & " 電話: " & Trim(Text27.Text) & " 傳真: " & Trim(Text28.Text)
                    ' The caption shows the folder name and the factory being saved while page
                    ' setup and saving run.
                    Me.Text = "EXCEL 現正與印表機溝通 !! ----  " & CMBPI & " ---- " & OMFA
                    ' A4 paper, narrow margins and horizontal centring are set on the sheet before
                    ' saving, so they are stored with the file.
                    oSheet.PageSetup.PaperSize = XlPaperSize.xlPaperA4


                    oSheet.DisplayPageBreaks = True
                    oSheet.PageSetup.LeftMargin = 28
                    oSheet.PageSetup.RightMargin = 1
                    oSheet.PageSetup.TopMargin = 28.8
                    oSheet.PageSetup.BottomMargin = 23.2
                    oSheet.PageSetup.CenterHorizontally = True


                    ' The extension follows the Excel version read at the start: above 10 gives
                    ' .XLSX and anything else gives .XLS, so a version of 16.0 selects .XLSX. Any
                    ' file already at that path is deleted first, so SaveAs writes a fresh file of
                    ' the same name.
                    If ProSinMdl01.ExcelVer > 10 Then
                        If Dir(Trim("C:\ADVFILE\" & Trim(CMBPI)) & "\" & Trim(OMFA) & ".XLSX", vbNormal) <> "" Then
                            Kill("C:\ADVFILE\" & Trim(CMBPI) & "\" & Trim(OMFA) & ".XLSX")
                        End If
                    Else
                        If Dir(Trim("C:\ADVFILE\" & Trim(CMBPI)) & "\" & Trim(OMFA) & ".XLS", vbNormal) <> "" Then
                            Kill("C:\ADVFILE\" & Trim(CMBPI) & "\" & Trim(OMFA) & ".XLS")
                        End If
                    End If
                    If ProSinMdl01.ExcelVer > 10 Then
                        oSheet.SaveAs("C:\ADVFILE\" & Trim(CMBPI) & "\" & Trim(OMFA) & ".XLSX")
                    Else
                        oSheet.SaveAs("C:\ADVFILE\" & Trim(CMBPI) & "\" & Trim(OMFA) & ".XLS")
                    End If

                    ' The workbook and its Excel instance are closed and released here, so the
                    ' next factory starts a new instance once BGN is reset.
                    oBook.Close()
                    oXL.Quit()
                    oXL = Nothing

                    ' OMFA takes the factory of the record that triggered the break. At EOF it is
                    ' left as it is, and the loop condition ends the run once BGN is back to "Y".
                    If Not ProSinMdl01.Rs6.EOF Then OMFA = ProSinMdl01.Rs6.Fields("FCTY").Value
                    BGN = "Y"
                    BGN2 = "Y"
                End If
            Else
                ' For a blank-factory record the cursor moves on, OMFA becomes the next record's
                ' factory, and both flags are set to "Y" so the next pass starts a fresh group.
                ProSinMdl01.Rs6.MoveNext()
                OMFA = ProSinMdl01.Rs6.Fields("FCTY").Value
                BGN = "Y"
                BGN2 = "Y"
            End If
        Loop
        ' Once all factories are written, the form's other controls are hidden and CmdEnd becomes
        ' a wide finish button whose text names the output folder.
        ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 所有工廠的出貨通知都被轉到 C:\ADVFILE\" & CMBPI & " 這個目錄,  此目錄中就有各工廠的多訂單出貨通知 !!! 請點一下這裏結束 !!"

        ' Vertical position and size are multiplied by ScrRate and horizontal ones by ScrRate2.
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 0
        CmdEnd.Height = ScrRate * 1000
        CmdEnd.Width = ScrRate2 * 9600

    End Sub

End Class
