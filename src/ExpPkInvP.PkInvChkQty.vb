' Totals the packing-invoice rows in the recordset rs1 into form-level weight, measurement and
' package totals and into one quantity box per unit group. PkInvChkQty first sets the eighteen
' boxes Text40 to Text417 to "0" and clears TTNW, TTGW, TTMEA and TTPKG. It then walks rs1 from
' its first row to EOF and skips rows whose OTR1 is "*". Every other row adds its TNW, TGW and
' TMEA to the totals, its package range to TTPKG, and its Q to the box for the group its UNIT
' spelling belongs to. That group's single display name is written into the paired box Text430 to
' Text447. rs1 must already be open before the call, because the routine only repositions it.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Sub PkInvChkQty()
        Dim j As Integer
        ' The boxes are found by name as "Text4" & j, so j = 10 gives Text410 and not Text41. Each
        ' box has to start at "0" because every unit branch below runs CDbl on its current text
        ' before adding.
        For j = 0 To 17
            Me.Controls("Text4" & j).Text = "0"
        Next
        ' These totals are shared fields that build up across the loop. Resetting them here keeps
        ' a second run from adding onto the first run's sums.
        TTNW = 0 : TTGW = 0 : TTMEA = 0 : TTPKG = 0

        ' The walk always restarts at the first row, whatever the cursor position was. It leaves
        ' rs1 at EOF when it ends.
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' The form caption is set to the same fixed string on every row.
            Text = " ***********************************  系統開啟檔案 [1] ************"
            ' A row marked "*" in OTR1 adds to none of the totals or boxes. The row is only moved
            ' past.
            If rs1.Fields("OTR1").Value <> "*" Then
                ' TEMPQ takes the row's Q when either Q or PK1 is nonzero, and 0 otherwise.
                If rs1.Fields("Q").Value <> 0 Or rs1.Fields("PK1").Value <> 0 Then
                    TEMPQ = rs1.Fields("Q")
                Else
                    TEMPQ = 0
                End If
                If rs1.Fields("TNW").Value <> 0 Then
                    TTNW = TTNW + rs1.Fields("TNW").Value
                End If
                If rs1.Fields("TGW").Value <> 0 Then
                    TTGW = TTGW + rs1.Fields("TGW").Value
                End If
                If rs1.Fields("TMEA").Value <> 0 Then
                    TTMEA = TTMEA + rs1.Fields("TMEA").Value
                End If
                ' Package numbers form an inclusive range, so PK1 = 5 and PK2 = 8 adds 8 - 5 + 1 =
                ' 4 packages. When only PK1 is set, the row counts as one package. When PK1 is 0,
                ' no package is counted even if PK2 is set.
                If rs1.Fields("PK2").Value <> 0 And rs1.Fields("PK1").Value <> 0 Then
                    TTPKG = TTPKG + rs1.Fields("PK2").Value - rs1.Fields("PK1").Value + 1
                Else
                    If rs1.Fields("PK1").Value <> 0 Then TTPKG = TTPKG + 1
                End If
                ' Each unit group is a separate If rather than an ElseIf chain, so every group is
                ' tested. No spelling appears in two groups, so at most one box grows per row. A
                ' UNIT that matches no group adds its Q to no box, although its weights and
                ' packages were still counted above.
                If rs1.Fields("UNIT").Value = "PC" Or rs1.Fields("UNIT").Value = "PCS" Or rs1.Fields("UNIT").Value = "PCE" _
                   Or rs1.Fields("UNIT").Value = "PIEZA" Or rs1.Fields("UNIT").Value = "PZA" Or rs1.Fields("UNIT").Value = "PZAS" Then
                    ' The sum is numeric and then goes back into the box as text. For example,
                    ' "12" with a Q of 3 becomes "15".
                    Text40.Text = CDbl(Text40.Text) + rs1.Fields("Q").Value
                    ' The display box is only ever overwritten with the group name and is never
                    ' reset to empty by this routine.
                    Text430.Text = "PCS"
                End If
                If rs1.Fields("UNIT").Value = "SETS" Or rs1.Fields("UNIT").Value = "SET" Or rs1.Fields("UNIT").Value = "JGO" _
                  Or rs1.Fields("UNIT").Value = "JUEGO" Or rs1.Fields("UNIT").Value = "JGO." Or rs1.Fields("UNIT").Value = "JGOS" _
                  Or rs1.Fields("UNIT").Value = "JGOS." Then
                    Text41.Text = CDbl(Text41.Text) + rs1.Fields("Q").Value
                    Text431.Text = "SETS"
                End If
                If rs1.Fields("UNIT").Value = "KIT" Or rs1.Fields("UNIT").Value = "KITS" Then
                    Text42.Text = CDbl(Text42.Text) + rs1.Fields("Q").Value
                    Text432.Text = "KITS"
                End If
                ' UND and UNTS each appear twice in this list. The repeats match the same values
                ' and change nothing.
                If rs1.Fields("UNIT").Value = "UNITS" _
                    Or rs1.Fields("UNIT").Value = "UNIT" _
                    Or rs1.Fields("UNIT").Value = "UNT" _
                    Or rs1.Fields("UNIT").Value = "UNTS" _
                    Or rs1.Fields("UNIT").Value = "UNTS" _
                    Or rs1.Fields("UNIT").Value = "UNID" _
                    Or rs1.Fields("UNIT").Value = "UNIDS" _
                    Or rs1.Fields("UNIT").Value = "UNDS" _
                    Or rs1.Fields("UNIT").Value = "UND" _
                    Or rs1.Fields("UNIT").Value = "UNI" _
                    Or rs1.Fields("UNIT").Value = "UND" _
                    Or rs1.Fields("UNIT").Value = "UNIS" _
                    Or rs1.Fields("UNIT").Value = "UDS" Then
                    Text43.Text = CDbl(Text43.Text) + rs1.Fields("Q").Value
                    Text433.Text = "UNITS"
                End If
                If rs1.Fields("UNIT").Value = "ROLL" Or rs1.Fields("UNIT").Value = "ROLLS" Or rs1.Fields("UNIT").Value = "ROL" _
                    Or rs1.Fields("UNIT").Value = "ROLS" Or rs1.Fields("UNIT").Value = "ROLS." Then
                    Text44.Text = CDbl(Text44.Text) + rs1.Fields("Q").Value
                    Text434.Text = "ROLLS"
                End If
                If rs1.Fields("UNIT").Value = "METER" _
                 Or rs1.Fields("UNIT").Value = "METRS" Or rs1.Fields("UNIT").Value = "METR" Or rs1.Fields("UNIT").Value = "MTRS" _
                 Or rs1.Fields("UNIT").Value = "MTR" Or rs1.Fields("UNIT").Value = "MTR." Or rs1.Fields("UNIT").Value = "MTRS." Then
                    Text45.Text = CDbl(Text45.Text) + rs1.Fields("Q").Value
                    Text435.Text = "METER"
                End If
                If rs1.Fields("UNIT").Value = "KGS" Or rs1.Fields("UNIT").Value = "KG" Or rs1.Fields("UNIT").Value = "KGM" Then
                    Text46.Text = CDbl(Text46.Text) + rs1.Fields("Q").Value
                    Text436.Text = "KGS"
                End If
                If rs1.Fields("UNIT").Value = "GROSS" Or rs1.Fields("UNIT").Value = "GR" Or rs1.Fields("UNIT").Value = "GRS" _
                 Or rs1.Fields("UNIT").Value = "GRO" Or rs1.Fields("UNIT").Value = "GROS" Or rs1.Fields("UNIT").Value = "GRO." Or rs1.Fields("UNIT").Value = "GROS." Then
                    Text47.Text = CDbl(Text47.Text) + rs1.Fields("Q").Value
                    Text437.Text = "GROSS"
                End If
                If rs1.Fields("UNIT").Value = "DOZEN" Or rs1.Fields("UNIT").Value = "DOZ" Or rs1.Fields("UNIT").Value = "DZN" _
                  Or rs1.Fields("UNIT").Value = "DZNS" Or rs1.Fields("UNIT").Value = "DOZS" Or rs1.Fields("UNIT").Value = "DOZN" Or rs1.Fields("UNIT").Value = "DOZNS" Then
                    Text48.Text = CDbl(Text48.Text) + rs1.Fields("Q").Value
                    Text438.Text = "DOZEN"
                End If
                If rs1.Fields("UNIT").Value = "BOX" Or rs1.Fields("UNIT").Value = "BOXS" Or rs1.Fields("UNIT").Value = "BOXES" Then
                    Text49.Text = CDbl(Text49.Text) + rs1.Fields("Q").Value
                    Text439.Text = "BOXES"
                End If
                If rs1.Fields("UNIT").Value = "BAG" Or rs1.Fields("UNIT").Value = "BAGS" Then
                    Text410.Text = CDbl(Text410.Text) + rs1.Fields("Q").Value
                    Text440.Text = "BAGS"
                End If
                If rs1.Fields("UNIT").Value = "PAIR" Or rs1.Fields("UNIT").Value = "PAIRS" Or rs1.Fields("UNIT").Value = "PR" Or rs1.Fields("UNIT").Value = "PRS" Or rs1.Fields("UNIT").Value = "PAR" _
                 Or rs1.Fields("UNIT").Value = "PARS" Or rs1.Fields("UNIT").Value = "NPRS" Or rs1.Fields("UNIT").Value = "NPR" Then
                    Text411.Text = CDbl(Text411.Text) + rs1.Fields("Q").Value
                    Text441.Text = "PAIRS"
                End If
                If rs1.Fields("UNIT").Value = "CARD" _
                 Or rs1.Fields("UNIT").Value = "CARDS" Or rs1.Fields("UNIT").Value = "CAD" Or rs1.Fields("UNIT").Value = "CADS" _
                  Or rs1.Fields("UNIT").Value = "CRD" Or rs1.Fields("UNIT").Value = "CRDS" Or rs1.Fields("UNIT").Value = "CRD." Then
                    Text412.Text = CDbl(Text412.Text) + rs1.Fields("Q").Value
                    Text442.Text = "CARDS"
                End If
                If rs1.Fields("UNIT").Value = "FEET" Or rs1.Fields("UNIT").Value = "FOOT" Or rs1.Fields("UNIT").Value = "FET" _
                    Or rs1.Fields("UNIT").Value = "FETS" Or rs1.Fields("UNIT").Value = "FT" Or rs1.Fields("UNIT").Value = "FTS" _
                    Or rs1.Fields("UNIT").Value = "FT." Or rs1.Fields("UNIT").Value = "FTS." _
                    Or rs1.Fields("UNIT").Value = "FOT" Or rs1.Fields("UNIT").Value = "FOTS" Then
                    Text413.Text = CDbl(Text413.Text) + rs1.Fields("Q").Value
                    Text443.Text = "FEET"
                End If
                If rs1.Fields("UNIT").Value = "POUND" Or rs1.Fields("UNIT").Value = "PNDS" Or rs1.Fields("UNIT").Value = "LBR" _
                    Or rs1.Fields("UNIT").Value = "LBRS" Or rs1.Fields("UNIT").Value = "LBS" Then
                    Text414.Text = CDbl(Text414.Text) + rs1.Fields("Q").Value
                    Text444.Text = "POUND"
                End If
                ' Only the BOT and DRUM groups trim UNIT before comparing. Every other group needs
                ' an exact match, so a padded value such as "PCS " matches no group.
                If Trim(rs1.Fields("UNIT").Value) = "BOT" Or Trim(rs1.Fields("UNIT").Value) = "BOT." Then
                    Text415.Text = CDbl(Text415.Text) + rs1.Fields("Q").Value
                    Text445.Text = "BOT"
                End If
                If rs1.Fields("UNIT").Value = "NOS" Or rs1.Fields("UNIT").Value = "NOS." Then
                    Text416.Text = CDbl(Text416.Text) + rs1.Fields("Q").Value
                    Text446.Text = "NOS"
                End If
                ' Four spellings fold into this group, and the name written to Text447 is "DRU".
                If Trim(rs1.Fields("UNIT").Value) = "DRUM" Or Trim(rs1.Fields("UNIT").Value) = "DRU" Or Trim(rs1.Fields("UNIT").Value) = "DRUS" Or Trim(rs1.Fields("UNIT").Value) = "DRUMS" Then
                    Text417.Text = CDbl(Text417.Text) + rs1.Fields("Q").Value
                    Text447.Text = "DRU"
                End If
                ' The cursor must advance in both branches. Without it the Do While would keep
                ' reading the same row and never reach EOF.
                rs1.MoveNext()
            Else
                rs1.MoveNext()
            End If
        Loop
    End Sub

End Class
