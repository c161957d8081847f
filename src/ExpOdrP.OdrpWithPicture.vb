' Writes the Rs1 rows whose FCTY equals MFA into a new Excel worksheet and saves it as
' C:\EXCEL-ODR\<PINO>\<MFA>.XLS or .XLSX. A first pass measures every printed field with GDI+ at
' the current font size. It lowers the font in half-point steps until the measured columns leave
' enough spare width, and it also totals the amount in TAMT. The widths then become Excel column
' widths, and Rs8 supplies the header name and address strings. A second pass writes each row with
' a positive quantity through the title, header and field routines, and adds a page-footer row
' when the rest of the page is too short. Form-level state such as FONTSZ, the FldLen values,
' PAGEREST, Pag, Rect and MTIT carries results between these steps, so the two passes must run in
' this order.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Runs the whole export for the current MFA and PINO: size fitting, column setup, row output
    ''' with page breaks, then page setup, save and Excel shutdown.
    ''' </summary>
    Public Sub OdrpWithPicture()
        Dim X, Y As Double
        ' Places the form at the top-left and sizes it through the ScrRate and ScrRate2 scale
        ' factors.
        Me.Top = ScrRate * 0
        Me.Left = 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' Starts as "Y"; the first pass sets it to "N" as soon as any row has QTY above zero.
        QtyAll0 = "Y"
        ' 進入變數設定PROGRAM
        FONTNME = "TIMES NEW ROMAN"
        ' Fitting starts at 12 points and only goes down from here.
        FONTSZ = 12
        FONTSZ2 = 12
LenProcess:
        ' DifLen = 0 forces the first pass. The pass repeats until it ends with DifLen of at least
        ' 16 and EaMLen of at least 20.
        DifLen = 0
LenProcess1:
        If DifLen < 15 Then
            ' Measurement always uses Times New Roman at FONTSZ. Every FldLen maximum is cleared
            ' so each pass measures from scratch.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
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

            ' Widening factor for the quantity, unit, cost and brand widths: 12 points gives 12/9
            ' = 1.333 and 10.5 gives 1.167. Any size of 9 or less gives 1.
            If FONTSZ <= 12 And FONTSZ > 9 Then LENPCNT = ((FONTSZ / 9) * 1) Else LENPCNT = 1
            ' Cleared on every pass, so only the last (accepted) pass's total remains in TAMT.
            TAMT = 0
ReadA01Again:
            ' Requery and Seek put the cursor on the first row for MFA. The loop stops at the
            ' first row with another FCTY, so it depends on the FCTY index keeping one MFA's rows
            ' together.
            Rs1.Requery()
            Rs1.Index = "FCTY"
            Rs1.Seek(MFA)
ReadA01Loop:
            If Rs1.EOF = True Then GoTo ReadA01End
            If Rs1.Fields("FCTY").Value = MFA Then
                ' Writes replacements back into the recordset: nulls become "" for adVarWChar
                ' fields and 0 for all others. Later Trim, Format and arithmetic therefore see no
                ' DBNull in these rows.
                For X = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(X).Value) Then
                        If Rs1.Fields(X).Type = DataTypeEnum.adVarWChar Then Rs1.Fields(X).Value = "" Else Rs1.Fields(X).Value = 0
                    End If
                Next
            Else
                ' MoveLast followed by MoveNext parks the cursor at EOF, so the end test treats
                ' "other MFA" and "no more rows" alike.
                Rs1.MoveLast()
                Rs1.MoveNext()
                GoTo ReadA01End
            End If
            If Rs1.Fields("QTY").Value > 0 Then QtyAll0 = "N"
            ' The text boxes serve as scratch holders for numbers. GDI+ pixel widths are
            ' multiplied by 15, which is twips per pixel at 96 DPI, and then by a safety margin
            ' (1.3 here).
            If OptIndex1.Checked = True Then Text61.Text = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont).Width * 15 * 1.3 Else Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 * 1.3
            If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
            ' OptNbr10 prints no number column, so both number widths stay zero.
            If OptNbr10.Checked = True Then
                FldLen2 = 0
                FldLen3 = 0
            End If

            ' Options 0 to 3 print one number and fill only FldLen2. Options 4 to 9 print two
            ' numbers and also fill FldLen3.
            If OptNbr0.Checked = True Then
                Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                FldLen3 = 0
            End If

            If OptNbr1.Checked = True Then
                Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                FldLen3 = 0
            End If

            If OptNbr2.Checked = True Then
                Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value & ".", XFont).Width * 15 * 1.35
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                FldLen3 = 0
            End If

            If OptNbr3.Checked = True Then
                Text62.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                FldLen3 = 0
            End If

            If OptNbr4.Checked = True Then
                Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                Text63.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
            End If

            If OptNbr5.Checked = True Then
                Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
            End If

            If OptNbr6.Checked = True Then
                Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
            End If

            If OptNbr7.Checked = True Then
                Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
            End If

            If OptNbr8.Checked = True Then
                Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
            End If

            If OptNbr9.Checked = True Then
                Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * 1.35
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
            End If

            For X = 1 To 10
                ' Format(X, "##") yields "1" to "10", so the names read are DES1 to DES10, or
                ' DESP1 to DESP10 when OptDes1 is checked.
                If OptDes1.Checked = True Then DESVAR1 = "DESP" & Format(X, "##") Else DESVAR1 = "DES" & Format(X, "##")
                If IsDBNull(Rs1.Fields(DESVAR1).Value) = False Then
                    Text64.Text = g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * 1.03
                Else
                    Text64.Text = 0
                End If
                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
            Next

            If OptBnd1.Checked = True Then
                ' The combined brand text is measured, and so are its two halves, in case it must
                ' be split over two lines.
                If IsDBNull(Rs1.Fields("BRAND").Value) = False Then Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value) & Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT Else Text64.Text = 0
                If IsDBNull(Rs1.Fields("BRAND").Value) = False Then Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15 * LENPCNT Else Text610.Text = 0
                If IsDBNull(Rs1.Fields("BRAND").Value) = False Then Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT Else Text611.Text = 0
                ' Only a combined width above FldLen4 matters. Below 3600 twips it widens FldLen4
                ' on one line. Otherwise it is split, and FldLen4 grows only to the wider half.
                If CDbl(Text64.Text) > FldLen4 Then
                    If CDbl(Text64.Text) < 3600 Then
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

            ' Forcing BndLin to zero means brand text never adds lines here; TtlLin only receives
            ' its floor of 5.
            BndLin = 0
            'BndLin -> No Use
            TtlLin = TtlLin + BndLin : If TtlLin < 5 Then TtlLin = 5

            ' 30 twips of padding are added to the numeric quantity column; the cost column gets
            ' the same below.
            Text65.Text = g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15 * LENPCNT + 30
            If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)

            Text66.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15 * LENPCNT
            If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)

            ' When TutorStatus is "Y" or "X" the total uses the full QTY. Otherwise it uses QTY
            ' minus TSHQTY.
            If ((TutorStatus = "Y") Or (TutorStatus = "X")) Then
SMPLCHT0:
                If OptDci0.Checked = True Then
                    ' The cost is formatted to the decimals chosen by the OptDci buttons, and TAMT
                    ' adds that rounded value. Example: CST 3.456, QTY 10 and OptDci1 give "3.5",
                    ' adding 35.
                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * Rs1.Fields("QTY").Value
                Else
                    If OptDci1.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * Rs1.Fields("QTY").Value
                    Else
                        If OptDci3.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                            TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * Rs1.Fields("QTY").Value
                        Else
                            If OptDci4.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                                TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * Rs1.Fields("QTY").Value
                            Else
                                Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                                TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * Rs1.Fields("QTY").Value
                            End If
                        End If
                    End If
                End If
            Else
                If OptDci0.Checked = True Then
                    Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15 * LENPCNT + 30
                    TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                Else
                    If OptDci1.Checked = True Then
                        Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT + 30
                        TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                    Else
                        If OptDci3.Checked = True Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT + 30
                            TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        Else
                            If OptDci4.Checked = True Then
                                Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT + 30
                                TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                            Else
                                Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15 * LENPCNT + 30
                                TAMT = TAMT + CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                            End If
                        End If
                    End If
                End If
            End If

            If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)

            ' The amount column is measured from the raw QTY times CST with thousands separators
            ' and two decimals, not from the rounded cost.
            Text68.Text = g.MeasureString(Format(Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value, "#,###,##0.00"), XFont).Width * 15
            If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)

            Text69.Text = g.MeasureString(MDLR, XFont).Width * 15
            If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)


            Rs1.MoveNext()
            GoTo ReadA01Loop
ReadA01End:

            ' The first column holds either the number column or the amount, dealer and "U/Price"
            ' widths together, whichever is wider. The description column comes on top of that.
            If (FldLen8 + FldLen9 + (g.MeasureString("U/Price", XFont).Width * 15)) < FldLen2 Then
                TtlWidth = FldLen2 + FldLen4
            Else
                TtlWidth = FldLen8 + FldLen9 + (g.MeasureString("U/Price", XFont).Width * 15) + FldLen4
            End If

            ' Both branches reserve the same 10773-twip budget. Example: TtlWidth 10000 gives
            ' DifLen 757.
            If Version = "CN" Then
                DifLen = 10773 - TtlWidth - 16
            Else
                DifLen = 10773 - TtlWidth - 16
            End If

            ' Leftover width is split into 7 parts when a two-number option is chosen and 6
            ' otherwise. 757 twips with one number gives Int(757/6) = 126, which ends fitting.
            If DifLen >= 16 Then
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then EaMLen = Int(DifLen / 7) Else EaMLen = Int(DifLen / 6)
                If EaMLen < 20 Then
                    ' With under 20 twips per part the font shrinks. DifLen = 14 stays below 15,
                    ' so another pass runs.
                    FONTSZ = FONTSZ - 0.5
                    DifLen = 14
                Else
                    EaMLen = EaMLen
                End If
            Else
                ' When the columns overflow the budget, the font shrinks by half a point and the
                ' pass is redone. FONTNME turns to "SMALL FONTS" once FONTSZ has reached 8 or
                ' less.
                DifLen = 0
                If FONTSZ <= 8 Then FONTNME = "SMALL FONTS"
                FONTSZ = FONTSZ - 0.5
            End If

            GoTo LenProcess1
        End If
        ' Twips are turned into Excel character widths by dividing by 129.17118. 27.8003 equals
        ' 3591/129.17118, so any column under 3591 twips gets that minimum width. Example: 5000
        ' twips gives 5030/129.17118 ≈ 38.9.
        If ((FldLen8 + FldLen9) + (g.MeasureString("U/Price", XFont).Width * 15)) < FldLen2 Then
            If FldLen2 < 3591 Then FldChr1 = 27.800318925630318 Else FldChr1 = (FldLen2 + 30) / 129.17118
        Else
            If ((FldLen8 + FldLen9) + (g.MeasureString("U/Price", XFont).Width * 15) + 30) < 3591 Then FldChr1 = 27.800318925630318 Else FldChr1 = (FldLen8 + FldLen9 + (g.MeasureString("U/Price", XFont).Width * 15) + 30) / 129.17118
        End If
        If FldLen4 < 3591 Then FldChr2 = 27.800318925630318 Else FldChr2 = (FldLen4 + 30) / 129.17118
        ' Column C always gets the minimum width.
        FldChr3 = 27.800318925630318

        OurNameChk()

        ' Looks up the MFA code in Rs8 to build the header strings used by the title routines.
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(MFA)
        If Rs8.EOF = False Then
            ' English output puts phone and fax in separate parentheses and uses ADD3/ADD4 for a
            ' second line. Other languages put everything on the name line and leave MADDB empty.
            If PrintLang = "EN" Then
                CSTMNAME = Trim(Rs8.Fields("NAME").Value) & Trim(Rs8.Fields("NAME2").Value) & " (TEL:" & Trim(Rs8.Fields("TEL1").Value) & ")"
                MADDA = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                MADDB = Rs8.Fields("ADD3").Value & Trim(Rs8.Fields("ADD4").Value) & " " & "(FAX:" & Trim(Rs8.Fields("FAX1").Value) & ")"
            Else
                CSTMNAME = Trim(Rs8.Fields("NAME").Value) & " TEL:" & Trim(Rs8.Fields("TEL1").Value) & " FAX:" & Trim(Rs8.Fields("FAX1").Value)
                MADDA = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                MADDB = ""
            End If
        Else
            ' With no Rs8 match, the name and first address line become 60 blanks.
            CSTMNAME = Space(60)
            MADDA = Space(60)
            MADDB = ""
        End If
        ' Dir returns "" when the folder is absent, so the PINO folder is created only once.
        If Trim(Dir("C:\EXCEL-ODR\" & PINO, FileAttribute.Directory)) = "" Then MkDir("C:\EXCEL-ODR\" & PINO)

        Rs1.Requery()
        Rs1.Index = "FCTY"
        Rs1.Seek(MFA)
        ' When MFA has no rows, no workbook is created and nothing is saved.
        If Not Rs1.EOF Then
            If ExcelVer > 10 Then
                ' The previous output file is deleted so SaveAs at the end can write the same name
                ' again.
                If Trim(Dir("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLSX", FileAttribute.Normal)) <> "" Then Kill("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLSX")
            Else
                If Trim(Dir("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLS", FileAttribute.Normal)) <> "" Then Kill("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLS")
            End If
            QtyAll0 = "Y"
            If Version = "CN" Then
                ' PAGEHIGH is the usable page height in row-height points. PAGEREST counts down
                ' from it as rows are written.
                PAGEHIGH = 734.855
            Else
                PAGEHIGH = 805
            End If
            LINH = 16.5
            PAGEREST = PAGEHIGH
            SignHeight = 0

            ' The Finally block closes any Excel instance still held in oXL without saving, so a
            ' failure or an early stop does not leave Excel running.
            Try
            'CREAT NEW BOOK OF EXCEL------------
            oXL = New Excel.Application
            oBook = oXL.Workbooks.Add
            oSheet = oBook.Worksheets(1)
            oXL.Windows.Application.ActiveWindow.DisplayGridlines = False
            ' Apply the widths calculated during fitting to columns A to C.
            oSheet.Range("A1").ColumnWidth = FldChr1
            oSheet.Range("B1").ColumnWidth = FldChr2
            oSheet.Range("C1").ColumnWidth = FldChr3

            If FSTPRT <> "STOP" Then
                ' RowTrn is the last sheet row written, and Rect = 1 means nothing has been
                ' printed yet. DD is the progress counter for the caption, and Pag is the current
                ' page number.
                RowTrn = 0
                Rect = 1
                DD = 1
                Pag = 1
                X = 1
                Rs1.Requery()
                Rs1.Index = "FCTY"
                Rs1.Seek(MFA)
ReadA02Loop:
                ' Each row starts at one line. Extra description lines and the floor of 5 are
                ' added below.
                TtlLin = 1
                If Rs1.EOF = True Then GoTo ReadA02End
                If Rs1.Fields("FCTY").Value = MFA Then
                    If ExcelVer < 10 Then
                        Me.Text = "轉換工廠  " & MFA & "到 " & "C:\EXCEL-ODR\" & PINO & " 的目錄" & " -- 共有  " & Rs1.RecordCount & "  筆資料 !!   目前轉到第   " & DD & "  筆 !! 檔名: " & MFA & ".XLS"
                    Else
                        Me.Text = "轉換工廠  " & MFA & "到 " & "C:\EXCEL-ODR\" & PINO & " 的目錄" & " -- 共有  " & Rs1.RecordCount & "  筆資料 !!   目前轉到第   " & DD & "  筆 !! 檔名: " & MFA & ".XLSX"
                    End If
                    ' Same quantity rule as the cost total; rows whose effective quantity is zero
                    ' or less are skipped without output.
                    If ((TutorStatus = "Y") Or (TutorStatus = "X")) Then TutorQty = Rs1.Fields("QTY").Value Else TutorQty = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                    If TutorQty > 0 Then
                        MON = Rs1.Fields("OURNBR").Value
                        ' Counts description fields 2 to 10 that are non-blank, one extra line
                        ' each; the first description shares the base line.
                        For Y = 1 To 10
                            If OptDes1.Checked = True Then DESVAR1 = "DESP" & Format(Y, "##") Else DESVAR1 = "DES" & Format(Y, "##")
                            If Y > 1 Then
                                If (IsDBNull(Rs1.Fields(DESVAR1)) = False) And (Trim(Rs1.Fields(DESVAR1).Value) <> "") Then
                                    TtlLin = TtlLin + 1
                                End If
                            End If
                        Next
                        ' Brand text counts as one line if narrower than FldLen4 and two
                        ' otherwise, but BndLin is reset to zero further down.
                        If OptBnd1.Checked = True Then
                            If IsDBNull(Rs1.Fields("BRAND").Value) = False Then Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value) & Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 Else Text64.Text = 0
                            If IsDBNull(Rs1.Fields("BRAND").Value) = False Then Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15 Else Text610.Text = 0
                            If IsDBNull(Rs1.Fields("BRAND").Value) = False Then Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 Else Text611.Text = 0
                            If CDbl(Text64.Text) > 0 Then
                                If CDbl(Text64.Text) < FldLen4 Then
                                    BndLin = 1
                                Else
                                    BndLin = 2
                                End If
                            End If
                        Else
                            BndLin = 0
                        End If
                        TtlLin = TtlLin + BndLin

                        ' BarLin is 1 only when BARCODENBR is non-null and non-blank.
                        If IsDBNull(Rs1.Fields("BARCODENBR").Value) = False Then
                            If Trim(Rs1.Fields("BARCODENBR").Value) <> "" Then
                                BarLin = 1
                            Else
                                BarLin = 0
                            End If
                        Else
                            BarLin = 0
                        End If

                        'BndLin -> No Use
                        BndLin = 0
                        TtlLin = TtlLin + BndLin
                        ' Every row reserves at least five lines of height.
                        If TtlLin < 5 Then TtlLin = 5
                        ' The first printed row also gets the title (MTIT "0" on page 1, "1" on
                        ' later pages) and the column header. After that MTIT stays "1".
                        If Rect = 1 Then
                            If Pag = 1 Then
                                MTIT = "0"
                                If PrintLang = "EN" Then PicEngTitle() Else PicChtTitle()
                            Else
                                MTIT = "1"
                                If PrintLang = "EN" Then PicEngTitle() Else PicChtTitle()
                            End If
                            If PrintLang = "EN" Then PictureExcelTleEng() Else PictureExcelTleCht()
                            MTIT = "1"
                            PictureFldExcel()
                            Rect = Rect + 1
                            Rs1.MoveNext()
                            DD = DD + 1
                        Else
                            ' The row is written on the current page only if it fits with 2.5
                            ' lines of slack. Example: TtlLin 5 needs 15.2851 × 7.5 ≈ 114.6
                            ' points.
                            If PAGEREST >= 15.2851 * (TtlLin + 2.5) Then
                                PictureFldExcel()
                            Else
                                ' Otherwise the rest of the page is filled with one merged footer
                                ' row showing the page number. A negative remainder is clamped to
                                ' zero first.
                                If PAGEREST < 0 Then PAGEREST = 0
                                RowTrn = RowTrn + 1
                                Range1 = "A" & RowTrn
                                Range2 = "C" & RowTrn
                                oXL.Range(Range1, Range2).Merge()
                                oXL.Range(Range1).HorizontalAlignment = 4
                                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                                oXL.Range(Range1).Font.Size = 10
                                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                                ' The footer's height takes up the leftover space, so the next
                                ' title starts at the top of a new page.
                                oXL.Range(Range1).RowHeight = 15.2851 + PAGEREST
                                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                                Pag = Pag + 1
                                ' SignHeight adds up the heights of the finished pages; PAGEREST
                                ' starts again at a full page.
                                SignHeight = SignHeight + PAGEHIGH
                                PAGEREST = PAGEHIGH
                                MTIT = "1"
                                If PrintLang = "EN" Then PicEngTitle() Else PicChtTitle()
                                ' PAGTRN = "Y" is set before the repeated title and header are
                                ' written for the new page.
                                PAGTRN = "Y"
                                If PrintLang = "EN" Then PictureExcelTleEng() Else PictureExcelTleCht()
                                PictureFldExcel()
                                Rect = Rect + 1
                            End If
                            Rs1.MoveNext()
                            DD = DD + 1
                        End If
                    Else
                        Rs1.MoveNext()
                        DD = DD + 1
                    End If
                    GoTo ReadA02Loop
                Else
                    ' The first row with another FCTY ends the block; the cursor moves to EOF and
                    ' falls into the closing step.
                    Rs1.MoveLast()
                    Rs1.MoveNext()
                    DD = 1
ReadA02End:
                    ' This branch is entered only with FSTPRT not "STOP", so this test is true
                    ' only if a routine called in the loop set it. The form is then restored and
                    ' closed without saving, and Finally quits Excel.
                    If FSTPRT = "STOP" Then
                        Me.Top = 0
                        Me.Left = 0
                        Me.Height = ScrRate * 6900
                        Me.Width = ScrRate2 * 9600
                        Me.Close()
                        My.Forms.EXPALL.Show()
                    Else
                        ' The closing section is written, then the sheet is set to A4 with margins
                        ' in points and centred across the page.
                        If PrintLang = "EN" Then OdrP2ForPictureEng() Else OdrP2ForPictureCht()

                        Me.Text = "EXCEL 現正與印表機溝通 !!   "
                        oSheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
                        oSheet.DisplayPageBreaks = True
                        oSheet.PageSetup.LeftMargin = 28.0
                        oSheet.PageSetup.RightMargin = 1.0
                        oSheet.PageSetup.TopMargin = 28.8
                        oSheet.PageSetup.BottomMargin = 23.2
                        oSheet.PageSetup.CenterHorizontally = True
                        ' Excel versions above 10 save as .XLSX and others as .XLS, matching the
                        ' file deleted before the run.
                        If ExcelVer > 10 Then
                            oSheet.SaveAs("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLSX")
                        Else
                            oSheet.SaveAs("C:\EXCEL-ODR\" & PINO & "\" & MFA & ".XLS")
                        End If
                        oBook.Close()
                        oXL.Quit()
                        ' Clearing oXL after Quit makes the Finally block skip a second close.
                        oXL = Nothing 'UNLOAD THE EXCEL

                    End If
                End If
            Else
                ' Reached when FSTPRT was already "STOP" on entry: the form is restored to its
                ' normal size and the new workbook is discarded by Finally.
                FSTPRT = "STOP"
                Me.Top = 0
                Me.Left = 0
                Me.Height = ScrRate * 6900
                Me.Width = ScrRate2 * 9600
            End If
            Finally
                ' Closes the book without saving and quits Excel whenever the normal save path did
                ' not already release it.
                If oXL IsNot Nothing Then
                    oBook.Close(False)
                    oXL.Quit()
                    oXL = Nothing 'UNLOAD THE EXCEL
                End If
            End Try
        End If
    End Sub

End Class
