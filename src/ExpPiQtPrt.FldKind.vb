' Turns the current record of ProSinMdl01.Rs1 into ten column strings, FLD1 to FLD10, and prints
' them row by row on Printer between vertical rules. For each row, FldKind first decides what the
' row shows from where it sits in the item: the first row, a description row, a brand row or the
' last row. On the row that carries the figures it calls Fld8Set, so FLD8 and SAMT hold this
' record's price and amount. It then places every string at its column position and right-aligns
' the number columns by their measured text width. Its inputs and outputs are shared state
' declared outside this method: xxi, TtlLin, BndLin, NcmLin, CY, LINH, PAGEREST, Rect, MTIT,
' TOPRINT and PAGTRN. The row text comes from whichever record Rs1 is on, so the record and the
' row counts must be set before the call.
Imports ADODB
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form
	''' <summary>
	''' Prints the rows of one item in the layout chosen by MTIT. Layout "1" loops over all TtlLin
	''' rows itself. Layout "2" prints only row xxi, so the caller must set xxi and call once per
	''' row from 1 to TtlLin. Row 1 holds the item number, the references and either the first
	''' description or the NCM line. The last BndLin rows hold brand and model text, and only the
	''' last row gets quantity, unit, MDLR and amount. Example: TtlLin 5, BndLin 2, NcmLin 1 gives
	''' the NCM line, DES1, DES2, BRAND MODELA, then MODELB YEA with the figures.
	''' </summary>
	Sub FldKind()

        ' At most one of the two layout blocks runs, and only for MTIT "1" or "2"; any other MTIT
        ' value prints nothing and leaves CY, PAGEREST and Rect unchanged.
        If MTIT = "1" Then
            ' The skip uses the LINH left from before this call, and only then is LINH reset to
            ' 300. The first row of the item therefore starts one earlier row height below CY, and
            ' swapping these statements changes that gap.
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + LINH : CY = Printer.CurrentY : LINH = 300
            ' The loop reuses the shared xxi as its counter, so it holds TtlLin + 1 when the loop
            ' ends.
            Printer.FontSize = FONTSZ : Printer.FontBold = False : For xxi = 1 To TtlLin
                ' Drawing and text output need TOPRINT to be exactly "Y". With any other value the
                ' loop still builds FLD1 to FLD10 and still calls Fld8Set, so on PIPRNT and PIFBND
                ' the volume and weight totals grow even on a pass that prints nothing.
                If TOPRINT = "Y" Then
                    ' Frame and column rules are drawn for each row from CY to CY + LINH, so
                    ' consecutive rows join into unbroken vertical lines.
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    ' FldPnt1 and FldPnt8 are the outer edges of the row: the closing rule in
                    ' layout 2 runs from FldPnt1 to FldPnt8 at one height.
                    Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                End If
                ' The inner rules use FldPnt2 to FldPnt7, six positions against ten text columns,
                ' so not every pair of neighbouring text columns has a rule between them.
                If TOPRINT = "Y" Then
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                    Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                End If
                ' Row 1 sets every field from FLD1 to FLD10, either with data or with blanks, so
                ' nothing from the previous item carries into it. Later rows overwrite only some
                ' fields and rely on the rest staying as they are set here.
                If xxi = 1 Then
                    ' For CaseType ELLEVAN with MCSTM "R001", the item number is ITMREC in
                    ' brackets followed by CSREC2, e.g. 3 and 12 give "(3)12". Otherwise it is
                    ' CSREC or ITMREC with a trailing dot, e.g. 7 gives "7.".
                    If ProSinMdl01.CaseType = "ELLEVAN" And UCase(MCSTM) = "R001" Then
                        ' This form joins the two numbers with no separator and no trailing dot.
                        ' UCase makes the R001 test ignore case, so "r001" matches as well.
                        FLD1 = "(" & ProSinMdl01.Rs1.Fields("ITMREC").Value & ")" & ProSinMdl01.Rs1.Fields("CSREC2").Value
                    Else
                        ' Both numbers use the same "####" format with a trailing dot; only the
                        ' source field differs between CSREC and ITMREC.
                        If OptIndex1.Checked = True Then
                            ' The "####" format drops leading zeros and rounds to a whole number,
                            ' so CSREC 12.6 gives "13." and a zero gives just ".".
                            FLD1 = Format(ProSinMdl01.Rs1.Fields("CSREC").Value, "####") + "."
                        Else
                            ' "#" placeholders never cut the integer part, so an ITMREC with more
                            ' than four digits, such as 12345, still prints in full as "12345.".
                            FLD1 = Format(ProSinMdl01.Rs1.Fields("ITMREC").Value, "####") + "."
                        End If
                    End If
                    ' OptNbr10 prints no references. OptNbr1 to OptNbr3 fill FLD2 only, and
                    ' OptNbr4 to OptNbr9 fill both FLD2 and FLD3. With none of them checked, FLD2
                    ' falls back to PINBR.
                    If OptNbr10.Checked = True Then
                        ' Every branch of this chain assigns FLD3, either a second reference or
                        ' blank, so a reference from an earlier item never lingers in that column.
                        FLD2 = "" : FLD3 = ""
                    Else
                        ' The options are tested in a fixed order, OptNbr10 first and then OptNbr1
                        ' to OptNbr9. If more than one were checked, the earliest test in the
                        ' chain decides.
                        If OptNbr1.Checked = True Then
                            ' NBR is the only reference here; OptNbr2 and OptNbr3 follow the same
                            ' one-reference pattern with OURNBR and FCTYNBR.
                            FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value : FLD3 = ""
                        Else
                            If OptNbr2.Checked = True Then
                                FLD2 = ProSinMdl01.Rs1.Fields("OURNBR").Value : FLD3 = ""
                            Else
                                If OptNbr3.Checked = True Then
                                    FLD2 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value : FLD3 = ""
                                Else
                                    ' From OptNbr4 on, two references print side by side. In every
                                    ' pair FLD2 holds the name that comes earlier in the order
                                    ' PINBR, NBR, OURNBR, FCTYNBR, and FLD3 holds the later one.
                                    If OptNbr4.Checked = True Then
                                        FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("NBR").Value
                                    Else
                                        If OptNbr5.Checked = True Then
                                            FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("OURNBR").Value
                                        Else
                                            If OptNbr6.Checked = True Then
                                                FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                                            Else
                                                If OptNbr7.Checked = True Then
                                                    FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("OURNBR").Value
                                                Else
                                                    If OptNbr8.Checked = True Then
                                                        FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                                                    Else
                                                        If OptNbr9.Checked = True Then
                                                            ' OptNbr4 to OptNbr9 together cover all six pairs
                                                            ' that can be made from those four reference fields.
                                                            FLD2 = ProSinMdl01.Rs1.Fields("OURNBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                                                        Else
                                                            FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value : FLD3 = ""
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' With NcmLin 1 the first row is taken by the NCMNBR line and every
                    ' description moves down one row. That is why later rows read field xxi - 1
                    ' instead of xxi.
                    If NcmLin = 1 Then
                        If ProSinMdl01.CaseType = "RT" Then
                            ' The RT case prints NCMNBR untrimmed after "TAX NO: ". Other cases
                            ' trim it and wrap it in brackets.
                            FLD4 = "TAX NO: " & ProSinMdl01.Rs1.Fields("NCMNBR").Value
                        Else
                            ' For example, an NCMNBR of " 1234 " prints as "(1234)".
                            FLD4 = "(" & Trim(ProSinMdl01.Rs1.Fields("NCMNBR").Value) & ")"
                        End If
                    Else
                        ' OptWord1, OptWord2 or neither picks the DES, DESE or DESP set of
                        ' descriptions. The same choice is repeated for every later row.
                        If OptWord1.Checked = True Then
                            ' Row 1 always reads description number 1 of the chosen set; the rows
                            ' after it build the field name from the row number instead.
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields("DES1").Value)
                        Else
                            If OptWord2.Checked = True Then
                                FLD4 = Trim(ProSinMdl01.Rs1.Fields("DESE1").Value)
                            Else
                                FLD4 = Trim(ProSinMdl01.Rs1.Fields("DESP1").Value)
                            End If
                        End If
                    End If
                    ' A one-row item carries its figures on row 1. Longer items leave them blank
                    ' here and fill them on the last row.
                    If TtlLin <= 1 Then
                        ' The print forms CNPIPRT, PIPRNT and PIFBND always show the quantity, put
                        ' MDLR in FLD9 and SAMT in FLD10. Other forms hide the quantity when
                        ' OptKind2 is checked and leave FLD9 empty.
                        If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            ' QTY goes into FLD5 as stored, with no number format, while FLD8 gets
                            ' a formatted price from Fld8Set.
                            FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                        Else
                            ' Here OptKind2 only hides the quantity. In Fld8Set the same option
                            ' picks the UPUDR price, but only on PIPRNT and PIFBND, and those
                            ' forms never reach this branch.
                            If OptKind2.Checked = True Then
                                FLD5 = ""
                            Else
                                FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                            End If
                        End If
                        ' Fld8Set has to run before FLD10 reads SAMT below. On PIPRNT and PIFBND
                        ' it also adds this record to TTMEA and TTGW, so any extra call for the
                        ' same item would count it twice.
                        FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Set()
                        If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            ' On these forms MDLR therefore appears twice, once in FLD7 and once
                            ' in FLD9.
                            FLD9 = MDLR
                        Else
                            ' FLD7 still holds MDLR on other forms; only the second copy, in FLD9,
                            ' is blanked.
                            FLD9 = ""
                        End If

                        If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            ' On these three forms Fld8Set has just set SAMT from this record, in
                            ' its first branch for PIPRNT and PIFBND or in its CNPIPRT block. The
                            ' amount is therefore built from the same price that FLD8 shows.
                            FLD10 = SAMT
                        Else
                            ' On other print forms the amount column shows QNTY over PACK when
                            ' both are nonzero. Example: QNTY 120 and PACK 2.5 print "120/2.500".
                            ' If either is zero, the column stays empty.
                            If (Not IsDBNull(ProSinMdl01.Rs1.Fields("QNTY"))) And (ProSinMdl01.Rs1.Fields("QNTY").Value <> 0) And (Not IsDBNull(ProSinMdl01.Rs1.Fields("PACK"))) And (ProSinMdl01.Rs1.Fields("PACK").Value <> 0) Then
                                FLD10 = Format(ProSinMdl01.Rs1.Fields("QNTY").Value, "#####") + "/" + Format(ProSinMdl01.Rs1.Fields("PACK").Value, "#0.000")
                            Else
                                FLD10 = ""
                            End If
                        End If

                    Else
                        ' Six spaces go into FLD7 and FLD9 so those columns print as blanks on
                        ' rows without figures.
                        FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""


                    End If
                End If
                ' BndLin counts the brand rows at the end of the item, and the branches below fill
                ' brand text only for BndLin 1 and 2. With BndLin 0, every row from 2 to TtlLin is
                ' a description row.
                If BndLin = 0 Then
                    ' With BndLin 0 the upper bound is TtlLin itself, so this range includes the
                    ' last row. That is why the figures are filled inside this branch.
                    If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                        ' The FLD variables keep their values from the previous row unless reset.
                        ' Clearing FLD1 to FLD3 keeps the item number and references on the first
                        ' row only.
                        FLD1 = "" : FLD2 = "" : FLD3 = ""
                        If NcmLin = 1 Then
                            If OptWord1.Checked = True Then
                                ' The field name is built from the row number. Row 3 with NcmLin 1
                                ' reads DES2, DESE2 or DESP2; with NcmLin 0 it reads DES3. Format
                                ' "##" adds no padding, so row 10 gives DES10.
                                DESVAR1 = "DES" & Format(xxi - 1, "##")
                            Else
                                If OptWord2.Checked = True Then
                                    DESVAR1 = "DESE" & Format(xxi - 1, "##")
                                Else
                                    DESVAR1 = "DESP" & Format(xxi - 1, "##")
                                End If
                            End If
                        Else
                            ' Without an NCM line, row xxi reads description number xxi directly;
                            ' row 2 reads DES2, DESE2 or DESP2.
                            If OptWord1.Checked = True Then
                                DESVAR1 = "DES" & Format(xxi, "##")
                            Else
                                If OptWord2.Checked = True Then
                                    DESVAR1 = "DESE" & Format(xxi, "##")
                                Else
                                    DESVAR1 = "DESP" & Format(xxi, "##")
                                End If
                            End If
                        End If
                        ' The description field name is built at run time, so Rs1 must hold a
                        ' field for every name produced. That means DES, DESE or DESP numbered up
                        ' to TtlLin, or up to TtlLin - 1 when there is an NCM line.
                        If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) And Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                            ' Only the last row of the item gets the figures; earlier description
                            ' rows blank them.
                            If xxi < TtlLin Then
                                FLD4 = Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) : FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                            Else
                                ' With BndLin 0 the last description row becomes the figures row.
                                ' It repeats the figure rules that row 1 uses for a one-row item.
                                FLD4 = Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value)
                                If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                    FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                                Else
                                    If OptKind2.Checked = True Then
                                        FLD5 = ""
                                    Else
                                        FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                                    End If
                                End If

                                ' The order is the same as on row 1: MDLR goes into FLD7, then
                                ' Fld8Set runs, so SAMT is current before FLD10 reads it.
                                FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Set()
                                If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                    FLD9 = MDLR
                                Else
                                    FLD9 = ""
                                End If

                                If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                    FLD10 = SAMT
                                Else
                                    ' This is the same QNTY over PACK column as on row 1. For
                                    ' example, QNTY 48 and PACK 0.5 give "48/0.500".
                                    If (Not IsDBNull(ProSinMdl01.Rs1.Fields("QNTY"))) And (ProSinMdl01.Rs1.Fields("QNTY").Value <> 0) And (Not IsDBNull(ProSinMdl01.Rs1.Fields("PACK"))) And (ProSinMdl01.Rs1.Fields("PACK").Value <> 0) Then
                                        FLD10 = Format(ProSinMdl01.Rs1.Fields("QNTY").Value, "#####") + "/" + Format(ProSinMdl01.Rs1.Fields("PACK").Value, "#0.000")
                                    Else
                                        FLD10 = ""
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' With brand rows present, rows 2 to TtlLin - BndLin are plain description
                    ' rows and never carry figures.
                    If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                        ' The brand rows come after this range, so no row between 2 and TtlLin -
                        ' BndLin is the last row, and none of them gets figures.
                        FLD1 = "" : FLD2 = "" : FLD3 = ""
                        If NcmLin = 1 Then
                            If OptWord1.Checked = True Then
                                DESVAR1 = "DES" & Format(xxi - 1, "##")
                            Else
                                If OptWord2.Checked = True Then
                                    DESVAR1 = "DESE" & Format(xxi - 1, "##")
                                Else
                                    DESVAR1 = "DESP" & Format(xxi - 1, "##")
                                End If
                            End If
                        Else
                            If OptWord1.Checked = True Then
                                DESVAR1 = "DES" & Format(xxi, "##")
                            Else
                                If OptWord2.Checked = True Then
                                    DESVAR1 = "DESE" & Format(xxi, "##")
                                Else
                                    DESVAR1 = "DESP" & Format(xxi, "##")
                                End If
                            End If
                        End If
                        If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1)) AndAlso Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                            ' Here FLD7 and FLD9 become empty strings, whereas the other blanking
                            ' statements use six spaces.
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) : FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = "" : FLD9 = "" : FLD10 = ""
                        End If
                    End If
                    ' The rows past TtlLin - BndLin are the brand rows, counted from the end of
                    ' the item.
                    If xxi > (TtlLin - BndLin) Then

                        ' Brand rows carry no item number or references.
                        FLD1 = "" : FLD2 = "" : FLD3 = ""
                        ' With BndLin 1 the single last row carries BRAND MODELA MODELB YEA
                        ' together with the figures. With BndLin 2, row TtlLin - 1 carries BRAND
                        ' MODELA and row TtlLin carries MODELB YEA with the figures.
                        If xxi = (TtlLin - BndLin + 1) Then
                            ' Example: TtlLin 4 and BndLin 1 make row 4 both the first and the
                            ' last brand row, so the whole brand text and the figures land on that
                            ' row.
                            If BndLin = 1 Then
                                ' For ELBEFEN on PIFBND the brand text is FBND in brackets, e.g.
                                ' FBND "XY" prints "[XY] BRAND". An empty FBND leaves the text
                                ' column of this row blank.
                                If ProSinMdl01.CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                                    ' The test looks at FBND after Trim, so an FBND made only of
                                    ' spaces counts as having no text.
                                    If Trim(ProSinMdl01.Rs1.Fields("FBND").Value) <> "" Then
                                        FLD4 = "[" & Trim(ProSinMdl01.Rs1.Fields("FBND").Value) & "] BRAND"
                                    Else
                                        FLD4 = ""
                                    End If
                                Else
                                    ' The four parts are joined with single spaces even when one
                                    ' of them is empty. BRAND "AB", MODELA "X1", an empty MODELB
                                    ' and YEA "Z" give "AB X1  Z", with a double space.
                                    FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("YEA").Value)
                                End If
                                If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                    FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                                Else
                                    If OptKind2.Checked = True Then
                                        FLD5 = ""
                                    Else
                                        FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                                    End If
                                End If

                                ' When TtlLin is 2 or more, this is the only call to Fld8Set for a
                                ' BndLin 1 item, because row 1 and the description rows leave the
                                ' figures blank.
                                FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Set()
                                If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                    FLD9 = MDLR
                                Else
                                    FLD9 = ""
                                End If

                                If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                    FLD10 = SAMT
                                Else
                                    If (Not IsDBNull(ProSinMdl01.Rs1.Fields("QNTY"))) And (ProSinMdl01.Rs1.Fields("QNTY").Value <> 0) And (Not IsDBNull(ProSinMdl01.Rs1.Fields("PACK"))) And (ProSinMdl01.Rs1.Fields("PACK").Value <> 0) Then
                                        FLD10 = Format(ProSinMdl01.Rs1.Fields("QNTY").Value, "#####") + "/" + Format(ProSinMdl01.Rs1.Fields("PACK").Value, "#0.000")
                                    Else
                                        FLD10 = ""
                                    End If
                                End If

                            End If

                            ' With BndLin 2 this first brand row sets text only. When TtlLin is at
                            ' least 2, its figure fields still hold the blanks that row 1 set.
                            If BndLin = 2 Then
                                If ProSinMdl01.CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                                    If Trim(ProSinMdl01.Rs1.Fields("FBND").Value) <> "" Then
                                        FLD4 = "[" & Trim(ProSinMdl01.Rs1.Fields("FBND").Value) & "] BRAND"
                                    Else
                                        FLD4 = ""
                                    End If
                                Else
                                    ' For example, BRAND "AB" and MODELA "X1" print "AB X1";
                                    ' MODELB and YEA follow on the next row.
                                    FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value)
                                End If

                            End If
                        End If
                        ' Reached only when BndLin is 2. For BndLin 1 this row number is TtlLin +
                        ' 1, which the rows never reach.
                        If xxi = (TtlLin - BndLin + 2) Then
                            ' For ELBEFEN on PIFBND, layout 1 prints the same "[FBND] BRAND" text
                            ' on both brand rows of a BndLin 2 item.
                            If ProSinMdl01.CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                                If Trim(ProSinMdl01.Rs1.Fields("FBND").Value) <> "" Then
                                    FLD4 = "[" & Trim(ProSinMdl01.Rs1.Fields("FBND").Value) & "] BRAND"
                                Else
                                    FLD4 = ""
                                End If
                            Else
                                ' The last brand row finishes the text that the row above began,
                                ' e.g. MODELB "X2" and YEA "Z" give "X2 Z".
                                FLD4 = Trim(ProSinMdl01.Rs1.Fields("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("YEA").Value)
                            End If
                            If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                            Else
                                If OptKind2.Checked = True Then
                                    FLD5 = ""
                                Else
                                    FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                                End If
                            End If

                            ' This is the last row of a BndLin 2 item, so Fld8Set runs here and
                            ' the figures print on this row.
                            FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Set()
                            If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                FLD9 = MDLR
                            Else
                                FLD9 = ""
                            End If

                            If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                FLD10 = SAMT
                            Else
                                If (Not IsDBNull(ProSinMdl01.Rs1.Fields("QNTY"))) And (ProSinMdl01.Rs1.Fields("QNTY").Value <> 0) And (Not IsDBNull(ProSinMdl01.Rs1.Fields("PACK"))) And (ProSinMdl01.Rs1.Fields("PACK").Value <> 0) Then
                                    FLD10 = Format(ProSinMdl01.Rs1.Fields("QNTY").Value, "#####") + "/" + Format(ProSinMdl01.Rs1.Fields("PACK").Value, "#0.000")
                                Else
                                    FLD10 = ""
                                End If
                            End If

                        End If
                    End If
                End If

                If OptIndex1.Checked = True Then
                    ' Left-aligned, the number starts at FldChr1 whatever its width.
                    Printer.CurrentX = FldChr1
                Else
                    ' Right-aligns the item number. The measured width is scaled by 15, the twips
                    ' per pixel at 96 dpi, and taken off the column width. Example: FldLen1 600
                    ' and "12." measuring 20 give x = FldChr1 + 300. When OptIndex1 is checked,
                    ' layout 1 left-aligns instead.
                    Printer.CurrentX = FldChr1 + (FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15))
                End If
                ' Each column sets CurrentX and CurrentY again before its Print, so no column
                ' depends on where the previous Print left the position.
                If TOPRINT = "Y" Then
                    ' Text is placed 10 units below the row top CY.
                    Printer.CurrentY = CY + 10 : Printer.Print(FLD1)
                    Printer.CurrentX = FldChr2
                    Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD2)
                    Printer.CurrentX = FldChr3
                    Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD3)
                    Printer.CurrentX = FldChr4
                    Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD4)
                    ' The quantity is right-aligned the same way, then pulled 30 units further
                    ' left of the column edge.
                    Printer.CurrentX = (FldChr5 + (FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15))) - 30
                    Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD5)
                    Printer.CurrentX = FldChr6
                    Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD6)
                    Printer.CurrentX = FldChr7
                    Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD7)
                    ' FLD8 right-aligns against the width FldLen7, and FLD10 against FldLen8.
                    Printer.CurrentX = FldChr8 + (FldLen7 - (g.MeasureString(FLD8, XFont).Width * 15))
                    Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD8)
                    Printer.CurrentX = FldChr9
                    Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD9)
                    ' Example: FldLen8 900 and "1,234.00" measuring 40 put FLD10 at FldChr10 +
                    ' 300, since 40 times 15 is 600.
                    Printer.CurrentX = FldChr10 + (FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15))
                    Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD10)
                End If
                ' Rect rises once per item, on its last row.
                If xxi = TtlLin Then Rect = Rect + 1
                ' PAGEREST and CY advance even when TOPRINT is not "Y". A pass with printing off
                ' therefore still measures how much page space the item takes.
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
            Next
        End If
        '以下 Layout 02
        If MTIT = "2" Then
            ' Unlike layout 1, CY is not advanced here. The row is drawn at the CY left by the
            ' caller or by the previous row of the item.
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + LINH : LINH = 300
            ' Layout 2 draws the same rules as layout 1, but only for the one row given by xxi.
            If TOPRINT = "Y" Then
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
            End If
            If TOPRINT = "Y" Then
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
            End If

            ' The font is set on every call, because layout 2 prints one row per call.
            Printer.FontSize = FONTSZ : Printer.FontBold = False
            ' Layout 2 takes xxi from the caller; a value of 1 prints the item's first row.
            If xxi = 1 Then
                ' The row-1 rules from here to the figures copy layout 1's rules. Both layouts
                ' print the same first row only while the two copies agree.
                If ProSinMdl01.CaseType = "ELLEVAN" And UCase(MCSTM) = "R001" Then
                    FLD1 = "(" & ProSinMdl01.Rs1.Fields("ITMREC").Value & ")" & ProSinMdl01.Rs1.Fields("CSREC2").Value
                Else
                    If OptIndex1.Checked = True Then
                        FLD1 = Format(ProSinMdl01.Rs1.Fields("CSREC").Value, "####") + "."
                    Else
                        FLD1 = Format(ProSinMdl01.Rs1.Fields("ITMREC").Value, "####") + "."
                    End If
                End If
                If OptNbr10.Checked = True Then
                    FLD2 = "" : FLD3 = ""
                Else
                    If OptNbr1.Checked = True Then
                        FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value : FLD3 = ""
                    Else
                        If OptNbr2.Checked = True Then
                            FLD2 = ProSinMdl01.Rs1.Fields("OURNBR").Value : FLD3 = ""
                        Else
                            If OptNbr3.Checked = True Then
                                FLD2 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value : FLD3 = ""
                            Else
                                If OptNbr4.Checked = True Then
                                    FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("NBR").Value
                                Else
                                    If OptNbr5.Checked = True Then
                                        FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("OURNBR").Value
                                    Else
                                        If OptNbr6.Checked = True Then
                                            FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                                        Else
                                            If OptNbr7.Checked = True Then
                                                FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("OURNBR").Value
                                            Else
                                                If OptNbr8.Checked = True Then
                                                    FLD2 = ProSinMdl01.Rs1.Fields("NBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                                                Else
                                                    If OptNbr9.Checked = True Then
                                                        FLD2 = ProSinMdl01.Rs1.Fields("OURNBR").Value : FLD3 = ProSinMdl01.Rs1.Fields("FCTYNBR").Value
                                                    Else
                                                        FLD2 = ProSinMdl01.Rs1.Fields("PINBR").Value : FLD3 = ""
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                If NcmLin = 1 Then
                    If ProSinMdl01.CaseType = "RT" Then
                        FLD4 = "TAX NO: " & ProSinMdl01.Rs1.Fields("NCMNBR").Value
                    Else
                        FLD4 = "(" & Trim(ProSinMdl01.Rs1.Fields("NCMNBR").Value) & ")"
                    End If
                Else
                    If OptWord1.Checked = True Then
                        FLD4 = Trim(ProSinMdl01.Rs1.Fields("DES1").Value)
                    Else
                        If OptWord2.Checked = True Then
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields("DESE1").Value)
                        Else
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields("DESP1").Value)
                        End If
                    End If
                End If
                ' Only a one-row item gets its figures on row 1, so in layout 2 that single call
                ' fills and prints the whole item.
                If TtlLin <= 1 Then
                    If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                        FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                    Else
                        If OptKind2.Checked = True Then
                            FLD5 = ""
                        Else
                            FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                        End If
                    End If
                    ' Fld8Set runs on every call that reaches a figures branch. The caller must
                    ' therefore pass each row once: repeating the last row would add the item to
                    ' the totals again.
                    FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Set()
                    If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                        FLD9 = MDLR
                    Else
                        FLD9 = ""
                    End If

                    If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                        FLD10 = SAMT
                    Else
                        If (Not IsDBNull(ProSinMdl01.Rs1.Fields("QNTY"))) And (ProSinMdl01.Rs1.Fields("QNTY").Value <> 0) And (Not IsDBNull(ProSinMdl01.Rs1.Fields("PACK"))) And (ProSinMdl01.Rs1.Fields("PACK").Value <> 0) Then
                            FLD10 = Format(ProSinMdl01.Rs1.Fields("QNTY").Value, "#####") + "/" + Format(ProSinMdl01.Rs1.Fields("PACK").Value, "#0.000")
                        Else
                            FLD10 = ""
                        End If
                    End If

                Else
                    ' These are the same blanks layout 1 sets when more rows follow.
                    FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""


                End If
            End If
            If BndLin = 0 Then
                ' Rows 2 to TtlLin behave as in layout 1, and with BndLin 0 the call with xxi =
                ' TtlLin fills the figures.
                If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                    FLD1 = "" : FLD2 = "" : FLD3 = ""
                    If NcmLin = 1 Then
                        If OptWord1.Checked = True Then
                            ' Because this branch starts at row 2, xxi - 1 is at least 1. Format
                            ' therefore never gets 0, which "##" would turn into no digits at all.
                            DESVAR1 = "DES" & Format(xxi - 1, "##")
                        Else
                            If OptWord2.Checked = True Then
                                DESVAR1 = "DESE" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DESP" & Format(xxi - 1, "##")
                            End If
                        End If
                    Else
                        If OptWord1.Checked = True Then
                            DESVAR1 = "DES" & Format(xxi, "##")
                        Else
                            If OptWord2.Checked = True Then
                                DESVAR1 = "DESE" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DESP" & Format(xxi, "##")
                            End If
                        End If
                    End If
                    If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) And Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                        If xxi < TtlLin Then
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) : FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                        Else
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value)
                            If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                            Else
                                If OptKind2.Checked = True Then
                                    FLD5 = ""
                                Else
                                    FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                                End If
                            End If

                            FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Set()
                            If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                FLD9 = MDLR
                            Else
                                FLD9 = ""
                            End If

                            If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                FLD10 = SAMT
                            Else
                                If (Not IsDBNull(ProSinMdl01.Rs1.Fields("QNTY"))) And (ProSinMdl01.Rs1.Fields("QNTY").Value <> 0) And (Not IsDBNull(ProSinMdl01.Rs1.Fields("PACK"))) And (ProSinMdl01.Rs1.Fields("PACK").Value <> 0) Then
                                    FLD10 = Format(ProSinMdl01.Rs1.Fields("QNTY").Value, "#####") + "/" + Format(ProSinMdl01.Rs1.Fields("PACK").Value, "#0.000")
                                Else
                                    FLD10 = ""
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' When brand rows follow, these description calls never fill figures; the figures
                ' come from the brand-row calls below.
                If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                    FLD1 = "" : FLD2 = "" : FLD3 = ""
                    If NcmLin = 1 Then
                        If OptWord1.Checked = True Then
                            DESVAR1 = "DES" & Format(xxi - 1, "##")
                        Else
                            If OptWord2.Checked = True Then
                                DESVAR1 = "DESE" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DESP" & Format(xxi - 1, "##")
                            End If
                        End If
                    Else
                        If OptWord1.Checked = True Then
                            DESVAR1 = "DES" & Format(xxi, "##")
                        Else
                            If OptWord2.Checked = True Then
                                DESVAR1 = "DESE" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DESP" & Format(xxi, "##")
                            End If
                        End If
                    End If
                    If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1)) And Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                        ' Layout 2 puts six spaces in FLD7 and FLD9 on these rows, where layout 1
                        ' sets them empty.
                        FLD4 = Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) : FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                    End If
                End If
                ' The brand rows here follow layout 1 except in two places: FLD9 on a single brand
                ' row, and the text of the first ELBEFEN brand row on PIFBND.
                If xxi > (TtlLin - BndLin) Then
                    FLD1 = "" : FLD2 = "" : FLD3 = ""
                    If xxi = (TtlLin - BndLin + 1) Then
                        If BndLin = 1 Then
                            If ProSinMdl01.CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                                If Trim(ProSinMdl01.Rs1.Fields("FBND").Value) <> "" Then
                                    FLD4 = "[" & Trim(ProSinMdl01.Rs1.Fields("FBND").Value) & "] BRAND"
                                Else
                                    FLD4 = ""
                                End If
                            Else
                                FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("YEA").Value)
                            End If
                            If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                            Else
                                If OptKind2.Checked = True Then
                                    FLD5 = ""
                                Else
                                    FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                                End If
                            End If

                            ' On forms outside the three named ones, this row shows MDLR in both
                            ' FLD7 and FLD9, while FLD10 still shows QNTY over PACK.
                            FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Set()

                            ' Here FLD9 takes MDLR for every print form, not only the three named
                            ' ones.
                            FLD9 = MDLR

                            If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                                FLD10 = SAMT
                            Else
                                If (Not IsDBNull(ProSinMdl01.Rs1.Fields("QNTY"))) And (ProSinMdl01.Rs1.Fields("QNTY").Value <> 0) And (Not IsDBNull(ProSinMdl01.Rs1.Fields("PACK"))) And (ProSinMdl01.Rs1.Fields("PACK").Value <> 0) Then
                                    FLD10 = Format(ProSinMdl01.Rs1.Fields("QNTY").Value, "#####") + "/" + Format(ProSinMdl01.Rs1.Fields("PACK").Value, "#0.000")
                                Else
                                    FLD10 = ""
                                End If
                            End If

                        End If
                        ' For BndLin 2 the first brand call sets text only. Its figure columns
                        ' keep the blanks left by the earlier calls for this item, so those calls
                        ' must run first.
                        If BndLin = 2 Then
                            If ProSinMdl01.CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                                ' In layout 2 the first of two brand rows shows "BRAND: " followed
                                ' by FBND. The next row repeats FBND in the bracketed form.
                                FLD4 = "BRAND: " & Trim(ProSinMdl01.Rs1.Fields("FBND").Value)
                            Else
                                ' This is the same BRAND MODELA text that layout 1 prints on the
                                ' first of two brand rows.
                                FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value)
                            End If

                        End If
                    End If
                    ' This is the call with xxi = TtlLin for a BndLin 2 item; it finishes the
                    ' brand text and prints the figures.
                    If xxi = (TtlLin - BndLin + 2) Then
                        ' If FBND is only spaces, the previous row prints "BRAND: " alone and this
                        ' row's text stays empty.
                        If ProSinMdl01.CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                            If Trim(ProSinMdl01.Rs1.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(ProSinMdl01.Rs1.Fields("FBND").Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("YEA").Value)
                        End If
                        If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                        Else
                            If OptKind2.Checked = True Then
                                FLD5 = ""
                            Else
                                FLD5 = ProSinMdl01.Rs1.Fields("QTY").Value
                            End If
                        End If

                        FLD6 = ProSinMdl01.Rs1.Fields("UNIT").Value : FLD7 = MDLR : Fld8Set()
                        If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            FLD9 = MDLR
                        Else
                            FLD9 = ""
                        End If

                        If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            FLD10 = SAMT
                        Else
                            If (Not IsDBNull(ProSinMdl01.Rs1.Fields("QNTY"))) And (ProSinMdl01.Rs1.Fields("QNTY").Value <> 0) And (Not IsDBNull(ProSinMdl01.Rs1.Fields("PACK"))) And (ProSinMdl01.Rs1.Fields("PACK").Value <> 0) Then
                                FLD10 = Format(ProSinMdl01.Rs1.Fields("QNTY").Value, "#####") + "/" + Format(ProSinMdl01.Rs1.Fields("PACK").Value, "#0.000")
                            Else
                                FLD10 = ""
                            End If
                        End If
                    End If
                End If
            End If
            ' Layout 2 always right-aligns the item number, whatever OptIndex1 says.
            Printer.CurrentX = FldChr1 + (FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15))
            ' Text output needs TOPRINT "Y", just as the rules do. PAGTRN is read and cleared only
            ' inside this block, so a pass with printing off leaves it unchanged.
            If TOPRINT = "Y" Then
                ' FLD1 prints at the font size set at the top of this call.
                Printer.CurrentY = CY + 10 : Printer.Print(FLD1)
                Printer.CurrentX = FldChr2
                Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD2)
                Printer.CurrentX = FldChr3
                Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD3)
                Printer.CurrentX = FldChr4
                Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD4)
                Printer.CurrentX = (FldChr5 + (FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15))) - 30
                Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD5)
                Printer.CurrentX = FldChr6
                Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD6)
                Printer.CurrentX = FldChr7
                Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ
                ' FLD7 and FLD9 print only while PAGTRN is "Y". Printing FLD9 sets PAGTRN to "N",
                ' so both appear on a single row and every later row gets six spaces until PAGTRN
                ' is set to "Y" again.
                If PAGTRN = "Y" Then
                    Printer.Print(FLD7)
                Else
                    Printer.Print(Space(6))
                End If
                ' FLD8 prints on every row, unlike FLD7 and FLD9, because it sits outside the
                ' PAGTRN test.
                Printer.CurrentX = FldChr8 + (FldLen7 - (g.MeasureString(FLD8, XFont).Width * 15))
                Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD8)
                Printer.CurrentX = FldChr9
                Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ
                ' PAGTRN has not changed since the FLD7 test, so FLD7 and FLD9 either both print
                ' on this row or both give way to spaces.
                If PAGTRN = "Y" Then
                    ' The flag is used up on the first row printed while it is "Y", even when FLD9
                    ' on that row holds six spaces, as it does on row 1 of a multi-row item.
                    Printer.Print(FLD9) : PAGTRN = "N"
                Else
                    Printer.Print(Space(6))
                End If
                Printer.CurrentX = FldChr10 + (FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15))
                Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD10)
                ' A rule under the last row closes the item in layout 2; layout 1 draws no such
                ' rule.
                If xxi = TtlLin Then Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
            End If
            ' Rect counts the item only when the caller passes its last row, so an item whose last
            ' row is never passed is not counted.
            If xxi = TtlLin Then Rect = Rect + 1
            ' CY moves down one row after each call, and the next call for this item draws at the
            ' new CY.
            PAGEREST = PAGEREST - LINH : CY = CY + LINH
        End If
    End Sub
End Class
