' Prints the body rows of one order record onto the shared Printer object, in columns for index,
' reference numbers, description, unshipped quantity, unit, an NT$ label, unit cost and factory.
' Data comes from the current row of ProSinMdl01.Rs1, and positions from the form-level FldPnt,
' FldChr and FldLen values; the running row CY, row height LINH and remaining page height PAGEREST
' advance as rows print. MTIT "1" prints all TtlLin lines of the record, while MTIT "2" prints
' only the line whose number is already in xxi. Option buttons pick decimals, number and
' description columns, and BndLin sets how many closing lines carry brand and model text.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads only the current record of ProSinMdl01.Rs1 and never moves it, so the caller must
    ''' position the recordset and set MTIT, TtlLin, BndLin, CY and, for MTIT "2", xxi before
    ''' calling. The FLD1 to FLD10 strings are form-level and are only partly reassigned on some
    ''' rows, so what prints depends on the values they held when the row was reached.
    ''' </summary>
    Sub FldKindNoShipFcty()
        '@@@ LIST 2 廠別,訂貨,裝運量,台幣單價,台幣金額
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        ' Every row that shows a quantity and price puts this label in the seventh column, so
        ' prices in this layout are always tagged as NT$.
        ExpTableStru.MDLR = "NT$"
        Printer.FontName = "TIMES NEW ROMAN"
        If MTIT = "1" Then
            ' CY is first pushed down by whatever LINH the caller left from its previous row, and
            ' only then is LINH reset to 300 for the rows printed here; swapping these two steps
            ' would change the gap above the first row.
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + LINH : CY = Printer.CurrentY : LINH = 300
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontSize = FONTSZ : Printer.FontBold = False
            For xxi = 1 To TtlLin
                ' Outer column borders at FldPnt1 and FldPnt8 are drawn thicker (width 4) than the
                ' inner dividers (width 2), each spanning exactly one row height from CY.
                Printer.DrawWidth = 4 : Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                Printer.DrawWidth = 2 : Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH) : Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH) : Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH) : Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                ' SAMT is the amount for the unshipped quantity, QTY minus TSHQTY, times the cost
                ' rounded to the chosen number of decimals and read back with Val. For example,
                ' CST 12.345 with OptDci1 formats to "12.3"; with QTY 100 and TSHQTY 40 that gives
                ' 12.3 × 60 = 738.
                If OptDci0.Checked Then
                    SAMT = Val(Format(ProSinMdl01.Rs1("CST").Value, "##########")) * (ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value)
                ElseIf OptDci1.Checked Then
                    SAMT = Val(Format(ProSinMdl01.Rs1("CST").Value, "#######0.0")) * (ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value)
                ElseIf OptDci3.Checked Then
                    SAMT = Val(Format(ProSinMdl01.Rs1("CST").Value, "#####0.000")) * (ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value)
                ElseIf OptDci4.Checked Then
                    SAMT = Val(Format(ProSinMdl01.Rs1("CST").Value, "####0.0000")) * (ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value)
                Else
                    SAMT = Val(Format(ProSinMdl01.Rs1("CST").Value, "######0.00")) * (ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value)
                End If
                ' The first line fills the identifying columns; later lines clear FLD1 to FLD3
                ' themselves, so these values appear only once per record.
                If xxi = 1 Then
                    If OptIndex1.Checked Then
                        ' The index shown is either CSREC or ITMREC followed by a period, and it
                        ' is right-aligned later against FldChr1 + FldLen1.
                        FLD1 = Format(ProSinMdl01.Rs1("CSREC").Value, "####") & "."
                    Else
                        FLD1 = Format(ProSinMdl01.Rs1("ITMREC").Value, "####") & "."
                    End If
                    ' OptNbr10 hides both number columns; every other choice fills FLD2 and
                    ' sometimes FLD3 with a second reference.
                    If OptNbr10.Checked Then
                        FLD2 = "" : FLD3 = ""
                    Else
                        If OptNbr1.Checked Then
                            FLD2 = ProSinMdl01.Rs1("OURNBR").Value : FLD3 = ""
                        ElseIf OptNbr2.Checked Then
                            FLD2 = ProSinMdl01.Rs1("FCTYNBR").Value : FLD3 = ""
                        ElseIf OptNbr3.Checked Then
                            FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ""
                        ElseIf OptNbr4.Checked Then
                            FLD2 = ProSinMdl01.Rs1("PINBR").Value : FLD3 = ""
                        ElseIf OptNbr5.Checked Then
                            FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ProSinMdl01.Rs1("OURNBR").Value
                        ElseIf OptNbr6.Checked Then
                            FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ProSinMdl01.Rs1("FCTYNBR").Value
                        ElseIf OptNbr7.Checked Then
                            FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ProSinMdl01.Rs1("PINBR").Value
                        ElseIf OptNbr8.Checked Then
                            ' OptNbr8 gives the same NBR and PINBR pair as OptNbr7, and OptNbr9
                            ' the same NBR and FCTYNBR pair as OptNbr6, so changing one branch
                            ' does not change its twin.
                            FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ProSinMdl01.Rs1("PINBR").Value
                        ElseIf OptNbr9.Checked Then
                            FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ProSinMdl01.Rs1("FCTYNBR").Value
                        Else
                            FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ""
                        End If
                    End If
                    ' OptDes1 switches the whole description series between the DESPn and DESn
                    ' columns; the same choice is applied again for later lines through DESVAR1.
                    If OptDes1.Checked Then
                        FLD4 = ProSinMdl01.Rs1("DESP1").Value
                    Else
                        FLD4 = ProSinMdl01.Rs1("DES1").Value
                    End If
                    If TtlLin <= 1 Then
                        FLD5 = Format((ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value), "#######")
                        FLD6 = ProSinMdl01.Rs1("UNIT").Value
                        FLD7 = ExpTableStru.MDLR
                        If OptDci0.Checked Then
                            FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "##########")
                        ElseIf OptDci1.Checked Then
                            FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#######0.0")
                        ElseIf OptDci3.Checked Then
                            FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#####0.000")
                        ElseIf OptDci4.Checked Then
                            FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "####0.0000")
                        Else
                            FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "######0.00")
                        End If
                        FLD9 = ""
                        FLD10 = ProSinMdl01.Rs1("FCTY").Value
                    Else
                        ' Space(6) keeps the currency column as six blanks instead of an empty
                        ' string on lines without a price.
                        FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = "" : FLD10 = ""
                    End If
                End If
                If BndLin = 0 Then
                    If xxi > 1 And xxi <= TtlLin - BndLin Then
                        FLD1 = "" : FLD2 = "" : FLD3 = "" : If OptDes1.Checked Then DESVAR1 = "DESP" & Format(xxi, "##") Else DESVAR1 = "DES" & Format(xxi, "##")
                        ' A null or blank description leaves FLD1 to FLD3 cleared but does not
                        ' reassign FLD4 to FLD10 on that line.
                        If Not IsDBNull(ProSinMdl01.Rs1(DESVAR1).Value) AndAlso Trim(ProSinMdl01.Rs1(DESVAR1).Value) <> "" Then
                            ' Only the final line (xxi = TtlLin) receives quantity, unit, NT$,
                            ' cost and factory; earlier description lines blank those columns.
                            If xxi < TtlLin Then
                                FLD4 = ProSinMdl01.Rs1(DESVAR1).Value : FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = "" : FLD10 = ""
                            Else
                                FLD4 = ProSinMdl01.Rs1(DESVAR1).Value
                                FLD5 = Format(ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value, "#######")
                                FLD6 = ProSinMdl01.Rs1("UNIT").Value
                                FLD7 = ExpTableStru.MDLR
                                If OptDci0.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "##########")
                                ElseIf OptDci1.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#######0.0")
                                ElseIf OptDci3.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#####0.000")
                                ElseIf OptDci4.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "######0.00")
                                End If
                                FLD9 = ""
                                FLD10 = ProSinMdl01.Rs1("FCTY").Value
                            End If
                        End If
                    End If
                Else
                    If xxi > 1 And xxi <= TtlLin - BndLin Then 'Continue Folder
                        FLD1 = "" : FLD2 = "" : FLD3 = "" : If OptDes1.Checked Then DESVAR1 = "DESP" & Format(xxi, "##") Else DESVAR1 = "DES" & Format(xxi, "##")
                        If Not IsDBNull(ProSinMdl01.Rs1(DESVAR1).Value) AndAlso Trim(ProSinMdl01.Rs1(DESVAR1).Value) <> "" Then
                            FLD4 = ProSinMdl01.Rs1(DESVAR1).Value : FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = "" : FLD9 = "" : FLD10 = ""
                        End If
                    End If
                    If xxi > TtlLin - BndLin Then 'Summary
                        FLD1 = "" : FLD2 = "" : FLD3 = ""
                        If xxi = TtlLin - BndLin + 1 Then
                            ' A single closing line packs brand, both model fields and YEA into
                            ' the description and also carries quantity, unit, NT$, cost and
                            ' factory.
                            If BndLin = 1 Then
                                FLD4 = Trim(ProSinMdl01.Rs1("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1("MODELA").Value) & " " & Trim(ProSinMdl01.Rs1("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1("YEA").Value)
                                FLD5 = Format(ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value, "#######")
                                FLD6 = ProSinMdl01.Rs1("UNIT").Value
                                FLD7 = ExpTableStru.MDLR
                                If OptDci0.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "##########")
                                ElseIf OptDci1.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#######0.0")
                                ElseIf OptDci3.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#####0.000")
                                ElseIf OptDci4.Checked Then
                                    FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "######0.00")
                                End If
                                FLD9 = ""
                                FLD10 = ProSinMdl01.Rs1("FCTY").Value
                            End If
                            ' With two closing lines, the first holds only brand and MODELA;
                            ' quantity and price wait for the second line.
                            If BndLin = 2 Then
                                FLD4 = Trim(ProSinMdl01.Rs1("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1("MODELA").Value)
                            End If
                        End If
                        ' Reached only when BndLin is at least 2, since xxi never exceeds TtlLin;
                        ' this line finishes the model text and carries the quantity and price.
                        If xxi = TtlLin - BndLin + 2 Then
                            FLD4 = Trim(ProSinMdl01.Rs1("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1("YEA").Value)
                            FLD5 = Format(ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value, "#######")
                            FLD6 = ProSinMdl01.Rs1("UNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "##########")
                            ElseIf OptDci1.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#######0.0")
                            ElseIf OptDci3.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#####0.000")
                            ElseIf OptDci4.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "####0.0000")
                            Else
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "######0.00")
                            End If
                            FLD9 = ""
                            FLD10 = ProSinMdl01.Rs1("FCTY").Value
                        End If
                    End If
                End If
                ' Right-aligned columns start at their right edge minus the text width;
                ' MeasureString's width is multiplied by 15 to match the printer's position units,
                ' so "12." ends at FldChr1 + FldLen1 regardless of length.
                Printer.CurrentX = (FldChr1 + FldLen1) - (g.MeasureString(FLD1, XFont).Width * 15) : Printer.CurrentY = CY + 10 : Printer.Print(FLD1)
                Printer.CurrentX = FldChr2 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD2)
                Printer.CurrentX = FldChr3 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD3)
                Printer.CurrentX = FldChr4 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD4)
                ' The quantity is right-aligned like the index but pulled 25 units further left
                ' from its column edge.
                Printer.CurrentX = (FldChr5 + FldLen5) - (g.MeasureString(FLD5, XFont).Width * 15) - 25 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD5)
                Printer.CurrentX = FldChr6 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD6)
                Printer.CurrentX = FldChr7 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD7)
                ' The cost is aligned on FldChr8 + FldLen7 and the factory below on FldChr10 +
                ' FldLen8, so adjusting these widths moves these two columns.
                Printer.CurrentX = (FldChr8 + FldLen7) - (g.MeasureString(FLD8, XFont).Width * 15) : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD8)
                Printer.CurrentX = FldChr9 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD9)
                Printer.CurrentX = (FldChr10 + FldLen8) - (g.MeasureString(FLD10, XFont).Width * 15) : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD10)
                ' Each line bumps the Rect counter, takes one row height from the page budget
                ' PAGEREST and moves CY to the next row; only this MTIT "1" loop adds to Rect.
                Rect = Rect + 1 : PAGEREST = PAGEREST - LINH : CY = CY + LINH
            Next xxi
        End If
        ' Single-line mode prints just line xxi of the record, so the caller drives the loop and
        ' can decide page breaks between lines.
        If MTIT = "2" Then
            ' Unlike the MTIT "1" path, CY is not moved here, so the row is drawn at the CY the
            ' caller supplies, and LINH is forced to 300 before the borders use it.
            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + LINH : LINH = 300 '300 if include desp in this model 360 for other model
            Printer.DrawWidth = 4 : Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) : Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
            Printer.DrawWidth = 2 : Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH) : Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH) : Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH) : Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ) : Printer.FontSize = FONTSZ : Printer.FontBold = False
            ' The same rounded-cost times unshipped-quantity rule as in the loop, computed once
            ' for this line.
            If OptDci0.Checked Then
                SAMT = Val(Format(ProSinMdl01.Rs1("CST").Value, "##########")) * (ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value)
            ElseIf OptDci1.Checked Then
                SAMT = Val(Format(ProSinMdl01.Rs1("CST").Value, "#######0.0")) * (ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value)
            ElseIf OptDci3.Checked Then
                SAMT = Val(Format(ProSinMdl01.Rs1("CST").Value, "#####0.000")) * (ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value)
            ElseIf OptDci4.Checked Then
                SAMT = Val(Format(ProSinMdl01.Rs1("CST").Value, "####0.0000")) * (ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value)
            Else
                SAMT = Val(Format(ProSinMdl01.Rs1("CST").Value, "######0.00")) * (ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value)
            End If
            ' xxi comes from outside this method in this mode, and the line selection below
            ' mirrors the loop body, so both paths must be changed together.
            If xxi = 1 Then
                If OptIndex1.Checked Then
                    FLD1 = Format(ProSinMdl01.Rs1("CSREC").Value, "####") & "."
                Else
                    FLD1 = Format(ProSinMdl01.Rs1("ITMREC").Value, "####") & "."
                End If
                If OptNbr10.Checked Then
                    FLD2 = "" : FLD3 = ""
                Else
                    If OptNbr1.Checked Then
                        FLD2 = ProSinMdl01.Rs1("OURNBR").Value : FLD3 = ""
                    ElseIf OptNbr2.Checked Then
                        FLD2 = ProSinMdl01.Rs1("FCTYNBR").Value : FLD3 = ""
                    ElseIf OptNbr3.Checked Then
                        FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ""
                    ElseIf OptNbr4.Checked Then
                        FLD2 = ProSinMdl01.Rs1("PINBR").Value : FLD3 = ""
                    ElseIf OptNbr5.Checked Then
                        FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ProSinMdl01.Rs1("OURNBR").Value
                    ElseIf OptNbr6.Checked Then
                        FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ProSinMdl01.Rs1("FCTYNBR").Value
                    ElseIf OptNbr7.Checked Then
                        FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ProSinMdl01.Rs1("PINBR").Value
                    ElseIf OptNbr8.Checked Then
                        FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ProSinMdl01.Rs1("PINBR").Value
                    ElseIf OptNbr9.Checked Then
                        FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ProSinMdl01.Rs1("FCTYNBR").Value
                    Else
                        FLD2 = ProSinMdl01.Rs1("NBR").Value : FLD3 = ""
                    End If
                End If
                If OptDes1.Checked Then
                    FLD4 = ProSinMdl01.Rs1("DESP1").Value
                Else
                    FLD4 = ProSinMdl01.Rs1("DES1").Value
                End If
                If TtlLin <= 1 Then
                    FLD5 = Format((ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value), "#######")
                    FLD6 = ProSinMdl01.Rs1("UNIT").Value
                    FLD7 = ExpTableStru.MDLR
                    If OptDci0.Checked Then
                        FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "##########")
                    ElseIf OptDci1.Checked Then
                        FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#######0.0")
                    ElseIf OptDci3.Checked Then
                        FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#####0.000")
                    ElseIf OptDci4.Checked Then
                        FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "####0.0000")
                    Else
                        FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "######0.00")
                    End If
                    FLD9 = ""
                    FLD10 = ProSinMdl01.Rs1("FCTY").Value
                Else
                    FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = "" : FLD10 = ""
                End If
            End If
            ' Same description and closing-line rules as in the loop; here non-price lines always
            ' get Space(6) in the currency column, even inside the BndLin branch.
            If BndLin = 0 Then
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = "" : FLD2 = "" : FLD3 = "" : If OptDes1.Checked Then DESVAR1 = "DESP" & Format(xxi, "##") Else DESVAR1 = "DES" & Format(xxi, "##")
                    If Not IsDBNull(ProSinMdl01.Rs1(DESVAR1).Value) AndAlso Trim(ProSinMdl01.Rs1(DESVAR1).Value) <> "" Then
                        If xxi < TtlLin Then
                            FLD4 = ProSinMdl01.Rs1(DESVAR1).Value : FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = "" : FLD10 = ""
                        Else
                            FLD4 = ProSinMdl01.Rs1(DESVAR1).Value
                            FLD5 = Format(ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value, "#######")
                            FLD6 = ProSinMdl01.Rs1("UNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "##########")
                            ElseIf OptDci1.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#######0.0")
                            ElseIf OptDci3.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#####0.000")
                            ElseIf OptDci4.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "####0.0000")
                            Else
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "######0.00")
                            End If
                            FLD9 = ""
                            FLD10 = ProSinMdl01.Rs1("FCTY").Value
                        End If
                    End If
                End If
            Else
                If xxi > 1 And xxi <= TtlLin - BndLin Then 'Continue Folder
                    FLD1 = "" : FLD2 = "" : FLD3 = "" : If OptDes1.Checked Then DESVAR1 = "DESP" & Format(xxi, "##") Else DESVAR1 = "DES" & Format(xxi, "##")
                    If Not IsDBNull(ProSinMdl01.Rs1(DESVAR1).Value) AndAlso Trim(ProSinMdl01.Rs1(DESVAR1).Value) <> "" Then
                        FLD4 = ProSinMdl01.Rs1(DESVAR1).Value : FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = "" : FLD10 = ""
                    End If
                End If
                ' Closing lines follow the same split by BndLin as in the loop, using the caller's
                ' xxi.
                If xxi > TtlLin - BndLin Then 'Summary
                    FLD1 = "" : FLD2 = "" : FLD3 = ""
                    If xxi = TtlLin - BndLin + 1 Then
                        If BndLin = 1 Then
                            FLD4 = Trim(ProSinMdl01.Rs1("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1("MODELA").Value) & " " & Trim(ProSinMdl01.Rs1("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1("YEA").Value)
                            FLD5 = Format(ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value, "#######")
                            FLD6 = ProSinMdl01.Rs1("UNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "##########")
                            ElseIf OptDci1.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#######0.0")
                            ElseIf OptDci3.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#####0.000")
                            ElseIf OptDci4.Checked Then
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "####0.0000")
                            Else
                                FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "######0.00")
                            End If
                            FLD9 = ""
                            FLD10 = ProSinMdl01.Rs1("FCTY").Value
                        End If
                        If BndLin = 2 Then
                            FLD4 = Trim(ProSinMdl01.Rs1("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1("MODELA").Value)
                        End If
                    End If
                    If xxi = TtlLin - BndLin + 2 Then
                        FLD4 = Trim(ProSinMdl01.Rs1("MODELB").Value) & " " & Trim(ProSinMdl01.Rs1("YEA").Value)
                        FLD5 = Format(ProSinMdl01.Rs1("QTY").Value - ProSinMdl01.Rs1("TSHQTY").Value, "#######")
                        FLD6 = ProSinMdl01.Rs1("UNIT").Value
                        FLD7 = ExpTableStru.MDLR
                        If OptDci0.Checked Then
                            FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "##########")
                        ElseIf OptDci1.Checked Then
                            FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#######0.0")
                        ElseIf OptDci3.Checked Then
                            FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "#####0.000")
                        ElseIf OptDci4.Checked Then
                            FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "####0.0000")
                        Else
                            FLD8 = Format(ProSinMdl01.Rs1("CST").Value, "######0.00")
                        End If
                        FLD9 = ""
                        FLD10 = ProSinMdl01.Rs1("FCTY").Value
                    End If
                End If
            End If
            ' Printing mirrors the loop, except that the currency and FLD9 columns depend on the
            ' PAGTRN flag below.
            Printer.CurrentX = (FldChr1 + FldLen1) - (g.MeasureString(FLD1, XFont).Width * 15) : Printer.CurrentY = CY + 10 : Printer.Print(FLD1)
            Printer.CurrentX = FldChr2 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD2)
            Printer.CurrentX = FldChr3 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD3)
            Printer.CurrentX = FldChr4 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD4)
            Printer.CurrentX = (FldChr5 + FldLen5) - (g.MeasureString(FLD5, XFont).Width * 15) - 25 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD5)
            Printer.CurrentX = FldChr6 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD6)
            ' The currency label is printed only while PAGTRN is "Y"; otherwise six blanks keep
            ' the column empty.
            Printer.CurrentX = FldChr7 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : If PAGTRN = "Y" Then Printer.Print(FLD7) Else Printer.Print(Space(6))
            Printer.CurrentX = (FldChr8 + FldLen7) - (g.MeasureString(FLD8, XFont).Width * 15) : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD8)
            Printer.CurrentX = FldChr9 : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ
            ' PAGTRN is set back to "N" right after FLD9 prints, so later lines show blanks in the
            ' currency and FLD9 columns until other code sets it to "Y" again.
            If PAGTRN = "Y" Then
                Printer.Print(FLD9) : PAGTRN = "N"
            Else
                Printer.Print(Space(6))
            End If
            Printer.CurrentX = (FldChr10 + FldLen8) - (g.MeasureString(FLD10, XFont).Width * 15) : Printer.CurrentY = CY + 10 : Printer.FontSize = FONTSZ : Printer.Print(FLD10)
            ' After the record's last line, a horizontal rule across the full table width closes
            ' the row at its bottom edge, CY + LINH.
            If xxi = TtlLin Then
                Printer.DrawWidth = 2 : Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
            End If
            ' Advances to the next row and uses up page height, but Rect is left unchanged in this
            ' mode.
            PAGEREST = PAGEREST - LINH : CY = CY + LINH
        End If
    End Sub
End Class
