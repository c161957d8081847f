' Prints the body rows of one order item onto the Printer object, drawing the table's vertical
' rules and filling ten column values per row from the current record of ProSinMdl01.Rs1. MTIT
' chooses the mode. With "1", one call prints every row of the item by looping from 1 to TtlLin.
' With "2", one call prints only row xxi, so the caller sets xxi and calls once per row. In both
' modes row 1 holds the item number, identifiers and first description; rows up to TtlLin - BndLin
' hold more description; the last BndLin rows hold delivery, brand/model or quantity and price,
' while CY, LINH and PAGEREST track the row position and the page space left.
Imports System.Math
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.DirectoryServices


Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads MTIT, TtlLin, BndLin and xxi without changing them. Writes FLD1 to FLD10, SAMT,
    ''' DESVAR1, CY, LINH and PAGEREST, plus Rect in mode "1" and PAGTRN in mode "2". The FLD values
    ''' are not declared here, so any column a row does not assign keeps whatever the previous row
    ''' or call left in it.
    ''' </summary>
    Sub FldKind()
        ' XFont copies the printer's face and size so that g.MeasureString can size the text of
        ' the right-aligned columns. If the two fonts differ, those columns no longer line up
        ' against their right edges.
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        ' The face is set once per call; size and bold are set inside each mode before printing.
        Printer.FontName = "TIMES NEW ROMAN"
        Dim I As Object
        ' Mode "1" prints all TtlLin rows of the item in a single call.
        If MTIT = "1" Then
            Printer.CurrentX = FldPnt1
            ' CY first moves down by the LINH left from earlier printing, which leaves a gap of
            ' one row above the item. Only after that is LINH set to 300, so this gap uses the
            ' caller's row height and not the new one.
            Printer.CurrentY = CY + LINH
            CY = Printer.CurrentY
            LINH = 300
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' There is one pass per printed row. Example: TtlLin 3 with BndLin 1 prints row 1 with
            ' the item data, row 2 with MATNME02 and row 3 with the delivery note plus quantity
            ' and price.
            For I = 1 To TtlLin
                ' The outer borders at FldPnt1 and FldPnt8 use width 4, and the inner separators
                ' FldPnt2 to FldPnt7 use width 2. Each segment runs only from CY to CY + LINH, so
                ' the segments of consecutive rows join into continuous rules.
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) 'Vertical Line 1
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH) 'Vertical Line 8

                Printer.DrawWidth = 2
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH) 'Vertical Line 2
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH) 'Vertical Line 3
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH) 'Vertical Line 4
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH) 'Vertical Line 5
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH) 'Vertical Line 6
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH) 'Vertical Line 7
                ' SAMT, the line amount, is worked out on every row, although it only prints where
                ' FLD10 is filled. The unit cost SCST is first rounded to the decimals chosen by
                ' the OptDci buttons and then multiplied by the quantity BEODRQ, so the amount
                ' agrees with the printed unit price. Example: SCST 12.346 with OptDci1 gives
                ' "12.3", and 12.3 × 10 = 123 prints as "123.00". MEGA cases get no amount.
                If ProSinMdl01.CaseType = "MEGA" Then
                    SAMT = ""
                ElseIf OptDci0.Checked = True Then
                    ' OptDci0 rounds the cost to a whole number before multiplying; for example,
                    ' 12.6 becomes 13.
                    SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#########0")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                ElseIf OptDci1.Checked = True Then
                    SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#######0.0")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                ElseIf OptDci3.Checked = True Then
                    SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#####0.000")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                ElseIf OptDci4.Checked = True Then
                    SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("SCST").Value, "####0.0000")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                Else
                    ' When none of OptDci0, 1, 3 or 4 is checked, the cost is rounded to two
                    ' decimals.
                    SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("SCST").Value, "######0.00")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                End If
                ' Row 1 assigns every column. Later rows reuse these values unless a block below
                ' overwrites them.
                If I = 1 Then
                    ' ITMREC becomes the sequence label; for example, 7 prints as "7.".
                    FLD1 = Format(ProSinMdl01.Rs1.Fields("ITMREC").Value, "####") & "."
                    ' The OptNbr buttons choose the identifiers for columns 2 and 3, and the first
                    ' checked button in this order wins. 10 leaves both blank; 1 gives SFN only; 2
                    ' and 3 give MATNBR only; 4, 6, 7 and 8 give MATNBR then SFN; 5 gives MATNBR
                    ' then PINBR; 9 gives OURNBR then SFN.
                    If OptNbr10.Checked = True Then
                        FLD2 = ""
                        FLD3 = ""
                    Else
                        If OptNbr1.Checked = True Then
                            FLD2 = ProSinMdl01.Rs1.Fields("SFN").Value
                            FLD3 = ""
                        Else
                            If OptNbr2.Checked = True Then
                                FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr3.Checked = True Then
                                    FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                    FLD3 = ""
                                Else
                                    If OptNbr4.Checked = True Then
                                        FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                        FLD3 = ProSinMdl01.Rs1.Fields("SFN").Value
                                    Else
                                        If OptNbr5.Checked = True Then
                                            FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                            FLD3 = ProSinMdl01.Rs1.Fields("PINBR").Value
                                        Else
                                            If OptNbr6.Checked = True Then
                                                FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                                FLD3 = ProSinMdl01.Rs1.Fields("SFN").Value
                                            Else
                                                If OptNbr7.Checked = True Then
                                                    FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                                    FLD3 = ProSinMdl01.Rs1.Fields("SFN").Value
                                                Else
                                                    If OptNbr8.Checked = True Then
                                                        FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                                        FLD3 = ProSinMdl01.Rs1.Fields("SFN").Value
                                                    Else
                                                        If OptNbr9.Checked = True Then
                                                            FLD2 = ProSinMdl01.Rs1.Fields("OURNBR").Value
                                                            FLD3 = ProSinMdl01.Rs1.Fields("SFN").Value
                                                        Else
                                                            ' With no OptNbr button checked, MATNBR alone is
                                                            ' printed.
                                                            FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                                            FLD3 = ""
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

                    ' MATNME01 is the first description line. Continuation rows read MATNME02,
                    ' MATNME03 and so on.
                    FLD4 = ProSinMdl01.Rs1.Fields("MATNME01").Value
                    ' A one-row item has to show quantity, unit and price on row 1 itself.
                    ' Otherwise those columns are blanked here and filled on a later row.
                    If TtlLin <= 1 Then
                        ' Str of a whole quantity contains no decimal point, so 12 prints as "12".
                        ' A fractional quantity uses "##0.0###", which shows one to four decimals,
                        ' so 2.5 prints as "2.5".
                        If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") Then
                            FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "##0.0###")
                        Else
                            FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "#######")
                        End If

                        ' PUNIT, the purchase unit, always goes with the quantity.
                        FLD6 = ProSinMdl01.Rs1.Fields("PUNIT").Value
                        If ProSinMdl01.CaseType = "MEGA" Then
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            ' FLD7 and FLD9 both take ExpTableStru.MDLR and print beside the unit
                            ' price and the amount.
                            FLD7 = ExpTableStru.MDLR
                            ' FLD8 follows the same OptDci choice as SAMT, so the printed unit
                            ' price and the amount are rounded the same way.
                            If OptDci0.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "####0.0000")
                            Else
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "######0.00")
                            End If
                            FLD9 = ExpTableStru.MDLR
                            ' The amount always uses two decimals, whatever precision the unit
                            ' price uses.
                            FLD10 = Format(SAMT, "######0.00")
                        End If
                    Else
                        ' On a multi-row item, FLD7 and FLD9 print six blanks on row 1, and the
                        ' other price columns print nothing.
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If
                ' BndLin is the number of trailing rows kept after the description rows. When it
                ' is zero, the last description row also carries the quantity and price.
                If BndLin = 0 Then
                    ' Rows 2 to TtlLin - BndLin are description continuations. The identifier
                    ' columns are cleared so they appear only on row 1.
                    If I > 1 And I <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        ' Format with "0#" pads to two digits, so row 2 reads MATNME02 and row 12
                        ' reads MATNME12.
                        DESVAR1 = "MATNME" & Format(I, "0#")
                        ' A null or blank continuation field clears only FLD1 to FLD3, and FLD4
                        ' onward keep the previous row's values.
                        If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) AndAlso Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                            If I < TtlLin Then
                                FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                                FLD5 = ""
                                FLD6 = ""
                                FLD7 = Space(6)
                                FLD8 = ""
                                FLD9 = Space(6)
                                FLD10 = ""
                            Else
                                ' The final row prints its own description together with the
                                ' quantity and price block built the same way as on row 1.
                                FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                                If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") Then
                                    FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "##0.0###")
                                Else
                                    FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "#######")
                                End If
                                FLD6 = ProSinMdl01.Rs1.Fields("PUNIT").Value
                                If ProSinMdl01.CaseType = "MEGA" Then
                                    FLD7 = ""
                                    FLD8 = ""
                                    FLD9 = ""
                                    FLD10 = ""
                                Else
                                    FLD7 = ExpTableStru.MDLR
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "##########")
                                    ElseIf OptDci1.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#######0.0")
                                    ElseIf OptDci3.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#####0.000")
                                    ElseIf OptDci4.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "######0.00")
                                    End If
                                    FLD9 = ExpTableStru.MDLR
                                    FLD10 = Format(SAMT, "######0.00")
                                End If
                            End If
                        End If
                    End If
                Else
                    ' When trailing rows are kept, continuation rows carry description only, and
                    ' the quantity and price move to the trailing rows. In this mode FLD7 and FLD9
                    ' become empty strings here, not six spaces.
                    If I > 1 And I <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        DESVAR1 = "MATNME" & Format(I, "0#")
                        ' A null or blank continuation field leaves FLD4 onward as the previous
                        ' row set them.
                        If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) AndAlso Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                        End If
                    End If
                    ' TtlLin - BndLin + 1 is the first trailing row and TtlLin - BndLin + 2 the
                    ' second; no later trailing row is given content here. Example: TtlLin 5 with
                    ' BndLin 2 makes rows 4 and 5 the trailing rows.
                    If I > TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If I = TtlLin - BndLin + 1 Then
                            ' A single trailing row holds both the delivery note and the quantity
                            ' and price.
                            If BndLin = 1 Then
                                ' Only NTU cases print the delivery date DELDTE with a transport
                                ' note. Other case types leave the description blank on this row.
                                If ProSinMdl01.CaseType = "NTU" Then
                                    ' An AIROCEAN value of "A", after trimming, gives the
                                    ' air-freight wording; any other value gives the sea-freight
                                    ' wording.
                                    If Trim(ProSinMdl01.Rs1.Fields("AIROCEAN").Value) = "A" Then
                                        FLD4 = "交貨期: " & ProSinMdl01.Rs1.Fields("DELDTE").Value & " 要空運"
                                    Else
                                        FLD4 = "交貨期: " & ProSinMdl01.Rs1.Fields("DELDTE").Value & " 海運"
                                    End If
                                Else
                                    FLD4 = ""
                                End If
                                If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") Then
                                    FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "##0.0###")
                                Else
                                    FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "#######")
                                End If
                                FLD6 = ProSinMdl01.Rs1.Fields("PUNIT").Value
                                If ProSinMdl01.CaseType = "MEGA" Then
                                    FLD7 = ""
                                    FLD8 = ""
                                    FLD9 = ""
                                    FLD10 = ""
                                Else
                                    FLD7 = ExpTableStru.MDLR
                                    If OptDci0.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "##########")
                                    ElseIf OptDci1.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#######0.0")
                                    ElseIf OptDci3.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#####0.000")
                                    ElseIf OptDci4.Checked = True Then
                                        FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "######0.00")
                                    End If
                                    FLD9 = ExpTableStru.MDLR
                                    FLD10 = Format(SAMT, "######0.00")
                                End If
                            End If
                            ' With two trailing rows, the first one shows the trimmed BRAND and
                            ' MODELA joined by a space.
                            If BndLin = 2 Then
                                ' Only FLD4 is set on this row, so the other columns keep what the
                                ' previous row left.
                                FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value)
                            End If
                        End If
                        ' The second trailing row can only be reached when BndLin is at least 2.
                        ' It leaves the description blank and prints the quantity and price.
                        If I = TtlLin - BndLin + 2 Then
                            FLD4 = ""
                            If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") Then
                                FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "##0.0###")
                            Else
                                FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "#######")
                            End If
                            FLD6 = ProSinMdl01.Rs1.Fields("PUNIT").Value
                            If ProSinMdl01.CaseType = "MEGA" Then
                                FLD7 = ""
                                FLD8 = ""
                                FLD9 = ""
                                FLD10 = ""
                            Else
                                FLD7 = ExpTableStru.MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "##########")
                                ElseIf OptDci1.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#######0.0")
                                ElseIf OptDci3.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "######0.00")
                                End If
                                FLD9 = ExpTableStru.MDLR
                                FLD10 = Format(SAMT, "######0.00")
                            End If
                        End If
                    End If
                End If
                ' Columns 1, 5, 8 and 10 are right-aligned. The text width from g.MeasureString is
                ' scaled by 15 into printer units and taken off the column's right edge. Example:
                ' FldChr1 1000, FldLen1 400 and a label 20 wide start at 1000 + 400 - 300 = 1100,
                ' so the text ends near 1400.
                Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
                ' Each value prints 20 units below the row top so that the text clears the rule at
                ' CY.
                Printer.CurrentY = CY + 20
                Printer.Print(FLD1)
                ' Columns 2, 3, 4, 6, 7 and 9 are left-aligned at their fixed start positions.
                Printer.CurrentX = FldChr2
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)
                Printer.CurrentX = FldChr3
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)
                Printer.CurrentX = FldChr4
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)
                ' The quantity column is pulled a further 25 units to the left of its right edge.
                Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15) - 25
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)
                Printer.CurrentX = FldChr6
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)
                Printer.CurrentX = FldChr7
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)
                ' The unit price is aligned against FldLen7, and the amount further down against
                ' FldLen8. Neither length is numbered after its own column, so changing one moves
                ' a different column than its number suggests.
                Printer.CurrentX = FldChr8 + FldLen7 - (g.MeasureString(FLD8, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)

                Printer.CurrentX = FldChr9
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)
                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 20
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)
                ' Rect counts the rows printed in this mode; mode "2" leaves it unchanged.
                Rect = Rect + 1
                ' Each row takes its height off PAGEREST, so the page space left stays in step
                ' with CY.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Next
        End If

        ' Mode "2" prints only row xxi and uses the same column rules as mode "1". The caller sets
        ' xxi and calls this once per row.
        If MTIT = "2" Then
            Printer.CurrentX = FldPnt1
            ' Unlike mode "1", CY does not move before drawing, so the row is placed at the
            ' current CY. The CurrentX and CurrentY set here are replaced before any text prints.
            Printer.CurrentY = CY + LINH
            ' LINH is set to 300 before the rules are drawn, so every row in this mode is 300
            ' units tall.
            LINH = 300
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) 'Vertical Line 1
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH) 'Vertical Line 8

            Printer.DrawWidth = 2
            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH) 'Vertical Line 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH) 'Vertical Line 3
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH) 'Vertical Line 4
            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH) 'Vertical Line 5
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH) 'Vertical Line 6
            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH) 'Vertical Line 7
            ' Size and bold are set after the rules, since they only affect text.
            Printer.FontSize = FONTSZ
            Printer.FontBold = False

            ' The amount is worked out as in mode "1": SCST is rounded by the OptDci choice and
            ' then multiplied by BEODRQ.
            If ProSinMdl01.CaseType = "MEGA" Then
                SAMT = ""
            ElseIf OptDci0.Checked = True Then
                SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#########0")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
            ElseIf OptDci1.Checked = True Then
                SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#######0.0")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
            ElseIf OptDci3.Checked = True Then
                SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#####0.000")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
            ElseIf OptDci4.Checked = True Then
                SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("SCST").Value, "####0.0000")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
            Else
                SAMT = CDbl(Format(ProSinMdl01.Rs1.Fields("SCST").Value, "######0.00")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
            End If

            If xxi = 1 Then
                FLD1 = Format(ProSinMdl01.Rs1.Fields("ITMREC").Value, "####") & "."
                ' The OptNbr order and its first-checked-wins rule are the same as in mode "1".
                If OptNbr10.Checked = True Then
                    FLD2 = ""
                    FLD3 = ""
                Else
                    If OptNbr1.Checked = True Then
                        FLD2 = ProSinMdl01.Rs1.Fields("SFN").Value
                        FLD3 = ""
                    Else
                        If OptNbr2.Checked = True Then
                            FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr3.Checked = True Then
                                FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                FLD3 = ""
                            Else
                                If OptNbr4.Checked = True Then
                                    FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                    FLD3 = ProSinMdl01.Rs1.Fields("SFN").Value
                                Else
                                    If OptNbr5.Checked = True Then
                                        FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                        FLD3 = ProSinMdl01.Rs1.Fields("PINBR").Value
                                    Else
                                        If OptNbr6.Checked = True Then
                                            FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                            FLD3 = ProSinMdl01.Rs1.Fields("SFN").Value
                                        Else
                                            If OptNbr7.Checked = True Then
                                                FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                                FLD3 = ProSinMdl01.Rs1.Fields("SFN").Value
                                            Else
                                                If OptNbr8.Checked = True Then
                                                    FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                                    FLD3 = ProSinMdl01.Rs1.Fields("SFN").Value
                                                Else
                                                    If OptNbr9.Checked = True Then
                                                        FLD2 = ProSinMdl01.Rs1.Fields("OURNBR").Value
                                                        FLD3 = ProSinMdl01.Rs1.Fields("SFN").Value
                                                    Else
                                                        FLD2 = ProSinMdl01.Rs1.Fields("MATNBR").Value
                                                        FLD3 = ""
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

                ' The first description line always goes on row 1.
                FLD4 = ProSinMdl01.Rs1.Fields("MATNME01").Value
                ' A one-row item carries quantity and price on row 1. Otherwise those columns wait
                ' for a later call.
                If TtlLin <= 1 Then
                    If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") Then
                        FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "##0.0###")
                    Else
                        FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "#######")
                    End If
                    FLD6 = ProSinMdl01.Rs1.Fields("PUNIT").Value
                    If ProSinMdl01.CaseType = "MEGA" Then
                        FLD7 = ""
                        FLD8 = ""
                        FLD9 = ""
                        FLD10 = ""
                    Else
                        FLD7 = ExpTableStru.MDLR
                        If OptDci0.Checked = True Then
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "##########")
                        ElseIf OptDci1.Checked = True Then
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#######0.0")
                        ElseIf OptDci3.Checked = True Then
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#####0.000")
                        ElseIf OptDci4.Checked = True Then
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "####0.0000")
                        Else
                            FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "######0.00")
                        End If
                        FLD9 = ExpTableStru.MDLR
                        FLD10 = Format(SAMT, "######0.00")
                    End If
                Else
                    ' The price columns stay empty on row 1 of a multi-row item, with six blanks
                    ' in FLD7 and FLD9.
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = Space(6)
                    FLD8 = ""
                    FLD9 = Space(6)
                    FLD10 = ""
                End If
            End If

            ' The row selection below follows mode "1", with one difference noted for the
            ' continuation rows.
            If BndLin = 0 Then
                ' Identifier columns are cleared on every continuation row, whichever call prints
                ' it.
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    ' For xxi = 3 this reads the field MATNME03.
                    DESVAR1 = "MATNME" & Format(xxi, "0#")
                    If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) AndAlso Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                        ' Only the call for the last row adds the quantity and price; earlier
                        ' continuation rows blank them.
                        If xxi < TtlLin Then
                            FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                        Else
                            FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                            If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") Then
                                FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "##0.0###")
                            Else
                                FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "#######")
                            End If
                            FLD6 = ProSinMdl01.Rs1.Fields("PUNIT").Value
                            If ProSinMdl01.CaseType = "MEGA" Then
                                FLD7 = ""
                                FLD8 = ""
                                FLD9 = ""
                                FLD10 = ""
                            Else
                                FLD7 = ExpTableStru.MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "##########")
                                ElseIf OptDci1.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#######0.0")
                                ElseIf OptDci3.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "######0.00")
                                End If
                                FLD9 = ExpTableStru.MDLR
                                FLD10 = Format(SAMT, "######0.00")
                            End If
                        End If
                    End If
                End If
            Else
                ' When trailing rows are kept, continuation rows here carry the description only.
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    DESVAR1 = "MATNME" & Format(xxi, "0#")
                    ' If the description field is null or blank, FLD4 onward keep the values from
                    ' the previous call.
                    If Not IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) AndAlso Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                        FLD5 = ""
                        FLD6 = ""
                        ' Unlike mode "1", this branch puts six blanks, not empty strings, into
                        ' FLD7 and FLD9.
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If
                ' The trailing rows follow the mode "1" layout: with BndLin 1, the delivery note
                ' and quantity share one row; with BndLin 2, brand and model come first and the
                ' quantity and price follow.
                If xxi > TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If xxi = TtlLin - BndLin + 1 Then
                        If BndLin = 1 Then
                            If ProSinMdl01.CaseType = "NTU" Then
                                If Trim(ProSinMdl01.Rs1.Fields("AIROCEAN").Value) = "A" Then
                                    FLD4 = "交貨期: " & ProSinMdl01.Rs1.Fields("DELDTE").Value & " 要空運"
                                Else
                                    FLD4 = "交貨期: " & ProSinMdl01.Rs1.Fields("DELDTE").Value & " 海運"
                                End If
                            Else
                                FLD4 = ""
                            End If
                            ' The quantity shows one to four decimals only when it has a
                            ' fractional part.
                            If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") Then
                                FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "##0.0###")
                            Else
                                FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "#######")
                            End If
                            FLD6 = ProSinMdl01.Rs1.Fields("PUNIT").Value
                            If ProSinMdl01.CaseType = "MEGA" Then
                                FLD7 = ""
                                FLD8 = ""
                                FLD9 = ""
                                FLD10 = ""
                            Else
                                FLD7 = ExpTableStru.MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "##########")
                                ElseIf OptDci1.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#######0.0")
                                ElseIf OptDci3.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "######0.00")
                                End If
                                FLD9 = ExpTableStru.MDLR
                                FLD10 = Format(SAMT, "######0.00")
                            End If
                        End If
                        ' Only the description changes on the brand/model row; the other columns
                        ' keep the previous call's values.
                        If BndLin = 2 Then
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value)
                        End If
                    End If
                    ' The second trailing row prints the quantity and price under a blank
                    ' description.
                    If xxi = TtlLin - BndLin + 2 Then
                        FLD4 = ""
                        If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") Then
                            FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "##0.0###")
                        Else
                            FLD5 = Format(ProSinMdl01.Rs1.Fields("BEODRQ").Value, "#######")
                        End If
                        FLD6 = ProSinMdl01.Rs1.Fields("PUNIT").Value
                        If ProSinMdl01.CaseType = "MEGA" Then
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "####0.0000")
                            Else
                                FLD8 = Format(ProSinMdl01.Rs1.Fields("SCST").Value, "######0.00")
                            End If
                            FLD9 = ExpTableStru.MDLR
                            FLD10 = Format(SAMT, "######0.00")
                        End If
                    End If
                End If
            End If

            ' The right alignment uses the same measure-and-subtract method as mode "1".
            Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
            Printer.CurrentY = CY + 20
            Printer.Print(FLD1)
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)
            Printer.CurrentX = FldChr3
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)
            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)
            ' The quantity again sits 25 units to the left of its right edge.
            Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15) - 25
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD5)
            Printer.CurrentX = FldChr6
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD6)
            Printer.CurrentX = FldChr7
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            ' FLD7 and FLD9 print only when PAGTRN is "Y"; otherwise six spaces are printed in
            ' their place.
            If PAGTRN = "Y" Then
                Printer.Print(FLD7)
            Else
                Printer.Print(Space(6))
            End If

            ' The unit price is right-aligned against FldLen7, as in mode "1".
            Printer.CurrentX = FldChr8 + FldLen7 - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)

            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            ' FLD7 was checked before PAGTRN is reset here, so both columns appear on the same
            ' row.
            If PAGTRN = "Y" Then
                Printer.Print(FLD9)
                ' Clearing PAGTRN means that only the first row printed after PAGTRN is set to "Y"
                ' shows FLD7 and FLD9. Every later row shows blanks until PAGTRN is set again.
                PAGTRN = "N"
            Else
                Printer.Print(Space(6))
            End If

            ' The amount is right-aligned against FldLen8.
            Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 20
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)
            ' The item's last row closes the table with a horizontal rule from FldPnt1 to FldPnt8
            ' at the bottom of the row. Mode "1" draws no such rule.
            If xxi = TtlLin Then
                Printer.DrawWidth = 2
                Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH) 'Bottom Line
            End If
            ' Unlike mode "1", Rect does not change here; only PAGEREST and CY move, each by LINH.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If

    End Sub
End Class
