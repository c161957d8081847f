' Prints a payment report from the rows of Rs5 that carry "*" in CHOS1, then closes the open
' recordsets and connections and hands control back to EXPALL. A first pass only checks whether
' any marked row exists; if none does, nothing is printed and the method goes straight to the
' closing steps. The second pass walks Rs5 in CODE order and peeks at the next row to decide
' whether the current row closes its supplier group. It looks up the supplier in Rs8 for the
' header and prints one framed detail table per marked row. The closing row of a group also prints
' a cheque table and signature line unless TAXP is "Y", and every group ends with a page eject.
' Vertical position lives in the shared fields CY and PAGEREST, while Rect and Pag track the
' header and the page count within a group.
Imports ADODB

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its inputs are the shared recordsets Rs5 and Rs8,
    ''' the layout switches TAXP and TXJN, and XFont, which is used to measure text. All output goes
    ''' through Printer, and the method ends by closing this form.
    ''' </summary>
    Public Sub AmtPayPrt()
        OurNameChk()
        Dim NA As Double
        Dim MDAM As String
        ' PAYD23 stays "N" unless the scan below finds a marked row. It alone decides whether the
        ' print section runs at all.
        Dim PAYD23 As String = "N"
        ' ** 檢查付款日期ATN記號
        Rs5.Requery()
        ' The index is set after Requery, so both the scan and the later print pass walk the rows
        ' in CODE order.
        Rs5.Index = "CODE"
        ' Reading CODE right after MoveFirst needs at least one row in Rs5.
        If Not (Rs5.BOF And Rs5.EOF) Then
            Rs5.MoveFirst()
            ' OFA receives the CODE of the first row in index order. Nothing later in this method
            ' changes it.
            OFA = Rs5.Fields("CODE").Value
        End If
        ' The scan stops at the first "*" it meets. On an empty recordset EOF is already true, so
        ' the body never runs and PAYD23 stays "N".
        Do While Not Rs5.EOF
            If Rs5.Fields("CHOS1").Value = "*" Then
                PAYD23 = "Y"
                ' Exit Do leaves the cursor on the marked row. The Requery before the print pass
                ' discards that position, so it has no effect on printing.
                Exit Do
            End If
            Rs5.MoveNext()
        Loop
        ' With no marked row the whole print section is skipped. No page is started, EndDoc is not
        ' called, Rs8 and Conn8 stay open, and only the closing steps at the end of the method
        ' run.
        If PAYD23 = "Y" Then
            ' ** 付款年月日資料
            ' ** 設定
            PAGEHIGH = 14423
            PAGEREST = PAGEHIGH
            CX = 400
            CY = 400
            NPSHA = 0 '其中'出貨金額'.
            NPPAY = 0 '其中'付款金額'.
            NDNT = 0 '其中'折扣金額'.
            NDNTA = 0 '其中'折扣'.
            NA = 0 '預付款.
            NINAA = 0  ' 其中'應稅[0%]金額'.
            NINAB = 0  ' 其中'應稅[5%]金額'.
            NOUAA = 0 ' 其中'出貨掛單[0%]金額'.
            NOUAB = 0 ' 其中'出貨掛單[5%]金額'.
            NINVNEA = 0 ' 其中'發票淨額'.
            NINVTXA = 0 '其中'發票應稅額'.
            TBEPAY = 0 ' 總計'付款金額'.
            GBEPAY = 0 ' 總計'付款金額'.
            Dim PAYD2 As String
            Dim FA2 As String
            ' FA2 "" means the current group's supplier has not been looked up yet. Each marked
            ' row sets it to "Y" before the lookup, and it is cleared only when a group closes.
            FA2 = ""
            ' Pag numbers pages inside one supplier group. Rect = 1 means the header is still due
            ' on the current page.
            Pag = 1  ' 頁數
            Rect = 1
            ' The second Requery reloads Rs5 once more and drops the position the first scan left
            ' behind.
            Rs5.Requery()
            ' The look-ahead relies on rows with the same CODE lying next to each other, which the
            ' CODE index gives.
            Rs5.Index = "CODE"
            ' MoveFirst needs no empty check here. This code runs only after the first scan found
            ' a marked row, so Rs5 holds at least one row.
            Rs5.MoveFirst()
            OFA = Rs5.Fields("CODE").Value
            ' Each pass handles the row under the cursor and then steps once at the bottom of the
            ' loop. Unmarked rows fall straight through to that step without touching CY,
            ' PAGEREST, Rect or Pag.
            Do While Not Rs5.EOF
                ' The bookmark is taken before the look-ahead moves the cursor, so the row can be
                ' restored below even when the peek ran past the last row.
                ODACREC = Rs5.Bookmark
                If Rs5.Fields("CHOS1").Value = "*" Then
                    ' MFA holds the current row's CODE. It is the key for both the look-ahead
                    ' comparison and the Rs8 lookup, and the headers print it as the group title.
                    MFA = Rs5.Fields("CODE").Value
                    '查看是不是當天最後一筆
                    If Rs5.Fields("PAIDMRK").Value = "J" Then
                        Rs5.MoveNext()
                        ' At EOF there is no MovePrevious; the cursor stays past the end until the
                        ' bookmark is restored below.
                        If Rs5.EOF Then
                            ' With no next row, the current row closes its group whatever its
                            ' PAIDMRK holds.
                            PAYD2 = "Y"
                            If FA2 = "" Then FA2 = "Y"
                        Else
                            ' Only the peeked row's CODE is compared; its CHOS1 mark plays no part
                            ' in the decision.
                            If Rs5.Fields("CODE").Value = MFA Then
                                ' PAYD2 "N" defers the cheque table and the page eject to a later
                                ' row with the same CODE.
                                PAYD2 = "N"
                                If FA2 = "" Then FA2 = "Y"
                            Else
                                PAYD2 = "Y"
                                If FA2 = "" Then FA2 = "Y"
                            End If
                            ' MovePrevious returns to the row being printed. The bookmark restore
                            ' further down lands on that same row, so both paths agree.
                            Rs5.MovePrevious()
                        End If
                    Else
                        ' A row without the "J" mark always closes its group by itself, so it gets
                        ' its own cheque table and its own page.
                        PAYD2 = "Y"
                        If FA2 = "" Then FA2 = "Y"
                    End If

                    ' By this point FA2 is "Y" on every path above, so the supplier is looked up
                    ' again for each marked row.
                    If FA2 = "Y" Then
                        ' Requery before Seek resets Rs8 so the lookup starts from fresh data and
                        ' position.
                        Rs8.Requery()
                        ' The CODE index must be set before Seek, because Seek looks up its key
                        ' through the recordset's current index.
                        Rs8.Index = "CODE"
                        ' Seek with adSeekFirstEQ places Rs8 on the first supplier whose CODE key
                        ' equals MFA. With several matches, the header uses that first one.
                        Rs8.Seek(MFA, SeekEnum.adSeekFirstEQ)
                        ' Seek leaves EOF true when no supplier has this CODE. The blanks below
                        ' let the header still print, with empty name, address, phone and fax.
                        If Not Rs8.EOF Then
                            ' MCODE takes the supplier's NAME field, not its code, and the payee
                            ' line prints it under the 受款廠商 label.
                            MCODE = Rs8.Fields("NAME").Value
                            ' ADD1 and ADD2 are trimmed and joined with no separator into one
                            ' printed line.
                            MAD = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
                            MFX = Rs8.Fields("FAX1").Value
                            MTL = Rs8.Fields("TEL1").Value
                            SNAME = Rs8.Fields("SNME").Value
                            MAILC = Rs8.Fields("MAILCODE").Value
                        Else
                            ' Blanking every field also stops the previous supplier's name,
                            ' address, phone and fax from leaking into this header.
                            MCODE = ""
                            MAD = ""
                            MFX = ""
                            MTL = ""
                            SNAME = ""
                            MAILC = ""
                        End If
                    End If
                    ' Restores the row being printed. Every field read below must come from this
                    ' row, not from the row peeked at.
                    Rs5.Bookmark = ODACREC
                    ' These locals are declared inside the loop, but on each path every one of
                    ' them that is printed is first assigned from the current row. No value
                    ' carries over from the previous marked row.
                    Dim CHKA, CHKA2, PSH, PBE, DCOU, PDCOU, OTINA, OTINB, OTOUTA, OUOUTB, INVNE, INVTA, UNPCNT As String

                    ' PAYD2 "N" prints only the detail table for this row. The Else branch prints
                    ' the same detail, then the cheque table and signature line, then starts a new
                    ' page for the next group.
                    If PAYD2 <> "Y" Then

                        ' ** 以下付款印發
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKODR").Value
                        ' A zero amount becomes an empty string, so its cell stays blank instead
                        ' of showing 0.0. Example: 1234567.8 prints as "1,234,567.8" and 0.5 as
                        ' "0.5".
                        If Rs5.Fields("PSHAMT").Value <> 0 Then
                            ' The format keeps one decimal and rounds. For example, 12.36 prints
                            ' as "12.4", and a negative amount such as -5 prints as "-5.0", so
                            ' only an exact zero is blanked.
                            PSH = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else
                            PSH = ""
                        End If
                        If Rs5.Fields("PPAIDAMT").Value <> 0 Then  ' 付款金額
                            PBE = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            PBE = ""
                        End If
                        If Rs5.Fields("DSCNT").Value <> 0 Then  ' 折扣
                            ' Two decimals and a percent sign, e.g. 2.5 gives "2.50%".
                            DCOU = Format(Rs5.Fields("DSCNT").Value, "#0.00") + "%"
                        Else
                            DCOU = ""
                        End If
                        If Rs5.Fields("PDCNTAMT").Value <> 0 Then  ' 付款折扣金額
                            ' The discount label embeds DCOU. If DSCNT is 0 but PDCNTAMT is not,
                            ' the brackets print empty.
                            PDCOU = " 折扣[" + DCOU + "]: " + Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else
                            PDCOU = ""
                        End If
                        If Rs5.Fields("ADVUSED").Value <> 0 Then
                            ' The leading spaces keep the advance text clear of the column line it
                            ' follows.
                            MDAM = "     預付貨款: " + Format(Rs5.Fields("ADVUSED").Value, "###,###,##0.0")
                        Else
                            MDAM = ""
                        End If
                        If Trim(Rs5.Fields("INARMK").Value) <> "" Then
                            ' The colon is appended only to a non-blank remark, so a blank remark
                            ' leaves its cell empty instead of printing a lone ":".
                            MINRA = Rs5.Fields("INARMK").Value & ":"
                        Else
                            MINRA = ""
                        End If
                        If Trim(Rs5.Fields("INBRMK").Value) <> "" Then
                            ' The remark is appended untrimmed, as with INARMK. Any trailing
                            ' spaces stored in the field sit before the colon and count in the
                            ' width measured for right alignment.
                            MINRB = Rs5.Fields("INBRMK").Value & ":"
                        Else
                            MINRB = ""
                        End If
                        ' OTINA and OTINB print in the third column of rows three and four,
                        ' right-aligned to 10673, each after its remark MINRA or MINRB.
                        If Rs5.Fields("OTINA").Value <> 0 Then  ' 出貨金額[0%]金額
                            OTINA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            OTINA = ""
                        End If
                        If Rs5.Fields("OTINB").Value <> 0 Then  ' 出貨金額[5%]金額
                            OTINB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            OTINB = ""
                        End If
                        If Trim(Rs5.Fields("OUTARMK").Value) <> "" Then
                            MOURA = Rs5.Fields("OUTARMK").Value & ":"
                        Else
                            MOURA = ""
                        End If
                        If Trim(Rs5.Fields("OUTBRMK").Value) <> "" Then
                            MOURB = Rs5.Fields("OUTBRMK").Value & ":"
                        Else
                            MOURB = ""
                        End If
                        ' OTOUTA and OUOUTB print in the middle column of rows three and four,
                        ' right-aligned to 6669, each after its remark MOURA or MOURB.
                        If Rs5.Fields("OTOUTA").Value <> 0 Then  ' 出貨掛單[0%]金額
                            OTOUTA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            OTOUTA = ""
                        End If
                        If Rs5.Fields("OUOUTB").Value <> 0 Then  ' 出貨掛單[5%]金額
                            OUOUTB = Format(Rs5.Fields("OUOUTB").Value, "###,###,##0.0")
                        Else
                            OUOUTB = ""
                        End If
                        ' UNNETAMT feeds INVNE, and only the TAXP layout prints INVNE.
                        If Rs5.Fields("UNNETAMT").Value <> 0 Then
                            INVNE = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else
                            INVNE = ""
                        End If
                        ' The invoice number is printed only in the TAXP layout.
                        MINVNB = Rs5.Fields("UNIVNBR").Value
                        ' UNTAXAMT feeds INVTA. INVTA prints in the tax row of the TAXP layout,
                        ' and in the non-TAXP layout unless TXJN is "Y".
                        If Rs5.Fields("UNTAXAMT").Value <> 0 Then  ' 應稅額
                            INVTA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            INVTA = ""
                        End If
                        ' UNPCNT uses the same two-decimal percent format, e.g. 5 gives "5.00%".
                        If Rs5.Fields("UNPCNT").Value <> 0 Then  ' 折扣
                            UNPCNT = Format(Rs5.Fields("UNPCNT").Value, "##0.00") + "%"
                        Else
                            UNPCNT = ""
                        End If

                        '列印

                        If Rect = 1 Then
                            MTIT = "0"  ' 客戶
                            LINH = 275
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            ' The group title prints 30 below CY. The block then advances 275 + 30
                            ' + 100 = 405 for it, which leaves a gap before the payee line.
                            Printer.CurrentY = CY + 30
                            Printer.Print(MFA)
                            PAGEREST = PAGEREST - LINH
                            PAGEREST = PAGEREST - 30
                            PAGEREST = PAGEREST - 100
                            CY = CY + LINH
                            CY = CY + 30
                            CY = CY + 100
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.Print("")
                            ' Font settings stay on Printer, so every table row after the header
                            ' prints in the 11-point font set here.
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            ' Name, phone and fax are joined into one string with no fixed
                            ' columns, so a long name pushes TEL and FAX further to the right.
                            Printer.Print("受款廠商 : " + MCODE + " TEL: " + MTL + " FAX: " + MFX)
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            ' The measured width of the payee prefix, scaled by 15 into printer
                            ' units, is added to the 567 margin. This places the address under the
                            ' text that follows the prefix on the line above.
                            Printer.CurrentX = 567 + g.MeasureString("受款廠商 : ", XFont).Width * 15
                            Printer.CurrentY = CY
                            Printer.Print(MAD)
                            PAGEREST = PAGEREST - LINH
                            PAGEREST = PAGEREST - 30
                            CY = CY + LINH
                            ' The whole header advances 405 + 275 + 305 = 985. A fresh page
                            ' therefore has 14423 − 985 = 13438 left for tables.
                            CY = CY + 30
                            ' Rect moves to 2 so the header is not repeated for further rows on
                            ' this page. It returns to 1 after a page break and at the end of a
                            ' group.
                            Rect = Rect + 1
                        End If
                        ' ---------------------------
                        If PAGEREST >= LINH * 5 Then
                            Printer.DrawWidth = 4
                            ' Each row draws its own side borders at 567 and 10773 (DrawWidth 4)
                            ' and its column dividers at 2771 and 6769 (DrawWidth 2), one line
                            ' height tall. The rows stack into one framed table.
                            Printer.Line(567, CY, 10773, CY)
                            Printer.Line(567, CY, 567, CY + LINH)
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)
                            Printer.Line(6769, CY, 6769, CY + LINH)
                            ' With TAXP "Y" the table has two rows: net invoice amount with
                            ' invoice number, then the tax line. The shipment, discount, advance
                            ' and pending rows are left out. This block advances 20 + 2 × 275 =
                            ' 570.
                            If Trim(TAXP) = "Y" Then
                                ' The TAXP table advances only 570, but the fit threshold stays at
                                ' 1375. From 13438, twenty-two tables leave 898, so the
                                ' twenty-third moves to a new page.
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                ' Text in the first row sits 20 below the top rule because CY
                                ' itself moves by 20 before printing. Later rows leave CY on their
                                ' top edge and print at CY + 20 instead.
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                ' Labels are right-aligned to end at 5373 and amounts to end at
                                ' 6669, which is 100 inside the divider at 6769. Example: an
                                ' amount measuring 40 units spans 600 and starts at 6069.
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(INVNE, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(INVNE)
                                ' The third column's text is left-aligned from 6871, which is 102
                                ' right of the divider at 6769, and is not measured.
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " + MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                ' Each following row repeats the side borders and dividers from
                                ' its own top, one line height tall. It draws no top rule, so rows
                                ' inside a table are not separated by horizontal lines.
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)

                                ' The three parts are measured separately and subtracted so the
                                ' whole label ends at 5373. An empty UNPCNT prints as "[]".
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(UNPCNT, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + UNPCNT + "]: ")
                                Printer.CurrentX = 6669 - g.MeasureString(INVTA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(INVTA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            Else
                                ' In the non-TAXP layout, row one shows the shipment amount and
                                ' the discount text PDCOU. Row two holds PKPI, the tax line and
                                ' the advance text MDAM. Rows three and four hold the pending
                                ' amounts and the right-hand amounts, each with its remark.
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(PSH, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(PSH)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                ' PDCOU is a label and an amount joined into one string, so it
                                ' starts at 6871 instead of being right-aligned to an edge.
                                Printer.Print(PDCOU)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                ' TXJN "Y" prints a fixed text in place of INVTA. MDAM, the
                                ' advance payment, prints in the third column in both cases.
                                If Trim(TXJN) <> "Y" Then
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)

                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    ' Example: if "應稅[", "5.00%" and "]: " measure 20, 35 and 15,
                                    ' the total of 70 becomes 1050, and the label starts at 5373 −
                                    ' 1050 = 4323.
                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(UNPCNT, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + UNPCNT + "]: ")
                                    Printer.CurrentX = 6669 - g.MeasureString(INVTA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(INVTA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MDAM)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)

                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應        稅: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應        稅: ")
                                    ' The fixed text takes INVTA's place and is right-aligned
                                    ' against 6669 like an amount. It prints whether or not
                                    ' UNTAXAMT is zero.
                                    Printer.CurrentX = 6669 - g.MeasureString("分 開 付", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("分 開 付")
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MDAM)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                ' Row three puts a fixed label in the first column and two
                                ' remark-and-amount pairs after it. The first pair ends at 5373
                                ' and 6669 in the middle column, and the second sits in the third
                                ' column.
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)
                                Printer.CurrentX = 6669 - g.MeasureString(OTOUTA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTOUTA)
                                ' The right-hand pair follows the same pattern: the remark ends at
                                ' 9371 and the amount ends at 10673, which is 100 inside the right
                                ' border.
                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)
                                ' Example: an OTINA amount measuring 50 spans 750 and starts at
                                ' 10673 − 750 = 9923.
                                Printer.CurrentX = 10673 - g.MeasureString(OTINA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINA)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                ' Row four repeats the layout of row three, with PKBT in the first
                                ' column and the B-side remarks and amounts.
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)
                                Printer.CurrentX = 6669 - g.MeasureString(OUOUTB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OUOUTB)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)
                                Printer.CurrentX = 10673 - g.MeasureString(OTINB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.DrawWidth = 4
                                ' The closing rule is followed by one blank line height, which
                                ' separates consecutive detail tables.
                                Printer.Line(567, CY, 10773, CY)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If
                        Else
                            ' The continuation note prints wherever the last Print left the
                            ' cursor, before the page is ejected. Pag counts pages within the
                            ' current group only.
                            Printer.Print("PAGE: " + CStr(Pag) + "  ------接  下  頁------")
                            Rect = 1
                            Pag = Pag + 1
                            ' After NewPage, CY and PAGEREST are reset together so the fit test
                            ' again starts from a full page.
                            Printer.NewPage()
                            CX = 400
                            CY = 400
                            PAGEREST = PAGEHIGH
                            ' Rect was just set to 1, so this header always prints on the new
                            ' page.
                            If Rect = 1 Then
                                MTIT = "0"  ' 客戶
                                LINH = 275
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 12
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY + 30
                                ' The repeated header prints the same MFA and supplier fields as
                                ' the group's first page. Those fields are refreshed only at the
                                ' supplier lookup, and that lookup happens before this row is
                                ' printed.
                                Printer.Print(MFA)
                                PAGEREST = PAGEREST - LINH
                                PAGEREST = PAGEREST - 30
                                PAGEREST = PAGEREST - 100
                                CY = CY + LINH
                                CY = CY + 30
                                CY = CY + 100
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
                                Printer.Print("受款廠商 : " + MCODE + " TEL: " + MTL + " FAX: " + MFX)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.FontName = "標楷體"
                                Printer.FontSize = 11
                                Printer.FontBold = False
                                ' Example: if the prefix measures 60, the address starts at 567 +
                                ' 900 = 1467, the same X as on the group's first page.
                                Printer.CurrentX = 567 + g.MeasureString("受款廠商 : ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MAD)
                                PAGEREST = PAGEREST - LINH
                                PAGEREST = PAGEREST - 30
                                CY = CY + LINH
                                CY = CY + 30
                                Rect = Rect + 1
                            End If
                            ' The row that did not fit is printed here in full, so a page break
                            ' drops no marked row. This copy runs without a fit test because a
                            ' fresh page with one header always has room for one table.
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 10773, CY)
                            Printer.Line(567, CY, 567, CY + LINH)
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)
                            Printer.Line(6769, CY, 6769, CY + LINH)
                            ' The TAXP and TXJN branches below repeat the layout of the fitting
                            ' path line for line, so any layout change has to be made in both
                            ' copies and in the closing-row branch.
                            If Trim(TAXP) = "Y" Then
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(INVNE, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(INVNE)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " + MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)

                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(UNPCNT, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + UNPCNT + "]: ")
                                Printer.CurrentX = 6669 - g.MeasureString(INVTA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(INVTA)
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
                                Printer.CurrentX = 6669 - g.MeasureString(PSH, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(PSH)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(PDCOU)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                If Trim(TXJN) <> "Y" Then
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)

                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(UNPCNT, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + UNPCNT + "]: ")
                                    Printer.CurrentX = 6669 - g.MeasureString(INVTA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(INVTA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MDAM)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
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
                                    Printer.Print(MDAM)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)
                                Printer.CurrentX = 6669 - g.MeasureString(OTOUTA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTOUTA)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)
                                Printer.CurrentX = 10673 - g.MeasureString(OTINA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINA)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)
                                Printer.CurrentX = 6669 - g.MeasureString(OUOUTB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OUOUTB)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)
                                Printer.CurrentX = 10673 - g.MeasureString(OTINB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 10773, CY)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                            End If
                        End If

                    Else
                        ' The closing row of a group also carries up to two cheques. A zero cheque
                        ' amount prints blank, like the other amounts.
                        MCHKN = Rs5.Fields("CHKNBR").Value  ' 支票號碼
                        If Rs5.Fields("CHKAMT").Value <> 0 Then
                            CHKA = Format(Rs5.Fields("CHKAMT").Value, "###,###,##0.0")
                        Else
                            CHKA = ""
                        End If
                        MCHKB = Rs5.Fields("CHKBNK").Value   '   銀行
                        MCHKC = Rs5.Fields("CHKACNT").Value   ' 帳號
                        ' Cheque fields are read only from the group's closing row. Cheque fields
                        ' on the group's earlier rows are not printed.
                        MCHKN2 = Rs5.Fields("CHKNB2").Value  ' 支票號碼
                        If Rs5.Fields("CHKAM2").Value <> 0 Then
                            CHKA2 = Format(Rs5.Fields("CHKAM2").Value, "###,###,##0.0")
                        Else
                            CHKA2 = ""
                        End If
                        MCHKB2 = Rs5.Fields("CHKBN2").Value   '   銀行
                        MCHKC2 = Rs5.Fields("CHKACN2").Value   ' 帳號
                        ' The same fields and formats as the detail-only branch are read again
                        ' here; keep both copies in step.
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKODR").Value
                        If Rs5.Fields("PSHAMT").Value <> 0 Then
                            PSH = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else
                            PSH = ""
                        End If
                        If Rs5.Fields("PPAIDAMT").Value <> 0 Then  ' 付款金額
                            PBE = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            PBE = ""
                        End If
                        If Rs5.Fields("DSCNT").Value <> 0 Then  ' 折扣
                            DCOU = Format(Rs5.Fields("DSCNT").Value, "#0.00") + "%"
                        Else
                            DCOU = ""
                        End If
                        If Rs5.Fields("PDCNTAMT").Value <> 0 Then  ' 付款折扣金額
                            ' Example: DSCNT 2 and PDCNTAMT 150 give " 折扣[2.00%]: 150.0", which is
                            ' printed left-aligned from 6871 in row one.
                            PDCOU = " 折扣[" + DCOU + "]: " + Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else
                            PDCOU = ""
                        End If
                        If Rs5.Fields("ADVUSED").Value <> 0 Then
                            ' Example: ADVUSED 3000 gives "     預付貨款: 3,000.0" in the third column
                            ' of row two.
                            MDAM = "     預付貨款: " + Format(Rs5.Fields("ADVUSED").Value, "###,###,##0.0")
                        Else
                            MDAM = ""
                        End If
                        If Trim(Rs5.Fields("INARMK").Value) <> "" Then
                            MINRA = Rs5.Fields("INARMK").Value & ":"
                        Else
                            MINRA = ""
                        End If
                        If Trim(Rs5.Fields("INBRMK").Value) <> "" Then
                            MINRB = Rs5.Fields("INBRMK").Value & ":"
                        Else
                            MINRB = ""
                        End If
                        If Rs5.Fields("OTINA").Value <> 0 Then  ' 出貨金額[0%]金額
                            OTINA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            OTINA = ""
                        End If
                        If Rs5.Fields("OTINB").Value <> 0 Then  ' 出貨金額[5%]金額
                            OTINB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            OTINB = ""
                        End If
                        If Trim(Rs5.Fields("OUTARMK").Value) <> "" Then
                            MOURA = Rs5.Fields("OUTARMK").Value & ":"
                        Else
                            MOURA = ""
                        End If
                        If Trim(Rs5.Fields("OUTBRMK").Value) <> "" Then
                            MOURB = Rs5.Fields("OUTBRMK").Value & ":"
                        Else
                            MOURB = ""
                        End If
                        If Rs5.Fields("OTOUTA").Value <> 0 Then  ' 出貨掛單[0%]金額
                            OTOUTA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            OTOUTA = ""
                        End If
                        If Rs5.Fields("OUOUTB").Value <> 0 Then  ' 出貨掛單[5%]金額
                            OUOUTB = Format(Rs5.Fields("OUOUTB").Value, "###,###,##0.0")
                        Else
                            OUOUTB = ""
                        End If
                        If Rs5.Fields("UNNETAMT").Value <> 0 Then
                            INVNE = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else
                            INVNE = ""
                        End If
                        ' The invoice number is copied as stored, without trimming, so any
                        ' trailing spaces follow "發票號碼: " on the printed line.
                        MINVNB = Rs5.Fields("UNIVNBR").Value
                        If Rs5.Fields("UNTAXAMT").Value <> 0 Then  ' 應稅額
                            INVTA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            INVTA = ""
                        End If
                        If Rs5.Fields("UNPCNT").Value <> 0 Then  ' 折扣
                            UNPCNT = Format(Rs5.Fields("UNPCNT").Value, "##0.00") + "%"
                        Else
                            UNPCNT = ""
                        End If
                        ' Same header as the detail-only branch. The height arithmetic must match
                        ' it, or pages break at different points.
                        If Rect = 1 Then
                            MTIT = "0"  ' 客戶
                            LINH = 275
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY + 30
                            Printer.Print(MFA)
                            PAGEREST = PAGEREST - LINH
                            PAGEREST = PAGEREST - 30
                            PAGEREST = PAGEREST - 100
                            CY = CY + LINH
                            CY = CY + 30
                            CY = CY + 100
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
                            Printer.Print("受款廠商 : " + MCODE + " TEL: " + MTL + " FAX: " + MFX)
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            Printer.CurrentX = 567 + g.MeasureString("受款廠商 : ", XFont).Width * 15
                            Printer.CurrentY = CY
                            Printer.Print(MAD)
                            PAGEREST = PAGEREST - LINH
                            PAGEREST = PAGEREST - 30
                            CY = CY + LINH
                            CY = CY + 30
                            Rect = Rect + 1
                        End If
                        ' ---------------------------
                        If PAGEREST >= LINH * 5 Then
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 10773, CY)
                            Printer.Line(567, CY, 567, CY + LINH)
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)
                            Printer.Line(6769, CY, 6769, CY + LINH)
                            ' Apart from the fields being read again, this detail table matches
                            ' the detail-only branch in every row and coordinate.
                            If Trim(TAXP) = "Y" Then
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(INVNE, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(INVNE)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " + MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(UNPCNT, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + UNPCNT + "]: ")

                                Printer.CurrentX = 6669 - g.MeasureString(INVTA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(INVTA)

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
                                Printer.CurrentX = 6669 - g.MeasureString(PSH, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(PSH)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(PDCOU)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                If Trim(TXJN) <> "Y" Then
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)

                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(UNPCNT, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + UNPCNT + "]: ")
                                    Printer.CurrentX = 6669 - g.MeasureString(INVTA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(INVTA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MDAM)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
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
                                    Printer.Print(MDAM)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)

                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)
                                Printer.CurrentX = 6669 - g.MeasureString(OTOUTA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTOUTA)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)
                                Printer.CurrentX = 10673 - g.MeasureString(OTINA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINA)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)

                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)
                                Printer.CurrentX = 6669 - g.MeasureString(OUOUTB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OUOUTB)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)
                                Printer.CurrentX = 10673 - g.MeasureString(OTINB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 10773, CY)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If
                        Else
                            ' As in the detail-only branch, the closing row moves to a new page
                            ' with a fresh header. Its cheque table then follows on that same
                            ' page.
                            Printer.Print("PAGE: " + CStr(Pag) + "  ------接  下  頁------")
                            Rect = 1
                            Pag = Pag + 1
                            Printer.NewPage()
                            CX = 400
                            CY = 400
                            PAGEREST = PAGEHIGH
                            If Rect = 1 Then
                                MTIT = "0"  ' 客戶
                                LINH = 275
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 12
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY + 30
                                Printer.Print(MFA)
                                PAGEREST = PAGEREST - LINH
                                PAGEREST = PAGEREST - 30
                                PAGEREST = PAGEREST - 100
                                CY = CY + LINH
                                CY = CY + 30
                                CY = CY + 100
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
                                Printer.Print("受款廠商 : " + MCODE + " TEL: " + MTL + " FAX: " + MFX)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.FontName = "標楷體"
                                Printer.FontSize = 11
                                Printer.FontBold = False
                                Printer.CurrentX = 567 + g.MeasureString("受款廠商 : ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(MAD)
                                PAGEREST = PAGEREST - LINH
                                PAGEREST = PAGEREST - 30
                                CY = CY + LINH
                                CY = CY + 30
                                Rect = Rect + 1
                            End If
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 10773, CY)
                            Printer.Line(567, CY, 567, CY + LINH)
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)
                            Printer.Line(6769, CY, 6769, CY + LINH)
                            ' This break copy also prints without a fit test and must stay in step
                            ' with the other three detail-table copies.
                            If Trim(TAXP) = "Y" Then
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(INVNE, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(INVNE)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " + MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(UNPCNT, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + UNPCNT + "]: ")
                                Printer.CurrentX = 6669 - g.MeasureString(INVTA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(INVTA)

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
                                Printer.CurrentX = 6669 - g.MeasureString(PSH, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(PSH)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(PDCOU)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                If Trim(TXJN) <> "Y" Then
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)

                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(UNPCNT, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + UNPCNT + "]: ")
                                    Printer.CurrentX = 6669 - g.MeasureString(INVTA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(INVTA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(MDAM)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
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
                                    Printer.Print(MDAM)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)
                                Printer.CurrentX = 6669 - g.MeasureString(OTOUTA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTOUTA)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)
                                Printer.CurrentX = 10673 - g.MeasureString(OTINA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINA)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)
                                Printer.CurrentX = 6669 - g.MeasureString(OUOUTB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OUOUTB)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)
                                Printer.CurrentX = 10673 - g.MeasureString(OTINB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(OTINB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 10773, CY)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If
                        End If
                        ' With TAXP "Y" no cheque table or signature line is printed, but the page
                        ' still breaks below.
                        If Trim(TAXP) = "Y" Then
                        Else
                            ' The cheque block sets the 11-point font itself before drawing.
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            ' The cheque table has a header row and two cheque rows. Each row is
                            ' framed and split at 3261, 5953 and 8645 into number, amount, bank
                            ' and account.
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 10773, CY)
                            ' The header row draws both its top and bottom rules, unlike the
                            ' detail table rows, which have no rules between them.
                            Printer.Line(567, CY + LINH, 10773, CY + LINH)
                            Printer.Line(567, CY, 567, CY + LINH)
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(3261, CY, 3261, CY + LINH)
                            Printer.Line(5953, CY, 5953, CY + LINH)
                            Printer.Line(8645, CY, 8645, CY + LINH)
                            ' Cheque text starts 100 right of each vertical line: 667, 3361, 6053
                            ' and 8745.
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
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 567, CY + LINH)
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(3261, CY, 3261, CY + LINH)
                            Printer.Line(5953, CY, 5953, CY + LINH)
                            Printer.Line(8645, CY, 8645, CY + LINH)
                            ' Each cheque row draws its own bottom rule, so the header and both
                            ' cheque rows form a fully ruled grid.
                            Printer.Line(567, CY + LINH, 10773, CY + LINH)
                            Printer.CurrentX = 667
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKN)
                            Printer.CurrentX = 3361
                            Printer.CurrentY = CY + 20
                            ' CHKA is left-aligned from 3361, unlike the detail amounts, which are
                            ' right-aligned to a measured edge.
                            Printer.Print(CHKA)
                            Printer.CurrentX = 6053
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKB)
                            Printer.CurrentX = 8745
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKC)
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 567, CY + LINH)
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.Line(567, CY + LINH, 10773, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(3261, CY, 3261, CY + LINH)
                            Printer.Line(5953, CY, 5953, CY + LINH)
                            Printer.Line(8645, CY, 8645, CY + LINH)
                            Printer.CurrentX = 667
                            Printer.CurrentY = CY + 20
                            ' The second cheque row's CY advance is not made separately. It is
                            ' counted inside the seven line heights that follow.
                            Printer.Print(MCHKN2)
                            Printer.CurrentX = 3361
                            Printer.CurrentY = CY + 20
                            Printer.Print(CHKA2)
                            Printer.CurrentX = 6053
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKB2)
                            Printer.CurrentX = 8745
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKC2)
                            ' Leaves seven line heights (7 × 275 = 1925) of blank space above the
                            ' signature label.
                            PAGEREST = PAGEREST - LINH * 7
                            CY = CY + LINH * 7
                            Printer.CurrentX = 5800
                            Printer.CurrentY = CY
                            Printer.Print("簽  收  處  ")
                            ' One more line height is added after the label, and the rule is drawn
                            ' at that lower CY, one line below the label's top.
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            ' The signature rule starts where the label text ends and runs to
                            ' 10553. Line reads the CurrentX that is set here.
                            Printer.CurrentX = 5800 + g.MeasureString("簽  收  處  ", XFont).Width * 15
                            Printer.CurrentY = CY
                            ' DrawWidth 6 makes the signature rule heavier than the table borders
                            ' at 4 and the dividers at 2.
                            Printer.DrawWidth = 6
                            Printer.Line(Printer.CurrentX, CY, 10553, CY)
                        End If

                        ' Every group ends on its own page. Rect, Pag, PAGEREST, CY and FA2 are
                        ' reset so the next supplier starts with a fresh header on page 1.
                        Printer.NewPage()
                        Rect = 1
                        Pag = 1
                        PAGEREST = PAGEHIGH
                        CX = 400
                        CY = 400
                        FA2 = ""
                        PAYD2 = "N"
                    End If
                End If
                ' Moves past the printed row. MFA is refreshed only while a row remains.
                Rs5.MoveNext()
                If Rs5.EOF Then
                Else
                    ' The MFA taken here is overwritten at the top of the loop whenever the next
                    ' row is marked.
                    MFA = Rs5.Fields("CODE").Value
                End If
            Loop
            ' EndDoc sends the job to the printer, and it runs only when at least one row was
            ' marked. Rs8 and Conn8 are closed only on this path.
            Printer.EndDoc()
            Rs8.Close()
            Conn8.Close()
        End If
        ' Rs1, Rs4, Rs5 and their connections must be open on entry, because both paths close
        ' them. The method cannot run again until they are reopened.
        Rs5.Close()
        Conn5.Close()
        Rs4.Close()
        Conn4.Close()
        Rs1.Close()
        Conn1.Close()
        ' The message appears on both paths, including when no row was marked and nothing was
        ' printed.
        MsgBox("處理好了 !!!!")
        ' Closes this form and hands control back to EXPALL, which is re-enabled and shown.
        Me.Close()
        EXPALL.Enabled = True
        EXPALL.Show()
    End Sub
End Class
