' Totals the quantities in the recordset Rs1 by unit of measure and writes each group's sum into a
' numbered text box on the form. MexicoQtyPk first resets the total boxes Text40 through Text417
' to "0". It then walks Rs1 from its first row to EOF and matches each row's UNIT field against
' lists of spellings. A matching row adds its Q value to that group's total box and writes a fixed
' unit name into the paired label box: Text4 followed by 30 plus the index, so Text41 pairs with
' Text431 and Text410 with Text440. Rs1 must already be open with UNIT and Q fields, and it is
' left positioned at EOF.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    Sub MexicoQtyPk()
        ' Controls is looked up by name, so J from 0 to 17 reaches Text40 through Text417. The
        ' label boxes Text430–Text447 are not cleared, so a label keeps its earlier text when no
        ' row of its group appears in this run.
        For J = 0 To 17
            Controls("Text4" & J).Text = "0"
        Next
        ' MoveFirst is needed because Rs1 may already sit at EOF from an earlier pass, including
        ' an earlier call of this method, which ends there.
        Rs1.MoveFirst()
        Do Until Rs1.EOF
            ' The caption is rewritten with the same text on every row, so it acts as a status
            ' message while the loop runs.
            Me.Text = " ***********************************  重整墨西哥數量 ************"
            ' Each group is a separate If, not ElseIf, so a row is tested against every list. No
            ' spelling appears in two lists, so a row adds to at most one total, and a UNIT that
            ' matches no list is skipped.
            If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or Rs1.Fields("UNIT").Value = "PCE" Or
             Rs1.Fields("UNIT").Value = "PIEZA" Or Rs1.Fields("UNIT").Value = "PZA" Or Rs1.Fields("UNIT").Value = "PZAS" Then
                ' CDbl parses the running total shown in the box, and the sum is written back as
                ' text. For example, "0" plus a PCS row with Q 12 gives "12", and a later PZA row
                ' with Q 3.5 gives "15.5".
                Text40.Text = CDbl(Text40.Text) + Rs1.Fields("Q").Value
                Text430.Text = "PZAS"
            End If
            If Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or Rs1.Fields("UNIT").Value = "JGO" Or
               Rs1.Fields("UNIT").Value = "JUEGO" Or Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGOS" Or
               Rs1.Fields("UNIT").Value = "JGOS." Or Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then
                Text41.Text = CDbl(Text41.Text) + Rs1.Fields("Q").Value
                Text431.Text = "JGOS"
            End If

            ' Index 2 (Text42) is reset above but no group writes to it, so it stays "0". This
            ' group uses index 3 instead.
            If Rs1.Fields("UNIT").Value = "UNITS" Or Rs1.Fields("UNIT").Value = "UNIT" Or Rs1.Fields("UNIT").Value = "UNT" Or
            Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNID" Or
            Rs1.Fields("UNIT").Value = "UNIDS" Or Rs1.Fields("UNIT").Value = "UNDS" Or Rs1.Fields("UNIT").Value = "UND" Or
            Rs1.Fields("UNIT").Value = "UNI" Or Rs1.Fields("UNIT").Value = "UND" Or Rs1.Fields("UNIT").Value = "UNIS" Or
            Rs1.Fields("UNIT").Value = "UDS" Then
                Text43.Text = CDbl(Text43.Text) + Rs1.Fields("Q").Value
                Text433.Text = "UNITS"
            End If
            ' Only some comparisons Trim the value. Elsewhere the UNIT text must equal a listed
            ' spelling exactly, so a padded value such as "ROLL " goes uncounted here while "ROLLO
            ' " still matches through the trimmed test.
            If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or Trim(Rs1.Fields("UNIT").Value) = "ROLLO" _
            Or Rs1.Fields("UNIT").Value = "ROL" Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROLS." Or
            Rs1.Fields("UNIT").Value = "ROLLO" Then
                Text44.Text = CDbl(Text44.Text) + Rs1.Fields("Q").Value
                Text434.Text = "ROLLO"
            End If
            If Rs1.Fields("UNIT").Value = "METER" Or Rs1.Fields("UNIT").Value = "METRS" Or Rs1.Fields("UNIT").Value = "METR" Or
            Rs1.Fields("UNIT").Value = "MTRS" Or Rs1.Fields("UNIT").Value = "MTR" Or Rs1.Fields("UNIT").Value = "MTR." Or
            Rs1.Fields("UNIT").Value = "MTRS." Then
                Text45.Text = CDbl(Text45.Text) + Rs1.Fields("Q").Value
                Text435.Text = "METER"
            End If
            ' KG and KGM fold into the KGS total. Every group uses the same summing step, so the
            ' box holds a plain sum of Q with no conversion between units.
            If Rs1.Fields("UNIT").Value = "KGS" Or Rs1.Fields("UNIT").Value = "KG" Or Rs1.Fields("UNIT").Value = "KGM" Then
                Text46.Text = CDbl(Text46.Text) + Rs1.Fields("Q").Value
                Text436.Text = "KGS"
            End If
            If Rs1.Fields("UNIT").Value = "GROSS" Or Rs1.Fields("UNIT").Value = "GR" Or Rs1.Fields("UNIT").Value = "GRS" Or
            Rs1.Fields("UNIT").Value = "GRO" Or Rs1.Fields("UNIT").Value = "GROS" Or Rs1.Fields("UNIT").Value = "GRO." Or
            Rs1.Fields("UNIT").Value = "GROS." Then
                Text47.Text = CDbl(Text47.Text) + Rs1.Fields("Q").Value
                Text437.Text = "GROSS"
            End If
            If Rs1.Fields("UNIT").Value = "DOZEN" Or Rs1.Fields("UNIT").Value = "DOZ" Or Rs1.Fields("UNIT").Value = "DZN" Or
            Rs1.Fields("UNIT").Value = "DZNS" Or Rs1.Fields("UNIT").Value = "DOZS" Or Rs1.Fields("UNIT").Value = "DOZN" Or
            Rs1.Fields("UNIT").Value = "DOZNS" Then
                Text48.Text = CDbl(Text48.Text) + Rs1.Fields("Q").Value
                Text438.Text = "DOZEN"
            End If
            If Rs1.Fields("UNIT").Value = "BOX" Or Rs1.Fields("UNIT").Value = "BOXS" Or Rs1.Fields("UNIT").Value = "BOXES" Then
                Text49.Text = CDbl(Text49.Text) + Rs1.Fields("Q").Value
                Text439.Text = "BOXES"
            End If

            If Rs1.Fields("UNIT").Value = "BAG" Or Rs1.Fields("UNIT").Value = "BAGS" Then
                Text410.Text = CDbl(Text410.Text) + Rs1.Fields("Q").Value
                Text440.Text = "BAGS"
            End If

            If Rs1.Fields("UNIT").Value = "PAIR" Or Rs1.Fields("UNIT").Value = "PAIRS" Or Rs1.Fields("UNIT").Value = "PR" Or
            Rs1.Fields("UNIT").Value = "PRS" Or Rs1.Fields("UNIT").Value = "PAR" Or Rs1.Fields("UNIT").Value = "PARS" Or
            Rs1.Fields("UNIT").Value = "NPRS" Or Rs1.Fields("UNIT").Value = "NPR" Then
                Text411.Text = CDbl(Text411.Text) + Rs1.Fields("Q").Value
                Text441.Text = "PAIRS"
            End If
            If Rs1.Fields("UNIT").Value = "CARD" Or Rs1.Fields("UNIT").Value = "CARDS" Or Rs1.Fields("UNIT").Value = "CAD" Or
            Rs1.Fields("UNIT").Value = "CADS" Or Rs1.Fields("UNIT").Value = "CRD" Or Rs1.Fields("UNIT").Value = "CRDS" Or
            Rs1.Fields("UNIT").Value = "CRD." Then
                Text412.Text = CDbl(Text412.Text) + Rs1.Fields("Q").Value
                Text442.Text = "CARDS"
            End If
            If Rs1.Fields("UNIT").Value = "FEET" Or Rs1.Fields("UNIT").Value = "FOOT" Or Rs1.Fields("UNIT").Value = "FET" Or
            Rs1.Fields("UNIT").Value = "FETS" Or Rs1.Fields("UNIT").Value = "FT" Or Rs1.Fields("UNIT").Value = "FTS" Or
            Rs1.Fields("UNIT").Value = "FT." Or Rs1.Fields("UNIT").Value = "FTS." Or Rs1.Fields("UNIT").Value = "FOT" Or
            Rs1.Fields("UNIT").Value = "FOTS" Then
                Text413.Text = CDbl(Text413.Text) + Rs1.Fields("Q").Value
                Text443.Text = "FEET"
            End If
            If Rs1.Fields("UNIT").Value = "POUND" Or Rs1.Fields("UNIT").Value = "PNDS" Or Rs1.Fields("UNIT").Value = "LBR" Or
            Rs1.Fields("UNIT").Value = "LBRS" Or Rs1.Fields("UNIT").Value = "LBS" Then
                Text414.Text = CDbl(Text414.Text) + Rs1.Fields("Q").Value
                Text444.Text = "POUND"
            End If
            ' Every comparison in the BOT group and the DRUM group below is trimmed, so padded
            ' values still match there.
            If Trim(Rs1.Fields("UNIT").Value) = "BOT" Or Trim(Rs1.Fields("UNIT").Value) = "BOT." Then
                Text415.Text = CDbl(Text415.Text) + Rs1.Fields("Q").Value
                Text445.Text = "BOT"
            End If
            If Rs1.Fields("UNIT").Value = "NOS" Or Rs1.Fields("UNIT").Value = "NOS." Then
                Text416.Text = CDbl(Text416.Text) + Rs1.Fields("Q").Value
                Text446.Text = "NOS"
            End If
            If Trim(Rs1.Fields("UNIT").Value) = "DRUM" Or Trim(Rs1.Fields("UNIT").Value) = "DRU" Or Trim(Rs1.Fields("UNIT").Value) = "DRUS" _
            Or Trim(Rs1.Fields("UNIT").Value) = "DRUMS" Then
                Text417.Text = CDbl(Text417.Text) + Rs1.Fields("Q").Value
                Text447.Text = "DRU"
            End If
            ' MoveNext must stay the last step of the loop; without it Do Until never reaches EOF
            ' and the same row is added again on every pass.
            Rs1.MoveNext()
        Loop
    End Sub
End Class
