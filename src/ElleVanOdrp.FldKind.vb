Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form
#Region "類別"
    ''' <summary>
    ''' This fills FLD1 to FLD10 for the printed lines of the current Rs1 record and hands each line
    ''' to FldExcel2. MTIT "1" writes all TtlLin lines in one call, and MTIT "2" writes only the
    ''' line numbered xxi. Any other MTIT value writes nothing.
    ''' </summary>
    Sub FldKind()  '單頭類別
        If MTIT = "1" Then
            ' xxi is the form-level field that FldExcel2 also reads, so each write sees the
            ' current line number; FldExcel2 draws the bottom border and counts up Rect only when
            ' xxi equals TtlLin. When the loop ends normally xxi holds TtlLin + 1, and if TtlLin
            ' is below 1 the body never runs and nothing is written.
            For xxi = 1 To TtlLin
                ' The unit price is rounded to the chosen decimals before it is multiplied, so the
                ' amount matches the printed price. For example, CST 1.256 with three decimals and
                ' PrintQty 3 gives 3.768, which FLD10 prints as 3.77. OptDci0, OptDci1, OptDci3
                ' and OptDci4 give 0, 1, 3 and 4 decimals; any other choice gives 2. These formats
                ' must stay the same as the ones used for FLD8.
                If OptDci0.Checked = True Then SAMT = Val(Format$(Rs1("CST").Value, "##########")) * PrintQty Else If OptDci1.Checked = True Then SAMT = CDbl(Format$(Rs1("CST").Value, "#######0.0")) * PrintQty Else If OptDci3.Checked = True Then SAMT = CDbl(Format$(Rs1("CST").Value, "#####0.000")) * PrintQty Else If OptDci4.Checked = True Then SAMT = CDbl(Format$(Rs1("CST").Value, "####0.0000")) * PrintQty Else SAMT = CDbl(Format$(Rs1("CST").Value, "######0.00")) * PrintQty
                If xxi = 1 Then
                    ' The "####" pattern prints every digit but shows zero as nothing, so record
                    ' 12 gives "12." and record 0 gives just ".".
                    If OptIndex1.Checked = True Then FLD1 = Format$(Rs1("CSREC").Value, "####") & "." Else FLD1 = Format$(Rs1("ITMREC").Value, "####") & "."
                    ' FLD2 and FLD3 hold up to two reference numbers picked by the OptNbr options.
                    ' OptNbr10 prints none, and when none of the listed options is checked only
                    ' PINBR is printed.
                    If OptNbr10.Checked = True Then
                        ' OptNbr10 is tested first, so it wins over any other OptNbr option that
                        ' is also checked.
                        FLD2 = ""
                        FLD3 = ""
                    ElseIf OptNbr1.Checked = True Then
                        FLD2 = Rs1("NBR").Value
                        FLD3 = ""
                    ElseIf OptNbr2.Checked = True Then
                        FLD2 = Rs1("OURNBR").Value
                        FLD3 = ""
                    ElseIf OptNbr3.Checked = True Then
                        FLD2 = Rs1("FCTYNBR").Value
                        FLD3 = ""
                    ElseIf OptNbr4.Checked = True Then
                        FLD2 = Rs1("PINBR").Value
                        FLD3 = Rs1("NBR").Value
                    ElseIf OptNbr5.Checked = True Then
                        FLD2 = Rs1("PINBR").Value
                        FLD3 = Rs1("OURNBR").Value
                    ElseIf OptNbr6.Checked = True Then
                        FLD2 = Rs1("PINBR").Value
                        FLD3 = Rs1("FCTYNBR").Value
                    ElseIf OptNbr7.Checked = True Then
                        FLD2 = Rs1("NBR").Value
                        FLD3 = Rs1("OURNBR").Value
                    ElseIf OptNbr8.Checked = True Then
                        FLD2 = Rs1("NBR").Value
                        FLD3 = Rs1("FCTYNBR").Value
                    ElseIf OptNbr9.Checked = True Then
                        FLD2 = Rs1("OURNBR").Value
                        FLD3 = Rs1("FCTYNBR").Value
                    Else
                        FLD2 = Rs1("PINBR").Value
                        FLD3 = ""
                    End If
                    If BarLin = 0 Then If OptDes1.Checked = True Then FLD4 = Rs1("DESP1").Value Else FLD4 = Rs1("DES1").Value Else FLD4 = "BARCODE: " & Rs1("BARCODENBR").Value
                    ' With TtlLin 1 this single line is also the last, so it takes the figures.
                    ' With more lines the figure columns start blank here and a later line fills
                    ' them.
                    If TtlLin <= 1 Then
                        FLD5 = PrintQty
                        FLD6 = Rs1("UNIT").Value
                        ' MDLR goes into both FLD7 and FLD9.
                        FLD7 = MDLR
                        ' This uses the same decimal choice as SAMT, so the printed price and the
                        ' amount agree.
                        If OptDci0.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "##########") Else If OptDci1.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#######0.0") Else If OptDci3.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#####0.000") Else If OptDci4.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "####0.0000") Else FLD8 = Format$(Rs1("CST").Value, "######0.00")
                        FLD9 = MDLR
                        ' The amount always has two decimals and thousands separators, whatever
                        ' decimals the price uses.
                        FLD10 = Format$(SAMT, "#,###,##0.00")
                    Else
                        FLD5 = ""
                        FLD6 = ""
                        ' The six spaces in FLD7 and FLD9 reach the sheet only when FldExcel2
                        ' writes columns G and I, which it does when PAGTRN is "Y" or Rect and Pag
                        ' are both 1; otherwise those cells get empty text.
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If
                '標準的輸出
                If BndLin = 0 Then
                    If xxi > 1 And xxi <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If BarLin = 0 Then If OptDes1.Checked = True Then DESVAR1 = "DESP" & Format$(xxi, "##") Else DESVAR1 = "DES" & Format$(xxi, "##") Else If OptDes1.Checked = True Then DESVAR1 = "DESP" & Format$(xxi - 1, "##") Else DESVAR1 = "DES" & Format$(xxi - 1, "##")
                        ' The fields change only when the description column is neither null nor
                        ' blank.
                        If Not IsDBNull(Rs1(DESVAR1).Value) AndAlso Trim(Rs1(DESVAR1).Value) <> "" Then
                            ' With no brand lines, quantity, unit, price and amount appear only on
                            ' the last line. Earlier lines leave those columns blank.
                            If xxi < TtlLin Then
                                FLD4 = Rs1(DESVAR1).Value
                                FLD5 = ""
                                FLD6 = ""
                                FLD7 = Space(6)
                                FLD8 = ""
                                FLD9 = Space(6)
                                FLD10 = ""
                            Else
                                ' This is reached only when the last line's description column has
                                ' text; if it is null or blank, no line of the item receives the
                                ' quantity, price or amount.
                                FLD4 = Rs1(DESVAR1).Value
                                ' Here the quantity goes through the "#######" pattern, so it is
                                ' rounded to a whole number and a zero quantity prints blank; the
                                ' other figure lines put PrintQty into FLD5 as it stands.
                                FLD5 = Format$(PrintQty, "#######")
                                FLD6 = Rs1("UNIT").Value
                                FLD7 = MDLR
                                If OptDci0.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "##########") Else If OptDci1.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#######0.0") Else If OptDci3.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#####0.000") Else If OptDci4.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "####0.0000") Else FLD8 = Format$(Rs1("CST").Value, "######0.00")
                                FLD9 = MDLR
                                FLD10 = Format$(SAMT, "#,###,##0.00")
                            End If
                        End If
                    End If
                Else
                    If xxi > 1 And xxi <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If BarLin = 0 Then If OptDes1.Checked = True Then DESVAR1 = "DESP" & Format$(xxi, "##") Else DESVAR1 = "DES" & Format$(xxi, "##") Else If OptDes1.Checked = True Then DESVAR1 = "DESP" & Format$(xxi - 1, "##") Else DESVAR1 = "DES" & Format$(xxi - 1, "##")
                        ' When the column is null or blank, FLD4 to FLD10 still hold the previous
                        ' line's values, and FldExcel2 writes them unchanged on this row.
                        If Not IsDBNull(Rs1(DESVAR1).Value) AndAlso Trim(Rs1(DESVAR1).Value) <> "" Then
                            FLD4 = Rs1(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                        End If
                    End If
                    ' The last BndLin lines carry brand and model text instead of a description.
                    ' With BndLin 1, the last line holds BRAND, MODELA, MODELB and YEA together
                    ' with quantity and prices. With BndLin 2, the line before the last holds
                    ' BRAND and MODELA, and the last line holds MODELB, YEA, quantity and prices.
                    If xxi > TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If xxi = TtlLin - BndLin + 1 Then
                            If BndLin = 1 Then
                                FLD4 = Trim(Rs1("BRAND").Value) & " " & Trim(Rs1("MODELA").Value) & " " & Trim(Rs1("MODELB").Value) & " " & Trim(Rs1("YEA").Value)
                                FLD5 = PrintQty
                                FLD6 = Rs1("UNIT").Value
                                FLD7 = MDLR
                                If OptDci0.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "##########") Else If OptDci1.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#######0.0") Else If OptDci3.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#####0.000") Else If OptDci4.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "####0.0000") Else FLD8 = Format$(Rs1("CST").Value, "######0.00")
                                FLD9 = MDLR
                                FLD10 = Format$(SAMT, "#,###,##0.00")
                            End If
                            ' With BndLin 2, this line holds text only; quantity and prices wait
                            ' for the next line.
                            If BndLin = 2 Then
                                FLD4 = Trim(Rs1("BRAND").Value) & " " & Trim(Rs1("MODELA").Value)
                            End If
                        ElseIf xxi = TtlLin - BndLin + 2 Then
                            ' Within the loop this is reached only when BndLin is at least 2,
                            ' since with BndLin 1 the value TtlLin − BndLin + 2 lies past the last
                            ' line. This line carries the figures, so the SAMT computed on this
                            ' pass is printed here.
                            FLD4 = Trim(Rs1("MODELB").Value) & " " & Trim(Rs1("YEA").Value)
                            FLD5 = PrintQty
                            FLD6 = Rs1("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "##########") Else If OptDci1.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#######0.0") Else If OptDci3.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#####0.000") Else If OptDci4.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "####0.0000") Else FLD8 = Format$(Rs1("CST").Value, "######0.00")
                            FLD9 = MDLR
                            FLD10 = Format$(SAMT, "#,###,##0.00")
                        End If
                    End If
                End If
                ' FldExcel2 is called once for every line from 1 to TtlLin.
                FldExcel2()
            Next
        End If
        ' This branch has no loop. It builds only the line for the current xxi and writes it once,
        ' so xxi must already hold a number from 1 to TtlLin.
        If MTIT = "2" Then
            '標準的輸出
            If OptDci0.Checked = True Then SAMT = Val(Format$(Rs1("CST").Value, "##########")) * PrintQty Else If OptDci1.Checked = True Then SAMT = CDbl(Format$(Rs1("CST").Value, "#######0.0")) * PrintQty Else If OptDci3.Checked = True Then SAMT = CDbl(Format$(Rs1("CST").Value, "#####0.000")) * PrintQty Else If OptDci4.Checked = True Then SAMT = CDbl(Format$(Rs1("CST").Value, "####0.0000")) * PrintQty Else SAMT = CDbl(Format$(Rs1("CST").Value, "######0.00")) * PrintQty
            If xxi = 1 Then
                If OptIndex1.Checked = True Then FLD1 = Format$(Rs1("CSREC").Value, "####") & "." Else FLD1 = Format$(Rs1("ITMREC").Value, "####") & "."
                If OptNbr10.Checked = True Then
                    FLD2 = ""
                    FLD3 = ""
                ElseIf OptNbr1.Checked = True Then
                    FLD2 = Rs1("NBR").Value
                    FLD3 = ""
                ElseIf OptNbr2.Checked = True Then
                    FLD2 = Rs1("OURNBR").Value
                    FLD3 = ""
                ElseIf OptNbr3.Checked = True Then
                    FLD2 = Rs1("FCTYNBR").Value
                    FLD3 = ""
                ElseIf OptNbr4.Checked = True Then
                    FLD2 = Rs1("PINBR").Value
                    FLD3 = Rs1("NBR").Value
                ElseIf OptNbr5.Checked = True Then
                    FLD2 = Rs1("PINBR").Value
                    FLD3 = Rs1("OURNBR").Value
                ElseIf OptNbr6.Checked = True Then
                    FLD2 = Rs1("PINBR").Value
                    FLD3 = Rs1("FCTYNBR").Value
                ElseIf OptNbr7.Checked = True Then
                    FLD2 = Rs1("NBR").Value
                    FLD3 = Rs1("OURNBR").Value
                ElseIf OptNbr8.Checked = True Then
                    FLD2 = Rs1("NBR").Value
                    FLD3 = Rs1("FCTYNBR").Value
                ElseIf OptNbr9.Checked = True Then
                    FLD2 = Rs1("OURNBR").Value
                    FLD3 = Rs1("FCTYNBR").Value
                Else
                    FLD2 = Rs1("PINBR").Value
                    FLD3 = ""
                End If
                If BarLin = 0 Then If OptDes1.Checked = True Then FLD4 = Rs1("DESP1").Value Else FLD4 = Rs1("DES1").Value Else FLD4 = "BARCODE: " & Rs1("BARCODENBR").Value
                If TtlLin <= 1 Then
                    FLD5 = PrintQty
                    FLD6 = Rs1("UNIT").Value
                    FLD7 = MDLR
                    If OptDci0.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "##########") Else If OptDci1.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#######0.0") Else If OptDci3.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#####0.000") Else If OptDci4.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "####0.0000") Else FLD8 = Format$(Rs1("CST").Value, "######0.00")
                    FLD9 = MDLR
                    FLD10 = Format$(SAMT, "#,###,##0.00")
                Else
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = Space(6)
                    FLD8 = ""
                    FLD9 = Space(6)
                    FLD10 = ""
                End If
            End If
            '標準的輸出
            If BndLin = 0 Then
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If BarLin = 0 Then If OptDes1.Checked = True Then DESVAR1 = "DESP" & Format$(xxi, "##") Else DESVAR1 = "DES" & Format$(xxi, "##") Else If OptDes1.Checked = True Then DESVAR1 = "DESP" & Format$(xxi - 1, "##") Else DESVAR1 = "DES" & Format$(xxi - 1, "##")
                    If Not IsDBNull(Rs1(DESVAR1).Value) AndAlso Trim(Rs1(DESVAR1).Value) <> "" Then
                        If xxi < TtlLin Then
                            FLD4 = Rs1(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                        Else
                            FLD4 = Rs1(DESVAR1).Value
                            FLD5 = PrintQty
                            FLD6 = Rs1("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "##########") Else If OptDci1.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#######0.0") Else If OptDci3.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#####0.000") Else If OptDci4.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "####0.0000") Else FLD8 = Format$(Rs1("CST").Value, "######0.00")
                            FLD9 = MDLR
                            FLD10 = Format$(SAMT, "#,###,##0.00")
                        End If
                    End If
                End If
            Else
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If BarLin = 0 Then If OptDes1.Checked = True Then DESVAR1 = "DESP" & Format$(xxi, "##") Else DESVAR1 = "DES" & Format$(xxi, "##") Else If OptDes1.Checked = True Then DESVAR1 = "DESP" & Format$(xxi - 1, "##") Else DESVAR1 = "DES" & Format$(xxi - 1, "##")
                    If Not IsDBNull(Rs1(DESVAR1).Value) AndAlso Trim(Rs1(DESVAR1).Value) <> "" Then
                        FLD4 = Rs1(DESVAR1).Value
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If
                ' A call lands here when xxi falls in the last BndLin lines; TtlLin − BndLin + 1
                ' is the first brand line and TtlLin − BndLin + 2 the second, and each part of the
                ' brand text is trimmed before being joined with single spaces.
                If xxi > TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If xxi = TtlLin - BndLin + 1 Then
                        If BndLin = 1 Then
                            FLD4 = Trim(Rs1("BRAND").Value) & " " & Trim(Rs1("MODELA").Value) & " " & Trim(Rs1("MODELB").Value) & " " & Trim(Rs1("YEA").Value)
                            FLD5 = PrintQty
                            FLD6 = Rs1("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "##########") Else If OptDci1.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#######0.0") Else If OptDci3.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#####0.000") Else If OptDci4.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "####0.0000") Else FLD8 = Format$(Rs1("CST").Value, "######0.00")
                            FLD9 = MDLR
                            FLD10 = Format$(SAMT, "#,###,##0.00")
                        End If
                        If BndLin = 2 Then
                            FLD4 = Trim(Rs1("BRAND").Value) & " " & Trim(Rs1("MODELA").Value)
                        End If
                    End If
                    ' The conditions here and at 245 cannot both hold, so only one brand line is
                    ' built per call.
                    If xxi = TtlLin - BndLin + 2 Then
                        FLD4 = Trim(Rs1("MODELB").Value) & " " & Trim(Rs1("YEA").Value)
                        FLD5 = PrintQty
                        FLD6 = Rs1("UNIT").Value
                        FLD7 = MDLR
                        If OptDci0.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "##########") Else If OptDci1.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#######0.0") Else If OptDci3.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "#####0.000") Else If OptDci4.Checked = True Then FLD8 = Format$(Rs1("CST").Value, "####0.0000") Else FLD8 = Format$(Rs1("CST").Value, "######0.00")
                        FLD9 = MDLR
                        FLD10 = Format$(SAMT, "#,###,##0.00")
                    End If
                End If
            End If
            ' FldExcel2 writes this line on the row after RowTrn, takes 16.5 points off PAGEREST,
            ' and adds 1 to Rect only when the xxi given for this call equals TtlLin, so only the
            ' call for the last line closes the block.
            FldExcel2()
        End If
    End Sub
#End Region
End Class
