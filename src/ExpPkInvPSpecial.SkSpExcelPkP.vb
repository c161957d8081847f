' Builds a packing list as a new Excel workbook from the rows of Rs1, then, for rate invoices,
' saves carton, weight and measurement totals into the PIRECORD table, sets paper and margins, and
' hands Excel to the user. SkSpExcelPkP first measures column widths through SkExcelPkFldLen and
' stops early on AUTOOPEN or an overlong field. It then walks Rs1 once, calling ExcelTitle,
' ExcelPkClmTle, ExcelPkFldKind and ExcelPkMix. It selects their behaviour through the shared
' fields MTIT and xxi and tracks position through RowTrn, Pag and PAGEREST. Column widths are set
' before any row is written, and ExcelPkP2 runs only after the loop ends.
Imports System.IO
Imports Microsoft.Office.Interop ' for Excel
Imports ADODB
Imports ADOX
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class ExpPkInvPSpecial
    Inherits Form

    ''' <summary>
    ''' Writes the whole sheet in one pass; the remaining page height PAGEREST decides where page
    ''' footers and repeated titles go.
    ''' </summary>
    Public Sub SkSpExcelPkP()
        Dim J As Integer

        ' Controls are found by name, so J=0 gives "Label10" and J=30 gives "Label130"; each of
        ' Label10..Label130 and Text10..Text130 must exist on the form or the lookup yields
        ' Nothing and the call fails.
        For J = 0 To 30
            Controls("Label1" & J).Visible = False
            Controls("Text1" & J).Visible = False
        Next

        ' Temp
        If PRTFORM = "MEXICOPK" Then
        End If

        ' Field lengths must be known before the widths below are derived; an AUTOOPEN of "X" ends
        ' the method with no workbook created.
        Call SkExcelPkFldLen()
        If ExpTableStru.AUTOOPEN = "X" Then Exit Sub

        ' When a field is too long, the recordset and connection are closed and control returns to
        ' the packing statement, so no Excel instance is started.
        If TOOLONG = "Y" Then
            Call CloseRsConn()
            Call CallPiRcReturnToPkstm()
        Else
            ' 移去控制項記錄
            ControlHide()

            ' Converts measured lengths to Excel column-width units; only the first column omits
            ' EaMLen. For example, FldLen2 = 1000 and EaMLen = 100 give 1100 / 129.17118 ≈ 8.52.
            FldChr1 = FldLen1 / 129.17118
            FldChr2 = (FldLen2 + EaMLen) / 129.17118
            FldChr3 = (FldLen3 + EaMLen) / 129.17118
            FldChr4 = (FldLen4 + EaMLen) / 129.17118
            FldChr5 = (FldLen5 + EaMLen) / 129.17118
            FldChr6 = (FldLen6 + EaMLen) / 129.17118
            FldChr7 = (FldLen7 + EaMLen) / 129.17118
            FldChr8 = (FldLen8 + EaMLen) / 129.17118
            FldChr9 = (FldLen9 + EaMLen) / 129.17118
            FldChr10 = (FldLen10 + EaMLen) / 129.17118
            FldChr11 = (FldLen11 + EaMLen) / 129.17118
            FldChr12 = (FldLen12 + EaMLen) / 129.17118

            HAVEPRT = "Y"
            TOPRINT = "Y"

            ' Printable page height depends on version and paper (OptPaper0 is A4, as the page
            ' setup below shows): CN gives 734.855 for A4 and 669 for letter, and other versions
            ' give 805 and 734.855.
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
            ' Each body line is treated as 16 points, so a new line is only written while PAGEREST
            ' is at least 24.
            LINH = 16
            ' SignHeight accumulates one full PAGEHIGH per page break, giving the total height of
            ' the pages already closed.
            ProSinMdl01.SignHeight = 0 ' INITAL SIGN HEIGHT
            PAGEREST = PAGEHIGH
            ' A fresh Excel instance and workbook are used each time; the first sheet receives
            ' every cell written here and by the called routines.
            oXL = New Excel.Application
            oBook = oXL.Workbooks.Add
            oSheet = oBook.Worksheets(1)
            oXL.Windows.Application.ActiveWindow.displaygridlines = False
            ' Widths for columns A to L come from FldChr1..FldChr12 and must be in place before
            ' rows are written.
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
            oSheet.Range("L1").ColumnWidth = FldChr12
            Call ShowProgressBar()
            ' Rect = 1 means the title has not been printed yet, and RowTrn = 0 means no sheet row
            ' has been used.
            Text57.Text = 1
            OptPage1.Checked = True
            RowTrn = 0
            Rect = 1
            Pag = 1
            J = 1
            Rs1.MoveFirst()
            NowRec = 1
            Do Until Rs1.EOF
                ' MESSAGE POP
                ProgressBar1.Value = CInt(NowRec / Trec * 100)
                LabelBar.Text = "步驟 (4) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. " & "完成 " & ProgressBar1.Value & "%"

                ' Rows marked "*" in OTR1 produce no output and only advance the cursor.
                If Rs1.Fields("OTR1").Value <> "*" Then
                    ' 主產品最少欄位 : "Q"
                    If Rs1.Fields("Q").Value <> 0 Or Rs1.Fields("PK1").Value <> 0 Then
                        ' 設定本產品共用多少行不含外盒 (不包括主標題)
                        TtlLin = 1   ' 包括表頭行數
                        ' With BndLin at 0, TtlLin is 1, so each later record takes one pass of
                        ' the line loop.
                        BndLin = 0
                        TtlLin = TtlLin + BndLin
                        ' 未曾印過表頭
                        If Rect = 1 Then
                            ' The full-document title (MTIT "0") is used only on page 1; otherwise
                            ' the shorter continuation title ("1") is used.
                            If Pag = 1 Then
                                MTIT = "0" ' 印第一頁的表身 (有另外全部試算書類的表頭)
                                Call ExcelTitle()
                            Else
                                MTIT = "1" ' 印第二頁以後的表身 (只有 Service Invoice No./ L/C No. ...)
                                Call ExcelTitle()
                            End If
                            ' XFont is reset to the body font size before the column titles are
                            ' drawn.
                            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                            Call ExcelPkClmTle()
                            If Pag = 1 Then
                                If Trim(Text820.Text) <> "" Then
                                End If
                                If Trim(Text821.Text) <> "" Then
                                End If
                            End If
                            ' From here on, any title redrawn is the continuation style.
                            MTIT = "1"

                            ' The first printable record is written with xxi = 1 and no PAGEREST
                            ' check, because a title was just drawn.
                            J = 1
                            xxi = J
                            Call ExcelPkFldKind() ' 寫立行內容第一行
                            ' 記錄是否曾印過表頭
                            Rect = Rect + 1
                            Rs1.MoveNext()
                            NowRec = NowRec + 1

                        Else
                            ' 曾印過表頭
                            For J = 1 To TtlLin ' 需要印多少行
                                xxi = J
                                ' If at least 1.5 lines of height remain, the line is written as a
                                ' body line (MTIT "2").
                                If PAGEREST >= LINH * 1.5 Then
                                    MTIT = "2"
                                    Call ExcelPkFldKind() ' 寫立行內容第二行
                                    ' IF FOR MIX (M1)
                                    If TtlLin = xxi And OMK <> 0 Then
                                        ' Mix details follow only after the record's last line and
                                        ' only when OMK is nonzero.
                                        MTIT = "M1"
                                        Call ExcelPkMix()
                                    End If
                                Else
                                    ' Stepping J back means Next restores it, so the same line is
                                    ' retried on the new page; for example, J=1 becomes 0 and then
                                    ' 1 again.
                                    J = J - 1
                                    ' A negative remainder is clamped so the footer row is never
                                    ' shorter than LINH.
                                    If PAGEREST < 0 Then
                                        PAGEREST = 0
                                    End If
                                    ' The footer takes its own new row across A to K.
                                    RowTrn = RowTrn + 1
                                    ' PRINT A LINE IN LAST ROW
                                    Range1 = "A" & RowTrn
                                    Range2 = "K" & RowTrn

                                    XFont = New Font("TIMES NEW ROMAN", 10)

                                    oXL.Range(Range1, Range2).Merge()
                                    oXL.Range(Range1).HorizontalAlignment = 4
                                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                    oXL.Range(Range1).Font.Size = 10
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

                                    ' HIGTH THIS LINE 
                                    oXL.Range(Range1).RowHeight = LINH + PAGEREST

                                    ' The page number is written before Pag advances, so the
                                    ' footer shows the page being closed.
                                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                                    Pag = Pag + 1
                                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH ' SAVE PAGE HEIGHT
                                    ' The new page starts with its full height available again.
                                    PAGEREST = PAGEHIGH
                                    MTIT = "1"
                                    Call ExcelTitle()
                                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                                    ' PAGTRN marks that a page turn happened and is set before the
                                    ' column titles are redrawn.
                                    PAGTRN = "Y"
                                    Call ExcelPkClmTle()

                                End If
                            Next

                            ' AndAlso keeps a null NMK from being compared. When NMK is "Y", the
                            ' record's row gets a bottom border on A and on D to the last column
                            ' (G for ADVFA, K otherwise).
                            If Not IsDBNull(Rs1.Fields("NMK").Value) AndAlso Rs1.Fields("NMK").Value = "Y" Then
                                Range1 = "A" & RowTrn
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1

                                If ExpTableStru.PRTFORM <> "ADVFA" Then
                                    Range1 = "D" & RowTrn
                                    Range2 = "K" & RowTrn
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                Else
                                    Range1 = "D" & RowTrn
                                    Range2 = "G" & RowTrn
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                End If
                            Else
                                ' With packages in PK1 only and no PK2, NW or GW, the underline
                                ' starts at column B.
                                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then
                                    If ExpTableStru.PRTFORM <> "ADVFA" Then
                                        Range1 = "B" & RowTrn
                                        Range2 = "K" & RowTrn
                                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                    Else
                                        Range1 = "B" & RowTrn
                                        Range2 = "G" & RowTrn
                                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                    End If
                                Else
                                    ' When PK1, PK2, NW and GW are all zero, the underline also
                                    ' starts at column B.
                                    If Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then
                                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                                            Range1 = "B" & RowTrn
                                            Range2 = "K" & RowTrn
                                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                        Else
                                            Range1 = "B" & RowTrn
                                            Range2 = "G" & RowTrn
                                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                        End If
                                    Else
                                        ' Any other mix of values underlines the full row from
                                        ' column A.
                                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                                            Range1 = "A" & RowTrn
                                            Range2 = "K" & RowTrn
                                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                        Else
                                            Range1 = "A" & RowTrn
                                            Range2 = "G" & RowTrn
                                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                        End If
                                    End If
                                End If
                            End If

                            Rs1.MoveNext()
                            NowRec = NowRec + 1
                        End If ' END OF TITEL
                    Else
                        ' Records with both Q and PK1 at zero are skipped without output.
                        Rs1.MoveNext()
                        NowRec = NowRec + 1
                    End If ' of q = 0 
                Else ' 主要行
                    Rs1.MoveNext()
                    NowRec = NowRec + 1
                End If ' of ft="*"
            Loop

            ' 印最後一頁
            Call ExcelPkP2()

            ' EXPANDED TO NEW SSHEET (ONLY RATE INVOICE)
            If ProSinMdl01.CaseType = "RT" Then
                ' Outside LOCAL and AZURE, a private password-protected Jet connection is opened;
                ' otherwise the shared ExpModule1 connection is reused, which is why only the
                ' private one is closed later.
                If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
                    ' PiMore2 FILE
                    Call ExpBrarorexA.AdoPiMore2()

                    ProSinMdl01.Mdb20 = ProSinMdl01.OperDir & "PIMORE2.MDB;"
                    ProSinMdl01.Conn20 = New ADODB.Connection
                    ProSinMdl01.Rs20 = New ADODB.Recordset
                    ProSinMdl01.Conn20.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb20 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
                    ' Seek needs a server-side cursor, a table opened directly and an Index, so
                    ' these three settings must stay together.
                    ProSinMdl01.Rs20.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    ProSinMdl01.Rs20.Index = "PINUMBER"
                    ProSinMdl01.SqlString20 = "PIRECORD"
                    ProSinMdl01.Rs20.Open(ProSinMdl01.SqlString20, ProSinMdl01.Conn20, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    ProSinMdl01.RsOp20 = "Y"
                Else
                    ExpModule1.TempMdb = ProSinMdl01.OperDir & "PIMORE2.MDB"
                    ExpModule1.TempsqlStr = "PIRECORD"
                    Call ExpModule1.CheckDbConnecting()
                    ProSinMdl01.Rs20 = New ADODB.Recordset
                    ProSinMdl01.Rs20.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    ProSinMdl01.Rs20.Index = "PINUMBER"
                    ProSinMdl01.Rs20.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    ProSinMdl01.RsOp20 = "Y"
                End If
                ' The row is looked up by the PINUMBER index on (PPINO, PKTRN); EOF after Seek
                ' means there is no match.
                ProSinMdl01.Rs20.Seek(New Object() {PPINO, ExpTableStru.PKTRN}, SeekEnum.adSeekFirstEQ)
                If ProSinMdl01.Rs20.EOF = True Then
                    ProSinMdl01.Rs20.AddNew()
                    ' Every column of a new row is given an empty string (text) or 0 (other types)
                    ' before the key and totals are set, so none is left null.
                    For J = 0 To ProSinMdl01.Rs20.Fields.Count - 1
                        If ProSinMdl01.Rs20.Fields(J).Type = ADODB.DataTypeEnum.adVarWChar Then
                            ProSinMdl01.Rs20.Fields(J).Value = ""
                        Else
                            ProSinMdl01.Rs20.Fields(J).Value = 0
                        End If
                    Next
                    ProSinMdl01.Rs20.Fields("PINUMBER").Value = ExpTableStru.PINO
                    ProSinMdl01.Rs20.Fields("BATCH").Value = ExpTableStru.PKTRN
                    ProSinMdl01.Rs20.Fields("PKCTN").Value = TTPKG
                    ProSinMdl01.Rs20.Fields("PKINV").Value = Trim(Text51.Text)
                    ProSinMdl01.Rs20.Fields("TGW").Value = TTGW
                    ProSinMdl01.Rs20.Fields("WTINV").Value = Trim(Text52.Text)

                    ProSinMdl01.Rs20.Fields("TMEA").Value = TTMEA
                    ProSinMdl01.Rs20.Fields("MEINV").Value = "CFT"
                    ProSinMdl01.Rs20.Update()
                Else
                    ' On an existing row, only null columns are filled, and Update is called after
                    ' each one filled.
                    For J = 0 To ProSinMdl01.Rs20.Fields.Count - 1
                        If IsDBNull(ProSinMdl01.Rs20.Fields(J).Value) = True Then
                            If ProSinMdl01.Rs20.Fields(J).Type = ADODB.DataTypeEnum.adVarWChar Then
                                ProSinMdl01.Rs20.Fields(J).Value = ""
                            Else
                                ProSinMdl01.Rs20.Fields(J).Value = 0
                            End If
                            ProSinMdl01.Rs20.Update()
                        End If
                    Next
                    ' Totals and their units are overwritten on every run, so the stored values
                    ' always reflect the latest export.
                    ProSinMdl01.Rs20.Fields("PKCTN").Value = TTPKG
                    ProSinMdl01.Rs20.Fields("PKINV").Value = Trim(Text51.Text)
                    ProSinMdl01.Rs20.Fields("TGW").Value = TTGW
                    ProSinMdl01.Rs20.Fields("WTINV").Value = Trim(Text52.Text)

                    ProSinMdl01.Rs20.Fields("TMEA").Value = TTMEA
                    ProSinMdl01.Rs20.Fields("MEINV").Value = "CFT"
                    ProSinMdl01.Rs20.Update()
                End If
                ' RsOp20 = "N" records that the PIRECORD recordset is no longer open.
                ProSinMdl01.Rs20.Close()
                If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
                    ProSinMdl01.Conn20.Close()
                End If
                ProSinMdl01.RsOp20 = "N"
            End If

            ' A4 and letter differ only in paper size and bottom margin (23.2 and 43.2).
            If OptPaper0.Checked Then

                oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
                oSheet.DisplayPageBreaks = True

                oSheet.PageSetup.LeftMargin = 15
                oSheet.PageSetup.RightMargin = 1
                oSheet.PageSetup.TopMargin = 28.8
                oSheet.PageSetup.BottomMargin = 23.2
            Else
                oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
                oSheet.DisplayPageBreaks = True
                oSheet.PageSetup.LeftMargin = 15
                oSheet.PageSetup.RightMargin = 1
                oSheet.PageSetup.TopMargin = 28.8
                oSheet.PageSetup.BottomMargin = 43.2
            End If

            XlsOpen = "Y"
            ' With UserControl set, the visible Excel instance stays open under the user's control
            ' after this method ends.
            oXL.UserControl = True
            oXL.Visible = True
            CmdEnd.Visible = True
            CmdEnd.Text = "轉好了, 請點一下這裏 !!"
            ' The finish button is placed using ScrRate for vertical and ScrRate2 for horizontal
            ' scaling; for example, ScrRate = 0.2 puts Top at 750.
            CmdEnd.Top = CInt(ProSinMdl01.ScrRate * 3750)
            CmdEnd.Left = CInt(ProSinMdl01.ScrRate2 * 1500)
            CmdEnd.Height = CInt(ProSinMdl01.ScrRate * 500)
            CmdEnd.Width = CInt(ProSinMdl01.ScrRate2 * 2000)
        End If
    End Sub
End Class
