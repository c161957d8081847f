' Prints a payment statement for each vendor that has marked rows in Rs5. Each vendor run has a
' header looked up in Rs8, one bordered block per marked order, then a two-cheque table with a
' signing line, and the run ends with a new page. Rs5 is walked in CODE order and only rows whose
' CHOS1 is "*" print. A PAIDMRK "J" row whose next marked row has the same CODE prints only its
' order block, so several rows share one run and only the last prints cheques. Layout runs on
' shared fields: CY is the current Y, PAGEREST the space left of PAGEHIGH, LINH the row height,
' Rect the "header needed" flag and Pag the footer page number. TAXP switches to a two-row invoice
' block with no cheque table, and TXJN picks the wording of the tax row. At the end, or when
' nothing is marked, the recordsets and connections are closed and control goes back to the EXPALL
' form.
Imports ADODB

Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form
#Region "其它"
#Region "入帳檢查"
#Region "入帳檢查輸出"
#Region "入帳檢查輸出PRINTER"

#Region "來自入帳檢查輸出assist"
    ''' <summary>
    ''' Expects Rs5, Rs8, Rs4, Rs1 and their connections to be open when called. The method closes
    ''' all of them and closes this form before it returns, so it must be the last step of the
    ''' form's work. Nothing is returned; the printed output and the reopened EXPALL form are its
    ''' only results.
    ''' </summary>
    Public Sub AmtPayPrt()
        OurNameChk()
        Dim NPPD As Double
        Dim ADV As String
        ' Set to "Y" by the pre-scan below as soon as one row is marked with CHOS1 "*". While it
        ' stays "N", no printing code runs at all and only the cleanup at the end executes.
        Dim MHAVE As String = "N"
        ' Becomes "Y" when the current marked row ends its vendor run, so the cheque section and
        ' page eject follow. It becomes "N" when another marked row of the same CODE follows, so
        ' only the order block prints. It is set on every marked row before it is read.
        Dim CHK As String
        ' Holds "" at the start of each vendor run and is reset to "" after each run's page eject.
        ' The branches below turn it into "Y" before the vendor lookup tests it.
        Dim XLIN As String
        Dim m1, m2 As String
        Dim dx, dx1, dx2, dx3, dx4, dy, dy1 As String

        ' Requery re-reads the table before the pre-scan. Index "CODE" orders the walk by vendor
        ' code, which the "J" look-ahead depends on, because rows of one vendor must be adjacent.
        ' On an empty recordset the EOF test skips MoveFirst and the scan loop never runs.
        Rs5.Requery()
        Rs5.Index = "CODE"
        If Not Rs5.EOF Then
            Rs5.MoveFirst()
            OFA = Rs5.Fields("CODE").Value
        End If
        ' The pre-scan stops at the first marked row. If none exists, MHAVE stays "N" and the
        ' method goes straight to closing connections and returning to EXPALL, so no print job is
        ' started.
        While Not Rs5.EOF
            If Rs5.Fields("CHOS1").Value = "*" Then
                MHAVE = "Y"
                Exit While
            End If
            Rs5.MoveNext()
        End While

        If MHAVE = "Y" Then
            ' Usable page height in the same units as CurrentY and the Line coordinates. Every
            ' page break compares PAGEREST, the part of this height still free, against a multiple
            ' of LINH.
            PAGEHIGH = 14423

            ' A fresh page starts with the full height free and the drawing origin at 400,400. The
            ' same three assignments recur after every NewPage call.
            PAGEREST = PAGEHIGH
            CX = 400
            CY = 400

            NPSHA = 0.0#
            NPPAY = 0.0#
            NDNT = 0.0#
            NDNTA = 0.0#
            NPPD = 0.0#
            NINAA = 0.0#
            NINAB = 0.0#
            NOUAA = 0.0#
            NOUAB = 0.0#
            NINVNEA = 0.0#
            NINVTXA = 0.0#
            TBEPAY = 0.0#
            GBEPAY = 0.0#
            XLIN = ""
            ' Page number shown in the "接下頁" footer printed at each mid-run page break. It
            ' restarts at 1 for every vendor run.
            Pag = 1

            ' Rect = 1 means the next order block must first print the vendor header (code, name,
            ' phone, fax, address). The header sets Rect to 2, so later blocks of the same run
            ' skip it.
            Rect = 1                '印表機頁數計數器初值設定

            ' Second pass for printing. The recordset is requeried and rewound in CODE order
            ' again. MoveFirst cannot fail here, because the pre-scan found at least one row.
            Rs5.Requery()
            Rs5.Index = "CODE"
            Rs5.MoveFirst()
            OFA = Rs5.Fields("CODE").Value
            ' Main walk over all rows. Unmarked rows fall through to the MoveNext at the bottom.
            ' Each marked row prints one order block, and if it ends its vendor run it also prints
            ' the cheque table and ejects the page.
            While Not Rs5.EOF

                ' The bookmark is saved before the "J" look-ahead moves the cursor, so the fields
                ' of this row can be read again after the look-ahead and the Rs8 lookup.
                ODACREC = Rs5.Bookmark
                If Rs5.Fields("CHOS1").Value = "*" Then
                    ' MFA is the vendor code of the current marked row. It is compared against the
                    ' next marked row's CODE and used as the Rs8 seek key and the header's first
                    ' line.
                    MFA = Rs5.Fields("CODE").Value
                    '判斷有Ｊ先後是否一樣

                    If Rs5.Fields("PAIDMRK").Value = "J" Then
                        ' A "J" row ends its vendor only when no marked row follows or the next
                        ' marked row has another CODE; then CHK is "Y", and the cheques and page
                        ' eject follow. If the next marked row has the same CODE, CHK is "N" and
                        ' only the order block prints. Unmarked rows with the same CODE are
                        ' passed over first.
                        Rs5.MoveNext()
                        While Not Rs5.EOF AndAlso Rs5.Fields("CODE").Value = MFA AndAlso Rs5.Fields("CHOS1").Value <> "*"
                            Rs5.MoveNext()
                        End While
                        ' When the look-ahead runs off the end, this "J" row is the last marked
                        ' row of all, so it closes its run. The cursor stays at EOF, and the
                        ' bookmark restore below brings it back to the row.
                        If Rs5.EOF Then
                            CHK = "Y"
                            If XLIN = "" Then
                                XLIN = "Y"
                            End If
                        Else
                            ' Same CODE on the next marked row: this row only contributes its
                            ' order block, and the run continues on the same page with Rect still
                            ' 2.
                            If Rs5.Fields("CODE").Value = MFA Then
                                CHK = "N"
                                If XLIN = "" Then
                                    XLIN = "Y"
                                End If
                            Else
                                ' A different CODE on the next marked row: this row ends its
                                ' vendor's run just as a non-"J" row does.
                                CHK = "Y"
                                If XLIN = "" Then
                                    XLIN = "Y"
                                End If
                            End If
                            ' Step back one row; the bookmark restore below returns to the marked
                            ' row. At EOF this step is skipped and the restore does the job.
                            Rs5.MovePrevious()
                        End If
                    Else
                        ' A marked row without "J" always closes its run. Two non-"J" marked rows
                        ' of one vendor therefore print two separate runs, each with its own
                        ' header, cheque table and page.
                        CHK = "Y"
                        If XLIN = "" Then
                            XLIN = "Y"
                        End If
                    End If
                    ' By this point XLIN is always "Y", since every branch above sets it when
                    ' empty. The vendor record is therefore looked up again for every marked row.
                    If XLIN = "Y" Then
                        ' Rs8 is requeried and Index "CODE" is set just before Seek, because ADO's
                        ' Seek searches on the recordset's current index. adSeekFirstEQ positions
                        ' on the first exact match of MFA, and EOF is true when there is none.
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        Rs8.Seek(MFA, SeekEnum.adSeekFirstEQ)
                        If Rs8.EOF = False Then
                            MCODE = Rs8.Fields("NAME").Value
                            ' Both address parts are trimmed and joined with no separator. For
                            ' example, "Main Rd " and " No.5" print as "Main RdNo.5".
                            MAD = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                            MFX = Rs8.Fields("FAX1").Value
                            MTL = Rs8.Fields("TEL1").Value
                            SNAME = Rs8.Fields("SNME").Value
                            MAILC = Rs8.Fields("MAILCODE").Value

                        Else
                            ' When the vendor code is not found, every header field is blanked, so
                            ' the header still prints its labels ("受款廠商 :", "TEL:", "FAX:") with
                            ' empty values.
                            MCODE = ""
                            MAD = ""
                            MFX = ""
                            MTL = ""
                            SNAME = ""
                            MAILC = ""
                        End If
                    End If
                    ' Returns Rs5 to the marked row, undoing the look-ahead, so the order and
                    ' cheque fields below come from this row and the MoveNext at the bottom
                    ' resumes right after it.
                    Rs5.Bookmark = ODACREC

                    '20071003 應稅...................
                    Dim SHP1, SHP2, SHP3, SHP4 As String
                    ' Branch for a "J" row that does not end its run: the order fields are
                    ' formatted and one block prints, with no cheque fields read and no page
                    ' eject.
                    If CHK <> "Y" Then
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKODR").Value
                        ' Each amount follows one rule: zero prints as an empty string, otherwise
                        ' it uses one decimal with thousands separators. For example, 12345.67
                        ' becomes "12,345.7" and 0 leaves SHP1 blank, so that cell stays empty.
                        If Rs5.Fields("PSHAMT").Value <> 0 Then
                            SHP1 = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else
                            SHP1 = ""
                        End If
                        If Rs5.Fields("PPAIDAMT").Value <> 0 Then
                            SHP2 = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            SHP2 = ""
                        End If
                        If Rs5.Fields("DSCNT").Value <> 0 Then
                            ' The discount rate gets two decimals and a percent sign. For example,
                            ' 5 becomes "5.00%".
                            SHP3 = Format(Rs5.Fields("DSCNT").Value, "#0.00") + "%"
                        Else
                            SHP3 = ""
                        End If
                        If Rs5.Fields("PDCNTAMT").Value <> 0 Then
                            ' SHP4 embeds SHP3, so with PDCNTAMT 250 and DSCNT 5 it reads "
                            ' 折扣[5.00%]: 250.0". With a zero rate but a nonzero discount amount,
                            ' the brackets print empty.
                            SHP4 = " 折扣[" + SHP3 + "]: " + Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else
                            SHP4 = ""
                        End If
                        If Rs5.Fields("ADVUSED").Value <> 0 Then
                            ' The leading spaces push the advance-payment text right of whatever
                            ' starts at column 6871 on its row. It stays empty when ADVUSED is
                            ' zero.
                            ADV = "     預付貨款: " & Format(Rs5.Fields("ADVUSED").Value, "###,###,##0.0")
                        Else
                            ADV = ""
                        End If
                        ' A remark prints with a colon appended only if it has non-blank text. The
                        ' untrimmed value is kept, so padding stays in the printed label.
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
                        ' dx and dx1 fill the rightmost amount column (right edge 10673) on the
                        ' two rows marked with the INARMK and INBRMK remarks.
                        If (Rs5.Fields("OTINA").Value) <> 0 Then
                            dx = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            dx = ""
                        End If
                        If (Rs5.Fields("OTINB").Value) <> 0 Then
                            dx1 = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            dx1 = ""
                        End If
                        '1010129 ADD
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
                        ' dx2 and dx3 fill the amount column ending at 6669 on the same two rows,
                        ' beside the OUTARMK and OUTBRMK remarks.
                        If (Rs5.Fields("OTOUTA").Value) <> 0 Then
                            dx2 = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            dx2 = ""
                        End If
                        If (Rs5.Fields("OUOUTB").Value) <> 0 Then
                            dx3 = Format(Rs5.Fields("OUOUTB").Value, "###,###,##0.0")
                        Else
                            dx3 = ""
                        End If

                        ' dx4, MINVNB, dy and dy1 feed the invoice layout used when TAXP is "Y".
                        ' dy and dy1 also feed the tax row of the shipment layout when TXJN is not
                        ' "Y".
                        If (Rs5.Fields("UNNETAMT").Value) <> 0 Then
                            dx4 = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else
                            dx4 = ""
                        End If
                        MINVNB = Rs5.Fields("UNIVNBR").Value
                        If (Rs5.Fields("UNTAXAMT").Value) <> 0 Then
                            dy = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            dy = ""
                        End If
                        If (Rs5.Fields("UNPCNT").Value) <> 0 Then
                            ' The tax rate uses up to three integer digits and two decimals. For
                            ' example, 5 becomes "5.00%", which is placed inside the "應稅[...]: "
                            ' label.
                            dy1 = Format(Rs5.Fields("UNPCNT").Value, "##0.00") & "%"
                        Else
                            dy1 = ""
                        End If
                        '
                        If Rect = 1 Then
                            ' Vendor header, printed once per run, or again after a page break.
                            ' LINH is assigned here, and because Rect starts at 1 every run passes
                            ' through this block before the fit test below reads LINH.
                            MTIT = "0"
                            LINH = 275
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY + 30
                            ' The vendor code prints in 12-point Times New Roman, 30 units below
                            ' the current line, for a little top padding.
                            Printer.Print(MFA)
                            ' The code line uses LINH + 30 + 100 = 405 units: the text height, its
                            ' 30 offset and a 100 gap before the vendor name.
                            PAGEREST = PAGEREST - LINH - 30 - 100
                            CY = CY + LINH + 30 + 100
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            ' Printing an empty string sets no visible text. The font switch below
                            ' takes effect for everything printed afterwards, including the order
                            ' blocks, which never set a font of their own.
                            Printer.Print("")

                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            ' Name, telephone and fax share one line after the payee label. Any of
                            ' them can be empty when the Rs8 lookup failed.
                            Printer.Print("受款廠商 : " & MCODE & " TEL: " & MTL & " FAX: " & MFX)

                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False

                            ' The address starts at the width of "受款廠商 : " (measured on g with
                            ' XFont, times 15) to the right of 567, so it lines up under the
                            ' vendor name instead of under the label.
                            Printer.CurrentX = 567 + g.MeasureString("受款廠商 : ", XFont).Width * 15
                            Printer.CurrentY = CY
                            Printer.Print((MAD))

                            ' The address line uses LINH + 30 = 305. The whole header therefore
                            ' takes 405 + 275 + 305 = 985, moving CY from 400 to 1385 and leaving
                            ' PAGEREST at 14423 − 985 = 13438 on a fresh page.
                            PAGEREST = PAGEREST - LINH - 30
                            CY = CY + LINH + 30
                            ' Rect becomes 2, so the next order block of this same run skips the
                            ' header. Only a page break or the end of the run sets it back to 1.
                            Rect = Rect + 1
                        End If

                        ' Fit test before a block: at least five rows (5 × 275 = 1375) must
                        ' remain. Otherwise the Else branch prints the continuation footer, starts
                        ' a new page, reprints the header and then the block.
                        If PAGEREST >= LINH * 5 Then
                            ' Opening border row: a thick top rule and side walls at 567 and
                            ' 10773, and thin column separators at 2771 and 6769 (written as 2385
                            ' + 386 and 6038 + 731), each one LINH tall.
                            Printer.DrawWidth = 4                                    '畫邊線
                            Printer.Line(567, CY, 10773, CY)                          '上
                            Printer.Line(567, CY, 567, CY + LINH)                     '左
                            Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                            Printer.DrawWidth = 2
                            Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                            Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅

                            ' With TAXP "Y" the block is the invoice layout: a heading row with
                            ' net amount and invoice number, then a row with order number, tax
                            ' rate label and tax amount. No shipment rows, no bottom rule and no
                            ' cheque table follow.
                            If Trim(TAXP) = "Y" Then
                                ' The first row's text sits 20 below the top rule. CY is advanced
                                ' before printing, where later rows instead print at CY + 20
                                ' without moving CY, so the first row costs an extra 20.
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")

                                ' The label is right-aligned to end at 5373 by subtracting its
                                ' measured width times 15. For example, a label measuring 40
                                ' starts at 5373 − 600 = 4773.
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")

                                Printer.CurrentX = 6669 - g.MeasureString(dx4, XFont).Width * 15
                                Printer.CurrentY = CY
                                ' The amount is right-aligned to end at 6669, just left of the
                                ' separator at 6769, so amounts of different lengths line up on
                                ' their last digit.
                                Printer.Print(dx4)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                ' Free text starts 102 right of the 6769 separator and is
                                ' left-aligned, as are SHP4 and ADV in the shipment layout.
                                Printer.Print("發票號碼: " & MINVNB)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                ' Each later row redraws only the side walls and the two
                                ' separators for its own height. The horizontal rules come only
                                ' from the block's opening and closing rows.
                                Printer.DrawWidth = 4                                    '畫邊線
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                                Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)

                                ' The label "應稅[rate]: " is built from three measured pieces whose
                                ' widths are summed. The whole string therefore ends at 5373
                                ' whatever the rate's length, including an empty rate when UNPCNT
                                ' is zero.
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(dy1, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + dy1 + "]: ")

                                Printer.CurrentX = 6669 - g.MeasureString(dy, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dy)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")

                                ' The invoice layout uses 20 + 2 × 275 = 570 in total, and the fit
                                ' test's 1375 covers it easily.
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            Else
                                ' Shipment layout: a heading row with shipment amount and discount
                                ' text, a tax row worded by TXJN, then two rows of remarks with
                                ' their amounts, closed by a thick bottom rule.
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")

                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")

                                Printer.CurrentX = 6669 - g.MeasureString(SHP1, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(SHP1)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                ' SHP4 is the whole discount phrase and is empty when PDCNTAMT is
                                ' zero, so the row then shows only the label and SHP1.
                                Printer.Print(SHP4)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                ' TXJN decides the tax row. When it is not "Y", the row shows the
                                ' tax rate label and the tax amount dy. When it is "Y", it shows a
                                ' fixed "應        稅: " label with "分 開 付" in the amount column.
                                ' ADV follows in both cases.
                                If Trim(TXJN) <> "Y" Then                                    '畫分段線
                                    Printer.DrawWidth = 4                                    '畫邊線
                                    Printer.Line(567, CY, 567, CY + LINH)                     '左
                                    Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                    Printer.DrawWidth = 2
                                    Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                                    Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅


                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(dy1, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + dy1 + "]: ")

                                    Printer.CurrentX = 6669 - g.MeasureString(dy, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(dy)

                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    ' ADV, the advance payment text, prints only on this tax row,
                                    ' in the free-text column.
                                    Printer.Print(ADV)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH

                                Else

                                    Printer.DrawWidth = 4                                    '畫邊線
                                    Printer.Line(567, CY, 567, CY + LINH)                     '左
                                    Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                    Printer.DrawWidth = 2
                                    Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                                    Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅


                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    ' The fixed label is right-aligned to 5373 like the computed
                                    ' ones, and the fixed text "分 開 付" is right-aligned to 6669 as
                                    ' an amount would be.
                                    Printer.CurrentX = 5373 - g.MeasureString("應        稅: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應        稅: ")

                                    Printer.CurrentX = 6669 - g.MeasureString("分 開 付", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("分 開 付")

                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(ADV)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If

                                ' Remark row A: the fixed "出 貨 掛 單" caption on the left, OUTARMK's
                                ' label and amount in the middle pair of columns, INARMK's label
                                ' and amount in the right pair. Blank remarks or zero amounts
                                ' leave their cells empty.
                                Printer.DrawWidth = 4                                    '畫邊線
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                                Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print("出 貨 掛 單")

                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)

                                Printer.CurrentX = 6669 - g.MeasureString(dx2, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx2)

                                ' Remark labels are right-aligned to end at 9371, and their
                                ' amounts end at 10673, which is 100 inside the right border at
                                ' 10773.
                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)


                                Printer.CurrentX = 10673 - g.MeasureString(dx, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4                                    '畫邊線
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                                Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅
                                '----------------

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                ' Remark row B has the same layout, with PKODR in the left cell
                                ' and the OUTBRMK and INBRMK remarks with their amounts.
                                Printer.Print(PKBT)

                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)

                                Printer.CurrentX = 6669 - g.MeasureString(dx3, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx3)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15                   '掛單
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)


                                Printer.CurrentX = 10673 - g.MeasureString(dx1, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx1)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                ' A thick bottom rule closes the block, and then one empty row of
                                ' space follows. The shipment block takes 20 + 5 × 275 = 1395 in
                                ' total.
                                Printer.DrawWidth = 4                                                                    '畫邊線
                                Printer.Line(567, CY, 10773, CY)                                                 '下
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If
                        Else
                            ' Page break within a run: the footer prints at the printer's current
                            ' position, and Pag counts up for the next page of this vendor.
                            Printer.Print("PAGE: " & (Pag) & "  ------接  下  頁------")
                            ' Rect is set back to 1, so the header below always reprints on the
                            ' new page. The If on Rect that follows is therefore always true here.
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
                                Printer.Print((MAD))


                                PAGEREST = PAGEREST - LINH - 30
                                CY = CY + LINH + 30
                                Rect = Rect + 1
                            End If
                            ' This branch draws the same block as the fit branch above, but on the
                            ' fresh page right after the reprinted header, with no fit test, since
                            ' a new page holds it with ample room.
                            Printer.DrawWidth = 4                                    '畫邊線
                            Printer.Line(567, CY, 10773, CY)                          '上
                            Printer.Line(567, CY, 567, CY + LINH)                     '左
                            Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                            Printer.DrawWidth = 2
                            Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                            Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅


                            ' Same TAXP choice as in the fit branch: the invoice layout takes two
                            ' rows and stops without a bottom rule.
                            If Trim(TAXP) = "Y" Then
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")

                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")

                                Printer.CurrentX = 6669 - g.MeasureString(dx4, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(dx4)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " & MINVNB)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4                                    '畫邊線
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                                Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)

                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(dy1, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + dy1 + "]: ")

                                Printer.CurrentX = 6669 - g.MeasureString(dy, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dy)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            Else
                                ' Shipment layout again, identical to the fit branch's version, so
                                ' any change to one copy has to be made to the other three copies
                                ' of this block as well.
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")

                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")

                                Printer.CurrentX = 6669 - g.MeasureString(SHP1, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(SHP1)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(SHP4)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                ' The same TXJN choice decides whether the tax row shows the rate
                                ' and amount or the fixed "分 開 付" wording.
                                If Trim(TXJN) <> "Y" Then                                    '畫分段線
                                    Printer.DrawWidth = 4                                    '畫邊線
                                    Printer.Line(567, CY, 567, CY + LINH)                     '左
                                    Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                    Printer.DrawWidth = 2
                                    Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                                    Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅


                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(dy1, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + dy1 + "]: ")

                                    Printer.CurrentX = 6669 - g.MeasureString(dy, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(dy)

                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(ADV)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH

                                Else

                                    Printer.DrawWidth = 4                                    '畫邊線
                                    Printer.Line(567, CY, 567, CY + LINH)                     '左
                                    Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                    Printer.DrawWidth = 2
                                    Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                                    Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅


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
                                    Printer.Print(ADV)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If

                                ' Remark row A on the continuation page, laid out with the same
                                ' column edges as before.
                                Printer.DrawWidth = 4                                    '畫邊線
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                                Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print("出 貨 掛 單")

                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)

                                Printer.CurrentX = 6669 - g.MeasureString(dx2, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx2)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)


                                Printer.CurrentX = 10673 - g.MeasureString(dx, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '----------------
                                Printer.DrawWidth = 4                                    '畫邊線
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2385 + 386, CY, 2385 + 386, CY + LINH)       '類別
                                Printer.Line(6038 + 731, CY, 6038 + 731, CY + LINH)       '應稅

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)

                                Printer.CurrentX = 6669 - g.MeasureString(dx3, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx3)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)


                                Printer.CurrentX = 10673 - g.MeasureString(dx1, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx1)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                ' Closing rule and the empty spacing row, the same 1395 total as
                                ' in the fit branch.
                                Printer.DrawWidth = 4                                                                    '畫邊線
                                Printer.Line(567, CY, 10773, CY)                                                 '下
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If

                        End If
                    Else


                        ' Branch for a row that ends its vendor run. It reads both cheques'
                        ' number, amount, bank and account, then the same order fields as the
                        ' other branch, and prints the order block followed by the cheque table.
                        MCHKN = Rs5.Fields("CHKNBR").Value
                        If Rs5.Fields("CHKAMT").Value <> 0 Then
                            ' The cheque amount follows the same zero-means-blank rule, so a
                            ' second cheque with amount 0 prints a row with its number, bank and
                            ' account but no amount.
                            m1 = Format(Rs5.Fields("CHKAMT").Value, "###,###,##0.0")
                        Else
                            m1 = ""
                        End If
                        MCHKB = Rs5.Fields("CHKBNK").Value
                        MCHKC = Rs5.Fields("CHKACNT").Value

                        MCHKN2 = Rs5.Fields("CHKNB2").Value
                        If Rs5.Fields("CHKAM2").Value <> 0 Then
                            m2 = Format(Rs5.Fields("CHKAM2").Value, "###,###,##0.0")
                        Else
                            m2 = ""
                        End If
                        MCHKB2 = Rs5.Fields("CHKBN2").Value
                        MCHKC2 = Rs5.Fields("CHKACN2").Value
                        ' The order fields below are read and formatted exactly as in the CHK "N"
                        ' branch, because this row also prints its own order block before the
                        ' cheques.
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKODR").Value
                        If Rs5.Fields("PSHAMT").Value <> 0 Then
                            SHP1 = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else
                            SHP1 = ""
                        End If
                        If Rs5.Fields("PPAIDAMT").Value <> 0 Then
                            SHP2 = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            SHP2 = ""
                        End If
                        If Rs5.Fields("DSCNT").Value <> 0 Then
                            SHP3 = Format(Rs5.Fields("DSCNT").Value, "#0.00") + "%"
                        Else
                            SHP3 = ""
                        End If
                        If Rs5.Fields("PDCNTAMT").Value <> 0 Then
                            SHP4 = " 折扣[" + SHP3 + "]: " + Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else
                            SHP4 = ""
                        End If
                        If Rs5.Fields("ADVUSED").Value <> 0 Then
                            ADV = "     預付貨款: " & Format(Rs5.Fields("ADVUSED").Value, "###,###,##0.0")
                        Else
                            ADV = ""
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
                        If (Rs5.Fields("OTINA").Value) <> 0 Then
                            dx = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            dx = ""
                        End If
                        If (Rs5.Fields("OTINB").Value) <> 0 Then
                            dx1 = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            dx1 = ""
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
                        '1010129 ADD
                        If (Rs5.Fields("OTOUTA").Value) <> 0 Then
                            dx2 = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            dx2 = ""
                        End If
                        If (Rs5.Fields("OUOUTB").Value) <> 0 Then
                            dx3 = Format(Rs5.Fields("OUOUTB").Value, "###,###,##0.0")
                        Else
                            dx3 = ""
                        End If

                        If (Rs5.Fields("UNNETAMT").Value) <> 0 Then
                            dx4 = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else
                            dx4 = ""
                        End If
                        MINVNB = Rs5.Fields("UNIVNBR").Value
                        If (Rs5.Fields("UNTAXAMT").Value) <> 0 Then
                            dy = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            dy = ""
                        End If
                        If (Rs5.Fields("UNPCNT").Value) <> 0 Then
                            dy1 = Format(Rs5.Fields("UNPCNT").Value, "##0.00") & "%"
                        Else
                            dy1 = ""
                        End If
                        ' The header prints here only when this row opens its run, for example a
                        ' non-"J" row or a lone "J" row. After earlier "J" rows of the same
                        ' vendor, Rect is already 2.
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
                            Printer.Print((MAD))

                            PAGEREST = PAGEREST - LINH - 30
                            CY = CY + LINH + 30
                            Rect = Rect + 1
                        End If

                        ' The same five-row fit test as above. This copy writes the separators as
                        ' 2771 and 6769 directly, which are the same positions as 2385 + 386 and
                        ' 6038 + 731.
                        If PAGEREST >= LINH * 5 Then
                            Printer.DrawWidth = 4                                    '畫邊線
                            Printer.Line(567, CY, 10773, CY)                          '上
                            Printer.Line(567, CY, 567, CY + LINH)                     '左
                            Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                            Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅

                            ' Invoice layout for the closing row, identical in content to the
                            ' other branch's version.
                            If Trim(TAXP) = "Y" Then
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")

                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")

                                Printer.CurrentX = 6669 - g.MeasureString(dx4, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(dx4)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " & MINVNB)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4                                    '畫邊線
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                                Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)

                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(dy1, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + dy1 + "]: ")

                                Printer.CurrentX = 6669 - g.MeasureString(dy, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dy)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            Else
                                ' Shipment layout for the closing row. The 20 shift, heading row
                                ' and discount text work as described for the first copy.
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")

                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")

                                Printer.CurrentX = 6669 - g.MeasureString(SHP1, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(SHP1)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(SHP4)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                ' The TXJN choice for the tax row, identical to the other three
                                ' copies.
                                If Trim(TXJN) <> "Y" Then                                    '畫分段線
                                    Printer.DrawWidth = 4                                    '畫邊線
                                    Printer.Line(567, CY, 567, CY + LINH)                     '左
                                    Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                                    Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅
                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(dy1, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + dy1 + "]: ")

                                    Printer.CurrentX = 6669 - g.MeasureString(dy, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(dy)

                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(ADV)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH

                                Else

                                    Printer.DrawWidth = 4                                    '畫邊線
                                    Printer.Line(567, CY, 567, CY + LINH)                     '左
                                    Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                                    Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅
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
                                    Printer.Print(ADV)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If
                                ' Remark row A for the closing row: OUTARMK and INARMK with their
                                ' amounts.
                                Printer.DrawWidth = 4                                    '畫邊線
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                                Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)

                                Printer.CurrentX = 6669 - g.MeasureString(dx2, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx2)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)


                                Printer.CurrentX = 10673 - g.MeasureString(dx, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                '----------------
                                Printer.DrawWidth = 4                                    '畫邊線
                                ' Remark row B for the closing row: PKODR, OUTBRMK and INBRMK with
                                ' their amounts.
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                                Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)
                                Printer.CurrentX = 6669 - g.MeasureString(dx3, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx3)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)

                                Printer.CurrentX = 10673 - g.MeasureString(dx1, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx1)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                ' The thick bottom rule and one spacing row end the block before
                                ' the cheque table.
                                Printer.DrawWidth = 4                                                                    '畫邊線
                                Printer.Line(567, CY, 10773, CY)                                                 '下
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If
                        Else
                            ' Page break before the closing row's block. Pag counts up, and Rect
                            ' goes back to 1 so the header reprints.
                            Printer.Print("PAGE: " & (Pag) & "  ------接  下  頁------")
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
                                Printer.Print((MAD))


                                PAGEREST = PAGEREST - LINH - 30
                                CY = CY + LINH + 30
                                Rect = Rect + 1
                            End If
                            ' The block on the continuation page is again drawn without a fit
                            ' test, like the other branch's continuation copy.
                            Printer.DrawWidth = 4                                    '畫邊線
                            Printer.Line(567, CY, 10773, CY)                          '上
                            Printer.Line(567, CY, 567, CY + LINH)                     '左
                            Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                            Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅
                            ' Invoice layout for the closing row on a continuation page.
                            If Trim(TAXP) = "Y" Then
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")

                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")

                                Printer.CurrentX = 6669 - g.MeasureString(dx4, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(dx4)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " & MINVNB)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                Printer.DrawWidth = 4                                    '畫邊線
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                                Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)

                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(dy1, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + dy1 + "]: ")

                                Printer.CurrentX = 6669 - g.MeasureString(dy, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dy)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            Else
                                ' Shipment layout for the closing row on a continuation page.
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")

                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")

                                Printer.CurrentX = 6669 - g.MeasureString(SHP1, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(SHP1)

                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(SHP4)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                ' The TXJN choice on the continuation page.
                                If Trim(TXJN) <> "Y" Then                                    '畫分段線
                                    Printer.DrawWidth = 4                                    '畫邊線
                                    Printer.Line(567, CY, 567, CY + LINH)                     '左
                                    Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                                    Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅


                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)

                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(dy1, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + dy1 + "]: ")

                                    Printer.CurrentX = 6669 - g.MeasureString(dy, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(dy)

                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(ADV)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH

                                Else

                                    Printer.DrawWidth = 4                                    '畫邊線
                                    Printer.Line(567, CY, 567, CY + LINH)                     '左
                                    Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                                    Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅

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
                                    Printer.Print(ADV)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If

                                ' Remark row A on the continuation page for the closing row.
                                Printer.DrawWidth = 4                                    '畫邊線
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                                Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅

                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print("出 貨 掛 單")

                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)

                                Printer.CurrentX = 6669 - g.MeasureString(dx2, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx2)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)

                                Printer.CurrentX = 10673 - g.MeasureString(dx, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                '----------------
                                Printer.DrawWidth = 4                                    '畫邊線
                                ' Remark row B on the continuation page for the closing row.
                                Printer.Line(567, CY, 567, CY + LINH)                     '左
                                Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)                   '類別
                                Printer.Line(6769, CY, 6769, CY + LINH)                   '應稅
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)
                                Printer.CurrentX = 6669 - g.MeasureString(dx3, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx3)

                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)

                                Printer.CurrentX = 10673 - g.MeasureString(dx1, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(dx1)

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                ' Closing rule and spacing row, as in every other copy of the
                                ' block.
                                Printer.DrawWidth = 4                                                                    '畫邊線
                                Printer.Line(567, CY, 10773, CY)                                                 '下
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If

                        End If

                        ' With TAXP "Y" the cheque table and signing line are skipped entirely,
                        ' and the run goes straight to the page eject below.
                        If Trim(TAXP) = "Y" Then
                        Else
                            ' The cheque section needs ten rows (10 × 275 = 2750). When less is
                            ' left, the footer prints and a new page starts, but Rect is not reset
                            ' here, so that page carries the cheques without a vendor header.
                            If PAGEREST < LINH * 10 Then
                                Printer.Print("PAGE: " & (Pag) & "  ------接  下  頁------")
                                Pag = Pag + 1
                                Printer.NewPage()
                                CX = 400
                                CY = 400
                                PAGEREST = PAGEHIGH
                            End If
                            ' The font is set again because the cheque section may start on a
                            ' fresh page, and its text must match the order blocks' font.
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY

                            '付款支票

                            Printer.DrawWidth = 4                                    '畫邊線
                            ' Cheque table: a heading row and two cheque rows, with lines at 567,
                            ' 3261, 5953, 8645 and 10773, and text 100 right of each line. It
                            ' follows the order block, on a new page when fewer than ten rows remain.
                            Printer.Line(567, CY, 10773, CY)                          '上
                            Printer.Line(567, CY + LINH, 10773, CY + LINH)            '下
                            Printer.Line(567, CY, 567, CY + LINH)                     '左
                            Printer.Line(10773, CY, 10773, CY + LINH)                  '右

                            Printer.DrawWidth = 2
                            ' Thin separators at 3261, 5953 and 8645 divide the table into four
                            ' columns. Each cell's text starts 100 to their right (667, 3361,
                            ' 6053, 8745).
                            Printer.Line(3261, CY, 3261, CY + LINH)                   '金額
                            Printer.Line(5953, CY, 5953, CY + LINH)                   '銀行
                            Printer.Line(8645, CY, 8645, CY + LINH)                   '帳號

                            ' Heading row of the table: the caption in the first cell and the
                            ' words amount, bank and account in the other three.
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

                            ' First cheque row. The cell layout is the same as the heading's, and
                            ' the row's own bottom rule closes it.
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 567, CY + LINH)                     '左
                            Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                            Printer.DrawWidth = 2
                            Printer.Line(3261, CY, 3261, CY + LINH)                   '金額
                            Printer.Line(5953, CY, 5953, CY + LINH)                   '銀行
                            Printer.Line(8645, CY, 8645, CY + LINH)                   '帳號
                            Printer.Line(567, CY + LINH, 10773, CY + LINH)            '下

                            Printer.CurrentX = 667
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKN)

                            Printer.CurrentX = 3361
                            Printer.CurrentY = CY + 20
                            ' m1 is blank when the first cheque amount is zero. Unlike the order
                            ' amounts, it is left-aligned at 3361 and not right-aligned.
                            Printer.Print(m1)

                            Printer.CurrentX = 6053
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKB)


                            Printer.CurrentX = 8745
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKC)
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH

                            ' Second cheque row, drawn from the CHKNB2, CHKAM2, CHKBN2 and CHKACN2
                            ' fields in the same cells.
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 567, CY + LINH)                     '左
                            Printer.Line(10773, CY, 10773, CY + LINH)                  '右
                            Printer.Line(567, CY + LINH, 10773, CY + LINH)            '下
                            Printer.DrawWidth = 2
                            Printer.Line(3261, CY, 3261, CY + LINH)                   '金額
                            Printer.Line(5953, CY, 5953, CY + LINH)                   '銀行
                            Printer.Line(8645, CY, 8645, CY + LINH)                   '帳號

                            Printer.CurrentX = 667
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKN2)


                            Printer.CurrentX = 3361
                            Printer.CurrentY = CY + 20
                            Printer.Print(m2)

                            Printer.CurrentX = 6053
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKB2)


                            Printer.CurrentX = 8745
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKC2)

                            ' The seven-row skip starts at the second cheque row, so that row is
                            ' counted in it. Heading 1 + cheque 1 + 7 + signing 1 equals the 10 ×
                            ' LINH that the page test above reserves.
                            PAGEREST = PAGEREST - LINH * 7
                            CY = CY + LINH * 7

                            ' The signing caption sits at 5800, seven rows below the second cheque
                            ' row, leaving blank space between the table and the signature.
                            Printer.CurrentX = 5800
                            Printer.CurrentY = CY
                            Printer.Print("簽  收  處  ")
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            ' The signature line runs from the end of the caption, measured with
                            ' XFont and times 15 and added to 5800, to 10553, drawn one row below
                            ' the caption with the thickest pen used.
                            Printer.CurrentX = 5800 + g.MeasureString("簽  收  處  ", XFont).Width * 15
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 6                                    '畫邊線
                            Printer.Line(Printer.CurrentX, CY, 10553, CY)
                        End If

                        ' Every vendor run ends with a page eject, whether or not cheques printed.
                        ' The state is reset so the next marked row opens a new run: header
                        ' needed, page 1, full height, cursor at 400, and vendor lookup pending.
                        Printer.NewPage()
                        Rect = 1
                        Pag = 1
                        PAGEREST = PAGEHIGH
                        CX = 400
                        CY = 400
                        XLIN = ""
                        CHK = "N"
                    End If

                End If
                ' The advance to the next row happens for marked and unmarked rows alike. For a
                ' "J" row the bookmark restore above has already returned the cursor to it, so no
                ' row is skipped.
                Rs5.MoveNext()
                If Rs5.EOF Then

                Else
                    ' MFA takes the next row's code here, but the next marked row assigns it again
                    ' before use.
                    MFA = Rs5.Fields("CODE").Value
                End If

            End While

            '只保留放在原有的就好了，放在這會造成有幾個入帳就有幾個帳套印出來，所以改在上面條件中。

            Printer.EndDoc()
            ' Rs8 and Conn8 are closed only on this path, where the print pass ran. When nothing
            ' was marked, the method leaves them as they were.
            Rs8.Close()
            Conn8.Close()
        End If
        ' These closes run on both paths, after printing or when nothing was marked, so this form
        ' cannot use these recordsets again after the method.
        Rs5.Close()
        Conn5.Close()
        Rs4.Close()
        Conn4.Close()
        Rs1.Close()
        Conn1.Close()
        ' The message box is modal, so the form closes and EXPALL comes back only after the user
        ' dismisses it.
        MsgBox("處理好了 !!!!")
        ' This form is closed first, and then the EXPALL form is re-enabled and shown, handing
        ' control back to it.
        Me.Close()
        My.Forms.EXPALL.Enabled = True
        My.Forms.EXPALL.Show()


    End Sub
#End Region


#End Region
#End Region
#End Region
#End Region
End Class
