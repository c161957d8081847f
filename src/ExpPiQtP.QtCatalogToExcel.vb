' Exports the TABLE1 lines of a PI or quote database into a new Excel worksheet laid out as a
' paged catalog, then hands Excel to the user. QtCatalogToExcel opens the AUTODATA table once,
' guarded by RsOpAuto, and the PINO database, sizes three visible columns from measured field
' widths, then walks TABLE1 record by record. For each kept record it copies a hyperlink address
' from AUTODATA, counts description lines, and calls PictureExcelTitle, PictureExcelTle and
' CatalogFldExcel, which share RowTrn, PAGEREST, Pag and MTIT with this loop. A page is closed
' with a padded PAGE footer row whenever PAGEREST falls below one and a half lines.
Imports System.Drawing.Printing
Imports System.Drawing.Printing.PrintDocument
Imports ADODB

Partial Public Class ExpPiQtP
    Inherits Form

    Public Sub QtCatalogToExcel()

        ' ControlHide and the label and progress-bar setup below switch the form into its progress
        ' view before the worksheet is built.
        ControlHide()

        ' RsOpAuto marks AUTODATA as already open, so later calls reuse RsAuto instead of
        ' reopening it; it becomes Y only after the Open below succeeds.
        If RsOpAuto = "Y" Then
        Else
            AdoAllFile()

            ' MdbAuto ends with a semicolon so the password key appended in the connection string
            ' stays a separate setting.
            MdbAuto = OperDir & "ALLGROUP.MDB" & ";"
            ConnAuto = New ADODB.Connection
            RsAuto = New ADODB.Recordset

            ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
            & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")

            RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            SqlAuto = "AUTODATA"

            ' The whole AUTODATA table is opened table-direct so the loop can later set its Index
            ' and Seek by OURNBR.
            RsAuto.Open(SqlAuto, ConnAuto, _
            ADODB.CursorTypeEnum.adOpenDynamic, _
            ADODB.LockTypeEnum.adLockOptimistic, _
            ADODB.CommandTypeEnum.adCmdTableDirect)

            RsOpAuto = "Y"
        End If

        Label59.Visible = True
        Label129.Visible = False
        Label130.Visible = False
        ShowProgressBar()

        ' Outside LOCAL and AZURE the method opens its own Jet connection to the PI or QT database
        ' named by PINO; if PIQT is neither PI nor QT, Mdb1 keeps whatever value it had before.
        If (GoVer <> "LOCAL") And (GoVer <> "AZURE") Then
            If PIQT = "PI" Then
                AdoPiFile()
                Mdb1 = OPIDIR & PINO & ".MDB" & ";"
            End If

            If PIQT = "QT" Then
                AdoQtFile()
                Mdb1 = OQtDir & PINO & ".MDB" & ";"
            End If

            SqlString1 = "TABLE1"

            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset

            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
            & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")

            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            Rs1.Index = "ITMREC"

            Rs1.Open(SqlString1, Conn1, _
            ADODB.CursorTypeEnum.adOpenDynamic, _
            ADODB.LockTypeEnum.adLockOptimistic, _
            ADODB.CommandTypeEnum.adCmdTableDirect)

            RsOp1 = "Y"
        Else
            If PIQT = "PI" Then
                TempMdb = OPIDIR & PINO & ".MDB"
            End If

            If PIQT = "QT" Then
                TempMdb = OQtDir & PINO & ".MDB"
            End If

            ' Rs1 opens on TempConn right after CheckDbConnecting runs, so TempMdb and TempsqlStr
            ' must be set before that call.
            TempsqlStr = "TABLE1"
            CheckDbConnecting()

            Rs1 = New ADODB.Recordset

            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient

            Rs1.Index = "ITMREC"

            Rs1.Open(TempsqlStr, TempConn, _
            ADODB.CursorTypeEnum.adOpenDynamic, _
            ADODB.LockTypeEnum.adLockOptimistic, _
            ADODB.CommandTypeEnum.adCmdTableDirect)

            RsOp1 = "Y"
        End If

        ' Trec feeds the progress percentage; with a client cursor RecordCount is the real row
        ' count.
        Trec = Rs1.RecordCount

        NowRec = 1

        FONTSZ2 = 12

        FONTSZ = 12

        XFont = New Font("TIMES NEW ROMAN", FONTSZ)

        DifLen = 0

        ' Excel 一行轉換問題
        If (FldLen8 + FldLen9 + g.MeasureString("U/Price", XFont).Width * 15 < FldLen2) _
        Then
            ' Column A takes the wider of FldLen2 and the sum of FldLen8, FldLen9 and the U/Price
            ' width, plus 30; below 3591 it keeps a floor of 27.8003, which equals 3591 /
            ' 129.17118, so the width does not jump at the threshold.
            If FldLen2 < 3591 Then
                FldChr1 = 27.800318925630318
            Else
                ' Example: FldLen2 = 5000 gives (5000 + 30) / 129.17118, about 38.94.
                FldChr1 = (FldLen2 + 30) / 129.17118
            End If
        Else
            If (FldLen8 + FldLen9 + g.MeasureString("U/Price", XFont).Width * 15 + 30 < 3591) _
            Then
                FldChr1 = 27.800318925630318
            Else
                FldChr1 = (FldLen8 + FldLen9 + g.MeasureString("U/Price", XFont).Width * 15 + 30) / 129.17118
            End If
        End If

        ' Column B uses the same floor and scale on FldLen4 alone; column C is fixed at the floor
        ' width.
        If FldLen4 < 3591 Then
            FldChr2 = 27.800318925630318
        Else
            FldChr2 = (FldLen4 + 30) / 129.17118
        End If

        FldChr3 = 27.800318925630318

        ' PAGEHIGH is the usable page height in RowHeight units, chosen by Version and paper;
        ' PAGEREST starts from it on every page.
        If Version = "CN" Then
            If OptPaper0.Checked Then
                PAGEHIGH = 734.855
            Else
                PAGEHIGH = 669
            End If
        Else
            If OptPaper0.Checked Then
                PAGEHIGH = 805
            Else
                PAGEHIGH = 734.855
            End If
        End If

        LINH = 20
        PAGEREST = PAGEHIGH

        SignHeight = 0

        ' A fresh Excel instance and workbook are created on each call, and all rows go to the
        ' first worksheet.
        oXL = New Microsoft.Office.Interop.Excel.Application
        oBook = oXL.Workbooks.Add

        oSheet = oBook.Worksheets(1)

        oXL.Windows.Application.ActiveWindow.DisplayGridlines = False

        oSheet.Range("A1").ColumnWidth = FldChr1
        oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3
        ' Zero widths hide D through J, so the merged A:C rows are the only visible content.
        oSheet.Range("D1").ColumnWidth = 0
        oSheet.Range("E1").ColumnWidth = 0
        oSheet.Range("F1").ColumnWidth = 0
        oSheet.Range("G1").ColumnWidth = 0
        oSheet.Range("H1").ColumnWidth = 0
        oSheet.Range("I1").ColumnWidth = 0
        oSheet.Range("J1").ColumnWidth = 0

        '輸入起始頁次

        Text57.Text = 1
        ' With the start page set to 1 and OptPage1 checked, Pag >= 1 holds for every page, so
        ' every page gets TOPRINT Y.
        OptPage1.Checked = True

        RowTrn = 0
        Rect = 1
        Dim I As Double
        Pag = 1
        NowRec = 1

        ProgressBar1.Value = 0

        ' An empty TABLE1 skips MoveFirst and the loop below, so the progress is never divided by
        ' a zero Trec.
        If Not (Rs1.BOF And Rs1.EOF) Then Rs1.MoveFirst()

        Do While Not Rs1.EOF

            ' Example: Trec = 200 and NowRec = 50 gives 25; the last record reaches 100 because
            ' NowRec is counted from 1.
            ProgressBar1.Value = (NowRec / Trec) * 100

            LabelBar.Text = "步驟 (2) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%" & vbCrLf & "轉完以後系統會自動開啟 EXCEL 檔, 你可以 [另存新檔] 儲存到你" & vbCrLf & "想要的地方 !!"

            Me.Text = "資料庫共有 " & Trec & " 筆資料, 做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"

            ' Only the PI forms with OptPSRec0 checked skip zero-quantity lines; every other case
            ' keeps the record.
            If PRTFORM = "PIPICTURE" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Then
                If OptPSRec0.Checked Then
                    If Rs1!QTY <> 0 Then
                        ZEROP = "Y"
                    Else
                        ZEROP = "N"
                    End If
                Else
                    ZEROP = "Y"
                End If
            Else
                ZEROP = "Y"
            End If

            If ZEROP = "Y" Then

                MON = Rs1!OURNBR

                ' Requery refreshes RsAuto before each Seek; on no OURNBR match RsAuto sits at EOF
                ' and the record keeps its own HPLINKADD.
                RsAuto.Requery()

                RsAuto.Index = "OURNBR"

                RsAuto.Seek(MON, ADODB.SeekEnum.adSeekFirstEQ)

                If RsAuto.EOF = False Then

                    ' A non-blank HPLINKADD from AUTODATA overwrites the TABLE1 value and is saved
                    ' at once with Update, so the export also changes the source database.
                    If Trim(RsAuto!HPLINKADD) <> "" Then
                        Rs1!HPLINKADD = Trim(RsAuto!HPLINKADD)
                        Rs1.Update()
                    End If
                End If

                TtlLin = 1

                If PRTFORM <> "QTEXCEL" Then

                    OMK = ""
                    OMK2 = ""
                Else

                    OMK = ""
                    OMK2 = ""
                End If

                ' TtlLin starts at 1 for the first description and adds one for each non-blank
                ' DES2 to DES10, or DESP2 to DESP10; Format(I, "##") gives 1 to 10 with no
                ' padding. Example: only DES2 and DES5 filled gives TtlLin = 3.
                For I = 1 To 10

                    If OptWord1.Checked Then
                        DESVAR1 = "DES" & Format(I, "##")
                    Else
                        DESVAR1 = "DESP" & Format(I, "##")
                    End If

                    If I > 1 Then
                        If IsDBNull(Rs1.Fields(DESVAR1).Value) = False _
                       AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            TtlLin = TtlLin + 1
                        End If
                    End If
                Next I

                ' For SAYO with PIFBND the FBND text plus its BRAND: label is measured and may
                ' widen FldLen4; the width is parked in Text64 as text and read back with CDbl.
                If CaseType = "SAYO" And PRTFORM = "PIFBND" Then
                    If OptBnd1.Checked Then
                        If Not IsDBNull(Rs1.Fields("FBND").Value) Then
                            Text64.Text = g.MeasureString(Trim(Rs1.Fields("FBND").Value) & "BRAND: ", XFont).Width * 15
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                            ' 一行
                            BndLin = 1
                        Else
                            BndLin = 1
                        End If
                    Else
                        BndLin = 0
                    End If
                Else
                    If OptBnd1.Checked Then
                        If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                            Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value) & Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                            Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15
                            Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        ' Brand, models and year fit on one line when their combined width is
                        ' under FldLen4, otherwise two; a null BRAND leaves BndLin unchanged here.
                        If Text64.Text > 0 Then
                            If CDbl(Text64.Text) < FldLen4 Then
                                BndLin = 1
                            Else
                                BndLin = 2
                            End If
                        End If
                    Else
                        BndLin = 0
                    End If
                End If

                BndLin = 0

                TtlLin = TtlLin + BndLin

                If OptPage1.Checked = True Then

                    If Pag >= Text57.Text Then
                        TOPRINT = "Y"
                        HAVEPRT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else

                    If OptPage2.Checked = True Then

                        If Pag = Text57.Text Then
                            TOPRINT = "Y"
                            HAVEPRT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                        HAVEPRT = "Y"
                    End If
                End If

                ' Rect is 1 only for the first record written, which gets the full title (MTIT 0
                ' on page 1) and column headings before its fields.
                If Rect = 1 Then    '第一頁,第一句

                    If Pag = 1 Then
                        MTIT = "0"
                        PictureExcelTitle()
                    Else
                        MTIT = "1"
                        PictureExcelTitle()
                    End If

                    PictureExcelTle()

                    If Trim(MPTERM) <> "" Then
                    End If

                    CatalogFldExcel()

                    Rect = Rect + 1

                    Rs1.MoveNext()
                    NowRec = NowRec + 1

                Else    '第一頁,第N句

                    ' A record goes on the current page while at least 1.5 lines (30) of PAGEREST
                    ' remain; this loop only resets PAGEREST and never lowers it itself.
                    If PAGEREST >= LINH * 1.5 Then
                        MTIT = "2"
                        CatalogFldExcel()
                    Else    ' 需新一頁

                        ' A negative remainder is clamped so the footer row is never shorter than
                        ' 15.2851.
                        If PAGEREST < 0 Then
                            PAGEREST = 0
                        End If

                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn

                        oXL.Range(Range1, Range2).Merge()

                        oXL.Range(Range1).HorizontalAlignment = 4

                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

                        ' The footer row absorbs the leftover page height; example: PAGEREST = 22
                        ' gives a row 37.2851 high.
                        oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST

                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                        Pag = Pag + 1
                        ' SignHeight adds one PAGEHIGH per finished page, for example 1610 after
                        ' two pages of 805.
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH

                        ' The new page gets the continuation title (MTIT 1) and headings before
                        ' the record that did not fit.
                        MTIT = "1"
                        PictureExcelTitle()

                        PAGTRN = "Y"

                        PictureExcelTle()

                        CatalogFldExcel()

                        Rect = Rect + 1

                    End If

                    ' Both branches advance here, so a record that forced a page break is written
                    ' on the new page rather than skipped.
                    Rs1.MoveNext()
                    NowRec = NowRec + 1

                End If

            Else
                ' Skipped records still advance NowRec, so the progress bar counts them too.
                Rs1.MoveNext()
                NowRec = NowRec + 1
            End If
        Loop

        ' NowRec starts at 1 and only grows, so this closing band row is written even when TABLE1
        ' is empty.
        If NowRec >= 1 Then

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn

            oXL.Range(Range1, Range2).Merge()

            oXL.Range(Range1).HorizontalAlignment = 3

            oXL.Range(Range1).Interior.ColorIndex = 33
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"

            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False

            oXL.Range(Range1).VerticalAlignment = 3

            oXL.Range(Range1).RowHeight = 20

            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9

            oXL.Range(Range1).Value = ""

        End If

        If CaseType <> "HKS" Then

        End If

        Me.Text = "EXCEL 現正與印表機溝通 !!   "
        ' Margins are in points; both paper sizes share the left, right and top margins, and
        ' Letter gets the larger bottom margin.
        If OptPaper0.Checked Then
            oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 40
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2
        Else
            oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 40
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 43.2
        End If
        XlsOpen = "Y"
        ' UserControl and Visible leave the workbook open for the user, who saves it with Save As
        ' as the progress text asks.
        oXL.UserControl = True
        oXL.Visible = True

        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 請點一下這裏 !!"

        ' Vertical values scale by ScrRate and horizontal ones by ScrRate2.
        CmdEnd.Top = 5750 * ScrRate
        CmdEnd.Left = 2500 * ScrRate2
        CmdEnd.Height = 500 * ScrRate
        CmdEnd.Width = 2000 * ScrRate2

    End Sub

End Class
