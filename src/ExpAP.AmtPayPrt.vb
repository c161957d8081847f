Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form
    '
    Public Sub AmtPayPrt()
        ' Prints one payment notice per supplier for every Rs5 record marked "*" in CHOS1. Records
        ' are read in CODE order, and consecutive records of one supplier form one notice. The
        ' record that ends the group adds the cheque rows and the signature line. Afterwards the
        ' method closes the recordsets and connections, closes this form and shows EXPALL again.
        ' Positions are in the Printer's twips, where 567 twips is 1 cm, so the table borders at
        ' 567 and 10773 lie at 1 cm and 19 cm across.
        OurNameChk()
        '
        Dim PASS As String
        ' ITT, MPTE, MPAD and the column amount strings below are assigned for every selected
        ' record in whichever branch runs. So a field that is zero prints blank rather than the
        ' text left over from the previous record.
        Dim ITT As String
        ' PADVU holds the formatted ADVUSED amount and is read only while building ITT. When
        ' ADVUSED is zero PADVU keeps its old value, but ITT is cleared, so the old amount is not
        ' printed.
        Dim PADVU As String
        Dim NADVL As Double
        Dim MNET As String
        Dim MPAD As String
        Dim MPTE As String
        ' CHRG and CHRG1 are set only in the last-record branch and printed only in the cheque
        ' table, which the TAXP = "Y" layout leaves out.
        Dim CHRG, CHRG1 As String
        Dim SOUAA, SOUAB As String
        Dim SINAA, SINAB As String
        ' SINVNEA is the invoice net amount and is shown only by the invoice layout. SINVTXA is
        ' the tax amount, shown by the invoice layout and by the shipment layout unless TXJN is
        ' "Y".
        Dim SINVNEA, SINVTXA As String
        Dim MMCHRG As String
        '
        Rs5.Requery()
        ' Ordering by the CODE index keeps all records of one supplier next to each other. The
        ' look-ahead in the main loop depends on that to find the supplier's last record.
        Rs5.Index = "CODE"
        Rs5.MoveFirst()
        ' On an empty Rs5 there is no current record, so reading CODE here raises an error before
        ' the scan starts.
        OFA = Rs5.Fields("CODE").Value
        ' Pre-scan sets PASS to "Y" at the first marked record. With no marked record nothing is
        ' printed and no print job starts, but Rs5, Rs4 and Rs1 and their connections are still
        ' closed and the completion message still shows.
        PASS = "N"
        ' The scan only reads CHOS1, and the cursor position it leaves does not matter because the
        ' printing pass calls Requery and MoveFirst again. CHOS1 is compared without trimming, so
        ' only a value exactly equal to "*" selects a record.
        While Not Rs5.EOF
            If Rs5.Fields("CHOS1").Value = "*" Then
                PASS = "Y"
                Exit While
            End If
            Rs5.MoveNext()
        End While
        '
        If PASS = "Y" Then
            '
            PAGEHIGH = 14423
            ' PAGEREST counts the twips left on the page, starting from PAGEHIGH. Every CY advance
            ' below subtracts the same amount from PAGEREST, so CY - 400 + PAGEREST always equals
            ' PAGEHIGH. Keep the two updates paired when changing any row height.
            PAGEREST = PAGEHIGH
            ' Printing starts 400 twips from the top on every page. The rows below take their X
            ' positions from fixed values.
            CX = 400
            CY = 400
            '
            NPSHA = 0
            NPPAY = 0
            NDNT = 0
            NDNTA = 0
            NADVL = 0
            '
            NINAA = 0
            NINAB = 0
            NOUAA = 0
            NOUAB = 0
            NINVNEA = 0
            NINVTXA = 0
            TBEPAY = 0
            GBEPAY = 0
            ' PAIDF carries the formatted PSHAMT for the 出貨金額 row of the shipment layout. LASFA
            ' starts without a value, and every selected record assigns it in each branch of the
            ' look-ahead before it is read.
            Dim PAIDF, LASFA, ADDAT As String
            ' ADDAT is cleared only after a notice ends and is set back to "Y" on every selected
            ' record. So the supplier lookup below runs for each selected record, not once per
            ' notice.
            ADDAT = ""
            ' Pag numbers the pages within one supplier's notice and restarts at 1 for each
            ' supplier. Rect = 1 means the supplier header has not yet been printed on the current
            ' page.
            Pag = 1
            Rect = 1

            ' Second pass, starting again from the first record in CODE order.
            Rs5.Requery()
            ' The index is assigned again after the Requery and before MoveFirst, in the same
            ' order the scan used, so the printing pass walks the records in CODE order from the
            ' first one.
            Rs5.Index = "CODE"
            Rs5.MoveFirst()
            OFA = Rs5.Fields("CODE").Value
            ' Each iteration handles one record and ends with the single MoveNext at the bottom.
            ' The look-ahead inside returns the cursor to the record it started from, so no record
            ' is skipped or handled twice.
            While Not Rs5.EOF
                '
                ODACREC = Rs5.Bookmark
                ' The bookmark is saved before the CHOS1 test so the look-ahead can restore
                ' exactly this record. An unmarked record skips all printing and falls through to
                ' the MoveNext at the end of the loop.
                If Rs5.Fields("CHOS1").Value = "*" Then
                    ' MFA holds this record's CODE for the look-ahead comparison, the Rs8 Seek and
                    ' the header line. All three must see the same value, so it is captured before
                    ' the cursor moves.
                    ExpTableStru.MFA = Rs5.Fields("CODE").Value
                    '
                    If Rs5.Fields("PAIDMRK").Value = "J" Then
                        ' Look ahead one record to decide whether this record ends the supplier's
                        ' notice. LASFA is "N" when the next record has the same CODE. It is "Y"
                        ' when the CODE changes or this is the last record. The look-ahead
                        ' compares CODE only and does not check the next record's CHOS1 mark.
                        Rs5.MoveNext()
                        If Rs5.EOF Then
                            LASFA = "Y"
                            ' Every branch sets ADDAT in the same way, so whether the supplier
                            ' lookup runs never depends on which branch of the look-ahead was
                            ' taken.
                            If ADDAT = "" Then ADDAT = "Y"
                        Else
                            ' Example: marked records with CODE A, A, B in that order. Peeking
                            ' from the first A finds A, so LASFA is "N" and only its order block
                            ' prints. Peeking from the second A finds B, so LASFA is "Y" and that
                            ' record adds the cheque rows and ends the page. B, being the last
                            ' record, reaches EOF and also gets "Y".
                            If Rs5.Fields("CODE").Value = ExpTableStru.MFA Then
                                LASFA = "N"
                                If ADDAT = "" Then ADDAT = "Y"
                            Else
                                LASFA = "Y"
                                If ADDAT = "" Then ADDAT = "Y"
                            End If
                            ' Step back after the peek. The EOF branch has no record to step back
                            ' from, so the bookmark restore further down repositions it there.
                            Rs5.MovePrevious()
                        End If
                    Else
                        ' A PAIDMRK other than "J" skips the look-ahead and ends the current
                        ' notice at once, so this record prints the cheque rows and the closing
                        ' NewPage even when the next record shares its CODE. A later record with
                        ' that CODE then starts a new notice with Pag back at 1.
                        LASFA = "Y"
                        If ADDAT = "" Then ADDAT = "Y"
                    End If
                    '
                    If ADDAT = "Y" Then
                        ' Seek uses the index named in Index, so the Index assignment has to stay
                        ' between the Requery and the Seek. adSeekFirstEQ positions on the first
                        ' row whose CODE equals MFA.
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        ' Supplier details come from Rs8 by the same CODE. When no row matches,
                        ' Rs8 is at EOF and all contact fields print blank.
                        Rs8.Seek(ExpTableStru.MFA, ADODB.SeekEnum.adSeekFirstEQ)
                        If Not Rs8.EOF Then
                            ' MCODE receives the supplier NAME rather than a code. The CODE itself
                            ' prints separately, from MFA, on the first line of the header.
                            MCODE = Rs8.Fields("NAME").Value
                            ' The two address halves are trimmed and joined with no separator. For
                            ' example, "No. 5 " and " 2F" print as "No. 52F".
                            MAD = Trim(Rs8.Fields("ADD1").Value) + Trim(Rs8.Fields("ADD2").Value)
                            ' FAX1 and TEL1 are placed in the header line after the FAX: and TEL:
                            ' labels. For example, TEL1 "1234" and FAX1 "5678" give " TEL: 1234
                            ' FAX: 5678" after the supplier name.
                            MFX = Rs8.Fields("FAX1").Value
                            MTL = Rs8.Fields("TEL1").Value
                            SNAME = Rs8.Fields("SNME").Value
                            MAILC = Rs8.Fields("MAILCODE").Value
                        Else
                            ' Clearing each contact field matters because they are declared
                            ' outside this method. Without this branch, a supplier missing from
                            ' Rs8 would print the name, phone, fax and address of the supplier
                            ' looked up before it.
                            MCODE = ""
                            MAD = ""
                            MFX = ""
                            MTL = ""
                            SNAME = ""
                            MAILC = ""
                        End If
                    End If
                    '
                    Rs5.Bookmark = ODACREC
                    ' A record that is not the supplier's last prints only its order block. The
                    ' last record takes the Else branch, which prints the order block, then the
                    ' cheque rows, then ends the page.
                    If LASFA <> "Y" Then
                        '
                        PKPI = Rs5.Fields("PINUMBER").Value
                        ' PINUMBER prints in the left column of the second row in both layouts.
                        ' PKODR appears only in the left column of the fourth row, which only the
                        ' shipment layout draws.
                        PKBT = Rs5.Fields("PKODR").Value
                        '
                        If Rs5.Fields("PSHAMT").Value <> 0 Then
                            ' The mask groups thousands and keeps one decimal, so 1234.56 prints
                            ' as "1,234.6" and 0.04 as "0.0". A field of exactly zero takes the
                            ' Else branch and prints nothing, leaving the right-aligned cell
                            ' empty.
                            PAIDF = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else
                            PAIDF = ""
                        End If
                        If Rs5.Fields("PPAIDAMT").Value <> 0 Then
                            MNET = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            MNET = ""
                        End If
                        '
                        If Rs5.Fields("DSCNT").Value <> 0 Then
                            ' DSCNT only appears inside MPTE, for example 5 gives "5.00%". When
                            ' PDCNTAMT is zero the discount text is blank even if DSCNT is set.
                            ' When DSCNT is zero but PDCNTAMT is not, the label prints with empty
                            ' brackets.
                            MPAD = Format(Rs5.Fields("DSCNT").Value, "#0.00") + "%"
                        Else
                            MPAD = ""
                        End If
                        If Rs5.Fields("PDCNTAMT").Value <> 0 Then
                            ' Example: DSCNT 5 and PDCNTAMT 250 give " 折扣[5.00%]: 250.0". The text
                            ' starts at x = 6871 in the last column of the shipment row, and the
                            ' invoice layout does not print it.
                            MPTE = " 折扣[" + MPAD + "]: " + Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else
                            MPTE = ""
                        End If
                        If Rs5.Fields("ADVUSED").Value <> 0 Then
                            PADVU = Format(Rs5.Fields("ADVUSED").Value, "###,###,##0.0")
                            ' ITT holds the advance-payment text and prints in the last column of
                            ' the tax row. The leading spaces push it right of the column start.
                            ITT = "     預付貨款: " + PADVU
                        Else
                            ' ITT is printed only by the shipment layout's tax row. The invoice
                            ' layout prints an empty string in that column instead, so an advance
                            ' payment does not appear there.
                            ITT = ""
                        End If
                        '
                        If Trim(Rs5.Fields("INARMK").Value) <> "" Then
                            ' A remark that is blank after trimming gives an empty label.
                            ' Otherwise the stored remark keeps its own spacing and gains a colon,
                            ' so "Freight" prints as "Freight:" and is right-aligned to end at
                            ' 9371.
                            MINRA = Rs5.Fields("INARMK").Value & ":"
                        Else
                            MINRA = ""
                        End If
                        If Trim(Rs5.Fields("INBRMK").Value) <> "" Then
                            MINRB = Rs5.Fields("INBRMK").Value & ":"
                        Else
                            MINRB = ""
                        End If
                        ' Check which value goes to which column before renaming. SOUAA and SOUAB
                        ' hold OTINA and OTINB and print in the right column beside the IN
                        ' remarks. SINAA and SINAB hold OTOUTA and OUOUTB and print in the middle
                        ' column beside the OUT remarks.
                        If Rs5.Fields("OTINA").Value <> 0 Then
                            SOUAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            SOUAA = ""
                        End If
                        If Rs5.Fields("OTINB").Value <> 0 Then
                            SOUAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            SOUAB = ""
                        End If
                        '
                        If Trim(Rs5.Fields("OUTARMK").Value) <> "" Then
                            ' OUT remarks follow the same rule as IN remarks but end at 5373, the
                            ' label position of the middle column, because they pair with SINAA
                            ' and SINAB rather than with SOUAA and SOUAB.
                            MOURA = Rs5.Fields("OUTARMK").Value & ":"
                        Else
                            MOURA = ""
                        End If
                        If Trim(Rs5.Fields("OUTBRMK").Value) <> "" Then
                            MOURB = Rs5.Fields("OUTBRMK").Value & ":"
                        Else
                            MOURB = ""
                        End If
                        If Rs5.Fields("OTOUTA").Value <> 0 Then
                            SINAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            SINAA = ""
                        End If
                        If Rs5.Fields("OUOUTB").Value <> 0 Then
                            SINAB = Format(Rs5.Fields("OUOUTB").Value, "###,###,##0.0")
                        Else
                            SINAB = ""
                        End If

                        '
                        If Rs5.Fields("UNNETAMT").Value <> 0 Then
                            ' SINVNEA is right-aligned to end at 6669 beside the 發票淨額 label and
                            ' appears only in the invoice layout.
                            SINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else
                            SINVNEA = ""
                        End If
                        '
                        MINVNB = Rs5.Fields("UNIVNBR").Value
                        '
                        If Rs5.Fields("UNTAXAMT").Value <> 0 Then
                            ' The tax amount ends at 6669 in the invoice layout's second row and
                            ' in the shipment layout's tax row. The TXJN = "Y" variant prints 分 開
                            ' 付 there instead, so in that variant SINVTXA is read but not shown.
                            SINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            SINVTXA = ""
                        End If
                        If Rs5.Fields("UNPCNT").Value <> 0 Then
                            ' UNPCNT uses "##0.00", so 5 prints "5.00%". It appears inside the
                            ' brackets of the 應稅[...] label.
                            MMCHRG = Format(Rs5.Fields("UNPCNT").Value, "##0.00") + "%"
                        Else
                            MMCHRG = ""
                        End If
                        ' First record on this page prints the supplier header. LINH, the 275-twip
                        ' row height, is assigned here, so the space check below relies on this
                        ' header having run at least once before it.
                        If Rect = 1 Then
                            MTIT = "0"
                            LINH = 275
                            '
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            ' x = 567 is the left border of the tables, so header text starts
                            ' flush with their outer edge, while text inside the blocks is inset
                            ' to 667.
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY + 30
                            Printer.Print(ExpTableStru.MFA)
                            ' The code line takes LINH + 30 + 100 = 405 twips: 30 of padding above
                            ' the text and 100 of gap below it.
                            PAGEREST = PAGEREST - LINH - 30 - 100
                            CY = CY + LINH + 30 + 100
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            ' Apart from the continuation note, every Print in this routine is
                            ' preceded by an explicit CurrentX and CurrentY. So the position left
                            ' behind by an earlier Print or Line never decides where later text
                            ' lands. This empty Print changes neither CY nor PAGEREST.
                            Printer.Print("")
                            '
                            Printer.FontName = "標楷體"
                            ' The switch to 11-point 標楷體 stays in effect for the order blocks that
                            ' follow. No later statement changes the Printer font until the next
                            ' header, or the cheque table, which sets the same font again.
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            ' With no Rs8 match all three values are empty, so the line still
                            ' prints its labels, as "受款廠商 :  TEL:  FAX: ".
                            Printer.Print("受款廠商 : " + MCODE + " TEL: " + MTL + " FAX: " + MFX)
                            PAGEREST = PAGEREST - LINH
                            ' CY now stands 680 twips below where the header began: 405 for the
                            ' code line and 275 for the contact line.
                            CY = CY + LINH
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            ' The factor 15 converts a width measured in pixels at 96 DPI into
                            ' twips (1440 / 96 = 15). The address is indented by the width of the
                            ' "受款廠商 : " label so it starts under the supplier name.
                            Printer.CurrentX = 567 + g.MeasureString("受款廠商 : ", XFont).Width * 15
                            Printer.CurrentY = CY
                            ' MAD prints as one string at the indent computed above. With no Rs8
                            ' match it is empty, and this line stays blank while still using its
                            ' LINH + 30 twips.
                            Printer.Print(MAD)
                            PAGEREST = PAGEREST - LINH - 30
                            ' On a fresh page the header ends with CY at 1385 and PAGEREST at
                            ' 13438 (400 + 405 + 275 + 305).
                            CY = CY + LINH + 30
                            ' Rect above 1 suppresses the header for later records on the same
                            ' page.
                            Rect = Rect + 1
                        End If
                        ' Page-space check for one order block, five rows, which is 1375 twips at
                        ' LINH = 275. The full block advances LINH * 5 + 20; the last LINH is the
                        ' gap after the closing rule. When less room is left, the Else branch
                        ' starts a new page first. The cheque rows and signature space printed for
                        ' the last record are not counted here.
                        If PAGEREST >= LINH * 5 Then

                            ' Each row draws its own side borders at width 4 and its column
                            ' dividers at 2771 and 6769 at width 2. The top rule is drawn once per
                            ' block.
                            Printer.DrawWidth = 4
                            ' Worked positions for a shipment-layout block on a fresh page: the
                            ' top rule is at CY 1385, the four text rows print at 1405, 1700, 1975
                            ' and 2250, and the closing rule is drawn at 2505. CY then stands at
                            ' 2780 and PAGEREST at 13438 - 20 - 1375 = 12043.
                            Printer.Line(567, CY, 10773, CY)   'FIRST HORIZON
                            Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            '
                            Printer.DrawWidth = 2
                            ' The dividers split the block into three columns: order numbers from
                            ' 567 to 2771, labels and amounts from 2771 to 6769, and the last
                            ' column from 6769 to the right border at 10773. In the charge rows
                            ' the last column also holds the IN remark and its amount.
                            Printer.Line(2771, CY, 2771, CY + LINH)
                            Printer.Line(6769, CY, 6769, CY + LINH)
                            '
                            If Trim(TAXP) = "Y" Then
                                '
                                PAGEREST = PAGEREST - 20
                                ' TAXP = "Y" selects the invoice layout: net amount and invoice
                                ' number, then the taxable rate and tax amount. The extra 20 twips
                                ' pad the first row's text. Later rows add 20 to CurrentY instead
                                ' of moving CY.
                                CY = CY + 20
                                ' Left-column text starts at 667, 100 twips inside the left
                                ' border, the same inset that amounts keep from the dividers on
                                ' their right.
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                ' Labels are right-aligned so they end at x = 5373. Amounts end at
                                ' 6669, 100 twips left of the divider at 6769, and the last column
                                ' starts at 6871. For example, a label measuring 60 pixels starts
                                ' at 5373 - 900 = 4473. The alignment holds only as far as XFont
                                ' measures text the same way the printer renders it.
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(SINVNEA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(SINVNEA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                ' MINVNB is joined to its label with no blank test, so an empty
                                ' UNIVNBR still prints the label "發票號碼: " on its own.
                                Printer.Print("發票號碼: " + MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                ' In the invoice layout PKPI prints in the second row, beneath the
                                ' order-number label of the first.
                                Printer.Print(PKPI)
                                ' The bracketed label is measured in three pieces whose widths add
                                ' up to the whole string, so it ends at 5373 like the single
                                ' labels.
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MMCHRG, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + MMCHRG + "]: ")

                                Printer.CurrentX = 6669 - g.MeasureString(SINVTXA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINVTXA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")
                                ' The invoice layout ends the block after its second row. It draws
                                ' no charge rows and no closing rule, so it advances only 20 +
                                ' LINH * 2 = 570 twips, well under the LINH * 5 that the space
                                ' check reserves.
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                            Else
                                ' The shipment layout uses four rows: the shipment amount with the
                                ' discount text, the tax row chosen by TXJN, and two charge rows,
                                ' followed by the closing rule and a blank row. Only this layout
                                ' consumes the full LINH * 5 + 20.
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                ' In the shipment layout the first row shows the shipment amount
                                ' from PSHAMT, right-aligned against its label, with MPTE in the
                                ' last column.
                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")
                                ' PAIDF ends at 6669, 100 twips left of the divider. Example: with
                                ' PSHAMT 12345 the text is "12,345.0", and if it measures 56
                                ' pixels it starts at 6669 - 840 = 5829.
                                Printer.CurrentX = 6669 - g.MeasureString(PAIDF, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(PAIDF)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(MPTE)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                ' TXJN = "Y" prints "分 開 付" in place of the tax rate and tax
                                ' amount. Otherwise the rate and SINVTXA are printed. Both
                                ' variants keep ITT in the last column.
                                If Trim(TXJN) <> "Y" Then
                                    '
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    '
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)
                                    '
                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)
                                    ' Example: UNPCNT 5 makes the label "應稅[5.00%]: ", with
                                    ' SINVTXA after it ending at 6669. With UNPCNT zero, MMCHRG is
                                    ' empty and the label prints as "應稅[]: ", still ending at
                                    ' 5373.
                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MMCHRG, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + MMCHRG + "]: ")
                                    Printer.CurrentX = 6669 - g.MeasureString(SINVTXA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(SINVTXA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(ITT)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    '
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    '
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)
                                    '
                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)
                                    ' The split variant keeps the same row geometry as the rate
                                    ' row, so switching TXJN changes only the text in the middle
                                    ' column, never CY or PAGEREST.
                                    Printer.CurrentX = 5373 - g.MeasureString("應        稅: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應        稅: ")
                                    ' 分 開 付 is right-aligned to 6669 exactly like an amount,
                                    ' standing in the place of SINVTXA.
                                    Printer.CurrentX = 6669 - g.MeasureString("分 開 付", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("分 開 付")
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(ITT)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                    '
                                End If
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                ' Two charge rows follow. The left column shows the label on the
                                ' first row and PKBT on the second. The OUT remark and its amount
                                ' end at 5373 and 6669. The IN remark ends at 9371 and its amount
                                ' at 10673, 100 twips inside the right border.
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)

                                ' Example: OTOUTA 800 prints "800.0" ending at 6669 on the same
                                ' row as the OUTARMK label, while OTINA on that row ends at 10673
                                ' beside the INARMK label.
                                Printer.CurrentX = 6669 - g.MeasureString(SINAA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINAA)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)
                                Printer.CurrentX = 10673 - g.MeasureString(SOUAA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SOUAA)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                ' PKODR prints alone in the left column of the fourth row, beneath
                                ' the 出 貨 掛 單 label of the third.
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)
                                Printer.CurrentX = 6669 - g.MeasureString(SINAB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINAB)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)
                                Printer.CurrentX = 10673 - g.MeasureString(SOUAB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SOUAB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                ' Closing rule of the block. The LINH advance after it leaves one
                                ' blank row before the next block.
                                Printer.Line(567, CY, 10773, CY)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                            End If

                        Else
                            ' Not enough room: print the continuation note, start a new page and
                            ' reset CY and PAGEREST. Pag is printed before it is incremented, so
                            ' the note shows the number of the page just finished.
                            Printer.Print("PAGE: " & Pag & "  ------接  下  頁------")
                            ' With the shipment layout a notice page holds nine blocks of non-last
                            ' records. After the header 13438 twips remain and each block uses
                            ' 1395. After nine blocks only 883 are left, below the 1375 the check
                            ' needs, so the tenth block comes here.
                            Rect = 1
                            Pag = Pag + 1
                            ' NewPage ends the sheet. CX, CY and PAGEREST are reset on the
                            ' following lines before anything is drawn, which keeps the space
                            ' accounting in step with the new sheet.
                            Printer.NewPage()
                            CX = 400
                            CY = 400
                            PAGEREST = PAGEHIGH

                            ' Rect was set to 1 just above, so the supplier header is always
                            ' repeated at the top of the continuation page.
                            If Rect = 1 Then
                                MTIT = "0"
                                LINH = 275
                                '
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 12
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY + 30
                                Printer.Print(ExpTableStru.MFA)
                                ' The repeated header costs 985 twips as on the first page. So a
                                ' continuation page also starts its blocks at CY 1385 with
                                ' PAGEREST 13438, and the nine-block capacity holds for it too.
                                PAGEREST = PAGEREST - LINH - 30 - 100
                                CY = CY + LINH + 30 + 100
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 12
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY
                                Printer.Print("")
                                '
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
                                PAGEREST = PAGEREST - LINH - 30
                                CY = CY + LINH + 30
                                Rect = Rect + 1
                            End If
                            '
                            Printer.DrawWidth = 4
                            ' Same order block as above, drawn on the new page. This layout
                            ' appears four times, twice here and twice in the last-record branch,
                            ' and the copies must be changed together.
                            Printer.Line(567, CY, 10773, CY)   'FIRST HORIZON
                            Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            '
                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)
                            Printer.Line(6769, CY, 6769, CY + LINH)
                            '
                            If Trim(TAXP) = "Y" Then
                                '
                                PAGEREST = PAGEREST - 20
                                ' This copy runs without a second space check. It relies on one
                                ' block fitting on an empty page: 13438 twips remain after the
                                ' header, far more than the 1395 a block uses.
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(SINVNEA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(SINVNEA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                ' On a break page the invoice copy prints the same two rows as
                                ' before. After it, CY is 1955 and PAGEREST is 12868.
                                Printer.Print("發票號碼: " + MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MMCHRG, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + MMCHRG + "]: ")

                                Printer.CurrentX = 6669 - g.MeasureString(SINVTXA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINVTXA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                            Else
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(PAIDF, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(PAIDF)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(MPTE)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                If Trim(TXJN) <> "Y" Then
                                    '
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    '
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)
                                    '
                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)
                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MMCHRG, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + MMCHRG + "]: ")
                                    Printer.CurrentX = 6669 - g.MeasureString(SINVTXA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(SINVTXA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(ITT)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    '
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    '
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)
                                    '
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
                                    Printer.Print(ITT)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                    '
                                End If
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)

                                Printer.CurrentX = 6669 - g.MeasureString(SINAA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINAA)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)
                                Printer.CurrentX = 10673 - g.MeasureString(SOUAA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SOUAA)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)
                                Printer.CurrentX = 6669 - g.MeasureString(SINAB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINAB)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)
                                Printer.CurrentX = 10673 - g.MeasureString(SOUAB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SOUAB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                ' The closing rule leaves CY at 2780 on this page, the same as for
                                ' a first block after the header.
                                Printer.Line(567, CY, 10773, CY)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If
                        End If
                    Else
                        ' Last record of the supplier. The cheque fields are read first, then the
                        ' order block prints as for other records, followed by the cheque rows and
                        ' the signature line. Both cheque rows always print, and a zero amount
                        ' prints blank.
                        MCHKN = Rs5.Fields("CHKNBR").Value
                        If Rs5.Fields("CHKAMT").Value <> 0 Then
                            ' Cheque amounts use the same one-decimal mask as the order block, so
                            ' CHKAMT 50000 prints as "50,000.0", starting at x = 3361 in the
                            ' Amount column.
                            CHRG = Format(Rs5.Fields("CHKAMT").Value, "###,###,##0.0")
                        Else
                            CHRG = ""
                        End If
                        ' Bank and account values print as stored, left-aligned at 6053 and 8745.
                        ' Only the two amounts pass through the zero test and the mask.
                        MCHKB = Rs5.Fields("CHKBNK").Value
                        MCHKC = Rs5.Fields("CHKACNT").Value
                        ' In the cheque table the second cheque's number, bank and account print
                        ' as stored even when CHKAM2 is zero. Only the amount cell depends on the
                        ' zero test.
                        MCHKN2 = Rs5.Fields("CHKNB2").Value
                        If Rs5.Fields("CHKAM2").Value <> 0 Then
                            CHRG1 = Format(Rs5.Fields("CHKAM2").Value, "###,###,##0.0")
                        Else
                            CHRG1 = ""
                        End If
                        MCHKB2 = Rs5.Fields("CHKBN2").Value
                        MCHKC2 = Rs5.Fields("CHKACN2").Value
                        '
                        PKPI = Rs5.Fields("PINUMBER").Value
                        PKBT = Rs5.Fields("PKODR").Value
                        '
                        If Rs5.Fields("PSHAMT").Value <> 0 Then
                            PAIDF = Format(Rs5.Fields("PSHAMT").Value, "###,###,##0.0")
                        Else
                            PAIDF = ""
                        End If
                        If Rs5.Fields("PPAIDAMT").Value <> 0 Then
                            MNET = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            MNET = ""
                        End If
                        '
                        If Rs5.Fields("DSCNT").Value <> 0 Then
                            MPAD = Format(Rs5.Fields("DSCNT").Value, "#0.00") + "%"
                        Else
                            MPAD = ""
                        End If
                        If Rs5.Fields("PDCNTAMT").Value <> 0 Then
                            MPTE = " 折扣[" + MPAD + "]: " + Format(Rs5.Fields("PDCNTAMT").Value, "###,###,##0.0")
                        Else
                            MPTE = ""
                        End If
                        If Rs5.Fields("ADVUSED").Value <> 0 Then
                            PADVU = Format(Rs5.Fields("ADVUSED").Value, "###,###,##0.0")
                            ITT = "     預付貨款: " + PADVU
                        Else
                            ITT = ""
                        End If
                        '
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
                        If Rs5.Fields("OTINA").Value <> 0 Then
                            SOUAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            SOUAA = ""
                        End If
                        If Rs5.Fields("OTINB").Value <> 0 Then
                            SOUAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            SOUAB = ""
                        End If
                        '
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
                        If Rs5.Fields("OTOUTA").Value <> 0 Then
                            SINAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            SINAA = ""
                        End If
                        If Rs5.Fields("OUOUTB").Value <> 0 Then
                            SINAB = Format(Rs5.Fields("OUOUTB").Value, "###,###,##0.0")
                        Else
                            SINAB = ""
                        End If

                        '
                        If Rs5.Fields("UNNETAMT").Value <> 0 Then
                            SINVNEA = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0.0")
                        Else
                            SINVNEA = ""
                        End If
                        '
                        MINVNB = Rs5.Fields("UNIVNBR").Value
                        '
                        If Rs5.Fields("UNTAXAMT").Value <> 0 Then
                            SINVTXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            SINVTXA = ""
                        End If
                        If Rs5.Fields("UNPCNT").Value <> 0 Then
                            MMCHRG = Format(Rs5.Fields("UNPCNT").Value, "##0.00") + "%"
                        Else
                            MMCHRG = ""
                        End If
                        '
                        If Rect = 1 Then
                            ' This is the third copy of the supplier header. Its advances must
                            ' match the others, or the block positions worked out above, starting
                            ' at CY 1385, no longer hold.
                            MTIT = "0"
                            LINH = 275
                            '
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY + 30
                            Printer.Print(ExpTableStru.MFA)
                            PAGEREST = PAGEREST - LINH - 30 - 100
                            CY = CY + LINH + 30 + 100
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 12
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.Print("")
                            '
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
                            PAGEREST = PAGEREST - LINH - 30
                            CY = CY + LINH + 30
                            Rect = Rect + 1
                        End If
                        ' Same order block as the non-last branch above. The space check also
                        ' counts the ten cheque and signature rows when they print.
                        If PAGEREST >= LINH * 5 + If(Trim(TAXP) = "Y", 0, LINH * 10) Then

                            ' Example with TAXP not "Y": the check needs LINH * 15 = 4125 twips.
                            ' After the header and six other blocks, 13438 - 8370 = 5068 remain,
                            ' so this block and the cheque rows print here. After seven blocks
                            ' only 3673 remain, and both move to a new page.
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 10773, CY)   'FIRST HORIZON
                            Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            '
                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)
                            Printer.Line(6769, CY, 6769, CY + LINH)
                            '
                            If Trim(TAXP) = "Y" Then
                                '
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(SINVNEA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(SINVNEA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " + MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MMCHRG, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + MMCHRG + "]: ")

                                Printer.CurrentX = 6669 - g.MeasureString(SINVTXA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINVTXA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                            Else
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(PAIDF, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(PAIDF)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(MPTE)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                If Trim(TXJN) <> "Y" Then
                                    '
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    '
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)
                                    '
                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)
                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MMCHRG, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + MMCHRG + "]: ")
                                    Printer.CurrentX = 6669 - g.MeasureString(SINVTXA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(SINVTXA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(ITT)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    '
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    '
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)
                                    '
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
                                    Printer.Print(ITT)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                    '
                                End If
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)

                                Printer.CurrentX = 6669 - g.MeasureString(SINAA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINAA)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)
                                Printer.CurrentX = 10673 - g.MeasureString(SOUAA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SOUAA)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)
                                Printer.CurrentX = 6669 - g.MeasureString(SINAB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINAB)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)
                                Printer.CurrentX = 10673 - g.MeasureString(SOUAB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SOUAB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                ' After this closing rule the cheque table, when it prints, begins
                                ' one blank row lower, at the CY that the next advance leaves.
                                Printer.Line(567, CY, 10773, CY)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If

                        Else
                            ' Page break for the last record's order block. The cheque rows that
                            ' follow are printed on this new page after the block.
                            Printer.Print("PAGE: " & Pag & "  ------接  下  頁------")
                            ' The continuation note above is printed without setting CurrentX or
                            ' CurrentY. So it lands wherever the previous Print or Line call left
                            ' the Printer's current position.
                            Rect = 1
                            Pag = Pag + 1
                            Printer.NewPage()
                            CX = 400
                            CY = 400
                            PAGEREST = PAGEHIGH
                            If Rect = 1 Then
                                MTIT = "0"
                                ' Each header copy assigns LINH = 275, so the row height never
                                ' changes between pages or suppliers.
                                LINH = 275
                                '
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 12
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY + 30
                                Printer.Print(ExpTableStru.MFA)
                                PAGEREST = PAGEREST - LINH - 30 - 100
                                CY = CY + LINH + 30 + 100
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 12
                                Printer.FontBold = False
                                Printer.CurrentX = 567
                                Printer.CurrentY = CY
                                Printer.Print("")
                                '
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
                                PAGEREST = PAGEREST - LINH - 30
                                CY = CY + LINH + 30
                                Rect = Rect + 1
                            End If
                            '
                            Printer.DrawWidth = 4
                            ' On this fresh page the last record's block starts at CY 1385 like
                            ' any first block. In the shipment layout the cheque table that
                            ' follows starts at 2780.
                            Printer.Line(567, CY, 10773, CY)   'FIRST HORIZON
                            Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            '
                            Printer.DrawWidth = 2
                            Printer.Line(2771, CY, 2771, CY + LINH)
                            Printer.Line(6769, CY, 6769, CY + LINH)
                            '
                            If Trim(TAXP) = "Y" Then
                                '
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("發票淨額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("發票淨額: ")

                                Printer.CurrentX = 6669 - g.MeasureString(SINVNEA, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(SINVNEA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print("發票號碼: " + MINVNB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKPI)
                                Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MMCHRG, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print("應稅[" + MMCHRG + "]: ")

                                Printer.CurrentX = 6669 - g.MeasureString(SINVTXA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINVTXA)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY + 20
                                Printer.Print("")
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                            Else
                                ' After this block CY is 2780 and PAGEREST 12043 in the shipment
                                ' layout, far more than the 2750 twips the cheque table needs.
                                PAGEREST = PAGEREST - 20
                                CY = CY + 20
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("訂 單 號 碼")
                                Printer.CurrentX = 5373 - g.MeasureString("出貨金額: ", XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print("出貨金額: ")
                                Printer.CurrentX = 6669 - g.MeasureString(PAIDF, XFont).Width * 15
                                Printer.CurrentY = CY
                                Printer.Print(PAIDF)
                                Printer.CurrentX = 6871
                                Printer.CurrentY = CY
                                Printer.Print(MPTE)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                If Trim(TXJN) <> "Y" Then
                                    '
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    '
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)
                                    '
                                    Printer.CurrentX = 667
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(PKPI)
                                    Printer.CurrentX = 5373 - g.MeasureString("應稅[", XFont).Width * 15 - g.MeasureString(MMCHRG, XFont).Width * 15 - g.MeasureString("]: ", XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print("應稅[" + MMCHRG + "]: ")
                                    Printer.CurrentX = 6669 - g.MeasureString(SINVTXA, XFont).Width * 15
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(SINVTXA)
                                    Printer.CurrentX = 6871
                                    Printer.CurrentY = CY + 20
                                    Printer.Print(ITT)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                Else
                                    '
                                    Printer.DrawWidth = 4
                                    Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                    Printer.Line(10773, CY, 10773, CY + LINH)
                                    '
                                    Printer.DrawWidth = 2
                                    Printer.Line(2771, CY, 2771, CY + LINH)
                                    Printer.Line(6769, CY, 6769, CY + LINH)
                                    '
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
                                    Printer.Print(ITT)
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                    '
                                End If
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY
                                Printer.Print("出 貨 掛 單")
                                Printer.CurrentX = 5373 - g.MeasureString(MOURA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURA)

                                Printer.CurrentX = 6669 - g.MeasureString(SINAA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINAA)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRA)
                                Printer.CurrentX = 10673 - g.MeasureString(SOUAA, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SOUAA)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                                Printer.Line(10773, CY, 10773, CY + LINH)
                                '
                                Printer.DrawWidth = 2
                                Printer.Line(2771, CY, 2771, CY + LINH)
                                Printer.Line(6769, CY, 6769, CY + LINH)
                                '
                                Printer.CurrentX = 667
                                Printer.CurrentY = CY + 20
                                Printer.Print(PKBT)
                                Printer.CurrentX = 5373 - g.MeasureString(MOURB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MOURB)
                                Printer.CurrentX = 6669 - g.MeasureString(SINAB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SINAB)
                                Printer.CurrentX = 9371 - g.MeasureString(MINRB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(MINRB)
                                Printer.CurrentX = 10673 - g.MeasureString(SOUAB, XFont).Width * 15
                                Printer.CurrentY = CY + 20
                                Printer.Print(SOUAB)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                                '
                                Printer.DrawWidth = 4
                                Printer.Line(567, CY, 10773, CY)
                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If
                        End If
                        '
                        If Trim(TAXP) = "Y" Then
                        Else
                            ' The cheque table prints only when TAXP is not "Y". Its column
                            ' dividers at 3261, 5953 and 8645 differ from those of the order
                            ' block. It takes ten rows in all: the header row, two cheque rows
                            ' with the gap, and the signature row.
                            Printer.FontName = "標楷體"
                            ' The table sets its font itself, so it prints in 11-point 標楷體
                            ' whichever header or block ran before it.
                            Printer.FontSize = 11
                            Printer.FontBold = False
                            Printer.CurrentX = 567
                            ' Worked positions, starting from CY 2780: the header row spans 2780
                            ' to 3055, the first cheque row 3055 to 3330 and the second 3330 to
                            ' 3605. The signature label then prints at 3330 + 1925 = 5255 and its
                            ' underline at 5530, for 2750 twips in all.
                            Printer.CurrentY = CY
                            '
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 10773, CY)   'FIRST HORIZON
                            ' Unlike the order block, each row of this table draws the rule below
                            ' itself, so every cell is closed on all four sides.
                            Printer.Line(567, CY + LINH, 10773, CY + LINH)
                            Printer.Line(567, CY, 567, CY + LINH)      'FIRST VERTICAL
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(3261, CY, 3261, CY + LINH)
                            Printer.Line(5953, CY, 5953, CY + LINH)
                            ' The three dividers split the width into four columns: 567 to 3261,
                            ' 3261 to 5953 and 5953 to 8645, each about 2692 twips wide, and 8645
                            ' to 10773, which is 2128 wide.
                            Printer.Line(8645, CY, 8645, CY + LINH)
                            '
                            Printer.CurrentX = 667
                            Printer.CurrentY = CY + 20
                            ' Header row of the cheque table. Labels start 100 twips right of each
                            ' divider.
                            Printer.Print("付 款 支 票")
                            Printer.CurrentX = 3361
                            Printer.CurrentY = CY + 20
                            ' Each heading and the cheque values beneath it share the same start
                            ' x, so every value begins directly under its heading.
                            Printer.Print("金    額")
                            Printer.CurrentX = 6053
                            Printer.CurrentY = CY + 20
                            Printer.Print("銀    行")
                            Printer.CurrentX = 8745
                            Printer.CurrentY = CY + 20
                            Printer.Print("帳    號")
                            PAGEREST = PAGEREST - LINH
                            ' Each table row advances exactly LINH, with no extra 20-twip step.
                            ' The text sits 20 twips below each row's top through CurrentY = CY +
                            ' 20 instead.
                            CY = CY + LINH
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(3261, CY, 3261, CY + LINH)
                            Printer.Line(5953, CY, 5953, CY + LINH)
                            Printer.Line(8645, CY, 8645, CY + LINH)
                            ' The first cheque row draws the rule below itself at CY + LINH, which
                            ' is also the top edge of the second cheque row.
                            Printer.Line(567, CY + LINH, 10773, CY + LINH)
                            Printer.CurrentX = 667
                            Printer.CurrentY = CY + 20
                            ' First cheque row from CHKNBR, CHKAMT, CHKBNK and CHKACNT. The second
                            ' row uses the "2" fields in the same columns.
                            Printer.Print(MCHKN)
                            Printer.CurrentX = 3361
                            Printer.CurrentY = CY + 20
                            ' CHRG is left-aligned at 3361 under its heading, unlike the
                            ' right-aligned amounts of the order block, so figures of different
                            ' length do not line up on their decimal point.
                            Printer.Print(CHRG)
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
                            '
                            Printer.DrawWidth = 4
                            Printer.Line(567, CY, 567, CY + LINH)   'FIRST VERTICAL
                            Printer.Line(10773, CY, 10773, CY + LINH)
                            Printer.Line(567, CY + LINH, 10773, CY + LINH)
                            Printer.DrawWidth = 2
                            Printer.Line(3261, CY, 3261, CY + LINH)
                            Printer.Line(5953, CY, 5953, CY + LINH)
                            Printer.Line(8645, CY, 8645, CY + LINH)
                            Printer.CurrentX = 667
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKN2)
                            Printer.CurrentX = 3361
                            Printer.CurrentY = CY + 20
                            Printer.Print(CHRG1)
                            Printer.CurrentX = 6053
                            Printer.CurrentY = CY + 20
                            Printer.Print(MCHKB2)
                            Printer.CurrentX = 8745
                            Printer.CurrentY = CY + 20
                            ' After the second row's text, CY still marks that row's top, so the
                            ' jump below is counted from here.
                            Printer.Print(MCHKC2)

                            ' The second cheque row has no advance of its own. This jump of LINH *
                            ' 7 = 1925 twips covers that row and leaves blank space above the
                            ' signature label.
                            PAGEREST = PAGEREST - LINH * 7
                            CY = CY + LINH * 7

                            ' The signature label starts at 5800, just left of the x where the
                            ' 5953 divider ran in the table, so the label and its underline sit in
                            ' the right half of the page.
                            Printer.CurrentX = 5800
                            Printer.CurrentY = CY
                            Printer.Print("簽  收  處  ")
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            ' The underline starts right after the label text and ends at 10553,
                            ' 220 twips inside the right border. DrawWidth 6 makes it heavier than
                            ' the table lines.
                            Printer.CurrentX = 5800 + g.MeasureString("簽  收  處  ", XFont).Width * 15
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 6
                            ' The line starts at the CurrentX set two lines above. Example: a
                            ' label measuring 90 pixels starts the underline at 5800 + 1350 =
                            ' 7150, so it runs 3403 twips to 10553.
                            Printer.Line(Printer.CurrentX, CY, 10553, CY)
                            '
                        End If
                        ' Each supplier notice ends on its own page. Pag restarts at 1, and ADDAT
                        ' and LASFA are reset for the next supplier. After the last supplier this
                        ' NewPage is followed directly by EndDoc.
                        Printer.NewPage()
                        Rect = 1
                        Pag = 1
                        PAGEREST = PAGEHIGH
                        CX = 400
                        CY = 400
                        ADDAT = ""
                        ' LASFA is reset to "N", though every selected record assigns it again
                        ' before it is read.
                        LASFA = "N"
                    End If
                End If
                ' Advance to the next record. The CHOS1 check at the top of the loop decides
                ' whether it prints.
                Rs5.MoveNext()
                ' MFA follows the cursor even over unmarked records. A marked record sets it again
                ' at the top of the loop before the look-ahead compares against it.
                If Not Rs5.EOF Then ExpTableStru.MFA = Rs5.Fields("CODE").Value
            End While
            '
            Printer.EndDoc()
            ' Rs8 and Conn8 are closed only when something was printed. Rs5, Rs4 and Rs1 and their
            ' connections below are closed in every case.
            Rs8.Close()
            ' Rs8 and Conn8 are closed inside this branch because only the printing pass reads
            ' Rs8.
            Conn8.Close()
            '
        End If
        '
        Rs5.Close()
        ' Rs5 is closed after EndDoc and after both passes, and nothing later in the routine reads
        ' it.
        Conn5.Close()
        '
        Rs4.Close()
        ' Rs4 and Rs1 are closed here although nothing in this routine reads them, so any later
        ' use needs them opened again.
        Conn4.Close()
        '
        Rs1.Close()
        Conn1.Close()
        '
        MsgBox("處理好了 !!!!")
        ' The statements after Me.Close still run, so EXPALL is re-enabled and shown as this form
        ' closes.
        Me.Close()
        EXPALL.Enabled = True
        ' EXPALL is enabled before Show, so it accepts input as soon as it appears.
        EXPALL.Show()

    End Sub


End Class
