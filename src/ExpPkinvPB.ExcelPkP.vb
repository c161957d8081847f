' Builds a packing list as a new Excel worksheet from the records of Rs1, then shows Excel to the
' user. It measures field widths through ExcelPkFldLen and turns them into the widths of columns A
' to K. It then walks Rs1, asking ExcelTitle, ExcelPkClmTle, ExcelPkFldKind and ExcelPkMix to
' write rows. It paginates by subtracting row heights from PAGEREST and closing a page with a
' footer row when less than one and a half lines remain. RowTrn (last written row), PAGEREST, Pag
' and the MTIT mode flag are state shared with those helpers. After ExcelPkP2, case type "RT" also
' stores totals in the PIRECORD table of PIMORE2.MDB before page setup.
Imports Microsoft.Office.Interop

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Sub ExcelPkP()
        Dim xx As Integer
        For xx = 0 To 30
            ' Names are built by appending the number, so xx = 5 gives "Label15" and xx = 20 gives
            ' "Label120". Every such control from 0 to 30 must exist: the string indexer returns
            ' Nothing for an unknown name, and setting Visible would then throw.
            Me.Controls("Label1" & xx).Visible = False
            Me.Controls("Text1" & xx).Visible = False
        Next
        ' MexicoQtyPk runs before the field lengths are measured, so its effect is included in the
        ' widths computed next.
        If PRTFORM = "MEXICOPK" Then
            MexicoQtyPk()
        End If
        ' -------- FIND MAX. FIELD LENTH ----------- 
        ' ===============================================
        ExcelPkFldLen()
        ' Leaves after measuring, before any workbook is created.
        If ExpTableStru.AUTOOPEN = "X" Then Exit Sub
        '----------------------------------------------------
        If TOOLONG = "Y" Then
            ' A field too long to fit ends the export: the recordset connection is closed and
            ' control goes back through CallPiRcReturnToPkstm.
            CloseRsConn()
            CallPiRcReturnToPkstm()
            Exit Sub
        End If
        '
        ControlHide()
        ' Each column width is the sum of its measured field lengths plus EaMLen, divided by the
        ' same constant. Column A alone also adds 20. For example, FldLen6 = 500 with EaMLen = 0
        ' gives column B a width of about 3.87.
        FldChr1 = (FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + 20 + EaMLen) / 129.17118
        FldChr2 = (FldLen6 + EaMLen) / 129.17118
        FldChr3 = (FldLen7 + EaMLen) / 129.17118
        ' Column D gets width 0, leaving it with no visible width, whenever any one of the seven
        ' OptNbr options is checked.
        If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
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
        '-------------------------------------
        HAVEPRT = "Y"                                       '表示有明細印出可印空白表頭
        TOPRINT = "Y"                                       '轉檔時由於 Debug.Print 時會使程式停止讀檔
        ' Usable page height depends on both Version and the paper option: 734.855 or 669 for
        ' "CN", otherwise 805 or 734.855. OptPaper0 also picks the paper size at the end.
        If Version = "CN" Then
            If OptPaper0.Checked = True Then
                PAGEHIGH = 734.855
            Else
                PAGEHIGH = 669
            End If
        Else
            If OptPaper0.Checked = True Then
                PAGEHIGH = 805
            Else
                PAGEHIGH = 734.855
            End If
        End If
        '  INITIALIZE LINE HEIGH & PAGEHIGH
        LINH = 16
        ' SignHeight grows by PAGEHIGH at each page break.
        SignHeight = 0
        '
        PAGEREST = PAGEHIGH
        ' initializing Excel.Application 
        oXL = New Excel.Application
        ' get a new workbook
        oBook = oXL.Workbooks.Add
        ' get a reference to the first sheet of that workbook
        oSheet = oBook.Worksheets(1)
        ' get a reference to the Application and Window objects
        ' and display them to the user
        oXL.Windows.Application.ActiveWindow.DisplayGridlines = False
        ' Setting ColumnWidth on a single cell applies it to the whole column.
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

        ShowProgressBar()
        ' -------- BEGIN TRANSFERING TP.DBF TOP SHEET TO EXCEL --------
        ' ========================================================
        Text57.Text = 1
        OptPage1.Checked = True
        ' RowTrn is incremented before each row is written, so the first row is 1. Rect = 1 marks
        ' the first record, which triggers the page-1 title block.
        RowTrn = 0
        Rect = 1
        Pag = 1
        xx = 1
        Rs1.MoveFirst()
        NowRec = 1
        Do While Not Rs1.EOF
            ' Percentage of records reached. At 25 of 200 the result is 12.5, which becomes 12
            ' when stored into the Integer Value. The label text reports step 4 with the total,
            ' the current record and the percentage.
            ProgressBar1.Value = NowRec / Trec * 100
            LabelBar.Text = "步驟 (4) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"
            ' Records marked "*" in OTR1 write nothing and jump straight to the advance at ERR1_2.
            If Rs1.Fields("OTR1").Value = "*" Then
                GoTo ERR1_2
            End If
            ' TtlLin counts the sheet rows this record needs: one for the first description, plus
            ' one for each further non-blank description, plus the brand lines.
            TtlLin = 1
            OMK = Rs1.Fields("PK2").Value
            MON = Rs1.Fields("PK1").Value
            Dim gg As Integer
            ' SASOPK checks only description 2, while the other forms check descriptions 2 through
            ' 10. OptDes1 also reads SDES fields here instead of DESE.
            If PRTFORM = "SASOPK" Then
                gg = 1
                Do
                    If OptDes0.Checked = True Then
                        ' Format with "##" adds no padding, so gg = 2 gives "DESP2" and gg = 10
                        ' gives "DESP10".
                        DESVAR1 = "DESP" & Format(gg, "##")
                    ElseIf OptDes1.Checked = True Then
                        DESVAR1 = "SDES" & Format(gg, "##")
                    ElseIf OptDes2.Checked = True Then
                        DESVAR1 = "DESC" & Format(gg, "##")
                    Else
                        DESVAR1 = "DES" & Format(gg, "##")
                    End If
                    ' gg = 1 is skipped because the first line is already counted in the starting
                    ' value of 1.
                    If gg > 1 Then
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            TtlLin = TtlLin + 1
                        End If
                    End If
                    gg = gg + 1
                Loop Until gg > 2
            Else
                gg = 1
                Do
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" & Format(gg, "##")
                    ElseIf OptDes1.Checked = True Then
                        DESVAR1 = "DESE" & Format(gg, "##")
                    ElseIf OptDes2.Checked = True Then
                        DESVAR1 = "DESC" & Format(gg, "##")
                    Else
                        DESVAR1 = "DES" & Format(gg, "##")
                    End If
                    If gg > 1 Then
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            TtlLin = TtlLin + 1
                        End If
                    End If
                    gg = gg + 1
                Loop Until gg > 10
            End If
            '
            If OptBnd1.Checked = True Then
                ' Brand lines are counted only when at least one of BRAND, MODELA or MODELB is not
                ' null. Null parts are turned into empty strings by the & "" before measuring.
                If Not IsDBNull(Rs1.Fields("BRAND").Value) Or Not IsDBNull(Rs1.Fields("MODELA").Value) Or Not IsDBNull(Rs1.Fields("MODELB").Value) Then
                    '12345678901234567890123456789012
                    '"SERIES KC-29          4253 - 253"
                    '12345678901234567890123456789012
                    '"Q-CODE BA.123222 320"

                    Text69.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value & "") & " " & Trim(Rs1.Fields("MODELA").Value & "") & " " & Trim(Rs1.Fields("MODELB").Value & "") & " " & Trim(Rs1.Fields("YEA").Value & ""), XFont).Width * 15 * LENPCNT
                    ' Text69 holds the width of the whole brand/model/year string. Text620 holds
                    ' the width of the brand and MODELA part, and Text621 the width of the MODELB
                    ' and year part.
                    Text620.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value & "") & " " & Trim(Rs1.Fields("MODELA").Value & ""), XFont).Width * 15 * LENPCNT
                    Text621.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value & "") & " " & Trim(Rs1.Fields("YEA").Value & ""), XFont).Width * 15 * LENPCNT
                Else
                    Text69.Text = 0
                    Text620.Text = 0
                    Text621.Text = 0
                End If
                ' If the full string measures narrower than FldLen9 it takes one line, otherwise
                ' two. A zero width takes no lines.
                If Text69.Text > 0 Then
                    If CDbl(Text69.Text) < FldLen9 Then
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
            ' ----------- USING LINE FEED Caculating -----------
            If Rect = 1 Then
                ' The first record opens the sheet: title with MTIT "0", column titles, then the
                ' optional page-1 lines from Text820 and Text821.
                If Pag = 1 Then
                    MTIT = "0"      ' 表示首行頭 
                    ExcelTitle()
                Else
                    MTIT = "1"
                    ExcelTitle()
                End If
                ' The measuring font is reset to FONTSZ after the title, before the column titles
                ' and later measurements use it.
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                ExcelPkClmTle()
                If Pag = 1 Then
                    ' Each non-blank header line is merged across A to K and costs one LINH of
                    ' PAGEREST. The first line draws its own bottom border only when no second
                    ' line follows, so the block closes with a single bottom line.
                    If Trim(Text820.Text) <> "" Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        If Trim(Text821.Text) = "" Then
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        End If
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Text820.Text
                        PAGEREST = PAGEREST - LINH
                    End If
                    If Trim(Text821.Text) <> "" Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Text821.Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
                ' For the first record, line xx = 1 is written with MTIT "1" and the record is
                ' advanced here. The jump to ERR1_4 bypasses the per-line loop, the border rules
                ' and the second MoveNext at ERR1_2.
                MTIT = "1"      ' 表示完全不是標題
                xx = 1
                xxi = xx
                ExcelPkFldKind()
                Rect = Rect + 1
                Rs1.MoveNext()
                NowRec = NowRec + 1
                GoTo ERR1_4
            End If
            '-----------------------------------------------------------
            Dim PKy As Integer
            PKy = TtlLin
            For xx = 1 To PKy
                xxi = xx
                ' A line is written only while at least 1.5 × LINH = 24 points remain on the page.
                ' Otherwise a page break is inserted first.
                If PAGEREST >= (LINH * 1.5) Then
                    MTIT = "2"
                    ExcelPkFldKind()
                    ' After the record's last line, ExcelPkMix runs with MTIT "M1", but only when
                    ' PK2 (OMK) is nonzero.
                    If TtlLin = xx And OMK <> 0 Then
                        MTIT = "M1"
                        ExcelPkMix()
                    End If
                Else
                    ' Stepping the loop variable back makes the For loop retry the same line on
                    ' the new page.
                    xx = xx - 1
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    ' The footer row absorbs the leftover height, so the next title starts at the
                    ' top of a new page. Clamping PAGEREST to 0 keeps the height at least LINH.
                    ' For example, 20 points remaining gives a 36-point footer.
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    ' Each new page restarts its budget at the full PAGEHIGH, with MTIT "1" for a
                    ' continuation title and PAGTRN set before the column titles are repeated.
                    PAGEREST = PAGEHIGH
                    MTIT = "1"      ' 表示完全不是標題
                    ExcelTitle()
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    PAGTRN = "Y"
                    ExcelPkClmTle()
                End If
            Next xx
            ' Bottom border rules under the record's last row. NMK "Y" underlines A and D onward.
            ' A PK1-only row, or a row with PK1, PK2, NW and GW all zero, underlines from B. Any
            ' other row underlines from A. ADVFA stops at column G instead of K.
            If Not IsDBNull(Rs1.Fields("NMK").Value) AndAlso Rs1.Fields("NMK").Value = "Y" Then
                Range1 = "A" & RowTrn
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                If PRTFORM <> "ADVFA" Then
                    Range1 = "D" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    Range1 = "D" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            ElseIf Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then
                If PRTFORM <> "ADVFA" Then
                    Range1 = "B" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    Range1 = "B" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            ElseIf Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then
                If PRTFORM <> "ADVFA" Then
                    Range1 = "B" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    Range1 = "B" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            Else
                If PRTFORM <> "ADVFA" Then
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                Else
                    Range1 = "A" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
            End If
' Shared advance point for skipped "*" records and normally written records.
ERR1_2:
            Rs1.MoveNext()
            NowRec = NowRec + 1
' Target for the first record, which has already been advanced.
ERR1_4:
        Loop
        ' ----------------------------------------------------
        ExcelPkP2()
        ' ----------------------------------------------------
#Region "PIMORE2.MDB Recording QTY. PKGs, WT. NW., MEAS."
        ' The recordset comes from one of two sources. Outside "LOCAL" and "AZURE" it uses its own
        ' password-protected Jet connection. Otherwise it uses the shared TempConn prepared by
        ' CheckDbConnecting.
        If CaseType = "RT" Then
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then '09/05/2019
                AdoPiMore2()
                Mdb20 = OperDir & "PIMORE2.MDB;"
                Conn20 = New ADODB.Connection
                Rs20 = New ADODB.Recordset
                Conn20.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb20 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs20.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs20.Index = "PINUMBER"
                SqlString20 = "PIRECORD"
                Rs20.Open(SqlString20, Conn20, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
                RsOp20 = "Y"
            Else
                TempMdb = OperDir & "PIMORE2.MDB"
                TempsqlStr = "PIRECORD"
                CheckDbConnecting()
                Rs20 = New ADODB.Recordset
                Rs20.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                Rs20.Index = "PINUMBER"
                Rs20.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
                RsOp20 = "Y"
            End If
            '==============================================================
            Rs20.Seek(New Object() {PPINO, PKTRN}, ADODB.SeekEnum.adSeekFirstEQ)
            ' When no row matches PPINO and PKTRN, a new row is added. Fields of type 202 start as
            ' an empty string and all others start at 0, so no field is left null before the keys
            ' and totals are filled in.
            If Rs20.EOF = True Then
                Rs20.AddNew()
                For yy As Integer = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(yy).Type = 202 Then
                        Rs20.Fields(yy).Value = ""
                    Else
                        Rs20.Fields(yy).Value = 0
                    End If
                Next yy
                Rs20.Fields("PINUMBER").Value = PINO
                Rs20.Fields("BATCH").Value = PKTRN
                Rs20.Fields("PKCTN").Value = TTPKG
                Rs20.Fields("PKINV").Value = Trim(Text51.Text)
                Rs20.Fields("TGW").Value = TTGW
                Rs20.Fields("WTINV").Value = Trim(Text52.Text)
                Rs20.Fields("TMEA").Value = TTMEA
                Rs20.Fields("MEINV").Value = "CFT"
                Rs20.Update()
            Else
                ' On an existing row, only null fields are replaced, each with its own Update. The
                ' package, weight and measure totals are then overwritten with the current values.
                For yy As Integer = 0 To Rs20.Fields.Count - 1
                    If IsDBNull(Rs20.Fields(yy).Value) Then
                        If Rs20.Fields(yy).Type = 202 Then
                            Rs20.Fields(yy).Value = ""
                        Else
                            Rs20.Fields(yy).Value = 0
                        End If
                        Rs20.Update()
                    End If
                Next yy
                Rs20.Fields("PKCTN").Value = TTPKG
                Rs20.Fields("PKINV").Value = Trim(Text51.Text)
                Rs20.Fields("TGW").Value = TTGW
                Rs20.Fields("WTINV").Value = Trim(Text52.Text)
                Rs20.Fields("TMEA").Value = TTMEA
                Rs20.Fields("MEINV").Value = "CFT"
                Rs20.Update()
            End If
            ' Conn20 is closed only on the path that opened it. TempConn stays open. RsOp20 goes
            ' back to "N" to mark the recordset as closed.
            Rs20.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then '09/05/2019
                Conn20.Close()
            End If
            RsOp20 = "N"
        End If
#End Region
        ' The same OptPaper0 choice that set PAGEHIGH selects paper size 9 or 1 here. The two
        ' choices differ only in the bottom margin: 23.2 versus 43.2.
        If OptPaper0.Checked = True Then
            oSheet.PageSetup.PaperSize = 9
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 15
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2
        Else
            oSheet.PageSetup.PaperSize = 1
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 15
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 43.2
        End If
        ' XlsOpen is set before Excel is shown and handed over to the user.
        XlsOpen = "Y"
        ' give the user control of the application
        oXL.UserControl = True
        ' and finally, make Excel visible
        oXL.Visible = True
        ' The finish button says, in Chinese, that the conversion is done and asks the user to
        ' click it. It is sized and placed using ScrRate for vertical values and ScrRate2 for
        ' horizontal ones.
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 請點一下這裏 !!"
        CmdEnd.Top = ScrRate * 3750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub
End Class
