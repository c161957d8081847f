' Builds an Excel invoice sheet from the records in the open recordset Rs4, sizing its nine
' columns so the widest text fits one printed page width. Run through ExcelJalrinexInvP, it first
' lets the user stop when a recalculated total differs. It then repeats a width-measuring pass
' over all records, shrinking the font until the columns leave enough spare width. A second pass
' writes each record into the worksheet, adding a title, column headers and a page-number footer
' whenever the remaining page height runs out. The work relies on form-level state (Rs4, RowTrn,
' PAGEREST, Pag, MTIT, xxi, FONTSZ) that the helper routines it calls share.
Imports ADODB
Imports System.Data.SqlClient
Imports System.Data.SqlClient.SqlCommand
Imports System.IO.File
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.OleDb
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports JRO

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in three stages: an optional confirmation, a loop that settles the font size and column
    ''' widths, and the row-writing loop. It ends by closing Rs4 and its connection and handing the
    ''' visible workbook to the user.
    ''' </summary>
    Sub ExcelJalrinexInvP()

        ' Proceeding is the default; only the confirmation below can switch it to "N".
        ToPrt = "Y"

        ' Only the STA, STB and STM case types are recalculated. The prompt appears only when
        ' NewDci differs from ExpTableStru.MDCI, and it shows the three recalculated totals in the
        ' form title.
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
            Rs4ChangeToRs7ThenToRs4()
            If NewDci <> ExpTableStru.MDCI Then
                Me.Text = " 總金額[押匯價]: " & Format(TAMTINV, "#,###,###,##0.##") & " [JALRINEX 價]: " & TAMTCBC & "  [成交價]: " & TAMT
                MsgResponse = MsgBox("此張 INVOICE 重算後金額如最上面所示 ! [1. 不管, 繼續作業者請點 YES]. [2. 要停止作業者, 點 NO ]. ", MsgBoxStyle.YesNo)
                If MsgResponse = MsgBoxResult.Yes Then
                    ToPrt = "Y"
                Else
                    ToPrt = "N"
                End If
            End If
        End If

        ' On "No", the recordsets are closed, this form is closed and EXPALL is shown again, so no
        ' workbook is created.
        If ToPrt <> "Y" Then
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
            Return
        End If

        Dim i As Integer

        ' The fit search starts at size 11. DifLen is set to 0 so the Do While test below is true
        ' on the first pass.
        FONTSZ = 11
        DifLen = 0

        ' Each pass measures every column at the current FONTSZ. The loop ends only when DifLen is
        ' at least 200, because the per-share margin EaMLen must reach 20; any smaller spare width
        ' lowers the font by one and measures again.
        Do While DifLen < 15
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldLen10 = 0
            FldLen11 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0

            Frest1 = 0
            Frest2 = 0
            Frest3 = 0
            Frest4 = 0
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' TAMT is rebuilt from zero on every pass, so the total left after the loop is from
            ' the last measuring pass.
            TAMT = 0

            PIRECNO = 1
            ' With no records the whole setup is skipped, and the measuring loop below finds EOF
            ' at once.
            If Rs4.RecordCount > 0 Then
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    ' ST cases keep the existing ITMREC order. Other cases reorder by FCTYPINO and
                    ' renumber ITMREC from 1 before the first order header is written.
                    Rs4.Requery()
                    Rs4.Index = "ITMREC"
                    Rs4.MoveFirst()
                    OPINO = Rs4.Fields("PINO").Value
                Else
                    Rs4.Requery()
                    Rs4.Index = "FCTYPINO"
                    Rs4.MoveFirst()
                    Do Until Rs4.EOF
                        ' Writes the running number back into each record, so the item numbers
                        ' follow the FCTYPINO order.
                        Rs4.Fields("ITMREC").Value = PIRECNO
                        Rs4.Update()
                        Rs4.MoveNext()
                        PIRECNO = PIRECNO + 1
                    Loop
                    Rs4.MoveFirst()
                    OPINO = Rs4.Fields("PINO").Value
                    ' A null or zero BATCH gives a header without the bracketed batch number;
                    ' otherwise the batch is added in brackets after the order number.
                    If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                        Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                    Else
                        Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                    End If
                    Rs4.Update()
                    Rs4.MoveFirst()
                End If
            End If

            ' Header texts set the minimum width of their columns. The TextBoxes serve as scratch
            ' holders for measured widths, which are read back through CDbl.
            Text61.Text = g.MeasureString("ITEM", XFont).Width * 15
            FldLen1 = CDbl(Text61.Text)

            Text610.Text = g.MeasureString("DESCRIPTION OF GOODS & SPECIFICATION", XFont).Width * 15
            FldLen10 = CDbl(Text610.Text)

            Text69.Text = g.MeasureString("QUANTITY/UNIT", XFont).Width * 15
            FldLen9 = CDbl(Text69.Text)

            Text611.Text = g.MeasureString("UNIT PRICE", XFont).Width * 15
            FldLen11 = CDbl(Text611.Text)

            ' For each record, each column's width is kept as the largest measured value so far,
            ' starting from the header minimums set above.
            Do While Rs4.EOF = False
                Call InvUnit()
                Text61.Text = g.MeasureString(Rs4.Fields("ITMREC").Value & ".", XFont).Width * 15
                If CDbl(Text61.Text) > FldLen1 Then
                    FldLen1 = CDbl(Text61.Text)
                End If
                ' OptNbr6 leaves the number column at zero width. Each other checked OptNbr option
                ' measures its own number field, and the widest value wins.
                If OptNbr6.Checked = True Then
                    FldLen2 = 0
                End If
                If OptNbr0.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CODENBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                End If
                If OptNbr1.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("CBCNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                End If
                If OptNbr2.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                End If
                If OptNbr3.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                End If
                If OptNbr4.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                End If
                If OptNbr5.Checked = True Then
                    Text62.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    If CDbl(Text62.Text) > FldLen2 Then
                        FldLen2 = CDbl(Text62.Text)
                    End If
                End If
                ' Checks ten description fields per record, such as DESP1 to DESP10. Their prefix
                ' depends on the language option; with no option checked the plain DES prefix is
                ' used.
                For i = 1 To 10
                    If OptDes0.Checked = True Then
                        DESVAR1 = "DESP" + Format(i, "##")
                    ElseIf OptDes1.Checked = True Then
                        DESVAR1 = "DESE" + Format(i, "##")
                    ElseIf OptDes2.Checked = True Then
                        DESVAR1 = "DESC" + Format(i, "##")
                    Else
                        DESVAR1 = "DES" + Format(i, "##")
                    End If
                    If IsDBNull(Rs4.Fields(DESVAR1).Value) = False Then
                        ' Adds 240 to each measured description width; a null field counts as 0 so
                        ' it never widens the column.
                        Text63.Text = g.MeasureString(Rs4.Fields(DESVAR1).Value, XFont).Width * 15 + 240
                    Else
                        Text63.Text = 0
                    End If
                    If CDbl(Text63.Text) > FldLen3 Then
                        FldLen3 = CDbl(Text63.Text)
                    End If
                Next
                BndLin = 0
                ' Quantity width gets 30 added. BndLin is cleared for each record.
                Text64.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15 + 30
                If CDbl(Text64.Text) > FldLen4 Then
                    FldLen4 = CDbl(Text64.Text)
                End If
                If OptKind1.Checked = True Then
                    Text65.Text = g.MeasureString(Rs4.Fields("CUNIT").Value, XFont).Width * 15
                    If CDbl(Text65.Text) > FldLen5 Then
                        FldLen5 = CDbl(Text65.Text)
                    End If
                Else
                    Text65.Text = g.MeasureString(Rs4.Fields("CUNIT").Value, XFont).Width * 15
                    If CDbl(Text65.Text) > FldLen5 Then
                        FldLen5 = CDbl(Text65.Text)
                    End If
                End If
                ' The price field comes from OptKind (UPCBC, QUP, else UPINV) and its decimals
                ' from OptDci (none, 1, 3, 4, else 2). MQUP keeps the price rounded to the shown
                ' format, so the line amount uses the printed price; 12.345 with two decimals
                ' becomes 12.35.
                If OptKind1.Checked = True Then
                    If OptDci0.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "##########"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "##########"))
                    ElseIf OptDci1.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#######0.0"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#######0.0"))
                    ElseIf OptDci3.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "#####0.000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "#####0.000"))
                    ElseIf OptDci4.Checked = True Then
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "####0.0000"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "####0.0000"))
                    Else
                        Text66.Text = g.MeasureString(Format(Rs4.Fields("UPCBC").Value, "######0.00"), XFont).Width * 15
                        ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPCBC").Value, "######0.00"))
                    End If
                Else
                    If OptKind3.Checked = True Then
                        If OptDci0.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "##########"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "##########"))
                        ElseIf OptDci1.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#######0.0"))
                        ElseIf OptDci3.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "#####0.000"))
                        ElseIf OptDci4.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "####0.0000"))
                        Else
                            Text66.Text = g.MeasureString(Format(Rs4.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("QUP").Value, "######0.00"))
                        End If
                    Else
                        If OptDci0.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "##########"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "##########"))
                        ElseIf OptDci1.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#######0.0"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#######0.0"))
                        ElseIf OptDci3.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "#####0.000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "#####0.000"))
                        ElseIf OptDci4.Checked = True Then
                            Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "####0.0000"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "####0.0000"))
                        Else
                            Text66.Text = g.MeasureString(Format(Rs4.Fields("UPINV").Value, "######0.00"), XFont).Width * 15
                            ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("UPINV").Value, "######0.00"))
                        End If
                    End If
                End If
                If CDbl(Text66.Text) > FldLen6 Then
                    FldLen6 = CDbl(Text66.Text)
                End If
                ' The line amount is quantity times the rounded price, rounded to two decimals
                ' before it is added to TAMT; 3 × 12.35 adds 37.05.
                If OptKind1.Checked = True Then
                    ' A null UPCBC adds nothing to TAMT and leaves Text67 holding the previous
                    ' record's width.
                    If IsDBNull(Rs4.Fields("UPCBC").Value) = False Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    End If
                Else
                    If OptKind3.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    Else
                        Text67.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                        TAMT = TAMT + CDbl(Format(ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value, "#######0.00"))
                    End If
                End If
                If CDbl(Text67.Text) > FldLen7 Then
                    FldLen7 = CDbl(Text67.Text)
                End If
                ' The ExpTableStru.MDLR text is measured on every record, and its width sets
                ' FldLen8.
                Text68.Text = g.MeasureString(ExpTableStru.MDLR, XFont).Width * 15
                If CDbl(Text68.Text) > FldLen8 Then
                    FldLen8 = CDbl(Text68.Text)
                End If
                PIRECNO = PIRECNO + 1
                ' For every case type except "ST", a change of PINO on the next record writes an
                ' order header into that record's OTL1. The writing pass later prints this header
                ' as a separate row.
                If CaseType <> "ST" Then
                    ExpTableStru.PINO = Rs4.Fields("PINO").Value
                    Rs4.MoveNext()
                    If Rs4.EOF = False Then
                        If Rs4.Fields("PINO").Value <> OPINO Then
                            OPINO = Rs4.Fields("PINO").Value
                            ExpTableStru.PINO = Rs4.Fields("PINO").Value
                            If IsDBNull(Rs4.Fields("BATCH").Value) OrElse Rs4.Fields("BATCH").Value = 0 Then
                                Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & " <<<<<"
                            Else
                                Rs4.Fields("OTL1").Value = ">>>>> ORDER [PEDIDO] NO. " & OPINO & "[" & Rs4.Fields("BATCH").Value & "] <<<<<"
                            End If
                            Rs4.Update()
                        End If
                    End If
                Else
                    Rs4.MoveNext()
                End If
            Loop

            ' When the columns under a shared header are narrower than the header, the shortfall
            ' is kept in Frest1–Frest3 and added back to those columns later. Otherwise it is 0.
            If (FldLen2 + FldLen3) < FldLen10 Then
                Frest1 = FldLen10 - FldLen2 - FldLen3
            Else
                Frest1 = 0
            End If

            If (FldLen4 + FldLen5) < FldLen9 Then
                Frest2 = FldLen9 - FldLen4 - FldLen5
            Else
                Frest2 = 0
            End If


            If (FldLen6 + FldLen8) < FldLen11 Then
                Frest3 = FldLen11 - FldLen6 - FldLen8
            Else
                Frest3 = 0
            End If

            ' FldLen8 is counted twice because its width is used for two columns, F and H.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + (FldLen8 * 2) + Frest1 + Frest2 + Frest3
            ' DifLen is the spare width left after subtracting the measured total and 12 from
            ' 11740.
            DifLen = 11740 - TtlWidth - 12
            If DifLen >= 14 Then
                ' The spare width is cut into ten shares. For example, a TtlWidth of 10000 gives
                ' DifLen 1728 and EaMLen 172, which ends the loop. A TtlWidth of 11600 gives
                ' DifLen 128 and EaMLen 12, so the font shrinks and DifLen is reset to 0 to force
                ' another pass.
                EaMLen = Int((DifLen / 5) / 2)
                If EaMLen < 20 Then
                    FONTSZ = FONTSZ - 1
                    DifLen = 0
                Else
                    EaMLen = EaMLen
                End If
            Else
                FONTSZ = FONTSZ - 1
            End If
        Loop

        FldChr1 = (FldLen1 + (EaMLen * 2)) / 129.17118
        FldChr2 = (FldLen2 + EaMLen + (Frest1 / 3)) / 129.17118
        FldChr3 = (FldLen3 + EaMLen + ((Frest1 / 3) * 2)) / 129.17118
        FldChr4 = (FldLen4 + EaMLen + (Frest2 / 3)) / 129.17118
        FldChr5 = (FldLen5 + EaMLen + ((Frest2 / 3) * 2)) / 129.17118
        FldChr6 = (FldLen8 + EaMLen + (Frest3 / 3)) / 129.17118
        FldChr7 = (FldLen6 + EaMLen + ((Frest3 / 3) * 2)) / 129.17118
        FldChr8 = (FldLen8 + EaMLen) / 129.17118
        FldChr9 = (FldLen7 + EaMLen) / 129.17118


        ' PAGEREST counts down from PAGEHIGH as rows of height LINH are written, and it decides
        ' when a page break is added.
        PAGEHIGH = 805
        LINH = 15.2851
        PAGEREST = PAGEHIGH
        RowTrn = 0

        ' Opens a new Excel instance and workbook; all output goes to its first worksheet through
        ' oSheet and oXL.
        oXL = New Microsoft.Office.Interop.Excel.Application
        oBook = oXL.Workbooks.Add
        oSheet = oBook.Worksheets(1)

        oSheet.Range("A1").ColumnWidth = FldChr1
        oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3
        oSheet.Range("D1").ColumnWidth = FldChr4
        oSheet.Range("E1").ColumnWidth = FldChr5
        oSheet.Range("F1").ColumnWidth = FldChr6
        oSheet.Range("G1").ColumnWidth = FldChr7
        oSheet.Range("H1").ColumnWidth = FldChr8
        oSheet.Range("I1").ColumnWidth = FldChr9

        Rect = 1
        Pag = 1
        ' Rewinds only when the recordset is not empty, because MoveFirst on an empty recordset
        ' would fail.
        If Not (Rs4.BOF And Rs4.EOF) Then
            Rs4.MoveFirst()
        End If
        Do While Rs4.EOF = False
            ' Shows progress in the form title as the record count and current position.
            Me.Text = " 資料庫共有 " & CStr(Rs4.RecordCount) & " 筆資料,  目前轉到第  " & CStr(Rs4.AbsolutePosition) & " 筆 !!      " & PAGTRN
            ' A record needs two lines plus one for each non-blank description field from the
            ' second to the tenth.
            TtlLin = 2
            ' The order header is cut to 70 characters; a null or empty OTL1 gives no header row.
            If IsDBNull(Rs4.Fields("OTL1").Value) = False AndAlso Rs4.Fields("OTL1").Value <> "" Then
                OMK = Mid(Rs4.Fields("OTL1").Value, 1, 70)
            Else
                OMK = ""
            End If
            For i = 1 To 10
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" + Format(i, "##")
                ElseIf OptDes1.Checked = True Then
                    DESVAR1 = "DESE" + Format(i, "##")
                ElseIf OptDes2.Checked = True Then
                    DESVAR1 = "DESC" + Format(i, "##")
                Else
                    DESVAR1 = "DES" + Format(i, "##")
                End If
                ' A null description field is saved back as an empty string, so the Trim test next
                ' never sees a null.
                If i > 1 Then
                    If IsDBNull(Rs4.Fields(DESVAR1).Value) = True Then
                        Rs4.Fields(DESVAR1).Value = ""
                        Rs4.Update()
                    End If
                    If IsDBNull(Rs4.Fields(DESVAR1).Value) = False And Trim(Rs4.Fields(DESVAR1).Value) <> "" Then
                        TtlLin = TtlLin + 1
                    End If
                End If
            Next
            BndLin = 0

            TtlLin = TtlLin + BndLin
            TOPRINT = "Y"
            HAVEPRT = "Y"
            If Rect = 1 Then
                If Pag = 1 Then
                    MTIT = "0"
                    ' MTIT "0" is passed for the first page's title and "1" for later pages.
                    Call ExcelTitle()
                Else
                    MTIT = "1"
                    Call ExcelTitle()
                End If
                Call ExcelClmTle()
                If Pag = 1 Then
                    ' A blank Text820 or Text821 adds no row. Every row written here lowers
                    ' PAGEREST by one line height.
                    If Trim(Text820.Text) <> "" Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" + CStr(RowTrn)
                        Range2 = "I" + CStr(RowTrn)
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        ' A bottom border goes under the Text820 row only when no Text821 row
                        ' follows, so the block is closed just once.
                        If Trim(Text821.Text) = "" Then
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                        End If
                        oXL.Range(Range1).RowHeight = 15.2851
                        oXL.Range(Range1).Value = Text820.Text
                        PAGEREST = PAGEREST - 15.2851
                    End If
                    If Trim(Text821.Text) <> "" Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" + CStr(RowTrn)
                        Range2 = "I" + CStr(RowTrn)
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                        oXL.Range(Range1).RowHeight = 15.2851
                        oXL.Range(Range1).Value = Text821.Text
                        PAGEREST = PAGEREST - 15.2851
                    End If
                End If
                ' The order header row is bold, left aligned and boxed top and bottom.
                If Trim(OMK) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" + CStr(RowTrn)
                    Range2 = "I" + CStr(RowTrn)
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                    oXL.Range(Range1).RowHeight = 15.2851
                    oXL.Range(Range1).Value = OMK
                    PAGEREST = PAGEREST - 15.2851
                End If
                ' MTIT and xxi are set just before ExcelFldKind, so they hold the current values
                ' when it runs.
                MTIT = "1"
                i = 1
                xxi = i
                Call ExcelFldKind()
                Rs4.MoveNext()
            Else
                ' Writes the record one line at a time. Before each line it checks whether the
                ' page has room, and a page break can occur between lines of the same record.
                For i = 1 To TtlLin Step 1
                    xxi = i
                    ' A line is written only while at least 1.5 line heights remain. With LINH
                    ' 15.2851 the threshold is about 22.93, so 20 remaining points forces a new
                    ' page.
                    If PAGEREST >= (LINH * 1.5) Then
                        If i = 1 Then
                            ' The order header goes only before the first line of a record, which
                            ' keeps it on the same page as the record's first line.
                            If OMK <> "" Then
                                RowTrn = RowTrn + 1
                                Range1 = "A" + CStr(RowTrn)
                                Range2 = "I" + CStr(RowTrn)
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 1
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = FONTSZ
                                oXL.Range(Range1).Font.Bold = True
                                oXL.Range(Range1).VerticalAlignment = 3
                                oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                                oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                                oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
                                oXL.Range(Range1).RowHeight = 15.2851
                                oXL.Range(Range1).Value = OMK
                                PAGEREST = PAGEREST - 15.2851
                            End If
                        End If
                        MTIT = "2"
                        Call ExcelFldKind()
                    Else
                        ' Lowering i makes the For loop's Next return to the same line, so the
                        ' line that did not fit is written on the new page.
                        i = i - 1
                        If PAGEREST < 0 Then
                            ' A negative remainder is treated as zero so it cannot shrink the
                            ' footer row below one line height.
                            PAGEREST = 0
                        End If
                        RowTrn = RowTrn + 1
                        Range1 = "A" + CStr(RowTrn)
                        Range2 = "I" + CStr(RowTrn)
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                        ' The footer row takes the remaining page height as well, so the next
                        ' title starts a new page. For example, 20 remaining points gives a row of
                        ' 35.2851.
                        oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     "
                        Pag = Pag + 1
                        ' After the footer, the page counter moves up, PAGEREST is reset to the
                        ' full height, and the title and column headers are written for the new
                        ' page. PAGTRN is set, and the progress title shows it.
                        PAGEREST = PAGEHIGH
                        TOPRINT = "Y"
                        MTIT = "1"
                        Call ExcelTitle()
                        PAGTRN = "Y"
                        Call ExcelClmTle()
                    End If
                Next
                Rs4.MoveNext()
            End If
        Loop

        ' ExcelJalrinexInvP3 runs after the last record, while Rs4 and Conn4 are still open; they
        ' are closed only after it returns.
        Call ExcelJalrinexInvP3()

        Rs4.Close()
        Conn4.Close()
        ' RsOp4 "N" marks Rs4 as closed for the rest of the form.
        RsOp4 = "N"
        Me.Text = "EXCEL 現正與印表機溝通 !!   "

        ' Sets the sheet to A4 with these margins and turns on page-break display.
        oSheet.PageSetup.PaperSize = XlPaperSize.xlPaperA4

        oSheet.DisplayPageBreaks = True
        oSheet.PageSetup.LeftMargin = 40
        oSheet.PageSetup.RightMargin = 1
        oSheet.PageSetup.TopMargin = 28.8
        oSheet.PageSetup.BottomMargin = 23.2
        XlsOpen = "Y"
        ' Handing control to the user leaves Excel open after this routine ends. XlsOpen "Y" marks
        ' that a workbook is open.
        oXL.UserControl = True
        oXL.Visible = True

        ' The form's other controls are hidden, leaving only the CmdEnd button, whose position and
        ' size are scaled by ScrRate and ScrRate2.
        Call ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "轉 好 了  !!!  請 點 一 下 這 裏 !!"
        CmdEnd.Top = ScrRate * 1750
        CmdEnd.Left = ScrRate2 * 1500
        CmdEnd.Height = ScrRate * 500
        CmdEnd.Width = ScrRate2 * 2000
    End Sub

End Class
