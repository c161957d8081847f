' Builds an Excel sheet from the item table of a PI or QT Jet database, opened through ADO and
' walked in ITMREC order. A first pass tidies and renumbers records and measures the widest text
' of each printed field with Times New Roman. It repeats one point smaller until the widths fit
' 10773 units, and a second loop shrinks the BTL1 title size on its own. The measured widths
' become the widths of columns A to C in a new workbook. A writing pass then calls
' PictureExcelTitle, PictureExcelTle and PictureFldExcel around its own remark, banner and
' page-footer rows, breaking pages by counting down the remaining height in points. State passes
' through form fields such as RowTrn, PAGEREST, FONTSZ, FONTSZ2, MTIT and FldLen1 to FldLen9, and
' Excel is left open for the user at the end.
Imports System.Data.OleDb ' USES OLEDB, JET.OLEDB.4.0
Imports Microsoft.Office.Interop
Imports System.Globalization.CultureInfo
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs g to hold a Graphics for MeasureString, PIQT set to PI or QT, and PINO naming the
    ''' database file. Any other PIQT leaves the path unset. Results go back through form fields
    ''' rather than a return value: FldLen1 to FldLen9 hold the widest text per field, TAMT, TTMEA
    ''' and TTGW hold the totals, and FONTSZ and FONTSZ2 hold the chosen font sizes.
    ''' </summary>
    Public Sub PiQtWithPicture()
        ' i and k are Doubles but still step by whole numbers, so Format(k, "##") turns 1 to 10
        ' into the digits of the DES and DESP field names.
        Dim i, k As Double
        Dim BtlFont As System.Drawing.Font
        Label59.Visible = True
        Label129.Visible = False
        Label130.Visible = False
        ShowProgressBar()
        ' Any GoVer other than LOCAL or AZURE opens its own connection Conn1. LOCAL and AZURE
        ' reuse the shared TempConn instead.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If PIQT = "PI" Then
                AdoPiFile()
                ' The trailing semicolon belongs in Mdb1 because the connection string appends
                ' "Jet OLEDB:Database Password=" straight after the Data Source value; without it
                ' the password key would run into the file name.
                Mdb1 = OPIDIR & PINO & ".MDB;"
            End If
            If PIQT = "QT" Then
                AdoQtFile()
                Mdb1 = OQtDir & PINO & ".MDB;"
            End If

            sqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            ' Jet 4.0 provider, with the database password taken from PSWD. A missing file or a
            ' wrong password fails here, before Rs1 exists.
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' ADO honours the Index property only for a server-side cursor on a table opened with
            ' adCmdTableDirect. That is why the cursor location is set before Index and the open
            ' passes the table name rather than SQL, so rows come back in ITMREC order.
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(sqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        Else
            If PIQT = "PI" Then
                ' There is no trailing semicolon here because TempMdb is left for
                ' CheckDbConnecting rather than spliced into a connection string in this method.
                TempMdb = OPIDIR & PINO & ".MDB"
            End If
            If PIQT = "QT" Then
                TempMdb = OQtDir & PINO & ".MDB"
            End If
            tempsqlStr = "TABLE1"
            ' Rs1 is opened on TempConn right after this call, so TempConn must be open once
            ' CheckDbConnecting returns.
            CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(tempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        End If
        ' Trec is read once and is the divisor for both progress displays. A keyset cursor reports
        ' a real count, so the last record shows 100%.
        Trec = Rs1.RecordCount
        NowRec = 1
        ' FONTSZ is the body size that the fitting loop shrinks by whole points. FONTSZ2 is the
        ' size for the BTL1 and BTL2 banner rows, shrunk separately by half points further down.
        FONTSZ2 = 12
        FONTSZ = 12
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        ' DifLen starts at 0 so the fitting loop runs at least once. Each pass rescans every
        ' record at the current FONTSZ, and the loop ends once the spare width DifLen is 1 or
        ' more.
        DifLen = 0
        Do While DifLen < 1
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' Every width maximum and total is reset at the start of each pass. The values left
            ' after the loop therefore come only from the final pass, and no record is added into
            ' TAMT, TTMEA or TTGW twice.
            BTL1WIDTH = 0
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
            TAMT = 0 : TTMEA = 0 : TTGW = 0
            ' PIRECNO hands out item numbers from 1 in index order when MPUMK is blank.
            PIRECNO = 1
            ' Requery refetches the table so each pass sees the values written by the previous
            ' one. Index is set again so the walk keeps ITMREC order.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' Percentage of records done, e.g. record 3 of 12 gives 25.
                ProgressBar1.Value = (NowRec / Trec) * 100
                LabelBar.Text = "步驟 (1) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"
                For i = 0 To Rs1.Fields.Count - 1 'Fill ZERO to BLANK
                    If IsDBNull(Rs1.Fields(i)) Then
                        If Rs1.Fields(i).Type = 202 Then
                            Rs1.Fields(i).Value = ""
                        Else
                            Rs1.Fields(i).Value = 0
                        End If
                    End If
                Next
                Rs1.Update()
                If PRTFORM = "PIEXCEL" Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIFBND" Then
                    If OptKind2.Checked = True Then
                        If PCNT <> 0 Then
                            ' UPUDR is QUP scaled by PCNT percent, e.g. QUP 50 with PCNT 80 stores
                            ' 40. It is rewritten on every fitting pass, but QUP is unchanged, so
                            ' the stored value stays the same.
                            Rs1.Fields("UPUDR").Value = Rs1.Fields("QUP").Value * PCNT / 100
                            Rs1.Update()
                        End If
                    End If
                End If

                ' When MPUMK is blank, ITMREC is overwritten with the running PIRECNO, renumbering
                ' items 1, 2, 3 in the order the index delivers them. When MPUMK holds text, the
                ' stored numbers are kept.
                If IsDBNull(MPUMK) Or Trim(MPUMK) = "" Then
                    Rs1.Fields("ITMREC").Value = PIRECNO
                    Rs1.Update()
                    PIRECNO = PIRECNO + 1
                End If

                If PRTFORM = "PIEXCEL" Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIFBND" Then
                    If Not IsDBNull(Rs1.Fields("BTL1").Value) And Trim(Rs1.Fields("BTL1").Value) <> "" Then
                        ' Every MeasureString width in this method is multiplied by 15, which puts
                        ' it on the same scale as the 10773 usable width and the 10750 title limit
                        ' used below. BTL1WIDTH keeps the widest title.
                        BTLLEN = g.MeasureString(Trim(Rs1.Fields("BTL1").Value), XFont).Width * 15
                    Else
                        BTLLEN = 0
                    End If
                    If BTLLEN > BTL1WIDTH Then BTL1WIDTH = BTLLEN
                End If

                ' The item number plus its dot is measured, with one or two spaces added when
                ' there are nine or fewer records. The width is stored in Text61 and read back
                ' with CDbl, so the text boxes serve as scratch storage; FldLen1 keeps the
                ' maximum.
                If OptIndex1.Checked Then
                    If Rs1.RecordCount > 9 Then
                        Text61.Text = (g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont).Width * 15)
                    Else
                        Text61.Text = (g.MeasureString(Rs1.Fields("CSREC").Value & ". ", XFont).Width * 15)
                    End If
                Else
                    If Rs1.RecordCount > 9 Then
                        Text61.Text = (g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15)
                    Else
                        Text61.Text = (g.MeasureString(Rs1.Fields("ITMREC").Value & ".  ", XFont).Width * 15)
                    End If
                End If
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                ' The OptNbr options choose which reference numbers share the left column.
                ' OptNbr10 shows none, OptNbr0 to OptNbr3 show one number measured into FldLen2,
                ' and OptNbr4 to OptNbr9 show a pair measured into FldLen2 and FldLen3. Each
                ' number width gets a 35% margin, so a measured 1000 becomes 1350.
                If OptNbr10.Checked = True Then
                    FldLen2 = 0 : FldLen3 = 0
                End If
                If OptNbr0.Checked = True Then
                    Text62.Text = ((g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr1.Checked = True Then
                    Text62.Text = ((g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr2.Checked = True Then
                    Text62.Text = ((g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr3.Checked = True Then
                    Text62.Text = ((g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr4.Checked = True Then
                    Text62.Text = ((g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = ((g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr5.Checked = True Then
                    Text62.Text = ((g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = ((g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr6.Checked = True Then
                    Text62.Text = ((g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = ((g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr7.Checked = True Then
                    Text62.Text = ((g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = ((g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr8.Checked = True Then
                    Text62.Text = ((g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = ((g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr9.Checked = True Then
                    Text62.Text = ((g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = ((g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15)) * 1.35
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                ' Measures DES1 to DES10, or DESP1 to DESP10 when OptWord1 is unchecked, and keeps
                ' the widest line in FldLen4 with a 3% margin. A null line counts as zero width.
                For k = 1 To 10 'DES1 - DES10
                    If OptWord1.Checked = True Then
                        DESVAR1 = "DES" & Format(k, "##")
                    Else
                        DESVAR1 = "DESP" & Format(k, "##")
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                        Text64.Text = ((g.MeasureString(Trim(Rs1.Fields(DESVAR1).Value), XFont).Width * 15) * 1.03)
                    Else
                        Text64.Text = 0
                    End If
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                Next
                ' Brand text also competes for FldLen4. For PIFBND under the ELBEFEN case type,
                ' the FBND text followed by "BRAND: " is measured, and BndLin is 1 whenever
                ' OptBnd2 is checked.
                If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                    If OptBnd2.Checked = True Then
                        If Not IsDBNull(Rs1.Fields("FBND").Value) Then
                            Text64.Text = ((g.MeasureString(Trim(Rs1.Fields("FBND").Value) & "BRAND: ", XFont).Width * 15) * 1.03)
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
                    ' In every other case, OptBnd2 measures BRAND, MODELA, MODELB and YEA run
                    ' together into Text64. The two halves, BRAND with MODELA and MODELB with YEA,
                    ' go into Text610 and Text611.
                    If OptBnd2.Checked = True Then
                        If Not IsDBNull(Rs1.Fields("BRAND").Value) Or Not IsDBNull(Rs1.Fields("MODELA").Value) Then
                            Text64.Text = ((g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value) & Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15))
                            Text610.Text = ((g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15))
                            Text611.Text = ((g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15))
                        Else
                            Text64.Text = 0
                            Text610.Text = 0
                            Text611.Text = 0
                        End If
                        ' A combined brand line wider than FldLen4 stays on one line if it is
                        ' under 240. At 240 or more BndLin becomes 2, and only the wider half may
                        ' raise FldLen4. Example: halves of 150 and 130 combine to 280, so FldLen4
                        ' rises to at most 150.
                        If CDbl(Text64.Text) > FldLen4 Then
                            If Text64.Text < 240 Then
                                FldLen4 = CDbl(Text64.Text)
                                BndLin = 1
                            Else
                                BndLin = 2
                                If CDbl(Text610.Text) > FldLen4 Then FldLen4 = CDbl(Text610.Text)
                                If CDbl(Text611.Text) > FldLen4 Then FldLen4 = CDbl(Text611.Text)
                            End If
                        End If
                    Else
                        BndLin = 0
                    End If
                End If
                ' Quantity width is always measured for the PI and CN Excel forms. Other forms
                ' measure it only when OptKind2 is off and force FldLen5 to 0 otherwise.
                If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIFBND" Then
                    Text65.Text = ((g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15))
                    If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Else
                    If OptKind2.Checked = True Then
                        FldLen5 = 0
                    Else
                        Text65.Text = ((g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15))
                        If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                    End If
                End If
                ' FldLen6 keeps the widest UNIT text, and FldLen7 further down keeps the widest
                ' unit price.
                Text66.Text = ((g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15))
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                If PRTFORM = "PIPICTURE" Then
                    If PRTFORM <> "PIPICTURE" Then
                        If OptDci0.Checked = True Then
                            Text67.Text = ((g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "##########"), XFont).Width * 15))
                        Else
                            If OptDci1.Checked = True Then
                                Text67.Text = ((g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "#######0.0"), XFont).Width * 15))
                            Else
                                If OptDci3.Checked = True Then
                                    Text67.Text = ((g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "#####0.000"), XFont).Width * 15))
                                    Text67.Text = Xsz.Width
                                Else
                                    If OptDci4.Checked = True Then
                                        Text67.Text = ((g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "####0.0000"), XFont).Width * 15))
                                        Text67.Text = Xsz.Width
                                    Else
                                        Text67.Text = ((g.MeasureString(Format(Rs1.Fields("UPBRANCH").Value, "######0.00"), XFont).Width * 15))
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' For PIPICTURE the price measured is UPUDR when OptKind2 is checked and
                        ' QUP otherwise. OptDci0, 1, 3 and 4 pick 0, 1, 3 or 4 decimals, and 2 is
                        ' the default. The leading # signs drop unused digits, so 12.5 under
                        ' OptDci3 is measured as "12.500".
                        If OptKind2.Checked = True Then
                            If OptDci0.Checked = True Then
                                Text67.Text = ((g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "##########"), XFont).Width * 15))
                            Else
                                If OptDci1.Checked = True Then
                                    Text67.Text = ((g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "#######0.0"), XFont).Width * 15))
                                Else
                                    If OptDci3.Checked = True Then
                                        Text67.Text = ((g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "#####0.000"), XFont).Width * 15))
                                    Else
                                        If OptDci4.Checked = True Then
                                            Text67.Text = ((g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "####0.0000"), XFont).Width * 15))
                                        Else
                                            Text67.Text = ((g.MeasureString(Format(Rs1.Fields("UPUDR").Value, "######0.00"), XFont).Width * 15))
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            If OptDci0.Checked = True Then
                                Text67.Text = ((g.MeasureString(Format(Rs1.Fields("QUP").Value, "##########"), XFont).Width * 15))
                            Else
                                If OptDci1.Checked = True Then
                                    Text67.Text = ((g.MeasureString(Format(Rs1.Fields("QUP").Value, "#######0.0"), XFont).Width * 15))
                                Else
                                    If OptDci3.Checked = True Then
                                        Text67.Text = ((g.MeasureString(Format(Rs1.Fields("QUP").Value, "#####0.000"), XFont).Width * 15))
                                    Else
                                        If OptDci4.Checked = True Then
                                            Text67.Text = ((g.MeasureString(Format(Rs1.Fields("QUP").Value, "####0.0000"), XFont).Width * 15))
                                        Else
                                            Text67.Text = ((g.MeasureString(Format(Rs1.Fields("QUP").Value, "######0.00"), XFont).Width * 15))
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Every form other than PIPICTURE measures QUP with the same decimal choices.
                    If OptDci0.Checked = True Then
                        Text67.Text = ((g.MeasureString(Format(Rs1.Fields("QUP").Value, "##########"), XFont).Width * 15))
                    Else
                        If OptDci1.Checked = True Then
                            Text67.Text = ((g.MeasureString(Format(Rs1.Fields("QUP").Value, "#######0.0"), XFont).Width * 15))
                        Else
                            If OptDci3.Checked = True Then
                                Text67.Text = ((g.MeasureString(Format(Rs1.Fields("QUP").Value, "#####0.000"), XFont).Width * 15))
                            Else
                                If OptDci4.Checked = True Then
                                    Text67.Text = ((g.MeasureString(Format(Rs1.Fields("QUP").Value, "####0.0000"), XFont).Width * 15))
                                Else
                                    Text67.Text = ((g.MeasureString(Format(Rs1.Fields("QUP").Value, "######0.00"), XFont).Width * 15))
                                End If
                            End If
                        End If
                    End If
                End If
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                ' Totals are gathered only for CNPIEXCEL, PIPICTURE and PIFBND. TTMEA sums
                ' measurement times QTY, TTGW sums gross weight per piece times QTY, and TAMT sums
                ' rounded line amounts.
                If PRTFORM = "CNPIEXCEL" Or PRTFORM = "PIPICTURE" Or PRTFORM = "PIFBND" Then
                    ' Under FRTCAC 2, rows marked CFTCBM 1 are converted with CftToCbmRate.
                    ' Otherwise, rows marked 2 are converted with CbmToCftRate, so the sum ends up
                    ' in one unit. Example: MEA 2 and QTY 10 on a row marked 1 under FRTCAC 2 adds
                    ' 20 times CftToCbmRate.
                    If FRTCAC = "2" Then
                        If Rs1.Fields("CFTCBM").Value = "1" Then
                            ' 1 = CFT -> CBM
                            TTMEA = TTMEA + (Rs1.Fields("MEA").Value * CftToCbmRate * Rs1.Fields("QTY").Value)
                        Else
                            ' 2 = CBM -> CFT
                            ' 3 = MC
                            TTMEA = TTMEA + (Rs1.Fields("MEA").Value * Rs1.Fields("QTY").Value)
                        End If
                    Else
                        If Rs1.Fields("CFTCBM").Value = "2" Then
                            ' 2 = CBM -> CFT
                            TTMEA = TTMEA + (Rs1.Fields("MEA").Value * CbmToCftRate * Rs1.Fields("QTY").Value)
                        Else
                            ' 1 = CFT -> CBM
                            ' 3 = MC
                            TTMEA = TTMEA + (Rs1.Fields("MEA").Value * Rs1.Fields("QTY").Value)
                        End If
                    End If
                    ' AndAlso skips the division when QNTY is null or zero. GW covers QNTY pieces,
                    ' so GW 120, QNTY 12 and QTY 30 add 120 / 12 × 30 = 300.
                    If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 Then
                        TTGW = TTGW + ((Rs1.Fields("GW").Value / Rs1.Fields("QNTY").Value) * Rs1.Fields("QTY").Value)
                    End If
                    ' The unit price is first rounded to the decimals of the chosen OptDci option,
                    ' then multiplied by QTY and rounded to two places. Example: 1.2345 under
                    ' OptDci1 becomes 1.2, and with QTY 100 adds 120. Math.Round sends halves to
                    ' the even digit, so 2.5 at 0 decimals gives 2.
                    If PRTFORM = "CNPIEXCEL" Then
                        If Not IsDBNull(Rs1.Fields("UPBRANCH").Value) Then
                            If OptDci0.Checked = True Then
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 0) * Rs1.Fields("QTY").Value, 2)
                            Else
                                If OptDci1.Checked = True Then
                                    TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 1) * Rs1.Fields("QTY").Value, 2)
                                Else
                                    If OptDci3.Checked = True Then
                                        TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 3) * Rs1.Fields("QTY").Value, 2)
                                    Else
                                        If OptDci4.Checked = True Then
                                            TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 4) * Rs1.Fields("QTY").Value, 2)
                                        Else
                                            TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPBRANCH").Value, 2) * Rs1.Fields("QTY").Value, 2)
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' A null UPBRANCH is stored as 0 so the amount width measured next can
                            ' multiply it.
                            Rs1.Fields("UPBRANCH").Value = 0
                            Rs1.Update()
                            TAMT = TAMT + 0
                        End If
                        ' FldLen8 keeps the widest line amount, QTY times the unrounded price,
                        ' formatted with two decimals.
                        Text68.Text = ((g.MeasureString(Format(Rs1.Fields("QTY").Value * Rs1.Fields("UPBRANCH").Value, "######0.00"), XFont).Width * 15))
                        If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                    Else
                        ' For the other totals forms, the price is UPUDR when OptKind2 is checked
                        ' and QUP otherwise. A null UPUDR is stored as 0 before it is multiplied.
                        If OptKind2.Checked = True Then
                            If Not IsDBNull(Rs1.Fields("UPUDR").Value) Then
                                If OptDci0.Checked = True Then
                                    TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 0) * Rs1.Fields("QTY").Value, 2)
                                Else
                                    If OptDci1.Checked = True Then
                                        TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 1) * Rs1.Fields("QTY").Value, 2)
                                    Else
                                        If OptDci3.Checked = True Then
                                            TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 3) * Rs1.Fields("QTY").Value, 2)
                                        Else
                                            If OptDci4.Checked = True Then
                                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 4) * Rs1.Fields("QTY").Value, 2)
                                            Else
                                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("UPUDR").Value, 2) * Rs1.Fields("QTY").Value, 2)
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                Rs1.Fields("UPUDR").Value = 0
                                Rs1.Update()
                                TAMT = TAMT + 0
                            End If
                        Else
                            If OptDci0.Checked = True Then
                                TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("QUP").Value, 0) * Rs1.Fields("QTY").Value, 2)
                            Else
                                If OptDci1.Checked = True Then
                                    TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("QUP").Value, 1) * Rs1.Fields("QTY").Value, 2)
                                Else
                                    If OptDci3.Checked = True Then
                                        TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("QUP").Value, 3) * Rs1.Fields("QTY").Value, 2)
                                    Else
                                        If OptDci4.Checked = True Then
                                            TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("QUP").Value, 4) * Rs1.Fields("QTY").Value, 2)
                                        Else
                                            TAMT = TAMT + Math.Round(Math.Round(Rs1.Fields("QUP").Value, 2) * Rs1.Fields("QTY").Value, 2)
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' The amount width uses the same price field that fed TAMT above.
                        If OptKind2.Checked = True Then
                            Text68.Text = ((g.MeasureString(Format(Rs1.Fields("QTY").Value * Rs1.Fields("UPUDR").Value, "######0.00"), XFont).Width * 15))
                        Else
                            Text68.Text = ((g.MeasureString(Format(Rs1.Fields("QTY").Value * Rs1.Fields("QUP").Value, "######0.00"), XFont).Width * 15))
                        End If
                        If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                    End If
                Else
                    ' Outside the totals forms, FldLen8 instead measures the packing text
                    ' QNTY/PACK, e.g. QNTY 12 and PACK 0.5 give "12/0.500". A row with a null or
                    ' zero in either field adds nothing.
                    If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Rs1.Fields("PACK").Value <> 0 Then
                        Text68.Text = ((g.MeasureString(Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000"), XFont).Width * 15))
                        If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                    End If
                End If
                ' MDLR does not change per record, so FldLen9 is just its width at the current
                ' font.
                Text69.Text = ((g.MeasureString(MDLR, XFont).Width * 15))
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                Rs1.MoveNext()
                NowRec = NowRec + 1
            Loop
            ' The left column holds either the reference numbers (FldLen2) or the amount block
            ' (FldLen8 plus FldLen9 plus the width of "U/Price"). Whichever is wider is added to
            ' the description width FldLen4 to give TtlWidth.
            If FldLen8 + FldLen9 + (g.MeasureString("U/Price", XFont).Width * 15) < FldLen2 Then
                TtlWidth = FldLen2 + FldLen4
            Else
                TtlWidth = FldLen8 + FldLen9 + (g.MeasureString("U/Price", XFont).Width * 15) + FldLen4
            End If
            CacalWidth = 10773
            ' DifLen is what remains of 10773 after TtlWidth and an 18 margin. Example: TtlWidth
            ' 10000 leaves 755, six shares of about 126, so the font stays. TtlWidth 10700 leaves
            ' 55, six shares of about 9, which is under 20, so FONTSZ drops by one and DifLen is
            ' set to 14, ending the loop without another pass.
            DifLen = 10773 - TtlWidth - 18
            If DifLen >= 16 Then
                ' Seven shares are used when OptNbr10 and OptNbr0 to OptNbr3 are all unchecked,
                ' which covers the two-number layouts; otherwise six.
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    EaMLen = DifLen / 7
                Else
                    EaMLen = DifLen / 6
                End If
                If EaMLen < 20 Then
                    FONTSZ = FONTSZ - 1
                    DifLen = 14
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' With under 16 spare, FONTSZ drops by one point. The loop repeats only when
                ' DifLen is below 1, e.g. TtlWidth 10800 leaves -45 and all records are measured
                ' again one size smaller. A spare of 1 to 15 ends the loop with the smaller size
                ' not remeasured.
                If FONTSZ <= 8 Then FONTNME = "SMALL FONTS"
                FONTSZ = FONTSZ - 1
            End If
            ' NowRec restarts so the next pass's progress also counts from the first record.
            NowRec = 1
            ProgressBar1.Value = 0
        Loop

        ' Fits the BTL1 titles. If the widest title exceeds 10750, FONTSZ2 drops half a point at a
        ' time and every title is measured again at that size. This stops once the titles fit or
        ' the size reaches 8. Example: a widest title of 11000 at 12 moves to 11.5 and is
        ' remeasured.
        If BTL1WIDTH <= 10750 Then
            FONTSZ2 = FONTSZ2
        Else
            If FONTSZ2 > 8 Then
                FONTSZ2 = FONTSZ2 - 0.5
                BTLOK = 0
                Do While BTLOK <= 0
                    ' The maximum is reset each round so only the current size decides.
                    BTL1WIDTH = 0
                    BTLLEN = 0
                    BtlFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ2)
                    Rs1.MoveFirst()
                    Do While Not Rs1.EOF
                        If Not IsDBNull(Rs1.Fields("BTL1").Value) And Trim(Rs1.Fields("BTL1").Value) <> "" Then
                            BTLLEN = (g.MeasureString(Rs1.Fields("BTL1").Value, BtlFont).Width * 15)
                        Else
                            BTLLEN = 0
                        End If
                        If BTLLEN > BTL1WIDTH Then BTL1WIDTH = BTLLEN
                        Rs1.MoveNext()
                    Loop
                    ' The half-point steps stop at 8, so a title still wider than 10750 at size 8
                    ' is kept at that size.
                    If BTL1WIDTH > 10750 And FONTSZ2 > 8 Then
                        FONTSZ2 = FONTSZ2 - 0.5
                    Else
                        BTLOK = 1
                    End If
                Loop
            Else
                FONTSZ2 = 8
            End If
        End If

        'FldChr = 最長欄位 / 129.17118
        '15 / twips per character
        '129.17118 / twips per character = 1 column (Microsoft Excel 97/98)
        If FldLen8 + FldLen9 + (g.MeasureString("U/Price", XFont).Width * 15) < FldLen2 Then
            ' Column A width in Excel characters is the wider left block plus 30, divided by
            ' 129.17118. It has a floor of 27.800318925630318, which equals 3591 / 129.17118.
            ' Example: FldLen2 of 5000 gives 5030 / 129.17118, about 38.94.
            If FldLen2 < 3591 Then
                FldChr1 = 27.800318925630318
            Else
                FldChr1 = (FldLen2 + 30) / 129.17118
            End If
        Else
            If FldLen8 + FldLen9 + (g.MeasureString("U/Price", XFont).Width * 15) + 30 < 3591 Then
                FldChr1 = 27.800318925630318
            Else
                FldChr1 = (FldLen8 + FldLen9 + (g.MeasureString("U/Price", XFont).Width * 15) + 30) / 129.17118
            End If
        End If

        'Fld2 = 描述
        If FldLen4 < 3591 Then
            ' Column B takes the description width FldLen4 by the same division and floor.
            FldChr2 = 27.800318925630318
        Else
            FldChr2 = (FldLen4 + 30) / 129.17118
        End If

        ' Column C always gets the floor width.
        FldChr3 = 27.800318925630318

        ' Usable page height in points, chosen by Version and paper. OptPaper0 means A4 and
        ' anything else means Letter, matching the PageSetup applied at the end; the CN version
        ' uses the shorter height of each pair.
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
        ' Every row this method writes is 15.2851 points high. PAGEREST counts down by that amount
        ' per row so page breaks can be placed by height.
        LINH = 15.2851
        PAGEREST = PAGEHIGH : SignHeight = 0
        ' A new Excel instance and workbook are created on every run. The oXL.Range calls below
        ' address the active sheet, which is this first worksheet.
        oXL = New Excel.Application
        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)
        oXL.Windows.Application.ActiveWindow.DisplayGridlines = False
        oSheet.Range("A1").ColumnWidth = FldChr1
        oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3
        ' Widths of 0 hide columns D to J, leaving A to C as the printed layout.
        oSheet.Range("D1").ColumnWidth = 0
        oSheet.Range("E1").ColumnWidth = 0
        oSheet.Range("F1").ColumnWidth = 0
        oSheet.Range("G1").ColumnWidth = 0
        oSheet.Range("H1").ColumnWidth = 0
        oSheet.Range("I1").ColumnWidth = 0
        oSheet.Range("J1").ColumnWidth = 0
        ' With Text57 set to 1 and OptPage1 checked, the page test below compares Pag with 1. Pag
        ' starts at 1 and only grows, so TOPRINT and HAVEPRT are Y on every page.
        Text57.Text = 1
        OptPage1.Checked = True
        ' RowTrn is the last sheet row used, and each row written in this method increments it
        ' first. Rect counts items placed, and Pag is the current page number.
        RowTrn = 0
        Rect = 1
        i = 1
        Pag = 1
        NowRec = 1
        ProgressBar1.Value = 0
        Rs1.MoveFirst()
        ' Second pass: the sheet is written from the first record again, using the widths and font
        ' sizes fixed above.
        Do While Not Rs1.EOF
            ProgressBar1.Value = (NowRec / Trec) * 100
            LabelBar.Text = "步驟 (2) 資料庫共有 " & Trec & " 筆資料, " & vbCrLf & "做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%" & vbCrLf & "轉完以後系統會自動開啟 EXCEL 檔, 你可以 [另存新檔] 儲存到你" & vbCrLf & "想要的地方 !!"
            Me.Text = "資料庫共有 " & Trec & " 筆資料, 做到 第 " & NowRec & " 筆. 完成 " & ProgressBar1.Value & "%"
            If PRTFORM = "PIPICTURE" Or PRTFORM = "PIEXCEL" Or PRTFORM = "PIFBND" Then
                ' With OptPSRec0 checked on PI forms, records with QTY 0 are passed over without
                ' output. Other forms write every record.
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
                MON = Rs1.Fields("OURNBR").Value
                TtlLin = 1
                If PRTFORM <> "QTEXCEL" Then
                    If CaseType = "ST" Then
                        ' Only the ST case type turns BTL1 and BTL2 into banner rows, cut to their
                        ' first 90 characters. QTEXCEL never gets them.
                        If Not IsDBNull(Rs1.Fields("BTL1").Value) And Trim(Rs1.Fields("BTL1").Value) <> "" Then
                            OMK = Mid(Rs1.Fields("BTL1").Value, 1, 90)
                        Else
                            OMK = ""
                        End If
                        If Not IsDBNull(Rs1.Fields("BTL2").Value) And Trim(Rs1.Fields("BTL2").Value) <> "" Then
                            OMK2 = Mid(Rs1.Fields("BTL2").Value, 1, 90)
                        Else
                            OMK2 = ""
                        End If
                    Else
                        OMK = "" : OMK2 = ""
                    End If
                Else
                    OMK = "" : OMK2 = ""
                End If
                ' Each non-blank description field from the second to the tenth adds one line to
                ' TtlLin. The first is already counted by the starting value of 1.
                For k = 1 To 10
                    If OptWord1.Checked = True Then
                        DESVAR1 = "DES" & Format(k, "##")
                    Else
                        DESVAR1 = "DESP" & Format(k, "##")
                    End If
                    If k > 1 Then
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            TtlLin = TtlLin + 1
                        End If
                    End If
                Next
                If CaseType = "ELBEFEN" And PRTFORM = "PIFBND" Then
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs1.Fields("FBND").Value) Then
                            Text64.Text = ((g.MeasureString(Trim(Rs1.Fields("FBND").Value) & "BRAND: ", XFont).Width * 15))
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
                    If OptBnd1.Checked = True Then
                        If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                            Text64.Text = ((g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value) & Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15))
                            Text610.Text = ((g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15))
                            Text611.Text = ((g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15))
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
                        End If
                    Else
                        BndLin = 0
                    End If
                End If
                BndLin = 0 'NOT PRINT BND
                TtlLin = TtlLin + BndLin
                ' Every item reserves at least five lines. Example: DES1 to DES3 filled gives 3,
                ' raised to 5.
                If TtlLin < 5 Then TtlLin = 5
                If OptPage1.Checked = True Then
                    If Pag >= Text57.Text Then
                        TOPRINT = "Y" : HAVEPRT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    If OptPage2.Checked = True Then
                        If Pag = Text57.Text Then
                            TOPRINT = "Y" : HAVEPRT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y" : HAVEPRT = "Y"
                    End If
                End If
                ' The first written item opens the sheet: PictureExcelTitle is called with MTIT 0
                ' on page 1, then PictureExcelTle, then the remark and banner rows, then the item
                ' itself.
                If Rect = 1 Then
                    If Pag = 1 Then
                        MTIT = "0"
                        PictureExcelTitle()
                    Else
                        MTIT = "1"
                        PictureExcelTitle()
                    End If
                    PictureExcelTle()
                    ' MPTERM = Remark
                    If Trim(MPTERM) <> "" Then
                        ' The remark row merges A:B as a shaded blank and puts MPTERM in C, both
                        ' on colour index 19. It costs one row of PAGEREST.
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        oXL.Range(Range1).RowHeight = 15.2851
                        oXL.Range(Range1).Value = ""
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Interior.ColorIndex = 19
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        oXL.Range(Range1).RowHeight = 15.2851
                        oXL.Range(Range1).Value = MPTERM
                        PAGEREST = PAGEREST - 15.2851
                    End If
                    ' Banner rows span A to C in FONTSZ2. The bottom border goes only under the
                    ' last of the two, and OMK and OMK2 are cleared once written so they are not
                    ' repeated.
                    If OMK <> "" Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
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
                        PAGEREST = PAGEREST - 15.2851 : OMK = ""
                    End If
                    If OMK2 <> "" Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ2
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        oXL.Range(Range1).RowHeight = 15.2851
                        oXL.Range(Range1).Text = OMK2
                        PAGEREST = PAGEREST - 15.2851 : OMK2 = ""
                    End If
                    PictureFldExcel()
                    Rect = Rect + 1
                    Rs1.MoveNext()
                    NowRec = NowRec + 1
                Else
                    ' An item fits when its TtlLin rows plus 2.5 rows of slack remain. Example:
                    ' TtlLin 5 needs 15.2851 × 7.5 ≈ 114.64 points of PAGEREST.
                    If PAGEREST >= 15.2851 * (TtlLin + 2.5) Then
                        ' MTIT is set to 2 before an item written on the current page.
                        MTIT = "2"
                        If OMK <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 1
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
                            PAGEREST = PAGEREST - 15.2851 : OMK = ""
                        End If
                        If OMK2 <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ2
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            oXL.Range(Range1).RowHeight = 15.2851
                            oXL.Range(Range1).Text = OMK2
                            PAGEREST = PAGEREST - 15.2851 : OMK2 = ""
                        End If
                        PictureFldExcel()
                    Else
                        ' Otherwise the page is closed. A negative PAGEREST is clamped to 0, and
                        ' the footer row's height is one line plus the leftover space, so the next
                        ' title begins at the top of a new printed page.
                        If PAGEREST < 0 Then PAGEREST = 0
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                        ' Format with "####" adds no padding, so page 3 reads "PAGE   3".
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        ' SignHeight accumulates full page heights, and PAGEREST resets to a whole
                        ' page for the new one.
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "1"
                        PictureExcelTitle()
                        PAGTRN = "Y"
                        PictureExcelTle()
                        ' MPTERM = Remark
                        If Trim(MPTERM) <> "" Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1, Range2).Interior.ColorIndex = 19
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            oXL.Range(Range1).RowHeight = 15.2851
                            oXL.Range(Range1).Value = ""
                            Range1 = "C" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Interior.ColorIndex = 19
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                            oXL.Range(Range1).RowHeight = 15.2851
                            oXL.Range(Range1).Value = MPTERM
                            PAGEREST = PAGEREST - 15.2851
                        End If
                        ' The item that did not fit is written after the new page's title block
                        ' and remark.
                        PictureFldExcel()
                        Rect = Rect + 1
                    End If
                    Rs1.MoveNext()
                    NowRec = NowRec + 1
                End If
            Else
                ' Skipped records still advance NowRec so the progress percentage stays in step
                ' with the cursor.
                Rs1.MoveNext()
                NowRec = NowRec + 1
            End If
        Loop
        ' PictureExcelPip2 runs once, after the last record has been written.
        PictureExcelPip2()
        Me.Text = "EXCEL 現正與印表機溝通 !!   "
        ' Paper size and margins (in points) follow OptPaper0: A4 with a 23.2 bottom margin,
        ' Letter with 43.2.
        If OptPaper0.Checked = True Then
            oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 40
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 23.2
        Else
            oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperLetter
            oSheet.DisplayPageBreaks = True
            oSheet.PageSetup.LeftMargin = 40
            oSheet.PageSetup.RightMargin = 1
            oSheet.PageSetup.TopMargin = 28.8
            oSheet.PageSetup.BottomMargin = 43.2
        End If
        ' UserControl and Visible hand the running Excel instance to the user, so the workbook
        ' stays open after this method returns.
        XlsOpen = "Y"
        oXL.UserControl = True
        oXL.Visible = True
        CmdEnd.Visible = True
        CmdEnd.Text = "轉好了, 請點一下這裏 !!"
        ' CmdEnd's fixed position and size are scaled by the ScrRate and ScrRate2 factors.
        CmdEnd.Top = 5750 * ScrRate
        CmdEnd.Left = 2500 * ScrRate2
        CmdEnd.Height = 500 * ScrRate
        CmdEnd.Width = 2000 * ScrRate2
    End Sub

End Class
