' Builds the ten text values FLD1 to FLD10 for each printed row of one material-order item,
' reading the current record of ProSinMdl01.Rs1 and the form's option buttons, and passes each row
' on by calling FldExcel2. MTIT chooses how rows are driven. With "1" the method loops over row
' numbers 1 to TtlLin itself and advances Rect after each row. With "2" it builds only the row
' numbered by xxi and leaves Rect alone. In both modes the head row carries the item number, code
' columns and first description, the middle rows carry further MATNMEnn descriptions, and the
' quantity, unit, price and amount go on a row chosen from TtlLin and BndLin. CaseType "MEGA"
' blanks the price columns, and "NTU" adds delivery wording when BndLin is 1.
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads only the record Rs1 is positioned on. TtlLin, BndLin and MTIT must be set before the
    ''' call, and xxi as well for mode "2". FLD1 to FLD10, SAMT and DESVAR1 are shared state that is
    ''' only partly reassigned for each row. A row that matches none of the branches below keeps the
    ''' values left by the row before it, and FldExcel2 still runs for it.
    ''' </summary>
    Public Sub FldKind()
        ' XFont is rebuilt from FONTNME and FONTSZ on every call, so a font or size changed
        ' between calls takes effect on the next item.
        XFont = New Font(FONTNME, FONTSZ)

        Rem 資料內容起始行
        XFont = New Font(FONTNME, FONTSZ)
        Dim i As Object
        ' Mode "1" renders every row of the item in one call. The row number i runs from 1 to
        ' TtlLin, so a TtlLin below 1 leaves the loop body unrun and nothing is sent to FldExcel2.
        If MTIT = "1" Then
            For i = 1 To TtlLin Step 1

                Rem 單價計算
                If ProSinMdl01.CaseType = "MEGA" Then
                    ' MEGA cases carry no amount, which matches the price columns that are blanked
                    ' further down for the same case type.
                    SAMT = ""
                Else
                    ' The amount is unit price times BEODRQ. The price is first rounded through
                    ' the same picture that FLD8 uses, so the printed amount agrees with the
                    ' printed price. Example: SCST 1.2345 with OptDci1 formats to "1.2", and
                    ' quantity 10 gives 12, shown later as "12.00" rather than 12.35.
                    If OptDci0.Checked = True Then
                        ' With the whole-number option, the "##########" picture rounds the price
                        ' to an integer before the multiply, and Val turns the text back into a
                        ' number. Example: 1.6 becomes "2", then 2.
                        SAMT = Val(Format((ProSinMdl01.Rs1.Fields("SCST").Value), "##########")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                    Else
                        If OptDci1.Checked = True Then
                            ' CDbl converts the one-decimal text back to a Double. The leading 0
                            ' in the picture keeps a price below one as "0.x", so the text always
                            ' has a digit to convert.
                            SAMT = CDbl(Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#######0.0")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                        Else
                            If OptDci3.Checked = True Then
                                SAMT = CDbl(Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#####0.000")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                            ElseIf OptDci4.Checked = True Then
                                SAMT = CDbl(Format((ProSinMdl01.Rs1.Fields("SCST").Value), "####0.0000")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                            Else
                                ' When none of OptDci0, OptDci1, OptDci3 or OptDci4 is checked,
                                ' two decimals are used. FLD8 falls back to the same default, so
                                ' amount and price stay consistent.
                                SAMT = CDbl(Format((ProSinMdl01.Rs1.Fields("SCST").Value), "######0.00")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                            End If
                        End If
                    End If
                End If

                ' Row 1 is the item head. FLD1 is ITMREC followed by a dot, so 7 gives "7.".
                If (i = 1) Then
                    FLD1 = Format((ProSinMdl01.Rs1.Fields("ITMREC").Value), "####") & "."
                    ' The option chain is tested from the top, so the first checked button
                    ' decides. OptNbr10 leaves both code columns empty.
                    If OptNbr10.Checked = True Then
                        FLD2 = ""
                        FLD3 = ""
                    Else
                        ' Code columns by option: 1 gives SFN alone; 2 and 3 give MATNBR alone; 4,
                        ' 6, 7 and 8 give MATNBR with SFN; 5 gives MATNBR with PINBR; 9 gives
                        ' OURNBR with SFN.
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
                                        ' PINBR appears only under this option.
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
                                                        ' OURNBR replaces MATNBR only under this option.
                                                        If OptNbr9.Checked = True Then
                                                            FLD2 = ProSinMdl01.Rs1.Fields("OURNBR").Value
                                                            FLD3 = ProSinMdl01.Rs1.Fields("SFN").Value
                                                        Else
                                                            ' With no OptNbr button checked, MATNBR alone is
                                                            ' shown, the same as under OptNbr2.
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
                    ' The first description always sits on the head row. Further description
                    ' columns are read on the middle rows below.
                    FLD4 = ProSinMdl01.Rs1.Fields("MATNME01").Value
                    ' A one-row item puts its figures on row 1 itself. Otherwise the figure
                    ' columns on row 1 stay empty, with FLD7 and FLD9 as six spaces, and the
                    ' figures go to a later row.
                    If TtlLin <= 1 Then
                        ' Str of a fractional quantity contains a dot, so 2.5 gives " 2.5" and is
                        ' shown with up to four decimals as "2.5". A whole quantity such as 3
                        ' gives " 3" with no dot and is shown by the integer picture as "3".
                        If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") <> 0 Then
                            FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "##0.0###")
                        Else
                            FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "#######")
                        End If
                        ' PUNIT is copied as stored, with no trimming or formatting.
                        FLD6 = ProSinMdl01.Rs1.Fields("PUNIT").Value
                        If ProSinMdl01.CaseType = "MEGA" Then
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            ' FLD7 and FLD9 both receive the same ExpTableStru.MDLR value, with
                            ' the formatted price FLD8 assigned between them.
                            FLD7 = ExpTableStru.MDLR

                            ' FLD8 shows SCST with the decimals chosen by OptDci: none, 1, 3, 4,
                            ' or 2 by default. Example: 12.3456 gives "12.346" with OptDci3,
                            ' "12.3456" with OptDci4 and "12.35" with no option checked.
                            If OptDci0.Checked = True Then
                                FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#####0.000")
                                    ElseIf OptDci4.Checked = True Then
                                        FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "####0.0000")
                                    Else
                                        FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "######0.00")
                                    End If
                                End If
                            End If
                            FLD9 = ExpTableStru.MDLR
                            ' The amount is always shown with two decimals, whatever OptDci says.
                            ' Example: SAMT 61.5 gives "61.50".
                            FLD10 = Format((SAMT), "######0.00")
                        End If
                    Else
                        FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                    End If
                End If

                '中間
                If BndLin = 0 Then
                    ' With BndLin 0 there are no trailer rows. Rows 2 to TtlLin each show their
                    ' own description, and the last of them also carries the quantity, unit, price
                    ' and amount.
                    If i > 1 And i <= (TtlLin - BndLin) Then
                        FLD1 = "" : FLD2 = "" : FLD3 = ""
                        ' The column name is built from the row number padded to two digits, so
                        ' row 3 reads "MATNME03". The record therefore needs such a column for
                        ' every row up to TtlLin.
                        DESVAR1 = "MATNME" & Format((i), "0#")
                        ' AndAlso stops Trim from ever seeing a DBNull value. When the description
                        ' is null or blank, none of the assignments below run for this row.
                        If IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                            ' Rows before the last show only their description, with the figure
                            ' columns blanked the same way as on a multi-row head.
                            If i < TtlLin Then
                                FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                                FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                            Else
                                ' On the last row of a BndLin 0 item the description is shown
                                ' together with the same figure columns that a one-row item puts
                                ' on row 1.
                                FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                                If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") <> 0 Then
                                    FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "##0.0###")
                                Else
                                    FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "#######")
                                End If
                                FLD6 = ProSinMdl01.Rs1.Fields("PUNIT").Value
                                ' The MEGA rule repeats here so that every row carrying figures
                                ' treats price columns the same way.
                                If ProSinMdl01.CaseType = "MEGA" Then
                                    FLD7 = ""
                                    FLD8 = ""
                                    FLD9 = ""
                                    FLD10 = ""
                                Else
                                    FLD7 = ExpTableStru.MDLR

                                    If OptDci0.Checked = True Then
                                        FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "##########")
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#####0.000")
                                            ElseIf OptDci4.Checked = True Then
                                                FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "####0.0000")
                                            Else
                                                FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "######0.00")
                                            End If
                                        End If
                                    End If
                                    FLD9 = ExpTableStru.MDLR
                                    FLD10 = Format((SAMT), "######0.00")
                                End If
                            End If
                        End If
                    End If
                Else
                    Rem =================================
                    If i > 1 And i <= (TtlLin - BndLin) Then
                        ' Rows 2 to TtlLin minus BndLin are description-only rows, and the last
                        ' BndLin rows are kept for trailer content. Example: TtlLin 5 and BndLin 2
                        ' give descriptions on rows 2 and 3, brand and model on row 4, and figures
                        ' on row 5.
                        FLD1 = "" : FLD2 = "" : FLD3 = ""
                        DESVAR1 = "MATNME" & Format((i), "0#")
                        If IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                            ' The figure columns are cleared so that only the description prints
                            ' on these rows.
                            FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = "" : FLD9 = "" : FLD10 = ""
                        End If

                    End If
                    ' Trailer rows never show the item number or codes. When TtlLin minus BndLin
                    ' is 0 the trailer starts at row 1 and overwrites the head values. Example:
                    ' TtlLin 1 and BndLin 1 turn row 1 into the delivery row, with FLD1 to FLD3
                    ' blank.
                    If i > (TtlLin - BndLin) Then
                        FLD1 = "" : FLD2 = "" : FLD3 = ""
                        ' The first trailer row's content depends on BndLin: with 1 it gets the
                        ' delivery text and the figures, and with 2 it gets the brand and model.
                        If i = (TtlLin - BndLin) + 1 Then
                            If BndLin = 1 Then
                                ' Delivery wording is produced only for NTU cases. Other case
                                ' types get an empty description on this row.
                                If ProSinMdl01.CaseType = "NTU" Then
                                    ' AIROCEAN is trimmed before the comparison. "A" selects the
                                    ' air-freight wording, and any other value selects the
                                    ' sea-freight wording. DELDTE is inserted exactly as it comes
                                    ' from the record.
                                    If Trim(ProSinMdl01.Rs1.Fields("AIROCEAN").Value) = "A" Then '空運海運
                                        FLD4 = "交貨期: " & ProSinMdl01.Rs1.Fields("DELDTE").Value & " 要空運"
                                    Else
                                        FLD4 = "交貨期: " & ProSinMdl01.Rs1.Fields("DELDTE").Value & " 海運"
                                    End If
                                Else
                                    FLD4 = ""
                                End If
                                ' The quantity follows the same dot test as on the head row, so
                                ' fractional and whole quantities print alike on every figure row.
                                If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") <> 0 Then
                                    FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "##0.0###")
                                Else
                                    FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "#######")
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
                                        FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "##########")
                                    Else
                                        If OptDci1.Checked = True Then
                                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#######0.0")
                                        Else
                                            If OptDci3.Checked = True Then
                                                FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#####0.000")
                                            ElseIf OptDci4.Checked = True Then
                                                FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "####0.0000")
                                            Else
                                                FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "######0.00")
                                            End If
                                        End If
                                    End If
                                    FLD9 = ExpTableStru.MDLR
                                    FLD10 = Format((SAMT), "######0.00")
                                End If
                            End If
                            ' With two trailer rows, the first shows BRAND and MODELA, each
                            ' trimmed and joined by one space. Its figure columns are not assigned
                            ' here.
                            If BndLin = 2 Then
                                FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value)
                            End If
                        End If

                        ' The second trailer row is reached only when BndLin is 2 or more, because
                        ' for BndLin 1 it would need a row number past TtlLin. It carries an empty
                        ' description plus the quantity, unit, price and amount.
                        If i = (TtlLin - BndLin) + 2 Then
                            FLD4 = ""
                            If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") <> 0 Then
                                FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "##0.0###")
                            Else
                                FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "#######")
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
                                    FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#####0.000")
                                        ElseIf OptDci4.Checked = True Then
                                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "####0.0000")
                                        Else
                                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "######0.00")
                                        End If
                                    End If
                                End If
                                FLD9 = ExpTableStru.MDLR
                                ' The amount uses the SAMT computed at the top of this iteration
                                ' from the rounded price.
                                FLD10 = Format((SAMT), "######0.00")
                            End If
                        End If


                    End If
                End If

                Rem =================================
                FldExcel2()
                ' Rect moves one row down after each row is handed to FldExcel2. Mode "2" below
                ' never changes it, so in that mode any advancing has to be done outside this
                ' method.
                Rect = Rect + 1
            Next i

        End If

        ' Mode "2" renders a single row, the one numbered xxi, using the same rules as the loop
        ' above with xxi in place of i. Any change to the layout rules has to be made in both
        ' copies to keep the two modes printing alike.
        If MTIT = "2" Then
            XFont = New Font(FONTNME, FONTSZ)
            Rem 單價計算
            If ProSinMdl01.CaseType = "MEGA" Then
                SAMT = ""
            Else
                If OptDci0.Checked = True Then
                    ' The amount is recomputed on every call from the rounded unit price, so it is
                    ' available to whichever row xxi turns out to carry the figures.
                    SAMT = Val(Format((ProSinMdl01.Rs1.Fields("SCST").Value), "##########")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                Else
                    If OptDci1.Checked = True Then
                        SAMT = CDbl(Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#######0.0")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                    Else
                        If OptDci3.Checked = True Then
                            SAMT = CDbl(Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#####0.000")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                        ElseIf OptDci4.Checked = True Then
                            SAMT = CDbl(Format((ProSinMdl01.Rs1.Fields("SCST").Value), "####0.0000")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                        Else
                            SAMT = CDbl(Format((ProSinMdl01.Rs1.Fields("SCST").Value), "######0.00")) * ProSinMdl01.Rs1.Fields("BEODRQ").Value
                        End If
                    End If
                End If
            End If
            ' The head row uses the same layout as row 1 in mode "1". The OptNbr chain below
            ' mirrors that copy option for option.
            If xxi = 1 Then
                FLD1 = Format((ProSinMdl01.Rs1.Fields("ITMREC").Value), "####") & "."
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
                FLD4 = ProSinMdl01.Rs1.Fields("MATNME01").Value
                ' A one-row item prints its figures on the head row. Otherwise the figure columns
                ' are blank, with FLD7 and FLD9 set to six spaces.
                If TtlLin <= 1 Then
                    If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") <> 0 Then
                        FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "##0.0###")
                    Else
                        FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "#######")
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
                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "####0.0000")
                                Else
                                    FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "######0.00")
                                End If
                            End If
                        End If
                        FLD9 = ExpTableStru.MDLR
                        FLD10 = Format((SAMT), "######0.00")
                    End If
                Else
                    FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                End If
            End If

            '中間
            If BndLin = 0 Then
                ' With BndLin 0, each xxi from 2 to TtlLin shows its own MATNMEnn description, and
                ' xxi equal to TtlLin adds the figures.
                If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                    FLD1 = "" : FLD2 = "" : FLD3 = ""
                    ' The padding gives at least two digits: xxi 12 gives "MATNME12", while 100
                    ' would give "MATNME100".
                    DESVAR1 = "MATNME" & Format((xxi), "0#")
                    If IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                        ' Only the final row gets quantity, unit, price and amount. Earlier rows
                        ' get the description alone.
                        If xxi < TtlLin Then
                            FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                            FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                        Else
                            FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                            If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") <> 0 Then
                                FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "##0.0###")
                            Else
                                FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "#######")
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
                                    FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#####0.000")
                                        ElseIf OptDci4.Checked = True Then
                                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "####0.0000")
                                        Else
                                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "######0.00")
                                        End If
                                    End If
                                End If
                                FLD9 = ExpTableStru.MDLR
                                FLD10 = Format((SAMT), "######0.00")
                            End If
                        End If
                    End If
                End If
            Else
                Rem =================================
                If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                    ' These are description-only rows between the head and the trailer rows, laid
                    ' out as in mode "1".
                    FLD1 = "" : FLD2 = "" : FLD3 = ""
                    DESVAR1 = "MATNME" & Format((xxi), "0#")
                    If IsDBNull(ProSinMdl01.Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(ProSinMdl01.Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD4 = ProSinMdl01.Rs1.Fields(DESVAR1).Value
                        ' Here FLD7 and FLD9 are set to six spaces while the other figure columns
                        ' are empty.
                        FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                    End If
                End If
                ' Trailer rows are those where xxi is past TtlLin minus BndLin. Example: TtlLin 4
                ' and BndLin 1 make xxi 4 the delivery row with figures, while BndLin 2 makes xxi
                ' 3 the brand row and xxi 4 the figures row.
                If xxi > (TtlLin - BndLin) Then
                    FLD1 = "" : FLD2 = "" : FLD3 = ""
                    If xxi = (TtlLin - BndLin) + 1 Then
                        If BndLin = 1 Then
                            ' The NTU delivery wording is chosen by AIROCEAN exactly as in mode
                            ' "1".
                            If ProSinMdl01.CaseType = "NTU" Then
                                If Trim(ProSinMdl01.Rs1.Fields("AIROCEAN").Value) = "A" Then '空運海運
                                    FLD4 = "交貨期: " & ProSinMdl01.Rs1.Fields("DELDTE").Value & " 要空運"
                                Else
                                    FLD4 = "交貨期: " & ProSinMdl01.Rs1.Fields("DELDTE").Value & " 海運"
                                End If
                            Else
                                FLD4 = ""
                            End If
                            If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") <> 0 Then
                                FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "##0.0###")
                            Else
                                FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "#######")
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
                                    FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#####0.000")
                                        ElseIf OptDci4.Checked = True Then
                                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "####0.0000")
                                        Else
                                            FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "######0.00")
                                        End If
                                    End If
                                End If
                                FLD9 = ExpTableStru.MDLR
                                FLD10 = Format((SAMT), "######0.00")
                            End If
                        End If
                        ' The brand and model replace FLD4 only. The figure columns are not
                        ' assigned on this row.
                        If BndLin = 2 Then
                            FLD4 = Trim(ProSinMdl01.Rs1.Fields("BRAND").Value) & " " & Trim(ProSinMdl01.Rs1.Fields("MODELA").Value)
                        End If
                    End If

                    ' This branch is reached with BndLin 2 or more when xxi is the last row of the
                    ' item.
                    If xxi = (TtlLin - BndLin) + 2 Then
                        FLD4 = ""
                        If InStr(1, Str(ProSinMdl01.Rs1.Fields("BEODRQ").Value), ".") <> 0 Then
                            FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "##0.0###")
                        Else
                            FLD5 = Format((ProSinMdl01.Rs1.Fields("BEODRQ").Value), "#######")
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
                                FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "#####0.000")
                                    ElseIf OptDci4.Checked = True Then
                                        FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "####0.0000")
                                    Else
                                        FLD8 = Format((ProSinMdl01.Rs1.Fields("SCST").Value), "######0.00")
                                    End If
                                End If
                            End If
                            FLD9 = ExpTableStru.MDLR
                            ' FLD10 keeps the fixed two-decimal picture here as in every other
                            ' figure row.
                            FLD10 = Format((SAMT), "######0.00")
                        End If
                    End If
                End If
            End If

            Rem =================================
            FldExcel2()


        End If


    End Sub

End Class
