' Prints payment notices, one run of pages per supplier, for the Rs5 rows whose CHOS1 is "*". It
' walks Rs5 in CODE index order, so each supplier's chosen rows are handled together. For each
' chosen row it reads the supplier's name, phone, fax and address from Rs8 and turns the row's
' amounts into strings that stay blank when the amount is zero. It then draws a framed block of
' order, invoice or shipment figures with the Printer object, tracking the pen with CY and the
' space left with PAGEREST, while the shared flags TAXP and TXJN pick the block layout. A row
' continues its run only when its PAIDMRK is "J" and the next row is chosen with the same CODE;
' the last row of a run adds a cheque table and signature line (unless TAXP is "Y") and starts a
' fresh page with the page counters reset. When at least one row was chosen the print job is
' ended, and in every case the recordsets and connections are closed, the form closes and EXPALL
' is enabled and shown again.
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs two passes over Rs5 in CODE index order. The first pass only checks whether any row has
    ''' CHOS1 "*". The printing pass keeps the cursor on each row except during a one-row
    ''' look-ahead, and that look-ahead decides whether the row continues its supplier's run or ends
    ''' it. Cursor, page and text state live in fields declared outside this method (CY, PAGEREST,
    ''' Rect, Pag, MFA and the M* strings), so each drawing step depends on the values the steps
    ''' before it leave behind.
    ''' </summary>
    Public Sub AmtPayPrt()
        OurNameChk()
        Dim DBEPAY As Double
        Dim MBAT As String
        Dim CHOSMRK As String = "N"
        ' Per-row display strings, rebuilt from the current Rs5 row before each block is drawn.
        ' The names do not follow the fields. OTIN and OTOU hold the OTINA and OTINB fields and
        ' print in the right-hand amount column beside MINRA and MINRB. OTINA and OTINB hold the
        ' OTOUTA and OUOUTB fields and print in the middle amount column beside MOURA and MOURB.
        Dim MCHKAM1, MCHKAM2, MSHA, MPPA, MDA, MDT, OTIN, OTOU, OTINA, OTINB, MNETA, MTAXA, MTAX As String

        ' The first pass only decides whether a print job is opened, stopping at the first row
        ' with CHOS1 "*". If none is found, CHOSMRK stays "N", nothing is printed and Rs8 and
        ' Conn8 are not closed here. The closing of the other recordsets, the message and the form
        ' close at the end still run.
        Rs5.Requery()
        Rs5.Index = "CODE"
        Rs5.MoveFirst()
        OFA = Rs5.Fields("CODE").Value
        While Not Rs5.EOF
            ' The test is an exact match on "*"; any other value, blanks included, leaves the row
            ' out of the print run.
            If Rs5.Fields("CHOS1").Value = "*" Then
                CHOSMRK = "Y"
                Exit While
            End If
            Rs5.MoveNext()
        End While

        ' Layout state for the job: CY is the vertical pen position and PAGEREST the room left on
        ' the page. Every step below moves both by the same amount, and every reset sets both back
        ' together, so PAGEREST = 14423 − (CY − 400) holds throughout. Example: after the supplier
        ' header on a fresh page, CY is 1385 and PAGEREST is 13438.
        If CHOSMRK = "Y" Then
            PAGEHIGH = 14423
            PAGEREST = PAGEHIGH
            CX = 400
            CY = 400
            NPSHA = 0 : NPPAY = 0 : NDNT = 0 : NDNTA = 0 : DBEPAY = 0 : NINAA = 0 : NINAB = 0 : NOUAA = 0 : NOUAB = 0
            NINVNEA = 0 : NINVTXA = 0 : TBEPAY = 0 : GBEPAY = 0
            Dim NextPAYMARK As String
            Dim FirstMFA As String
            ' FirstMFA is "" until the first chosen row of a run is met and "Y" after that; the
            ' end-of-run reset sets it back to "". NextPAYMARK keeps its value between loop passes
            ' because it is declared outside the While, but every chosen row assigns it before it
            ' is read.
            FirstMFA = ""
            ' Pag is the page number printed in the continuation footer and restarts at 1 for each
            ' run. Rect = 1 means the supplier header has not yet been printed on the current
            ' page; printing the header moves it to 2.
            Pag = 1
            Rect = 1
            ' The first pass left the cursor wherever it stopped, so the recordset is read again
            ' and placed on the first row in CODE order before printing starts.
            Rs5.Requery()
            Rs5.Index = "CODE"
            Rs5.MoveFirst()
            OFA = Rs5.Fields("CODE").Value
            While Not Rs5.EOF
                ' ODACREC keeps the current row's bookmark so that, after the look-ahead and the
                ' Rs8 lookup, the code can return to exactly this row with the bookmark restore
                ' further down.
                ODACREC = Rs5.Bookmark
                If Rs5.Fields("CHOS1").Value = "*" Then
                    MFA = Rs5.Fields("CODE").Value
                    ' Only PAIDMRK "J" lets a row continue into the next one. Any other value
                    ' makes this row the last of its run, so it gets the cheque table and ends its
                    ' page. Example: two chosen rows with the same CODE, the first with PAIDMRK
                    ' blank, print as two separate runs, each with its own header, cheque table
                    ' and page break.
                    If Rs5.Fields("PAIDMRK").Value = "J" Then
                        ' This look-ahead sets NextPAYMARK to N when the next row is chosen and
                        ' has the same CODE. It sets Y when this row is the last of the
                        ' recordset or the next row belongs to another supplier or is not chosen.
                        Rs5.MoveNext()
                        ' Past the last row there is nothing to compare, so this row closes the
                        ' run. No MovePrevious is done in this branch; the bookmark restore below
                        ' is what puts the cursor back on the current row.
                        If (Rs5.EOF) Then
                            NextPAYMARK = "Y"
                            If FirstMFA = "" Then
                                FirstMFA = "Y"
                            End If
                        Else

                            ' The match relies on the CODE index keeping one supplier's rows
                            ' next to each other. Only CODE and CHOS1 are compared here; the
                            ' next row's PAIDMRK is not looked at.
                            If Rs5.Fields("CODE").Value = MFA AndAlso Rs5.Fields("CHOS1").Value = "*" Then
                                NextPAYMARK = "N"
                                If FirstMFA = "" Then
                                    FirstMFA = "Y"
                                End If
                            Else
                                NextPAYMARK = "Y"
                                If FirstMFA = "" Then
                                    FirstMFA = "Y"
                                End If
                            End If
                            ' Steps back to the row being printed. The bookmark restore below
                            ' repeats this positioning for every branch.
                            Rs5.MovePrevious()
                        End If
                    Else
                        NextPAYMARK = "Y"
                        If FirstMFA = "" Then
                            FirstMFA = "Y"
                        End If
                    End If

                    ' Every branch above turns an empty FirstMFA into "Y", and it only goes back
                    ' to "" after a run ends. This test therefore passes for each chosen row, and
                    ' Rs8 is re-queried and searched once per row, not once per supplier.
                    If FirstMFA = "Y" Then
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        ' Seek looks MFA up through the CODE index named on the line before it.
                        Rs8.Seek(MFA)
                        ' When the seek leaves Rs8 at EOF, the six supplier strings are blanked.
                        ' The header then still prints its labels with no name, phone, fax or
                        ' address, instead of keeping the previous supplier's values.
                        If Not Rs8.EOF() Then
                            MCODE = Rs8.Fields("NAME").Value
                            ' Both address lines are trimmed and joined with no separator, so ADD1
                            ' "X " and ADD2 " Y" print as "XY" on the single address line.
                            MAD = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                            MFX = Rs8.Fields("FAX1").Value
                            MTL = Rs8.Fields("TEL1").Value
                            SNAME = Rs8.Fields("SNME").Value
                            MAILC = Rs8.Fields("MAILCODE").Value
                        Else
                            MCODE = ""
                            MAD = ""
                            MFX = ""
                            MTL = ""
                            SNAME = ""
                            MAILC = ""
                        End If
                    End If

                    ' Returns Rs5 to the row saved in ODACREC. The field reads that follow and the
                    ' MoveNext at the bottom of the loop both start from this row.
                    Rs5.Bookmark = ODACREC
                    ' NextPAYMARK "N" means the next row continues this supplier's run, so only
                    ' this row's own block is drawn, with no cheque table and no page change. "Y"
                    ' goes to the run-ending branch further down.
                    If NextPAYMARK <> "Y" Then
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKODR").Value
                        ' Amounts print as text, and zero prints as blank: 1234567.89 becomes
                        ' "1,234,567.9" (rounded to one decimal, with thousands separators), while
                        ' 0 gives "". Every amount below uses the same pattern in its own copy, so
                        ' changing the number of decimals means changing each copy.
                        If Rs5.Fields("PSHAMT").Value <> 0 Then
                            MSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else
                            MSHA = ""
                        End If
                        If Rs5.Fields("PPAIDAMT").Value <> 0 Then
                            MPPA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            MPPA = ""
                        End If
                        ' The discount rate keeps two decimals and gains a percent sign: 5 gives
                        ' "5.00%" and 12.5 gives "12.50%". It is shown only inside MDT.
                        If Rs5.Fields("DSCNT").Value <> 0 Then
                            MDA = Format(Rs5.Fields("DSCNT").Value, "#0.00") & "%"
                        Else
                            MDA = ""
                        End If
                        ' MDT embeds MDA, so DSCNT 5 and PDCNTAMT 100 give " 折扣[5.00%]: 100.0".
                        ' With DSCNT 0 the brackets stay empty: " 折扣[]: 100.0". When PDCNTAMT is
                        ' zero the whole text is blank, whatever the rate.
                        If Rs5.Fields("PDCNTAMT").Value <> 0 Then
                            MDT = " 折扣[" & MDA & "]: " & Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else
                            MDT = ""
                        End If
                        ' MBAT carries its own label and leading spaces. It prints after the tax
                        ' figures, in the column starting at 6871 of the non-TAXP layout; a zero
                        ' ADVUSED leaves that spot empty.
                        If Rs5.Fields("ADVUSED").Value <> 0 Then
                            MBAT = "     預付貨款: " & Format(Rs5.Fields("ADVUSED").Value, "###,###,##0.0")
                        Else
                            MBAT = ""
                        End If

                        ' Remarks made only of spaces count as empty, but a non-blank remark is
                        ' used untrimmed. A padded value such as "ab  " therefore prints as "ab
                        ' :".
                        If Trim(Rs5.Fields("INARMK").Value) <> "" Then
                            MINRA = (Rs5.Fields("INARMK").Value) & ":"
                        Else
                            MINRA = ""
                        End If
                        If Trim(Rs5.Fields("INBRMK").Value) <> "" Then
                            MINRB = (Rs5.Fields("INBRMK").Value) & ":"
                        Else
                            MINRB = ""
                        End If
                        If Rs5.Fields("OTINA").Value <> 0 Then
                            OTIN = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            OTIN = ""
                        End If
                        If Rs5.Fields("OTINB").Value <> 0 Then
                            OTOU = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            OTOU = ""
                        End If
                        If Trim(Rs5.Fields("OUTARMK").Value) <> "" Then
                            MOURA = (Rs5.Fields("OUTARMK").Value) & ":"
                        Else
                            MOURA = ""
                        End If
                        If Trim(Rs5.Fields("OUTBRMK").Value) <> "" Then
                            MOURB = (Rs5.Fields("OUTBRMK").Value) & ":"
                        Else
                            MOURB = ""
                        End If
                        If Rs5.Fields("OTOUTA").Value <> 0 Then
                            OTINA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            OTINA = ""
                        End If
                        If Rs5.Fields("OUOUTB").Value <> 0 Then
                            OTINB = Format(Rs5.Fields("OUOUTB").Value, "###,###,##0.0")
                        Else
                            OTINB = ""
                        End If
                        If Rs5.Fields("UNNETAMT").Value <> 0 Then
                            MNETA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else
                            MNETA = ""
                        End If
                        ' The invoice number is copied as it is, with no blanking, and appears
                        ' only in the TAXP = "Y" layout.
                        MINVNB = Rs5.Fields("UNIVNBR").Value
                        If Rs5.Fields("UNTAXAMT").Value <> 0 Then
                            MTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            MTAXA = ""
                        End If
                        ' Tax rate: 5 gives "5.00%" and 0 gives "". In the empty case the label
                        ' prints as "應稅[]: ".
                        If Rs5.Fields("UNPCNT").Value <> 0 Then
                            MTAX = Format(Rs5.Fields("UNPCNT").Value, "##0.00") & "%"
                        Else
                            MTAX = ""
                        End If

                        ' Supplier header, drawn once per page. On a fresh page CY goes from 400
                        ' to 805 after the code line (275 + 30 + 100), to 1080 after the name line
                        ' and to 1385 after the address line, leaving PAGEREST at 14423 − 985 =
                        ' 13438. Setting Rect to 2 at the end keeps later rows on this page from
                        ' repeating it.
                        If Rect = 1 Then
                            MTIT = "0"
                            LINH = 275
                            ' The Printer font changes here, but every right alignment below is
                            ' worked out with g.MeasureString and XFont, not with the Printer
                            ' font. Text lines up only as far as XFont measures like the font
                            ' actually printed.
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY + 30
                            ' The supplier code is printed 30 units below CY. The step that
                            ' follows adds 30 + 100 on top of LINH, which leaves extra space
                            ' between the code and the name line.
                            Printer.Print(MFA)
                            PAGEREST = PAGEREST - LINH - 30 - 100
                            CY = CY + LINH + 30 + 100
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.Print("")

                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.Print("受款廠商 : " & MCODE & " TEL: " & MTL & " FAX: " & MFX)
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            ' The address starts where the text after "受款廠商 : " starts, so it sits
                            ' under the supplier name: at 567 plus the label's measured width
                            ' times 15.
                            Printer.CurrentX = 567 + g.MeasureString("受款廠商 : ", XFont).Width * 15
                            Printer.CurrentY = CY
                            Printer.Print(MAD)
                            PAGEREST = PAGEREST - LINH - 30
                            CY = CY + LINH + 30
                            Rect = Rect + 1
                        End If

                        ' A block starts on this page only when at least five rows (5 × 275 =
                        ' 1375) remain. Otherwise the Else branch ends the page and draws the
                        ' block on a new one.
                        If PAGEREST >= (LINH * 5) Then
                            Printer.DrawWidth = 4
                            ' Grid of the detail block: thick outer borders at 567 and 10773, thin
                            ' dividers at 2771 and 6769. This gives a label column from 567, a
                            ' value column right-aligned to 6669 and a third column starting at
                            ' 6871. Each row draws its own vertical segments from CY to CY + LINH.
                            Printer.Line(567, CY, 10773, CY)  '標題上橫線 條文橫線
                            Printer.Line(567, CY, 567, CY + LINH) ' 左邊縱線
                            Printer.Line(10773, CY, 10773, CY + LINH) ' 右邊縱線

                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)  '第四行
                            Printer.Line(6769, CY, 6769, CY + LINH)

                            ' TAXP "Y" prints the invoice layout: one row with net amount and
                            ' invoice number, then one row with order number, tax rate and tax
                            ' amount, 20 + 2 × 275 = 570 in all. This layout draws no bottom rule
                            ' and adds no gap row, so on the same page the next block's top rule
                            ' lands right on its lower edge.
                            If Trim(TAXP) = "Y" Then
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                ' Right alignment subtracts the text's measured width times 15
                                ' from the column's right edge. With a measured width of 70 the
                                ' label starts at 5373 − 1050 = 4323. The factor 15 equals 1440 /
                                ' 96, the number of twips per pixel at 96 dpi.
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MNETA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MNETA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " & MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)  ' 左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)   ' 右邊縱線

                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)   ' 第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)
                                ' The tax label is measured as its three pieces and the widths are
                                ' added, which right-aligns the joined text "應稅[" & MTAX & "]: "
                                ' at 5373.
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MTAX, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" & MTAX & "]: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MTAXA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MTAXA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            Else
                                ' Non-TAXP layout, five rows after a 20-unit top pad: shipment
                                ' amount with discount, the tax row, the 出貨掛單 row, the PKBT row,
                                ' then a bottom rule and one empty row. That is 20 + 5 × 275 =
                                ' 1395 in all.
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MSHA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MSHA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(MDT)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                ' TXJN picks the tax row. When it is not "Y", the row shows the
                                ' rate, the tax amount and MBAT. When it is "Y", it shows the
                                ' fixed texts "應        稅: " and "分 開 付" in place of MTAX and
                                ' MTAXA, still followed by MBAT.
                                If Trim(TXJN) <> "Y" Then
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)    '左邊縱線
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                                    Printer.Line(6769, CY, 6769, CY + LINH)

                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MTAX, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" & MTAX & "]: ")
                                    Printer.CurrentX = 6669 - g.MeasureString(MTAXA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MTAXA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MBAT)

                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)    '左邊縱線
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                                    Printer.Line(6769, CY, 6769, CY + LINH)

                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    ' The fixed label right-aligns to 5373 and "分 開 付" to 6669,
                                    ' the same spots where the rate label and MTAXA go in the
                                    ' other variant, so the row keeps the same shape.
                                    Printer.CurrentX = 5373 - g.MeasureString("應        稅: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應        稅: ")
                                    Printer.CurrentX = 6669 - g.MeasureString("分 開 付", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("分 開 付")
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MBAT)

                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)    '左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                ' Remarks A row: the OUTARMK remark and the OTOUTA amount (MOURA,
                                ' OTINA) right-align to 5373 and 6669. The INARMK remark and the
                                ' OTINA amount (MINRA, OTIN) right-align to 9371 and 10673.
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)
                                Printer.CurrentX = 6669 - g.MeasureString(OTINA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINA)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)
                                Printer.CurrentX = 10673 - g.MeasureString(OTIN, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTIN)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH) ' 左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)  ' 右邊縱線

                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)  ' 第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                ' Remarks B row: PKBT (from PKODR) goes in the first column,
                                ' OUTBRMK and OUOUTB in the middle pair, and INBRMK and OTINB in
                                ' the right pair, using the same right edges as the row above.
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)

                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)

                                Printer.CurrentX = 6669 - g.MeasureString(OTINB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINB)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)
                                Printer.CurrentX = 10673 - g.MeasureString(OTOU, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTOU)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.DrawWidth = 4
                                ' The rule closes the block at the bottom of the PKBT row. The
                                ' extra LINH after it leaves one empty 275-unit row before the
                                ' next block's top rule.
                                Printer.Line(567, CY, 10773, CY)  '標題下橫線 條文橫線
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If

                        Else
                            ' Page break: the footer prints wherever the last Print left the text
                            ' position, since CurrentX and CurrentY are not set first. The footer
                            ' shows the page being ended, so the first page of a run reads "PAGE:
                            ' 1". After NewPage the pen and PAGEREST go back to their top values.
                            Printer.Print("PAGE: " & Pag & "  ------接  下  頁------")
                            Rect = 1
                            Pag = Pag + 1
                            Printer.NewPage()
                            CX = 400
                            CY = 400
                            PAGEREST = PAGEHIGH

                            ' Rect was set to 1 just above, so the supplier header is always
                            ' repeated at the top of a continuation page.
                            If Rect = 1 Then
                                MTIT = "0"
                                LINH = 275
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 12
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY + 30
                                Printer.Print(MFA)
                                PAGEREST = PAGEREST - LINH - 30 - 100
                                CY = CY + LINH + 30 + 100
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 12
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY
                                Printer.Print("")

                                Printer.FontName = "標楷體"
                                Printer.FontSize = 11
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY
                                Printer.Print("受款廠商 : " & MCODE & " TEL: " & MTL & " FAX: " & MFX)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.FontName = "標楷體"
                                Printer.FontSize = 11
                                Printer.FontBold = False
                                Printer.CurrentX = 567 + g.MeasureString("受款廠商 : ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MAD)
                                PAGEREST = PAGEREST - LINH - 30
                                CY = CY + LINH + 30
                                Rect = Rect + 1
                            End If

                            ' The row that did not fit is drawn here without a second fit check. A
                            ' fresh page with its header leaves 13438, well above either layout's
                            ' height.
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 10773, CY)  '標題橫線 條文橫線
                            Printer.Line(567, CY, 567, CY + LINH)  '左邊縱線
                            Printer.Line(10773, CY, 10773, CY + LINH)  ' 右邊縱線

                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                            Printer.Line(6769, CY, 6769, CY + LINH)

                            ' This copy of the block layout is written out separately from the one
                            ' above, as are the two copies in the run-ending branch. Any change to
                            ' column positions, labels or row heights must be made in all four
                            ' places to keep the pages alike.
                            If Trim(TAXP) = "Y" Then
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MNETA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MNETA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " & MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)  ' 左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)   ' 右邊縱線

                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)   ' 第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MTAX, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" & MTAX & "]: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MTAXA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MTAXA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            Else
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MSHA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MSHA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(MDT)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                If Trim(TXJN) <> "Y" Then
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)    '左邊縱線
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                                    Printer.Line(6769, CY, 6769, CY + LINH)
                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MTAX, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" & MTAX & "]: ")
                                    Printer.CurrentX = 6669 - g.MeasureString(MTAXA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MTAXA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MBAT)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)    '左邊縱線
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                                    Printer.Line(6769, CY, 6769, CY + LINH)

                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應        稅: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應        稅: ")
                                    Printer.CurrentX = 6669 - g.MeasureString("分 開 付", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("分 開 付")
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MBAT)

                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH) ' 左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)  ' 右邊縱線
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)  '第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)

                                Printer.CurrentX = 6669 - g.MeasureString(OTINA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINA)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)

                                Printer.CurrentX = 10673 - g.MeasureString(OTIN, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTIN)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH) ' 左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)  ' 右邊縱線

                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)  ' 第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)

                                Printer.CurrentX = 6669 - g.MeasureString(OTINB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINB)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)

                                Printer.CurrentX = 10673 - g.MeasureString(OTOU, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTOU)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 10773, CY)  '標題下橫線 條文橫線
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If
                        End If

                    Else
                        ' Run-ending row: besides the block fields it reads two cheque slots of
                        ' number, amount, bank and account. Cheque numbers, banks and accounts are
                        ' copied as they are; only the two amounts are formatted and blanked when
                        ' zero.
                        MCHKN = Rs5.Fields("CHKNBR").Value
                        If Rs5.Fields("CHKAMT").Value <> 0 Then
                            MCHKAM1 = Format(Rs5.Fields("CHKAMT").Value, "###,###,##0.0")
                        Else
                            MCHKAM1 = ""
                        End If
                        MCHKB = Rs5.Fields("CHKBNK").Value
                        MCHKC = Rs5.Fields("CHKACNT").Value
                        MCHKN2 = Rs5.Fields("CHKNB2").Value
                        If Rs5.Fields("CHKAM2").Value <> 0 Then
                            MCHKAM2 = Format(Rs5.Fields("CHKAM2").Value, "###,###,##0.0")
                        Else
                            MCHKAM2 = ""
                        End If
                        MCHKB2 = Rs5.Fields("CHKBN2").Value
                        MCHKC2 = Rs5.Fields("CHKACN2").Value
                        ' The remaining fields are formatted exactly as in the continuing-row
                        ' branch, with the same zero-to-blank and remark-colon rules.
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKODR").Value

                        If Rs5.Fields("PSHAMT").Value <> 0 Then
                            MSHA = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else
                            MSHA = ""
                        End If
                        If Rs5.Fields("PPAIDAMT").Value <> 0 Then
                            MPPA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            MPPA = ""
                        End If
                        If Rs5.Fields("DSCNT").Value <> 0 Then
                            MDA = Format(Rs5.Fields("DSCNT").Value, "#0.00") & "%"
                        Else
                            MDA = ""
                        End If
                        If Rs5.Fields("PDCNTAMT").Value <> 0 Then
                            MDT = " 折扣[" & MDA & "]: " & Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else
                            MDT = ""
                        End If
                        If Rs5.Fields("ADVUSED").Value <> 0 Then
                            MBAT = "     預付貨款: " & Format(Rs5.Fields("ADVUSED").Value, "###,###,##0.0")
                        Else
                            MBAT = ""
                        End If

                        If Trim(Rs5.Fields("INARMK").Value) <> "" Then
                            MINRA = (Rs5.Fields("INARMK").Value) & ":"
                        Else
                            MINRA = ""
                        End If
                        If Trim(Rs5.Fields("INBRMK").Value) <> "" Then
                            MINRB = (Rs5.Fields("INBRMK").Value) & ":"
                        Else
                            MINRB = ""
                        End If
                        If Rs5.Fields("OTINA").Value <> 0 Then
                            OTIN = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            OTIN = ""
                        End If
                        If Rs5.Fields("OTINB").Value <> 0 Then
                            OTOU = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            OTOU = ""
                        End If
                        If Trim(Rs5.Fields("OUTARMK").Value) <> "" Then
                            MOURA = (Rs5.Fields("OUTARMK").Value) & ":"
                        Else
                            MOURA = ""
                        End If
                        If Trim(Rs5.Fields("OUTBRMK").Value) <> "" Then
                            MOURB = (Rs5.Fields("OUTBRMK").Value) & ":"
                        Else
                            MOURB = ""
                        End If
                        If Rs5.Fields("OTOUTA").Value <> 0 Then
                            OTINA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            OTINA = ""
                        End If
                        If Rs5.Fields("OUOUTB").Value <> 0 Then
                            OTINB = Format(Rs5.Fields("OUOUTB").Value, "###,###,##0.0")
                        Else
                            OTINB = ""
                        End If
                        If Rs5.Fields("UNNETAMT").Value <> 0 Then
                            MNETA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else
                            MNETA = ""
                        End If
                        MINVNB = Rs5.Fields("UNIVNBR").Value
                        If Rs5.Fields("UNTAXAMT").Value <> 0 Then
                            MTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            MTAXA = ""
                        End If
                        If Rs5.Fields("UNPCNT").Value <> 0 Then
                            MTAX = Format(Rs5.Fields("UNPCNT").Value, "##0.00") & "%"
                        Else
                            MTAX = ""
                        End If

                        ' A run of a single row prints its header here, since no earlier row of
                        ' the run has set Rect to 2 on this page.
                        If Rect = 1 Then
                            MTIT = "0"
                            LINH = 275
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY + 30
                            Printer.Print(MFA)
                            PAGEREST = PAGEREST - LINH - 30 - 100
                            CY = CY + LINH + 30 + 100
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.Print("")

                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.Print("受款廠商 : " & MCODE & " TEL: " & MTL & " FAX: " & MFX)
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            Printer.CurrentX = 567 + g.MeasureString("受款廠商 : ", XFont).Width * 15
                            Printer.CurrentY = CY
                            Printer.Print(MAD)
                            PAGEREST = PAGEREST - LINH - 30
                            CY = CY + LINH + 30
                            Rect = Rect + 1
                        End If

                        ' This is the five-row check used for the other rows, plus the ten rows
                        ' of the cheque table and signature line when they follow.
                        If PAGEREST >= (LINH * 5) + If(Trim(TAXP) = "Y", 0, LINH * 10) Then

                            ' With LINH at 275, a non-TAXP run end needs 1375 + 2750 = 4125 left
                            ' and a TAXP one needs 1375. If the cheque table will not fit, the
                            ' whole block moves to a new page with it, so a block and its cheque
                            ' table always print on the same page.
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 10773, CY)  '標題橫線 條文橫線
                            Printer.Line(567, CY, 567, CY + LINH) ' 左邊縱線
                            Printer.Line(10773, CY, 10773, CY + LINH) ' 右邊縱線

                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                            Printer.Line(6769, CY, 6769, CY + LINH)
                            If Trim(TAXP) = "Y" Then
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MNETA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MNETA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " & MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)  ' 左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)   ' 右邊縱線

                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)   ' 第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MTAX, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" & MTAX & "]: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MTAXA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MTAXA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            Else
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MSHA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MSHA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(MDT)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                If Trim(TXJN) <> "Y" Then
                                    Printer.DrawWidth = 4                    '左邊縱線
                                    Printer.Line(567, CY, 567, CY + LINH)
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)  '第四行
                                    Printer.Line(6769, CY, 6769, CY + LINH)

                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MTAX, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" & MTAX & "]: ")

                                    Printer.CurrentX = 6669 - g.MeasureString(MTAXA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MTAXA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MBAT)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)    '左邊縱線
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                                    Printer.Line(6769, CY, 6769, CY + LINH)

                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應        稅: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應        稅: ")
                                    Printer.CurrentX = 6669 - g.MeasureString("分 開 付", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("分 開 付")
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MBAT)

                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)    '左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)

                                Printer.CurrentX = 6669 - g.MeasureString(OTINA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINA)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)

                                Printer.CurrentX = 10673 - g.MeasureString(OTIN, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTIN)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH) ' 左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)  ' 右邊縱線

                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)  ' 第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)

                                Printer.CurrentX = 6669 - g.MeasureString(OTINB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINB)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)

                                Printer.CurrentX = 10673 - g.MeasureString(OTOU, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTOU)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 10773, CY)  '標題下橫線 條文橫線
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If
                        Else
                            ' Same page-break steps as in the continuing branch: footer, Pag
                            ' increment, NewPage, header. The cheque table that follows then
                            ' shares this new page with the block.
                            Printer.Print("PAGE: " & Pag & "  ------接  下  頁------")
                            Rect = 1
                            Pag = Pag + 1
                            Printer.NewPage()
                            CX = 400
                            CY = 400
                            PAGEREST = PAGEHIGH

                            If Rect = 1 Then
                                MTIT = "0"
                                LINH = 275
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 12
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY + 30
                                Printer.Print(MFA)
                                PAGEREST = PAGEREST - LINH - 30 - 100
                                CY = CY + LINH + 30 + 100
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 12
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY
                                Printer.Print("")

                                Printer.FontName = "標楷體"
                                Printer.FontSize = 11
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY
                                Printer.Print("受款廠商 : " & MCODE & " TEL: " & MTL & " FAX: " & MFX)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.FontName = "標楷體"
                                Printer.FontSize = 11
                                Printer.FontBold = False
                                Printer.CurrentX = 567 + g.MeasureString("受款廠商 : ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MAD)
                                PAGEREST = PAGEREST - LINH - 30
                                CY = CY + LINH + 30
                                Rect = Rect + 1
                            End If

                            ' The continuation page's block opens with its own top rule and the
                            ' first row's border segments, just as in the case where the block
                            ' fits.
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 10773, CY)  '標題上橫線 條文橫線
                            Printer.Line(567, CY, 567, CY + LINH)  '左邊縱線
                            Printer.Line(10773, CY, 10773, CY + LINH)  ' 右邊縱線

                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                            Printer.Line(6769, CY, 6769, CY + LINH)
                            If Trim(TAXP) = "Y" Then
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MNETA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MNETA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " & MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)  ' 左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)   ' 右邊縱線

                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)   ' 第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MTAX, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" & MTAX & "]: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MTAXA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MTAXA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            Else
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(MSHA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MSHA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(MDT)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                If Trim(TXJN) <> "Y" Then
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)    '左邊縱線
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                                    Printer.Line(6769, CY, 6769, CY + LINH)
                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MTAX, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" & MTAX & "]: ")
                                    Printer.CurrentX = 6669 - g.MeasureString(MTAXA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MTAXA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MBAT)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)    '左邊縱線
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                                    Printer.Line(6769, CY, 6769, CY + LINH)

                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應        稅: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應        稅: ")
                                    Printer.CurrentX = 6669 - g.MeasureString("分 開 付", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("分 開 付")
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MBAT)

                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)    '左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)   '第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)

                                Printer.CurrentX = 6669 - g.MeasureString(OTINA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINA)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)

                                Printer.CurrentX = 10673 - g.MeasureString(OTIN, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTIN)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH) ' 左邊縱線
                                Printer.Line(10773, CY, 10773, CY + LINH)  ' 右邊縱線

                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)  ' 第四行
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)

                                Printer.CurrentX = 6669 - g.MeasureString(OTINB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINB)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)

                                Printer.CurrentX = 10673 - g.MeasureString(OTOU, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTOU)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 10773, CY)  '標題下橫線 條文橫線
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If
                        End If

                        ' Runs with TAXP "Y" end with no cheque table and no signature line; only
                        ' the page reset below follows.
                        If Trim(TAXP) = "Y" Then

                        Else
                            ' Cheque table: four columns split at 3261, 5953 and 8645 inside the
                            ' 567 to 10773 frame, with each label and value starting 100 units
                            ' right of its divider. The header row draws both its top and bottom
                            ' rules; each later row draws only its own bottom rule.
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 10773, CY)  '標題橫線 條文橫線
                            Printer.Line(567, CY + LINH, 10773, CY + LINH) '標題線底線
                            Printer.Line(567, CY, 567, CY + LINH)  ' 左邊縱線
                            Printer.Line(10773, CY, 10773, CY + LINH) ' 右邊縱線
                            Printer.DrawWidth = 2
                            Printer.Line(3261, CY, 3261, CY + LINH)  ' 第二行
                            Printer.Line(5953, CY, 5953, CY + LINH)
                            Printer.Line(8645, CY, 8645, CY + LINH)

                            Printer.CurrentX = 667
                            Printer.CurrentY = CY + 20
                            Printer.Print("付 款 支 票")

                            Printer.CurrentX = 3361
                            Printer.CurrentY = CY + 20
                            Printer.Print("金    額")

                            Printer.CurrentX = 6053
                            Printer.CurrentY = CY + 20
                            Printer.Print("銀    行")

                            Printer.CurrentX = 8745
                            Printer.CurrentY = CY + 20
                            Printer.Print("帳    號")
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            ' First cheque row: MCHKN, MCHKAM1, MCHKB and MCHKC, left-aligned in
                            ' their columns, unlike the right-aligned amounts of the detail block.
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 567, CY + LINH)  '左邊縱線
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(3261, CY, 3261, CY + LINH)  ' 第二行
                            Printer.Line(5953, CY, 5953, CY + LINH)
                            Printer.Line(8645, CY, 8645, CY + LINH)
                            Printer.Line(567, CY + LINH, 10773, CY + LINH) '標題下橫線 條文橫線

                            Printer.CurrentX = 667
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKN)

                            Printer.CurrentX = 3361
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKAM1)

                            Printer.CurrentX = 6053
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKB)

                            Printer.CurrentX = 8745
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKC)
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            ' Second cheque row, from the CHKNB2, CHKAM2, CHKBN2 and CHKACN2
                            ' fields. It is drawn even when all four are empty, which leaves a
                            ' blank framed row.
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 567, CY + LINH)  '左邊縱線
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.Line(567, CY + LINH, 10773, CY + LINH) '標題下橫線 條文橫線
                            Printer.DrawWidth = 2
                            Printer.Line(3261, CY, 3261, CY + LINH)  ' 第二行
                            Printer.Line(5953, CY, 5953, CY + LINH)
                            Printer.Line(8645, CY, 8645, CY + LINH)

                            Printer.CurrentX = 667
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKN2)

                            Printer.CurrentX = 3361
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKAM2)

                            Printer.CurrentX = 6053
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKB2)

                            Printer.CurrentX = 8745
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKC2)

                            ' Seven rows are added at once: one for the second cheque row itself
                            ' and six empty rows (6 × 275 = 1650) before the signature label.
                            PAGEREST = PAGEREST - (LINH * 7)
                            CY = CY + (LINH * 7)
                            Printer.CurrentX = 5800
                            Printer.CurrentY = CY
                            ' The label starts at x 5800, using the 標楷體 11 font set at the start
                            ' of the cheque table.
                            Printer.Print("簽  收  處  ")
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            ' The signature line starts right after the measured label text and
                            ' runs to 10553 with DrawWidth 6. It is drawn at CY after a further
                            ' LINH, so it lies one row below the label's top, under its text.
                            Printer.CurrentX = 5800 + g.MeasureString("簽  收  處  ", XFont).Width * 15
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 6
                            Printer.Line(Printer.CurrentX, CY, 10553, CY)
                        End If

                        ' Every run ends its page here, so each supplier run starts on a new page
                        ' and counts its pages from 1. The page state, FirstMFA and NextPAYMARK go
                        ' back to their start values, so the next chosen row begins a fresh run
                        ' with its own header.
                        Printer.NewPage()
                        Rect = 1
                        Pag = 1
                        PAGEREST = PAGEHIGH
                        CX = 400
                        CY = 400
                        FirstMFA = ""
                        NextPAYMARK = "N"
                    End If

                End If

                ' Moves to the next row. MFA takes that row's CODE when there is one, though a
                ' chosen row sets MFA from CODE again at the top of the next pass.
                Rs5.MoveNext()
                If Not Rs5.EOF Then
                    MFA = Rs5.Fields("CODE").Value
                End If
            End While
            ' EndDoc finishes the print job after the last run's NewPage. Rs8 and Conn8 are closed
            ' only in this branch, the only place this method uses them.
            Printer.EndDoc()
            Rs8.Close()
            Conn8.Close()
        End If
        ' These recordsets and connections are closed whether or not anything was printed, and
        ' before the form itself is closed.
        Rs5.Close()
        Conn5.Close()
        Rs4.Close()
        Conn4.Close()
        Rs1.Close()
        Conn1.Close()
        ' Once the confirmation box is dismissed, the form closes itself and hands control back to
        ' EXPALL by enabling and showing it.
        MsgBox("處理好了 !!!!")
        Close()
        EXPALL.Enabled = True
        EXPALL.Show()
    End Sub

End Class
