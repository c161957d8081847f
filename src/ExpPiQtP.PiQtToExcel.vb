' Builds an Excel worksheet from the item table of the current PI or QT document and hands it to
' the user, in two passes over one recordset. The first pass opens TABLE1 from the document's .MDB
' file, writes a few normalising updates back to the rows, and measures the widest text of each
' printed column. It repeats until the summed widths fit a fixed budget, shrinking the font each
' time, and then turns the widths into Excel column widths. The second pass writes each record's
' rows through ExcelTitle, ExcelTle and FldExcel, tracking the height left on the page to insert
' footers and repeat headers. The called routines share state with this method through class-level
' fields such as RowTrn, Range1/Range2, MTIT, xxi, PAGEREST and SignHeight, which are set before
' each call.
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

#Region "Excel"
    ''' <summary>
    ''' Runs the whole export: open the data, size the columns, write the rows page by page, record
    ''' the document in history, and show Excel. The order matters. Column widths from the sizing
    ''' loop must exist before the sheet is created, and PAGEREST and RowTrn must be reset before
    ''' the first title is written.
    ''' </summary>
    Public Sub PiQtToExcel()
        ' Line counter for the per-record line loop in the second pass. It is a class-level-free
        ' local because only this method steps it back and forth around page breaks.
        Dim f As Double
        Label59.Visible = True
        Label129.Visible = False
        Label130.Visible = False
        Call ShowProgressBar()
        ' Every GoVer other than LOCAL and AZURE opens its own Jet connection to the document
        ' file. LOCAL and AZURE instead reuse TempConn, which is prepared by CheckDbConnecting.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If PIQT = "PI" Then
                Call AdoPiFile()
                ' The path ends in ';' because it is concatenated straight into the connection
                ' string before the password key. For example, OPIDIR plus PINO "P100" yields
                ' "Data Source=<dir>P100.MDB;Jet OLEDB:Database Password=...".
                Mdb1 = OPIDIR & PINO & ".MDB;"
            End If
            If PIQT = "QT" Then
                Call AdoQtFile()
                Mdb1 = OQtDir & PINO & ".MDB;"
            End If
            SqlString1 = "TABLE1"
            Conn1 = New Connection
            Rs1 = New Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' A server-side cursor opened with option 512 (ADO adCmdTableDirect) is what lets
            ' Index be set and Seek be used. Keyset cursor (1) and optimistic locking (3) allow
            ' the many Update calls in the first pass.
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, 1, 3, 512)
            ' RsOp1 = "Y" records that Rs1 is open.
            RsOp1 = "Y"
            ' Only the "BIG" print forms need the classification table. The second pass seeks each
            ' record's BRAND code in it through the CODE index to print group description rows.
            If PRTFORM = "PIBIG" Or PRTFORM = "QTBIG" Then
                Call ClassificationFile()
                Mdb9 = OperDir & "BIGCLASS.MDB;"
                SqlString9 = "TABLE1"
                Conn9 = New Connection
                Rs9 = New Recordset
                Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs9.CursorLocation = CursorLocationEnum.adUseServer
                Rs9.Index = "CODE"
                Rs9.Open(SqlString9, Conn9, 1, 3, 512)
                RsOp9 = "Y"
                ' An empty classification table is recorded in BigcNoRec.
                If Rs9.EOF = True Or Rs9.BOF = True Then
                    BigcNoRec = "Y"
                Else
                    BigcNoRec = "N"
                End If
            End If
        Else
            ' In the shared-connection branch the path has no trailing ';' because it is not
            ' spliced into a connection string here. The recordset options match the other branch
            ' so Index and Update behave the same.
            If PIQT = "PI" Then TempMdb = OPIDIR & PINO & ".MDB"
            If PIQT = "QT" Then TempMdb = OQtDir & PINO & ".MDB"
            TempsqlStr = "TABLE1"
            Call CheckDbConnecting()
            Rs1 = New Recordset
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(TempsqlStr, TempConn, 1, 3, 512)
            RsOp1 = "Y"
        End If
        ' Trec is the denominator of both progress bars. Each progress update sits inside a loop
        ' that only runs while a record is current, so an empty table never reaches the division.
        Trec = Rs1.RecordCount
        NowRec = 1
        ' FONTSZ is the body font size that the fit loop lowers. FONTSZ2 is the separate size for
        ' the BTL1/BTL2 remark rows and the group description rows, and it is tuned after the fit
        ' loop.
        FONTSZ2 = 12
        FONTSZ = 12
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ, System.Drawing.FontStyle.Regular)
        DifLen = 0
        ' Fit loop. Each pass re-measures every record at the current FONTSZ and sums the widest
        ' value of each column. The loop ends once DifLen, the budget 10773 minus the total minus
        ' 18, is at least 1. A negative DifLen lowers FONTSZ by one and repeats the whole pass.
        Do While DifLen < 1
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ, System.Drawing.FontStyle.Regular)
            ' All maxima, the running amount TAMT and the renumbering counter PIRECNO restart
            ' every pass. Without this, a repeated pass would keep widths measured at the larger
            ' font and would count the amounts twice.
            BTL1WIDTH = 0
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            TAMT = 0
            PIRECNO = 1
            ' Requery makes the pass see the values written by the previous pass's Update calls.
            ' The index is assigned again so the traversal stays in ITMREC order.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            ' MoveFirst is only attempted when the recordset is not empty, because on an empty
            ' recordset it would raise an error.
            If Rs1.BOF = False Or Rs1.EOF = False Then Rs1.MoveFirst()
            Do While Rs1.EOF = False
                ' Percent done of the current pass. For example, record 3 of 12 gives 25. NowRec
                ' is reset to 1 after each pass, so the bar restarts for each repetition.
                ProgressBar1.Value = (NowRec / Trec) * 100
                LabelBar.Text = "步驟 (1) " & "資料庫共有 " & Trec & " 筆資料, " & Chr(13) & Chr(10) & "做到 第 " & NowRec & " 筆. " & "完成 " & ProgressBar1.Value & "%"
                ' Field type 202 is ADO's adVarWChar. A text field takes an empty string in this
                ' branch, and any other type takes 0; Update then commits the row.
                For CI As Double = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(CI)) = True Then
                        If Rs1.Fields(CI).Type = 202 Then
                            Rs1.Fields(CI).Value = ""
                        Else
                            Rs1.Fields(CI).Value = 0
                        End If
                    End If
                Next
                Rs1.Update()
                ' For PI forms priced by the second kind option with a nonzero percentage, the
                ' unit price UPUDR is derived from QUP and saved. For example, QUP 2.50 with PCNT
                ' 80 gives 2.00.
                If PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                    If OptKind2.Checked = True Then
                        If PCNT <> 0 Then
                            Rs1.Fields("UPUDR").Value = (Rs1.Fields("QUP").Value * PCNT) / 100
                            Rs1.Update()
                        End If
                    End If
                End If
                ' When the document has no MPUMK value, items are renumbered 1, 2, 3… in the order
                ' the ITMREC index returns them, so gaps such as 1, 3, 7 become 1, 2, 3.
                If IsDBNull(ExpTableStru.MPUMK) Or Trim(ExpTableStru.MPUMK) = "" Then
                    Rs1.Fields("ITMREC").Value = PIRECNO
                    Rs1.Update()
                    PIRECNO += 1
                End If
                If PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                    ' The widest BTL1 remark, scaled by 15 like every measurement here, is kept in
                    ' BTL1WIDTH. After the fit loop it decides whether FONTSZ2 must shrink.
                    If IsDBNull(Rs1.Fields("BTL1").Value) = False And (Trim(Rs1.Fields("BTL1").Value) <> "") Then
                        BTLLEN = (g.MeasureString(Trim(Rs1.Fields("BTL1").Value), XFont).Width * 15)
                    Else
                        BTLLEN = 0
                    End If
                    If BTLLEN > BTL1WIDTH Then
                        BTL1WIDTH = BTLLEN
                    End If
                End If
                ' Width of the first (item number) column. The ELLEVAN customer R001 prints
                ' "(ITMREC)" followed by CSREC2. Otherwise the column prints CSREC or ITMREC with
                ' a trailing dot, and padding spaces are added when the table has fewer than 10
                ' records. For example, 12 records measure "12." while 5 records measure "5.  ".
                If CaseType = "ELLEVAN" And UCase(ExpTableStru.MCSTM) = "R001" Then
                    Text61.Text = g.MeasureString("(" & Rs1.Fields("ITMREC").Value & ")", XFont).Width * 15 + (g.MeasureString(Rs1.Fields("CSREC2").Value & "", XFont).Width * 15)
                Else
                    ' Text61 through Text611 are used only as holders for measured widths. Each
                    ' value goes into the text box as a string and comes back through CDbl.
                    If OptIndex1.Checked = True Then
                        If Rs1.RecordCount > 9 Then
                            Text61.Text = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont).Width * 15
                        Else
                            Text61.Text = g.MeasureString(Rs1.Fields("CSREC").Value & ". ", XFont).Width * 15
                        End If
                    Else
                        If Rs1.RecordCount > 9 Then
                            Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15
                        Else
                            Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".  ", XFont).Width * 15
                        End If
                    End If
                End If
                If CDbl(Text61.Text) > FldLen1 Then
                    FldLen1 = CDbl(Text61.Text)
                End If
                ' The number columns depend on the chosen option. OptNbr10 prints none. OptNbr0
                ' through OptNbr3 print one (PINBR, NBR, OURNBR or FCTYNBR) and zero the second
                ' width. OptNbr4 through OptNbr9 fill both FldLen2 and FldLen3 with a pair of
                ' those numbers.
                If OptNbr10.Checked = True Then
                    FldLen2 = 0
                    FldLen3 = 0
                End If
                If OptNbr0.Checked = True Then
                    Text62.Text = g.MeasureString("" & Rs1.Fields("PINBR").Value & "", XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    FldLen3 = 0
                End If
                If OptNbr1.Checked = True Then
                    Text62.Text = g.MeasureString("" & Rs1.Fields("NBR").Value & "", XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    FldLen3 = 0
                End If
                If OptNbr2.Checked = True Then
                    Text62.Text = g.MeasureString("" & Rs1.Fields("OURNBR").Value & "", XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    FldLen3 = 0
                End If
                If OptNbr3.Checked = True Then
                    Text62.Text = g.MeasureString("" & Rs1.Fields("FCTYNBR").Value & "", XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    FldLen3 = 0
                End If
                If OptNbr4.Checked = True Then
                    Text62.Text = g.MeasureString("" & Rs1.Fields("PINBR").Value & "", XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString("" & Rs1.Fields("NBR").Value & "", XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                If OptNbr5.Checked = True Then
                    Text62.Text = g.MeasureString("" & Rs1.Fields("PINBR").Value & "", XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString("" & Rs1.Fields("OURNBR").Value & "", XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                If OptNbr6.Checked = True Then
                    Text62.Text = g.MeasureString("" & Rs1.Fields("PINBR").Value & "", XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString("" & Rs1.Fields("FCTYNBR").Value & "", XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                If OptNbr7.Checked = True Then
                    Text62.Text = g.MeasureString("" & Rs1.Fields("NBR").Value & "", XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString("" & Rs1.Fields("OURNBR").Value & "", XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                If OptNbr8.Checked = True Then
                    Text62.Text = g.MeasureString("" & Rs1.Fields("NBR").Value & "", XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString("" & Rs1.Fields("FCTYNBR").Value & "", XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                If OptNbr9.Checked = True Then
                    Text62.Text = g.MeasureString("" & Rs1.Fields("OURNBR").Value & "", XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                    Text63.Text = g.MeasureString("" & Rs1.Fields("FCTYNBR").Value & "", XFont).Width * 15
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                End If
                ' The description column width is the widest of DES1..DES10, or DESP1..DESP10 when
                ' OptWord1 is off. Format(I, "##") yields "1" to "10", so I = 3 reads field DES3.
                For I As Double = 1 To 10
                    If OptWord1.Checked = True Then
                        DESVAR1 = "DES" + Format(I, "##")
                    Else
                        DESVAR1 = "DESP" + Format(I, "##")
                    End If
                    If IsDBNull(Rs1.Fields(DESVAR1).Value) = False Then
                        Text64.Text = g.MeasureString(Trim(Rs1.Fields(DESVAR1).Value), XFont).Width * 15
                    Else
                        Text64.Text = 0
                    End If
                    If CDbl(Text64.Text) > FldLen4 Then
                        FldLen4 = CDbl(Text64.Text)
                    End If
                Next
                ' The brand text must fit the description column. For ELBEFEN with PIFBND, the
                ' FBND value plus "BRAND: " is measured and always takes one extra line when the
                ' brand option is on.
                If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                    If OptBnd2.Checked = True Then
                        If IsDBNull(Rs1.Fields("FBND").Value) = False Then
                            Text64.Text = g.MeasureString(Trim(Rs1.Fields("FBND").Value) & "BRAND: ", XFont).Width * 15
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                            BndLin = 1
                        Else
                            BndLin = 1
                        End If
                    Else
                        BndLin = 0
                    End If
                Else
                    ' Otherwise BRAND, MODELA, MODELB and YEA are measured together. A combined
                    ' width under 240 widens the column and uses one line. At 240 or more the text
                    ' is split over two lines, and the column only grows to the wider half. For
                    ' example, a combined 300 with halves 160 and 140 raises FldLen4 to 160 if it
                    ' was smaller.
                    If OptBnd2.Checked = True Then
                        If IsDBNull(Rs1.Fields("BRAND").Value) = False Or IsDBNull(Rs1.Fields("MODELA").Value) = False Then
                            Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value) & Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                            Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15
                            Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            If CDbl(Text64.Text) < 240 Then
                                FldLen4 = CDbl(Text64.Text)
                                BndLin = 1
                            Else
                                BndLin = 2
                                If CDbl(Text610.Text) > FldLen4 Then
                                    FldLen4 = CDbl(Text610.Text)
                                End If
                                If CDbl(Text611.Text) > FldLen4 Then
                                    FldLen4 = CDbl(Text611.Text)
                                End If
                            End If
                        End If
                    Else
                        BndLin = 0
                    End If
                End If
                ' Quantity width is always measured for PI forms. For the other forms the quantity
                ' column is dropped (width 0) when OptKind2 is on.
                If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                    Text65.Text = g.MeasureString("" & Rs1.Fields("QTY").Value & "", XFont).Width * 15
                    If CDbl(Text65.Text) > FldLen5 Then
                        FldLen5 = CDbl(Text65.Text)
                    End If
                Else
                    If OptKind2.Checked = True Then
                        FldLen5 = 0
                    Else
                        Text65.Text = g.MeasureString("" & Rs1.Fields("QTY").Value & "", XFont).Width * 15
                        If CDbl(Text65.Text) > FldLen5 Then
                            FldLen5 = CDbl(Text65.Text)
                        End If
                    End If
                End If
                Text66.Text = g.MeasureString("" & Rs1.Fields("UNIT").Value & "", XFont).Width * 15
                If CDbl(Text66.Text) > FldLen6 Then
                    FldLen6 = CDbl(Text66.Text)
                End If
                ' Unit price width uses UPBRANCH for CNPIEXCEL, UPUDR for other PI forms under
                ' OptKind2, and QUP otherwise. The format follows the decimal option: OptDci0
                ' gives none, OptDci1 one, OptDci3 three, OptDci4 four, and anything else two. For
                ' example, 12.5 under OptDci3 is measured as "12.500".
                If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                    If PRTFORM = "CNPIEXCEL" Then
                        If OptDci0.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "##########"), XFont).Width * 15
                        Else
                            If OptDci1.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "#######0.0"), XFont).Width * 15
                            Else
                                If OptDci3.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "#####0.000"), XFont).Width * 15
                                Else
                                    If OptDci4.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "####0.0000"), XFont).Width * 15
                                    Else
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "######0.00"), XFont).Width * 15
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If OptKind2.Checked = True Then
                            If OptDci0.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "##########"), XFont).Width * 15
                            Else
                                If OptDci1.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "#######0.0"), XFont).Width * 15
                                Else
                                    If OptDci3.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "#####0.000"), XFont).Width * 15
                                    Else
                                        If OptDci4.Checked = True Then
                                            Text67.Text = g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "####0.0000"), XFont).Width * 15
                                        Else
                                            Text67.Text = g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "######0.00"), XFont).Width * 15
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptDci0.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "##########"), XFont).Width * 15
                            Else
                                If OptDci1.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                                Else
                                    If OptDci3.Checked = True Then
                                        Text67.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                                    Else
                                        If OptDci4.Checked = True Then
                                            Text67.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                                        Else
                                            Text67.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    If OptDci0.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "##########"), XFont).Width * 15
                    Else
                        If OptDci1.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                        Else
                            If OptDci3.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                            Else
                                If OptDci4.Checked = True Then
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                                Else
                                    Text67.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                                End If
                            End If
                        End If
                    End If
                End If
                If CDbl(Text67.Text) > FldLen7 Then
                    FldLen7 = CDbl(Text67.Text)
                End If
                ' TAMT adds each line amount. The price is first rounded to the chosen decimals,
                ' multiplied by QTY, and the product is rounded to two places. For example, a
                ' price of 2.456 with one decimal becomes 2.5, and times QTY 4 adds 10.0.
                If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                    If PRTFORM = "CNPIEXCEL" Then
                        If IsDBNull(Rs1.Fields("UPBRANCH").Value) = False Then
                            If OptDci0.Checked = True Then
                                TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("UPBRANCH").Value, 0) * Rs1.Fields("QTY").Value), 2)
                            Else
                                If OptDci1.Checked = True Then
                                    TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("UPBRANCH").Value, 1) * Rs1.Fields("QTY").Value), 2)
                                Else
                                    If OptDci3.Checked = True Then
                                        TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("UPBRANCH").Value, 3) * Rs1.Fields("QTY").Value), 2)
                                    Else
                                        If OptDci4.Checked = True Then
                                            TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("UPBRANCH").Value, 4) * Rs1.Fields("QTY").Value), 2)
                                        Else
                                            TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("UPBRANCH").Value, 2) * Rs1.Fields("QTY").Value), 2)
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' A null UPBRANCH is stored as 0 so later reads of the field get a
                            ' number; the line contributes nothing to TAMT.
                            Rs1.Fields("UPBRANCH").Value = 0
                            Rs1.Update()
                            TAMT = TAMT + 0
                        End If
                        ' Amount width for CNPIEXCEL has no thousands separators. The other PI
                        ' forms below use "#,###,##0.00". Both add 10% to the measured width.
                        Text68.Text = g.MeasureString(Format((Rs1.Fields("QTY").Value * Rs1.Fields("UPBRANCH").Value), "######0.00"), XFont).Width * 15 * 1.1
                        If CDbl(Text68.Text) > FldLen8 Then
                            FldLen8 = CDbl(Text68.Text)
                        End If
                    Else
                        If OptKind2.Checked = True Then
                            If IsDBNull(Rs1.Fields("UPUDR").Value) = False Then
                                If OptDci0.Checked = True Then
                                    TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("UPUDR").Value, 0) * Rs1.Fields("QTY").Value), 2)
                                Else
                                    If OptDci1.Checked = True Then
                                        TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("UPUDR").Value, 1) * Rs1.Fields("QTY").Value), 2)
                                    Else
                                        If OptDci3.Checked = True Then
                                            TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("UPUDR").Value, 3) * Rs1.Fields("QTY").Value), 2)
                                        Else
                                            If OptDci4.Checked = True Then
                                                TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("UPUDR").Value, 4) * Rs1.Fields("QTY").Value), 2)
                                            Else
                                                TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("UPUDR").Value, 2) * Rs1.Fields("QTY").Value), 2)
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                ' A null UPUDR is saved as 0 in the same way, adding nothing to
                                ' the total.
                                Rs1.Fields("UPUDR").Value = 0
                                Rs1.Update()
                                TAMT = TAMT + 0
                            End If
                        Else
                            If OptDci0.Checked = True Then
                                TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("QUP").Value, 0) * Rs1.Fields("QTY").Value), 2)
                            Else
                                If OptDci1.Checked = True Then
                                    TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("QUP").Value, 1) * Rs1.Fields("QTY").Value), 2)
                                Else
                                    If OptDci3.Checked = True Then
                                        TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("QUP").Value, 3) * Rs1.Fields("QTY").Value), 2)
                                    Else
                                        If OptDci4.Checked = True Then
                                            TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("QUP").Value, 4) * Rs1.Fields("QTY").Value), 2)
                                        Else
                                            TAMT = TAMT + Math.Round((Math.Round(Rs1.Fields("QUP").Value, 2) * Rs1.Fields("QTY").Value), 2)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    If OptKind2.Checked = True Then
                        Text68.Text = g.MeasureString(Format((Rs1.Fields("QTY").Value * Rs1.Fields("UPUDR").Value), "#,###,##0.00"), XFont).Width * 15 * 1.1
                    Else
                        Text68.Text = g.MeasureString(Format((Rs1.Fields("QTY").Value * Rs1.Fields("QUP").Value), "#,###,##0.00"), XFont).Width * 15 * 1.1
                    End If
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                Else
                    ' QT forms measure the "QNTY/PACK" text instead of an amount, and only when
                    ' both values are present and nonzero. For example, QNTY 500 with PACK 1.2 is
                    ' measured as "500/1.200".
                    If IsDBNull(Rs1.Fields("QNTY").Value) = False AndAlso IsDBNull(Rs1.Fields("PACK").Value) = False AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Rs1.Fields("PACK").Value <> 0 Then
                        Text68.Text = g.MeasureString(Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000"), XFont).Width * 15 * 1.1
                        If CDbl(Text68.Text) > FldLen8 Then
                            FldLen8 = CDbl(Text68.Text)
                        End If
                    End If
                End If
                ' FldLen9 comes from the document field ExpTableStru.MDLR, not from the record, so
                ' it is the same on every record.
                Text69.Text = g.MeasureString("" & ExpTableStru.MDLR & "", XFont).Width * 15
                If CDbl(Text69.Text) > FldLen9 Then
                    FldLen9 = CDbl(Text69.Text)
                End If
                Rs1.MoveNext()
                NowRec = NowRec + 1
            Loop
            If PRTFORM = "PIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                ' FldLen9 is counted twice because two sheet columns, G and I, are later sized
                ' from it.
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + (FldLen9 * 2)
            Else
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + (FldLen9 * 2)
            End If
            CacalWidth = 10773
            ' Worked case: a total of 10000 leaves 10773 − 10000 − 18 = 755. The spare is spread
            ' as EaMLen, dividing by 7 when a two-number option is chosen, else by 6, which gives
            ' about 107.9 or 125.8.
            DifLen = 10773 - TtlWidth - 18
            If DifLen >= 16 Then
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    EaMLen = DifLen / 7
                Else
                    EaMLen = DifLen / 6
                End If
                ' When the spare per column is under 20, FONTSZ drops by one and DifLen is set to
                ' 14. Since 14 is at least 1, the loop then ends, keeping the smaller font without
                ' another measuring pass.
                If EaMLen < 20 Then
                    FONTSZ = FONTSZ - 1
                    DifLen = 14
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' DifLen below 16 also lowers FONTSZ. The loop only repeats when DifLen is below
                ' 1. FONTNME switches to "SMALL FONTS" once the size reaches 8 or less.
                If FONTSZ <= 8 Then
                    FONTNME = "SMALL FONTS"
                End If
                FONTSZ = FONTSZ - 1
            End If
            NowRec = 1
            ProgressBar1.Value = 0
        Loop
        ' Remark font tuning. If the widest BTL1 exceeds 10750, FONTSZ2 steps down by 0.5 and
        ' every BTL1 is re-measured with a fresh font at that size. This repeats until the widest
        ' fits. For example, 12 → 11.5 → 11 stops at the first size where the widest is 10750 or
        ' less.
        If BTL1WIDTH <= 10750 Then
            FONTSZ2 = FONTSZ2
        Else
            If FONTSZ2 > 8 Then
                FONTSZ2 = FONTSZ2 - 0.5
                BTLOK = 0
                Do While BTLOK <= 0
                    BTL1WIDTH = 0
                    BTLLEN = 0
                    Dim BtlFont As New System.Drawing.Font("TIMES NEW ROMAN", CType(FONTSZ2, Single), System.Drawing.FontStyle.Regular)
                    Rs1.MoveFirst()
                    Do While Rs1.EOF = False
                        If IsDBNull(Rs1.Fields("BTL1").Value) = False And (Trim(Rs1.Fields("BTL1").Value) <> "") Then
                            BTLLEN = (g.MeasureString(Rs1.Fields("BTL1").Value, BtlFont).Width * 15)
                        Else
                            BTLLEN = 0
                        End If
                        If BTLLEN > BTL1WIDTH Then
                            BTL1WIDTH = BTLLEN
                        End If
                        Rs1.MoveNext()
                    Loop
                    ' Each trial font is disposed after its pass because a new one is created at
                    ' every size.
                    BtlFont.Dispose()
                    If BTL1WIDTH > 10750 Then
                        FONTSZ2 = FONTSZ2 - 0.5
                    Else
                        BTLOK = 1
                    End If
                Loop
            Else
                FONTSZ2 = 8
            End If
        End If
        ' Measured widths become Excel ColumnWidth values by dividing by 129.17118. The first four
        ' columns get the full EaMLen padding and the rest get half. For example, FldLen1 300 with
        ' EaMLen 120 gives 420 / 129.17118 ≈ 3.25.
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        ' Column C only gets a width when a two-number option is chosen. For the single-number
        ' options it collapses to 0.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            FldChr3 = (FldLen3 + EaMLen) / 129.17118
        Else
            FldChr3 = 0
        End If
        FldChr4 = (FldLen4 + EaMLen) / 129.17118
        FldChr5 = (FldLen5 + (EaMLen / 2)) / 129.17118
        FldChr6 = (FldLen6 + (EaMLen / 2)) / 129.17118
        FldChr7 = (FldLen9 + (EaMLen / 2)) / 129.17118
        FldChr8 = (FldLen8 + (EaMLen / 2)) / 129.17118
        If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIBIG" Then
            FldChr9 = (FldLen9 + (EaMLen / 2)) / 129.17118
            FldChr10 = (FldLen8 + (EaMLen / 2)) / 129.17118
        Else
            FldChr9 = (FldLen9 + (EaMLen / 2)) / 129.17118
            FldChr10 = (FldLen8 + (EaMLen / 2)) / 129.17118
        End If
        ' PAGEHIGH is the row-height budget of one page, chosen by Version and paper option. The
        ' second pass subtracts every written row from PAGEREST to know when to break.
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
        LINH = 16.5
        PAGEREST = PAGEHIGH
        SignHeight = 0
        ' A new Excel instance and workbook are created, and all output goes to its first
        ' worksheet. Gridlines are hidden and the active cell gets the default row height and body
        ' font size.
        oXL = New Excel.Application
        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)
        oXL.Windows.Application.ActiveWindow.DisplayGridlines = False
        oXL.Windows.Application.ActiveCell.RowHeight = LINH
        oXL.Windows.Application.ActiveCell.Font.Size = FONTSZ
        oXL.Windows.Application.ActiveCell.VerticalAlignment = 3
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

        ' The page selection is fixed here. With Text57 = 1 and OptPage1 checked, the test "Pag >=
        ' Text57" below holds for every page, so every record is printed.
        Text57.Text = 1
        OptPage1.Checked = True
        RowTrn = 0
        ' Rect = 1 selects the branch that writes the page title block before a record. It is set
        ' back to 1 at each page break.
        Rect = 1
        f = 1
        Pag = 1
        TTGW = 0
        TTMEA = 0
        NowRec = 1
        ProgressBar1.Value = 0
        ' OldBigC starts as the first record's BRAND so later records can detect a change of
        ' group.
        If Rs1.BOF = False Or Rs1.EOF = False Then
            Rs1.MoveFirst()
            OldBigC = Rs1.Fields("BRAND").Value
        End If
        Do While Rs1.EOF = False
            ProgressBar1.Value = (NowRec / Trec) * 100
            Me.Text = "資料庫共有 " & Trec & " 筆資料, " & "做到 第 " & NowRec & " 筆. " & "完成 " & ProgressBar1.Value & "%"
            LabelBar.Text = "步驟 (2) " & "資料庫共有 " & Trec & " 筆資料, " & Chr(13) & Chr(10) & "做到 第 " & NowRec & " 筆. " & "完成 " & ProgressBar1.Value & "%"
            ' For the BIG forms, group descriptions DESEN1..DESEN10 are loaded into BIGDES for the
            ' first record and again whenever BRAND differs from OldBigC. Otherwise they are
            ' blanked, so each group's block prints once. For example, brands A, A, B load A,
            ' print nothing extra for the second A, then load B.
            If PRTFORM = "PIBIG" Or PRTFORM = "QTBIG" Then
                BigC = Rs1.Fields("BRAND").Value
                If Trim(BigC) <> "" Then
                    If NowRec = 1 Then
                        Rs9.Requery()
                        Rs9.Index = "CODE"
                        ' After a failed Seek the recordset is at EOF, which is treated as "no
                        ' descriptions" and blanks the array.
                        Rs9.Seek(BigC, SeekEnum.adSeekFirstEQ)
                        If Rs9.EOF = False Then
                            BIGLIN = 0
                            For I As Double = 1 To 10
                                BIGDESVAR = "DESEN" + Format(I, "##")
                                If IsDBNull(Rs9.Fields(BIGDESVAR).Value) = False And Trim(Rs9.Fields(BIGDESVAR).Value) <> "" Then
                                    BIGDES(I) = Rs9.Fields(BIGDESVAR).Value
                                    BIGLIN = BIGLIN + 1
                                End If
                            Next
                        Else
                            For I As Double = 1 To 10
                                BIGDES(I) = ""
                            Next
                            BIGLIN = 0
                        End If
                    Else
                        If Trim(OldBigC) <> Trim(BigC) Then
                            Rs9.Requery()
                            Rs9.Index = "CODE"
                            Rs9.Seek(BigC, SeekEnum.adSeekFirstEQ)
                            If Rs9.EOF = False Then
                                BIGLIN = 0
                                For I As Double = 1 To 10
                                    BIGDESVAR = "DESEN" + Format(I, "##")
                                    If IsDBNull(Rs9.Fields(BIGDESVAR).Value) = False And Trim(Rs9.Fields(BIGDESVAR).Value) <> "" Then
                                        BIGDES(I) = Rs9.Fields(BIGDESVAR).Value
                                        BIGLIN = BIGLIN + 1
                                    End If
                                Next
                            Else
                                For I As Double = 1 To 10
                                    BIGDES(I) = ""
                                Next
                                BIGLIN = 0
                            End If
                            OldBigC = Rs1.Fields("BRAND").Value
                        Else
                            For I As Double = 1 To 10
                                BIGDES(I) = ""
                            Next
                            BIGLIN = 0
                        End If
                    End If
                Else
                    For I As Double = 1 To 10
                        BIGDES(I) = ""
                    Next
                    BIGLIN = 0
                End If
            Else
                For I As Double = 1 To 10
                    BIGDES(I) = ""
                Next
                BIGLIN = 0
            End If
            ' With OptPSRec0 on for PI forms, records with a zero QTY are skipped entirely and
            ' fall through to the plain MoveNext at the end of the loop.
            If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "PIBIG" Then
                If OptPSRec0.Checked = True Then
                    If Rs1.Fields("QTY").Value <> 0 Then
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
                ' TtlLin counts the sheet rows one record needs: 1 for the main line, plus each
                ' non-empty description from slot 2 upward, plus brand lines, plus an NCM/barcode
                ' line. For example, DES1, DES2 and DES4 filled with BndLin 2 and NcmLin 1 gives 1
                ' + 2 + 2 + 1 = 6.
                TtlLin = 1
                ' Remark rows OMK/OMK2 come only for CaseType ST on non-QT forms, cut to the first
                ' 90 characters of BTL1 and BTL2.
                If PRTFORM <> "QTEXCEL" And PRTFORM <> "QTBIG" Then
                    If CaseType = "ST" Then
                        If IsDBNull(Rs1.Fields("BTL1").Value) = False And Trim(Rs1.Fields("BTL1").Value) <> "" Then
                            OMK = Mid(Rs1.Fields("BTL1").Value, 1, 90)
                        Else
                            OMK = ""
                        End If
                        If IsDBNull(Rs1.Fields("BTL2").Value) = False And Trim(Rs1.Fields("BTL2").Value) <> "" Then
                            OMK2 = Mid(Rs1.Fields("BTL2").Value, 1, 90)
                        Else
                            OMK2 = ""
                        End If
                    Else
                        OMK = ""
                        OMK2 = ""
                    End If
                Else
                    OMK = ""
                    OMK2 = ""
                End If
                For I As Double = 1 To 10
                    If OptWord1.Checked = True Then
                        DESVAR1 = "DES" + Format(I, "##")
                    Else
                        DESVAR1 = "DESP" + Format(I, "##")
                    End If
                    If I > 1 Then
                        If IsDBNull(Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            TtlLin = TtlLin + 1
                        End If
                    End If
                Next
                If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                    If OptBnd1.Checked = True Then
                        If IsDBNull(Rs1.Fields("FBND").Value) = False Then
                            Text64.Text = g.MeasureString(Trim(Rs1.Fields("FBND").Value) & "BRAND: ", XFont).Width * 15
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                            BndLin = 1
                        Else
                            BndLin = 1
                        End If
                    Else
                        BndLin = 0
                    End If
                Else
                    ' In this pass the brand line count compares the combined brand text against
                    ' the final FldLen4. Narrower text takes one line, wider text takes two, and a
                    ' missing BRAND takes none.
                    If OptBnd1.Checked = True Then
                        If IsDBNull(Rs1.Fields("BRAND").Value) = False Then
                            Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value) & Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                            Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15
                            Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        If CDbl(Text64.Text) > 0 Then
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
                End If
                ' The BIG forms never print brand lines here. Unchecking OptBnd1 changes the
                ' form's state, so it stays off for later records and later runs.
                If PRTFORM = "PIBIG" Or PRTFORM = "QTBIG" Then
                    BndLin = 0
                    OptBnd1.Checked = False
                End If
                TtlLin = TtlLin + BndLin
                NcmLin = 0
                ' One extra line is reserved when the CaseType and Text59 setting call for an NCM
                ' or barcode number and the record has one.
                If CaseType = "RT" And Trim(Text59.Text) = "1" Then
                    If Trim(Rs1.Fields("NCMNBR").Value) <> "" Then
                        NcmLin = 1
                    End If
                ElseIf CaseType = "RT" And Trim(Text59.Text) = "2" Then
                    If Trim(Rs1.Fields("BARCODENBR").Value) <> "" Then
                        NcmLin = 1
                    End If
                ElseIf CaseType = "ELLEVAN" And Trim(Text59.Text) = "Y" Then
                    If Trim(Rs1.Fields("NCMNBR").Value) <> "" Then
                        NcmLin = 1
                    End If
                ElseIf CaseType = "VELNETRO" And Trim(Text59.Text) = "Y" Then
                    If Trim(Rs1.Fields("BARCODENBR").Value) <> "" Then
                        NcmLin = 1
                    End If
                End If
                TtlLin = TtlLin + NcmLin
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
                ' First record on a page: the title (MTIT "0" on page 1, "1" after), then
                ' ExcelTle, then the optional payment-term, remark and group rows. After that
                ' comes every line of the record, with no page-space check in this branch.
                If Rect = 1 Then
                    If Pag = 1 Then
                        MTIT = "0"
                        Call ExcelTitle()
                    Else
                        MTIT = "1"
                        Call ExcelTitle()
                    End If

                    Call ExcelTle()
                    ' The payment-term row leaves A–D blank and puts MPTERM in the merged E–J
                    ' cells. Like every extra row, it takes 15.2851 from PAGEREST and adds it to
                    ' SignHeight.
                    If Trim(ExpTableStru.MPTERM) <> "" Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "D" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        oXL.Range(Range1).RowHeight = 15.2851
                        oXL.Range(Range1).Value = ""

                        Range1 = "E" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        oXL.Range(Range1).RowHeight = 15.2851
                        oXL.Range(Range1).Value = ExpTableStru.MPTERM
                        PAGEREST = PAGEREST - 15.2851
                        SignHeight = SignHeight + 15.2851
                    End If
                    If OMK <> "" Then
                        RowTrn = RowTrn + 1

                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ2
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        ' The bottom border goes under OMK only when no OMK2 row follows, so the
                        ' border always closes the remark block.
                        If Trim(OMK2) = "" Then
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        End If
                        oXL.Range(Range1).RowHeight = 15.2851
                        oXL.Range(Range1).Text = OMK
                        PAGEREST = PAGEREST - 15.2851
                        SignHeight = SignHeight + 15.2851
                        ' OMK and OMK2 are cleared once written, so later lines of the same record
                        ' do not repeat them.
                        OMK = ""
                    End If

                    If OMK2 <> "" Then
                        RowTrn = RowTrn + 1

                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ2
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        oXL.Range(Range1).RowHeight = 15.2851
                        oXL.Range(Range1).Text = OMK2
                        PAGEREST = PAGEREST - 15.2851
                        SignHeight = SignHeight + 15.2851
                        OMK2 = ""
                    End If

                    ' Group descriptions print on shaded full-width rows. The first empty slot
                    ' after slot 1 draws a bottom border under the last row written, and later
                    ' empty slots reapply it to the same range.
                    If BIGLIN > 0 Then
                        For Bigi = 1 To 10
                            If Trim(BIGDES(Bigi)) <> "" Then
                                RowTrn = RowTrn + 1

                                Range1 = "A" & RowTrn
                                Range2 = "J" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                                oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ2
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                oXL.Range(Range1).RowHeight = 15.2851
                                oXL.Range(Range1).Text = BIGDES(Bigi)
                                PAGEREST = PAGEREST - 15.2851
                                SignHeight = SignHeight + 15.2851
                            ElseIf Bigi > 1 Then
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            End If
                        Next
                    End If
                    MTIT = "1"

                    ' xxi tells FldExcel which of the record's TtlLin lines to write, and MTIT is
                    ' "1" for these calls.
                    For f = 1 To TtlLin
                        xxi = f
                        Call FldExcel()
                    Next
                    Rs1.MoveNext()
                    NowRec = NowRec + 1
                Else
                    ' Later records are written line by line with a space check. 22.92765 is 1.5 ×
                    ' 15.2851, so a line is only written when at least one and a half standard
                    ' rows remain.
                    For f = 1 To TtlLin
                        xxi = f
                        If PAGEREST >= 22.92765 Then
                            MTIT = "2"
                            If OMK <> "" Then
                                RowTrn = RowTrn + 1

                                Range1 = "A" & RowTrn
                                Range2 = "J" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ2
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                If Trim(OMK2) = "" Then
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                End If
                                oXL.Range(Range1).RowHeight = 15.2851
                                oXL.Range(Range1).Text = OMK
                                PAGEREST = PAGEREST - 15.2851
                                SignHeight = SignHeight + 15.2851
                                OMK = ""
                            End If
                            If OMK2 <> "" Then
                                RowTrn = RowTrn + 1

                                Range1 = "A" & RowTrn
                                Range2 = "J" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ2
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                oXL.Range(Range1).RowHeight = 15.2851
                                oXL.Range(Range1).Text = OMK2
                                PAGEREST = PAGEREST - 15.2851
                                SignHeight = SignHeight + 15.2851
                                OMK2 = ""
                            End If
                            ' The group block needs (BIGLIN + 1.5) rows of height. For example, 3
                            ' descriptions need 4.5 × 15.2851 ≈ 68.78 of the remaining page. If
                            ' they do not fit, a page break comes first.
                            If ((BIGLIN + 1.5) * 15.2851) < PAGEREST Then
                                If BIGLIN > 0 Then
                                    For Bigi = 1 To 10
                                        If Trim(BIGDES(Bigi)) <> "" Then
                                            RowTrn = RowTrn + 1

                                            Range1 = "A" & RowTrn
                                            Range2 = "J" & RowTrn
                                            oXL.Range(Range1, Range2).Merge()
                                            oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                                            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                            oXL.Range(Range1).Font.Size = FONTSZ2
                                            oXL.Range(Range1).Font.Bold = False
                                            oXL.Range(Range1).VerticalAlignment = 3
                                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                            oXL.Range(Range1).RowHeight = 15.2851
                                            oXL.Range(Range1).Text = BIGDES(Bigi)
                                            PAGEREST = PAGEREST - 15.2851
                                            SignHeight = SignHeight + 15.2851
                                        ElseIf Bigi > 1 Then
                                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                        End If
                                    Next
                                End If
                                MTIT = "2"
                                Call FldExcel()
                            Else
                                ' Here f stays unchanged, because after the new header the current
                                ' line is written at the end of this branch.
                                f = f
                                xxi = f
                                Rect = 1
                                ' PAGEREST can go negative after fixed-height rows. It is clamped
                                ' because it becomes the footer row's height, and a row height
                                ' cannot be negative.
                                If PAGEREST < 0 Then PAGEREST = 0
                                RowTrn = RowTrn + 1
                                Range1 = "A" & RowTrn
                                Range2 = "J" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 4
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 10
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                                ' The footer row absorbs the remaining page height, so the next
                                ' title starts at the top of the following printed page. For
                                ' example, Pag 3 prints "PAGE   3" right-aligned.
                                oXL.Range(Range1).RowHeight = PAGEREST
                                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                                Pag = Pag + 1
                                ' A break adds a full page to SignHeight and restores PAGEREST to
                                ' PAGEHIGH before the next title block is written.
                                SignHeight = SignHeight + PAGEHIGH
                                PAGEREST = PAGEHIGH
                                MTIT = "1"
                                Call ExcelTitle()
                                ' PAGTRN = "Y" is set just before ExcelTle on every continuation
                                ' page.
                                PAGTRN = "Y"
                                Call ExcelTle()

                                If Trim(ExpTableStru.MPTERM) <> "" Then
                                    RowTrn = RowTrn + 1
                                    Range1 = "A" & RowTrn
                                    Range2 = "D" & RowTrn
                                    oXL.Range(Range1, Range2).Merge()
                                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                    oXL.Range(Range1).RowHeight = 15.2851
                                    oXL.Range(Range1).Value = ""

                                    Range1 = "E" & RowTrn
                                    Range2 = "J" & RowTrn
                                    oXL.Range(Range1, Range2).Merge()
                                    oXL.Range(Range1).HorizontalAlignment = 3
                                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                    oXL.Range(Range1).Font.Size = FONTSZ
                                    oXL.Range(Range1).Font.Bold = False
                                    oXL.Range(Range1).VerticalAlignment = 3
                                    oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                    oXL.Range(Range1).RowHeight = 15.2851
                                    oXL.Range(Range1).Value = ExpTableStru.MPTERM
                                    PAGEREST = PAGEREST - 15.2851
                                    SignHeight = SignHeight + 15.2851
                                End If

                                If BIGLIN > 0 Then
                                    For Bigi = 1 To 10
                                        If Trim(BIGDES(Bigi)) <> "" Then
                                            RowTrn = RowTrn + 1

                                            Range1 = "A" & RowTrn
                                            Range2 = "J" & RowTrn
                                            oXL.Range(Range1, Range2).Merge()
                                            oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                                            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                            oXL.Range(Range1).Font.Size = FONTSZ2
                                            oXL.Range(Range1).Font.Bold = False
                                            oXL.Range(Range1).VerticalAlignment = 3
                                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                            oXL.Range(Range1).RowHeight = 15.2851
                                            oXL.Range(Range1).Text = BIGDES(Bigi)
                                            PAGEREST = PAGEREST - 15.2851
                                            SignHeight = SignHeight + 15.2851
                                        ElseIf Bigi > 1 Then
                                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                        End If
                                    Next
                                End If
                                MTIT = "2"
                                Call FldExcel()
                            End If
                        Else
                            ' When even one line does not fit, f is stepped back so that Next
                            ' brings the loop to the same line again. For example, f = 3 becomes 2
                            ' and then 3, and that line is retried on the fresh page.
                            f = f - 1
                            xxi = f
                            Rect = 1
                            If PAGEREST < 0 Then PAGEREST = 0
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                            ' In this branch the footer is one standard row taller than the
                            ' leftover space.
                            oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                            Pag = Pag + 1
                            SignHeight = SignHeight + PAGEHIGH
                            PAGEREST = PAGEHIGH
                            MTIT = "1"
                            Call ExcelTitle()
                            PAGTRN = "Y"
                            Call ExcelTle()

                            If Trim(ExpTableStru.MPTERM) <> "" Then
                                RowTrn = RowTrn + 1
                                Range1 = "A" & RowTrn
                                Range2 = "D" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                oXL.Range(Range1).RowHeight = 15.2851
                                oXL.Range(Range1).Value = ""

                                Range1 = "E" & RowTrn
                                Range2 = "J" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 3
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ
                                oXL.Range(Range1).Font.Bold = False
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                oXL.Range(Range1).RowHeight = 15.2851
                                oXL.Range(Range1).Value = ExpTableStru.MPTERM
                                PAGEREST = PAGEREST - 15.2851
                                SignHeight = SignHeight + 15.2851
                            End If

                            If BIGLIN > 0 Then
                                For Bigi = 1 To 10
                                    If Trim(BIGDES(Bigi)) <> "" Then
                                        RowTrn = RowTrn + 1

                                        Range1 = "A" & RowTrn
                                        Range2 = "J" & RowTrn
                                        oXL.Range(Range1, Range2).Merge()
                                        oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                                        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
                                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                        oXL.Range(Range1).Font.Size = FONTSZ2
                                        oXL.Range(Range1).Font.Bold = False
                                        oXL.Range(Range1).VerticalAlignment = 3
                                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                        oXL.Range(Range1).RowHeight = 15.2851
                                        oXL.Range(Range1).Text = BIGDES(Bigi)
                                        PAGEREST = PAGEREST - 15.2851
                                        SignHeight = SignHeight + 15.2851
                                    ElseIf Bigi > 1 Then
                                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                                    End If
                                Next
                            End If
                        End If
                    Next
                    ' The record advances only after all its lines are written, including any that
                    ' moved to a new page.
                    Rs1.MoveNext()
                    NowRec = NowRec + 1
                End If
            Else
                Rs1.MoveNext()
                NowRec = NowRec + 1
            End If
        Loop
        ' ExcelPip2 runs once, after the last record has been written.
        Call ExcelPip2()
        ' History is written by PiQtToHistory for non-LOCAL setups, except CaseType HKS. LOCAL
        ' setups write PiHisRs directly.
        If GoVer <> "LOCAL" Then
            If CaseType <> "HKS" Then Call PiQtToHistory()
        Else
            If GoVer = "LOCAL" Then
                If PIQT = "QT" Then HisDocType = "QT" Else HisDocType = "PI"
                ' On a non-empty history table the document is looked up by PINO plus document
                ' type through the PINOTYPE index, and added only if missing. An empty table skips
                ' the Seek and adds the entry straight away.
                If PiHisRs.RecordCount > 0 Then
                    PiHisRs.Requery()
                    PiHisRs.Index = "PINOTYPE"
                    PiHisRs.Seek(New Object() {ExpTableStru.PINO, HisDocType}, SeekEnum.adSeekFirstEQ)
                    If PiHisRs.EOF = True Then
                        PiHisRs.AddNew()
                        PiHisRs.Fields("COMEINDATE").Value = Today
                        PiHisRs.Fields("DOCTYPE").Value = HisDocType
                        PiHisRs.Fields("PINUMBER").Value = ExpTableStru.PINO
                        PiHisRs.Fields("STATUS").Value = ""
                        PiHisRs.Fields("CHOS").Value = ""
                        PiHisRs.Update()
                    End If
                Else
                    PiHisRs.AddNew()
                    PiHisRs.Fields("COMEINDATE").Value = Today
                    PiHisRs.Fields("DOCTYPE").Value = HisDocType
                    PiHisRs.Fields("PINUMBER").Value = ExpTableStru.PINO
                    PiHisRs.Fields("STATUS").Value = ""
                    PiHisRs.Fields("CHOS").Value = ""
                    PiHisRs.Update()
                End If
            End If
        End If
        Me.Text = "EXCEL 現正與印表機溝通 !!   "
        ' Paper size follows OptPaper0: A4 when it is checked, Letter otherwise. Margins are in
        ' points, and Letter gets the larger bottom margin.
        If OptPaper0.Checked = True Then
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
        ' UserControl and Visible hand the workbook to the user, so Excel stays open when this
        ' code's references go away.
        oXL.UserControl = True
        oXL.Visible = True
        ' The finish button is shown and placed using the ScrRate and ScrRate2 screen factors.
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 請點一下這裏 !!"
        CmdEnd.Top = 5750 * ScrRate
        CmdEnd.Left = 2500 * ScrRate2
        CmdEnd.Height = 500 * ScrRate
        CmdEnd.Width = 2000 * ScrRate2
    End Sub
#End Region
End Class
