' Builds a packing list in a new Excel workbook from the records in Rs1 and then shows that
' workbook to the user. ExcelPkP works out column widths and page height, then walks Rs1 and
' counts the printed lines each record needs. It hands the drawing of titles, column headings,
' field lines and mix lines to ExcelTitle, ExcelPkClmTle, ExcelPkFldKind and ExcelPkMix. These
' callees are steered through shared state: MTIT, xxi, RowTrn, PAGEREST, Pag and XFont. For case
' type "RT", after ExcelPkP2 it writes the carton, weight and measurement totals to the PIRECORD
' table. Last it sets the paper and margins and makes Excel visible.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System
Imports Excel = Microsoft.Office.Interop.Excel
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports PELNEREX.ExpModule1
Imports PELNEREX.ExpModule2
Imports PELNEREX.ExpPkModule
Imports PELNEREX.PiModule
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form
    Sub ExcelPkP()
        ' e is reused below as a loop index for controls, description fields, lines per record and
        ' recordset fields, so it carries no meaning between those loops.
        Dim e As Integer
        ' Control names are built by plain concatenation, so e = 5 hides "Label15" and "Text15",
        ' and e = 30 hides "Label130" and "Text130".
        For e = 0 To 30
            Me.Controls("Label1" & CStr(e)).Visible = False
            Me.Controls("Text1" & CStr(e)).Visible = False
        Next
        If PRTFORM = "MEXICOPK" Then
            MexicoQtyPk()
        End If
        ' ExcelPkFldLen must run before the width arithmetic below, since the FldLen values and
        ' the TOOLONG and AUTOOPEN flags it leaves behind are read straight after it.
        ExcelPkFldLen()
        If ExpTableStru.AUTOOPEN = "X" Then Exit Sub
        ' When TOOLONG is "Y", no workbook is created. The record connection is closed and control
        ' passes to CallPiRcReturnToPkstm instead.
        If TOOLONG = "Y" Then
            CloseRsConn()
            CallPiRcReturnToPkstm()
            Exit Sub
        End If
        ControlHide()
        FldChr1 = (FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + 20 + EaMLen) / 129.17118
        FldChr2 = (FldLen6 + EaMLen) / 129.17118
        FldChr3 = (FldLen7 + EaMLen) / 129.17118
        ' Column D's width is nonzero only when none of the seven OptNbr options is checked.
        ' Checking any one of them gives D a width of 0, which hides it.
        If OptNbr21.Checked = False And _
           OptNbr0.Checked = False And _
           OptNbr1.Checked = False And _
           OptNbr2.Checked = False And _
           OptNbr3.Checked = False And _
           OptNbr4.Checked = False And _
           OptNbr5.Checked = False Then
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
        ' Usable page height depends on Version and paper choice. With "CN" it is 734.855 for
        ' OptPaper0 and 669 otherwise. Any other version gives 805 or 734.855.
        If ProSinMdl01.Version = "CN" Then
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
        ' LINH is the height of one printed row. PAGEREST starts at the full page height and is
        ' reduced as rows are placed, and the page-break test further down compares the two.
        LINH = 16
        ProSinMdl01.SignHeight = 0
        PAGEREST = PAGEHIGH
        oXL = New Microsoft.Office.Interop.Excel.Application

        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)
        ' Gridlines are switched off so that only the borders set explicitly below show in the
        ' sheet.
        oXL.Windows.Application.ActiveWindow.DisplayGridlines = False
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
        ' Counters are reset before the walk. RowTrn is the last sheet row written, Rect counts
        ' printable records, Pag is the page number, and NowRec is the record position used for
        ' progress.
        Text57.Text = 1
        OptPage1.Checked = True
        RowTrn = 0
        Rect = 1
        Pag = 1
        e = 1
        Rs1.MoveFirst()
        NowRec = 1
        Do While Rs1.EOF = False
            ' Progress is a percentage of Trec, so NowRec 50 of Trec 200 gives 25. The label shows
            ' the same figures.
            ProgressBar1.Value = CInt(NowRec / Trec * 100)
            LabelBar.Text = "步驟 (4) 資料庫共有 " & CStr(Trec) & " 筆資料, " & vbCrLf & _
                            "做到 第 " & CStr(NowRec) & " 筆. " & _
                            "完成 " & CStr(ProgressBar1.Value) & "%"
            ' Records whose OTR1 is "*" are skipped outright and only advance the recordset and
            ' NowRec.
            If Rs1.Fields("OTR1").Value <> "*" Then
                ' TtlLin begins at 1 for the record's first line. Each extra description field
                ' that is not null and not blank adds one more line.
                TtlLin = 1
                OMK = Rs1.Fields("PK2").Value
                MON = Rs1.Fields("PK1").Value
                ' For "SASOPK" only the second description field is checked. Other forms check
                ' fields 2 through 10. The field prefix comes from the OptDes options, so with
                ' none checked and DES2 and DES3 filled, TtlLin becomes 3.
                If PRTFORM = "SASOPK" Then
                    For e = 1 To 2
                        If OptDes0.Checked = True Then
                            ' Format(e, "##") has no leading zeros, so the names run DESP1 …
                            ' DESP10, never DESP01.
                            DESVAR1 = "DESP" & Format(e, "##")
                        ElseIf OptDes1.Checked = True Then
                            DESVAR1 = "SDES" & Format(e, "##")
                        ElseIf OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(e, "##")
                        Else
                            DESVAR1 = "DES" & Format(e, "##")
                        End If
                        ' Field 1 is already counted in the starting value of TtlLin, so only e >
                        ' 1 can add a line.
                        If e > 1 Then
                            If IsDBNull(Rs1.Fields(DESVAR1).Value) = False And _
                                    Trim(CStr(Rs1.Fields(DESVAR1).Value)) <> "" Then
                                TtlLin = TtlLin + 1
                            End If
                        End If
                    Next e
                Else
                    For e = 1 To 10
                        If OptDes0.Checked = True Then
                            DESVAR1 = "DESP" & Format(e, "##")
                        ElseIf OptDes1.Checked = True Then
                            DESVAR1 = "DESE" & Format(e, "##")
                        ElseIf OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(e, "##")
                        Else
                            DESVAR1 = "DES" & Format(e, "##")
                        End If
                        If e > 1 Then
                            If IsDBNull(Rs1.Fields(DESVAR1).Value) = False And _
                                    Trim(CStr(Rs1.Fields(DESVAR1).Value)) <> "" Then
                                TtlLin = TtlLin + 1
                            End If
                        End If
                    Next e
                End If
                ' With OptBnd1 checked, the brand, model and year text is measured in the current
                ' XFont and scaled by 15 and LENPCNT. The result decides how many extra lines it
                ' needs.
                If OptBnd1.Checked = True Then
                    ' The test uses Or, so the measurement runs when any one of BRAND, MODELA or
                    ' MODELB is not null.
                    If IsDBNull(Rs1.Fields("BRAND").Value) = False Or _
                       IsDBNull(Rs1.Fields("MODELA").Value) = False Or _
                       IsDBNull(Rs1.Fields("MODELB").Value) = False Then
                        Text69.Text = g.MeasureString(Trim(CStr(Rs1.Fields("BRAND").Value)) & " " & _
                                   Trim(CStr(Rs1.Fields("MODELA").Value)) & " " & _
                                   Trim(CStr(Rs1.Fields("MODELB").Value)) & " " & _
                                   Trim(CStr(Rs1.Fields("YEA").Value)), XFont).Width * 15 * LENPCNT
                        Text620.Text = g.MeasureString(Trim(CStr(Rs1.Fields("BRAND").Value)) & " " & _
                                   Trim(CStr(Rs1.Fields("MODELA").Value)), XFont).Width * 15 * LENPCNT
                        Text621.Text = g.MeasureString( _
                                   Trim(CStr(Rs1.Fields("MODELB").Value)) & " " & _
                                   Trim(CStr(Rs1.Fields("YEA").Value)), XFont).Width * 15 * LENPCNT
                    Else
                        Text69.Text = 0
                        Text620.Text = 0
                        Text621.Text = 0
                    End If
                    ' A measured width of 0 adds no line. A width under FldLen9 fits on one line,
                    ' and anything wider is given two lines. For example, a width of 900 against
                    ' FldLen9 of 1200 gives BndLin 1.
                    If CDbl(Text69.Text) > 0 Then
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
                ' The first printable record opens the document. It writes the title (MTIT "0" on
                ' page 1) and the column headings. On page 1 it also writes up to two merged A:K
                ' note rows from Text820 and Text821.
                If Rect = 1 Then
                    If Pag = 1 Then
                        MTIT = "0"
                        ExcelTitle()
                    Else
                        MTIT = "1"
                        ExcelTitle()
                    End If
                    ' XFont is reset to FONTSZ here, after the title, so the measurements for
                    ' later records use the body font size.
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    ExcelPkClmTle()
                    If Pag = 1 Then
                        If Trim(Text820.Text) <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & CStr(RowTrn)
                            Range2 = "K" & CStr(RowTrn)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            ' The bottom border closes the note block on whichever note row comes
                            ' last. It goes on the Text820 row only when Text821 is blank.
                            If Trim(Text821.Text) = "" Then
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            End If
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Characters.Text = Text820.Text
                            ' Each note row uses one LINH of the page, so PAGEREST is reduced to
                            ' match.
                            PAGEREST = PAGEREST - LINH
                        End If
                        If Trim(Text821.Text) <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & CStr(RowTrn)
                            Range2 = "K" & CStr(RowTrn)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Characters.Text = Text821.Text
                            PAGEREST = PAGEREST - LINH
                        End If
                    End If
                    ' From here on MTIT "1" marks later titles as continuation titles.
                    MTIT = "1"

                    ' This record is drawn by a single ExcelPkFldKind call with xxi = 1. The
                    ' recordset then moves on directly, without the per-line page check or the
                    ' bottom-border step used for later records.
                    e = 1
                    xxi = e
                    ExcelPkFldKind()
                    Rect = Rect + 1
                    Rs1.MoveNext()
                    NowRec = NowRec + 1
                Else
                    ' Each later record is drawn line by line. xxi tells ExcelPkFldKind which of
                    ' the record's TtlLin lines to write, with MTIT "2".
                    For e = 1 To TtlLin
                        xxi = e
                        ' A line is drawn only while at least one and a half line heights remain.
                        ' With LINH = 16 the threshold is 24, so a PAGEREST of 20 forces a page
                        ' break first.
                        If PAGEREST >= LINH * 1.5 Then
                            MTIT = "2"
                            ExcelPkFldKind()
                            ' After the record's last line, a nonzero PK2 (held in OMK) adds a mix
                            ' line through ExcelPkMix under MTIT "M1".
                            If TtlLin = xxi And OMK <> 0 Then
                                MTIT = "M1"
                                ExcelPkMix()
                            End If
                        Else
                            ' Stepping e back by one makes the For loop retry the same line on the
                            ' new page, so no line is dropped when a break occurs.
                            e = e - 1
                            ' A negative remainder is clamped to 0 so the footer row height below
                            ' never falls under LINH.
                            If PAGEREST < 0 Then
                                PAGEREST = 0
                            End If
                            RowTrn = RowTrn + 1
                            Range1 = "A" & CStr(RowTrn)
                            Range2 = "K" & CStr(RowTrn)
                            XFont = New Drawing.Font("TIMES New ROMAN", 10)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES New ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                            ' The footer row takes LINH plus whatever space is left, which pads
                            ' the page out to its full height. For example, PAGEREST = 20 gives a
                            ' 36-point footer row carrying the page number.
                            oXL.Range(Range1).RowHeight = LINH + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & _
                                     "     "
                            Pag = Pag + 1

                            ' SignHeight builds up one page height per break, and PAGEREST is
                            ' restored to a full page before the continuation title and column
                            ' headings are redrawn.
                            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                            PAGEREST = PAGEHIGH
                            MTIT = "1"
                            ExcelTitle()
                            XFont = New Drawing.Font("TIMES New ROMAN", FONTSZ)
                            ' PAGTRN is set to "Y" just before the column headings are redrawn
                            ' after a page break.
                            PAGTRN = "Y"
                            ExcelPkClmTle()

                        End If
                    Next
                    ' After a record's lines, a solid bottom border is drawn on its last row. The
                    ' columns it spans depend on the record kind. ADVFA stops the ranges at column
                    ' G instead of K.
                    If IsDBNull(Rs1.Fields("NMK").Value) = False _
                                And Rs1.Fields("NMK").Value = "Y" Then
                        ' For NMK = "Y", the border goes under column A and under D onward,
                        ' leaving B and C open.
                        Range1 = "A" & CStr(RowTrn)
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        If PRTFORM <> "ADVFA" Then
                            Range1 = "D" & CStr(RowTrn)
                            Range2 = "K" & CStr(RowTrn)
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        Else
                            Range1 = "D" & CStr(RowTrn)
                            Range2 = "G" & CStr(RowTrn)
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        End If
                    Else
                        ' When PK1 is set but PK2, NW and GW are all 0, or when all four are 0,
                        ' the border starts at column B. Any other record is underlined from
                        ' column A.
                        If Rs1.Fields("PK1").Value <> 0 And _
                                Rs1.Fields("PK2").Value = 0 And _
                                Rs1.Fields("NW").Value = 0 And _
                                Rs1.Fields("GW").Value = 0 Then
                            If PRTFORM <> "ADVFA" Then
                                Range1 = "B" & CStr(RowTrn)
                                Range2 = "K" & CStr(RowTrn)
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            Else
                                Range1 = "B" & CStr(RowTrn)
                                Range2 = "G" & CStr(RowTrn)
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            End If
                        Else
                            If Rs1.Fields("PK1").Value = 0 _
                                And Rs1.Fields("PK2").Value = 0 _
                                And Rs1.Fields("NW").Value = 0 _
                                And Rs1.Fields("GW").Value = 0 Then
                                If PRTFORM <> "ADVFA" Then
                                    Range1 = "B" & CStr(RowTrn)
                                    Range2 = "K" & CStr(RowTrn)
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                Else
                                    Range1 = "B" & CStr(RowTrn)
                                    Range2 = "G" & CStr(RowTrn)
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                End If
                            Else
                                If PRTFORM <> "ADVFA" Then
                                    Range1 = "A" & CStr(RowTrn)
                                    Range2 = "K" & CStr(RowTrn)
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                Else
                                    Range1 = "A" & CStr(RowTrn)
                                    Range2 = "G" & CStr(RowTrn)
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                End If
                            End If
                        End If
                    End If
                    Rs1.MoveNext()
                    NowRec = NowRec + 1
                End If
            Else
                Rs1.MoveNext()
                NowRec = NowRec + 1

            End If
        Loop
        ' ExcelPkP2 runs after every record has been placed and before the totals are stored.
        ExcelPkP2()
        ' Only case type "RT" stores the packing totals. For GoVer values other than "LOCAL" and
        ' "AZURE" it opens its own Jet connection to PIMORE2.MDB. Otherwise it uses the shared
        ' connection set up by ExpModule1.CheckDbConnecting.
        If ProSinMdl01.CaseType = "RT" Then
            If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
                ExpBrarorexA.AdoPiMore2()
                ProSinMdl01.Mdb20 = OperDir & "PIMORE2.MDB;"
                Conn20 = New ADODB.Connection
                Rs20 = New ADODB.Recordset
                Conn20.Open("Provider=microsoft.jet.oledb.4.0; " & _
                           "Data Source=" & ProSinMdl01.Mdb20 & _
                           "Jet OLEDB: Database Password=" & ProSinMdl01.PSWD & ";")
                ' The recordset is a server-side cursor (2), opened keyset (1) with optimistic
                ' locking (3) as a direct table (512). Direct table access is what lets it use
                ' Index and Seek on PINUMBER.
                Rs20.CursorLocation = 2
                Rs20.Index = "PINUMBER"
                SqlString20 = "PIRECORD"
                Rs20.Open(SqlString20, Conn20, 1, 3, 512)
                RsOp20 = "Y"
            Else
                ExpModule1.TempMdb = OperDir & "PIMORE2.MDB"
                ExpModule1.TempsqlStr = "PIRECORD"
                ExpModule1.CheckDbConnecting()
                Rs20 = New ADODB.Recordset
                Rs20.CursorLocation = 2
                Rs20.Index = "PINUMBER"
                Rs20.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, 1, 3, 512)
                RsOp20 = "Y"
            End If
            ' The seek key is PPINO together with PKTRN. When no row matches, a new one is added.
            Rs20.Seek(New System.Object() {PPINO, PKTRN}, 1)
            If Rs20.EOF = True Then
                Rs20.AddNew()
                ' Every field of the new row is filled first: fields of type 202 (ADO's
                ' variable-length Unicode string) get "", and all others get 0. This leaves no
                ' field null before the key and totals are written.
                For e = 0 To Rs20.Fields.Count - 1
                    If Rs20.Fields(e).Type = 202 Then
                        Rs20.Fields(e).Value = ""
                    Else
                        Rs20.Fields(e).Value = 0
                    End If
                Next
                ' The new row's PINUMBER is written from PINO, while the seek above used PPINO.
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
                ' On an existing row, only null fields are replaced with "" or 0, saving after
                ' each one. The total fields are then overwritten, so the rest of the row keeps
                ' its values.
                For e = 0 To Rs20.Fields.Count - 1
                    If IsDBNull(Rs20.Fields(e).Value) = True Then
                        If Rs20.Fields(e).Type = 202 Then
                            Rs20.Fields(e).Value = ""
                        Else
                            Rs20.Fields(e).Value = 0
                        End If
                        Rs20.Update()
                    End If
                Next
                Rs20.Fields("PKCTN").Value = TTPKG
                Rs20.Fields("PKINV").Value = Trim(Text51.Text)
                Rs20.Fields("TGW").Value = TTGW
                Rs20.Fields("WTINV").Value = Trim(Text52.Text)
                Rs20.Fields("TMEA").Value = TTMEA
                Rs20.Fields("MEINV").Value = "CFT"

                Rs20.Update()
            End If
            Rs20.Close()
            ' Conn20 is closed only when this method opened it. The shared ExpModule1 connection
            ' is left open for other users.
            If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
                Conn20.Close()
            End If
            RsOp20 = "N"
        End If
        ' A4 and Letter use the same left, right and top margins. Only the bottom margin differs:
        ' 23.2 on A4 and 43.2 on Letter.
        If OptPaper0.Checked = True Then
            oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 15
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2
        Else
            oSheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperLetter
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 15
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 43.2
        End If
        ' XlsOpen set to "Y" records that a workbook is now open. UserControl and Visible hand the
        ' Excel window over to the user.
        XlsOpen = "Y"
        oXL.UserControl = True
        oXL.Visible = True
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 請點一下這裏 !!"
        ' The finish button is sized and placed by multiplying fixed base values by the screen
        ' ratios ScrRate and ScrRate2.
        CmdEnd.Top = ProSinMdl01.ScrRate * 3750
        CmdEnd.Left = ProSinMdl01.ScrRate2 * 1500
        CmdEnd.Height = ProSinMdl01.ScrRate * 500
        CmdEnd.Width = ProSinMdl01.ScrRate2 * 2000
        Exit Sub
    End Sub
End Class
