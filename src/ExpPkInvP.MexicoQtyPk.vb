' Totals the quantities in the Rs1 recordset by unit of measure. The first loop zeroes eighteen
' total boxes, Text40 through Text417. The record loop then compares each record's UNIT value with
' lists of spellings for one unit. On a match it adds Q to that unit's total box and writes a
' fixed unit name into a paired box numbered thirty higher. Rs1 must already be open, and it is
' left at EOF afterward.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Sub MexicoQtyPk()
        Dim xx As Integer
        ' Each name is built by appending xx to "Text4", so xx = 10 gives "Text410". This covers
        ' the same boxes the record loop adds to, plus Text42, which no unit feeds and so stays
        ' "0".
        For xx = 0 To 17
            Controls("Text4" & xx).Text = "0"
        Next
        ' Rewinding makes the totals cover every record, whatever position Rs1 was left at by
        ' earlier code.
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' The form caption is reset on every record to show a status banner while the totals
            ' are rebuilt.
            Text = " ***********************************  重整墨西哥數量 ************"
            ' Each running total is read back from its box with CDbl, added to Q, and written back
            ' as text. For example, records "PCS" 10 and "PZA" 5 give Text40 = "15" and Text430 =
            ' "PZAS". Matching is exact, so an untrimmed or differently cased UNIT falls into no
            ' group and its quantity is not counted.
            If (Rs1("UNIT").Value = "PC") Or (Rs1("UNIT").Value = "PCS") Or (Rs1("UNIT").Value = "PCE") Or (Rs1("UNIT").Value = "PIEZA") Or (Rs1("UNIT").Value = "PZA") Or (Rs1("UNIT").Value = "PZAS") Then Text40.Text = CDbl(Text40.Text) + Rs1("Q").Value : Text430.Text = "PZAS"
            If (Rs1("UNIT").Value = "SETS") Or (Rs1("UNIT").Value = "SET") Or (Rs1("UNIT").Value = "JGO") Or (Rs1("UNIT").Value = "JUEGO") Or (Rs1("UNIT").Value = "JGO.") Or (Rs1("UNIT").Value = "JGOS") Or (Rs1("UNIT").Value = "JGOS.") Or (Rs1("UNIT").Value = "KIT") Or (Rs1("UNIT").Value = "KITS") Then Text41.Text = CDbl(Text41.Text) + Rs1("Q").Value : Text431.Text = "JGOS"
            ' UNITS accumulates in Text43 with its name in Text433. Text42 and Text432 are
            ' skipped.
            If (Rs1("UNIT").Value = "UNITS") Or (Rs1("UNIT").Value = "UNIT") Or (Rs1("UNIT").Value = "UNT") Or (Rs1("UNIT").Value = "UNTS") Or (Rs1("UNIT").Value = "UNTS") Or (Rs1("UNIT").Value = "UNID") Or (Rs1("UNIT").Value = "UNIDS") Or (Rs1("UNIT").Value = "UNDS") Or (Rs1("UNIT").Value = "UND") Or (Rs1("UNIT").Value = "UNI") Or (Rs1("UNIT").Value = "UND") Or (Rs1("UNIT").Value = "UNIS") Or (Rs1("UNIT").Value = "UDS") Then Text43.Text = CDbl(Text43.Text) + Rs1("Q").Value : Text433.Text = "UNITS"
            If ((Rs1("UNIT").Value = "ROLL") Or (Rs1("UNIT").Value = "ROLLS") Or (Rs1("UNIT").Value = "ROL") Or (Rs1("UNIT").Value = "ROLS") Or (Rs1("UNIT").Value = "ROLS.") Or (Rs1("UNIT").Value = "ROLLO")) Then Text44.Text = CDbl(Text44.Text) + Rs1("Q").Value : Text434.Text = "ROLLO"
            If (Rs1("UNIT").Value = "METER") Or (Rs1("UNIT").Value = "METRS") Or (Rs1("UNIT").Value = "METR") Or (Rs1("UNIT").Value = "MTRS") Or (Rs1("UNIT").Value = "MTR") Or (Rs1("UNIT").Value = "MTR.") Or (Rs1("UNIT").Value = "MTRS.") Then Text45.Text = CDbl(Text45.Text) + Rs1("Q").Value : Text435.Text = "METER"
            If (Rs1("UNIT").Value = "KGS") Or (Rs1("UNIT").Value = "KG") Or (Rs1("UNIT").Value = "KGM") Then Text46.Text = CDbl(Text46.Text) + Rs1("Q").Value : Text436.Text = "KGS"
            If (Rs1("UNIT").Value = "GROSS") Or (Rs1("UNIT").Value = "GR") Or (Rs1("UNIT").Value = "GRS") Or (Rs1("UNIT").Value = "GRO") Or (Rs1("UNIT").Value = "GROS") Or (Rs1("UNIT").Value = "GRO.") Or (Rs1("UNIT").Value = "GROS.") Then Text47.Text = CDbl(Text47.Text) + Rs1("Q").Value : Text437.Text = "GROSS"
            If (Rs1("UNIT").Value = "DOZEN") Or (Rs1("UNIT").Value = "DOZ") Or (Rs1("UNIT").Value = "DZN") Or (Rs1("UNIT").Value = "DZNS") Or (Rs1("UNIT").Value = "DOZS") Or (Rs1("UNIT").Value = "DOZN") Or (Rs1("UNIT").Value = "DOZNS") Then Text48.Text = CDbl(Text48.Text) + Rs1("Q").Value : Text438.Text = "DOZEN"
            If (Rs1("UNIT").Value = "BOX") Or (Rs1("UNIT").Value = "BOXS") Or (Rs1("UNIT").Value = "BOXES") Then Text49.Text = CDbl(Text49.Text) + Rs1("Q").Value : Text439.Text = "BOXES"
            If (Rs1("UNIT").Value = "BAG") Or (Rs1("UNIT").Value = "BAGS") Then Text410.Text = CDbl(Text410.Text) + Rs1("Q").Value : Text440.Text = "BAGS"
            If (Rs1("UNIT").Value = "PAIR") Or (Rs1("UNIT").Value = "PAIRS") Or (Rs1("UNIT").Value = "PR") Or (Rs1("UNIT").Value = "PRS") Or (Rs1("UNIT").Value = "PAR") Or (Rs1("UNIT").Value = "PARS") Or (Rs1("UNIT").Value = "NPRS") Or (Rs1("UNIT").Value = "NPR") Then Text411.Text = CDbl(Text411.Text) + Rs1("Q").Value : Text441.Text = "PAIRS"
            If (Rs1("UNIT").Value = "CARD") Or (Rs1("UNIT").Value = "CARDS") Or (Rs1("UNIT").Value = "CAD") Or (Rs1("UNIT").Value = "CADS") Or (Rs1("UNIT").Value = "CRD") Or (Rs1("UNIT").Value = "CRDS") Or (Rs1("UNIT").Value = "CRD.") Then Text412.Text = CDbl(Text412.Text) + Rs1("Q").Value : Text442.Text = "CARDS"
            If (Rs1("UNIT").Value = "FEET") Or (Rs1("UNIT").Value = "FOOT") Or (Rs1("UNIT").Value = "FET") Or (Rs1("UNIT").Value = "FETS") Or (Rs1("UNIT").Value = "FT") Or (Rs1("UNIT").Value = "FTS") Or (Rs1("UNIT").Value = "FT.") Or (Rs1("UNIT").Value = "FTS.") Or (Rs1("UNIT").Value = "FOT") Or (Rs1("UNIT").Value = "FOTS") Then Text413.Text = CDbl(Text413.Text) + Rs1("Q").Value : Text443.Text = "FEET"
            If (Rs1("UNIT").Value = "POUND") Or (Rs1("UNIT").Value = "PNDS") Or (Rs1("UNIT").Value = "LBR") Or (Rs1("UNIT").Value = "LBRS") Or (Rs1("UNIT").Value = "LBS") Then Text414.Text = CDbl(Text414.Text) + Rs1("Q").Value : Text444.Text = "POUND"
            ' Only this group and the DRUM group trim UNIT before comparing, so padded values are
            ' accepted just for these two units.
            If Trim(Rs1("UNIT").Value) = "BOT" Or Trim(Rs1("UNIT").Value) = "BOT." Then Text415.Text = CDbl(Text415.Text) + Rs1("Q").Value : Text445.Text = "BOT"
            If (Rs1("UNIT").Value = "NOS") Or (Rs1("UNIT").Value = "NOS.") Then Text416.Text = CDbl(Text416.Text) + Rs1("Q").Value : Text446.Text = "NOS"
            ' The name written for drums is "DRU", not "DRUM".
            If Trim(Rs1("UNIT").Value) = "DRUM" Or Trim(Rs1("UNIT").Value) = "DRU" Or Trim(Rs1("UNIT").Value) = "DRUS" Or Trim(Rs1("UNIT").Value) = "DRUMS" Then Text417.Text = CDbl(Text417.Text) + Rs1("Q").Value : Text447.Text = "DRU"
            ' Without this step the loop would never reach EOF.
            Rs1.MoveNext()
        Loop
    End Sub
End Class
