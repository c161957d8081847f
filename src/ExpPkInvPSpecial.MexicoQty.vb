' Totals the PSHQTY field of every row in the Rs4 recordset into eighteen per-unit boxes, Text40
' to Text417, and writes each group's display label into a paired box, Text430 to Text447. Each
' group gathers the many spellings of one unit. For the piece, set and roll groups, it also
' rewrites the row's UNIT field to the label and saves it back, so Rs4 must be open and updatable
' before the call. The form caption is set while the rows are processed.
Imports Microsoft.VisualBasic.FileIO
Imports System
Imports ADODB

Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    Public Sub MexicoQty()

        ' The quantity boxes are found by built name, so i = 10 gives "Text410". Only these totals
        ' are reset to "0". The label boxes keep whatever a previous call wrote until a matching
        ' row overwrites them.
        For i As Integer = 0 To 17
            Controls(("Text4" & i)).Text = "0"
        Next

        ' BOF and EOF are both true only when the recordset has no rows. In that case MoveFirst is
        ' skipped, the loop does not run and every total stays "0".
        If Not (Rs4.BOF And Rs4.EOF) Then Rs4.MoveFirst()

        Do While Rs4.EOF = False
            ' The same caption is reassigned on every row; it does not change between iterations.
            Text = " ***********************************  重整墨西哥數量  ************"

            ' Matching is exact, so case and any trailing blanks in UNIT decide whether a row
            ' counts. Each test is a separate If rather than ElseIf, so a spelling listed in two
            ' groups would be added to both totals.
            If Rs4.Fields("UNIT").Value = "PC" Or Rs4.Fields("UNIT").Value = "PCS" Or Rs4.Fields("UNIT").Value = "PCE" Or Rs4.Fields("UNIT").Value = "PIEZA" Or Rs4.Fields("UNIT").Value = "PZA" Or Rs4.Fields("UNIT").Value = "PZAS" Then
                ' The box text is parsed with CDbl, the quantity is added, and the Double is
                ' stored back as text. For example, starting from "0", rows with 12 and 3.5 leave
                ' "15.5".
                Text40.Text = CDbl(Text40.Text) + Rs4.Fields("PSHQTY").Value
                Text430.Text = "PZAS"
                ' The row is rewritten to the group's own label and saved at once with Update.
                ' PZAS appears only in this group's list, so later tests on the same row do not
                ' match it again. The same holds for JGOS and ROLLO below.
                Rs4.Fields("UNIT").Value = "PZAS"
                Rs4.Update()
            End If

            If Rs4.Fields("UNIT").Value = "SETS" Or Rs4.Fields("UNIT").Value = "SET" Or Rs4.Fields("UNIT").Value = "JGO" Or _
               Rs4.Fields("UNIT").Value = "JUEGO" Or Rs4.Fields("UNIT").Value = "JGO." Or Rs4.Fields("UNIT").Value = "JGOS" Or _
               Rs4.Fields("UNIT").Value = "JGOS." Or Rs4.Fields("UNIT").Value = "KIT" Or Rs4.Fields("UNIT").Value = "KITS" Then

                Text41.Text = CDbl(Text41.Text) + Rs4.Fields("PSHQTY").Value
                Text431.Text = "JGOS"
                Rs4.Fields("UNIT").Value = "JGOS"
                Rs4.Update()
            End If

            If Rs4.Fields("UNIT").Value = "UNITS" Or Rs4.Fields("UNIT").Value = "UNIT" Or Rs4.Fields("UNIT").Value = "UNT" Or _
                Rs4.Fields("UNIT").Value = "UNTS" Or Rs4.Fields("UNIT").Value = "UNTS" Or Rs4.Fields("UNIT").Value = "UNID" Or _
                Rs4.Fields("UNIT").Value = "UNIDS" Or Rs4.Fields("UNIT").Value = "UNDS" Or Rs4.Fields("UNIT").Value = "UND" Or _
                Rs4.Fields("UNIT").Value = "UNI" Or Rs4.Fields("UNIT").Value = "UND" Or Rs4.Fields("UNIT").Value = "UNIS" Or _
                Rs4.Fields("UNIT").Value = "UDS" Then

                ' From the units group onward, rows are only totalled. UNIT is left as stored in
                ' the recordset, and only the label box is set.
                Text43.Text = CDbl(Text43.Text) + Rs4.Fields("PSHQTY").Value
                Text433.Text = "UNITS"
            End If

            If Rs4.Fields("UNIT").Value = "ROLL" Or Rs4.Fields("UNIT").Value = "ROLLS" Or Rs4.Fields("UNIT").Value = "ROL" Or _
               Rs4.Fields("UNIT").Value = "ROLS" Or Rs4.Fields("UNIT").Value = "ROLS." Or Rs4.Fields("UNIT").Value = "ROLLO" Then

                Text44.Text = CDbl(Text44.Text) + Rs4.Fields("PSHQTY").Value
                Text434.Text = "ROLLO"
                Rs4.Fields("UNIT").Value = "ROLLO"
                Rs4.Update()
            End If

            If Rs4.Fields("UNIT").Value = "METER" Or Rs4.Fields("UNIT").Value = "METRS" Or Rs4.Fields("UNIT").Value = "METR" Or _
               Rs4.Fields("UNIT").Value = "MTRS" Or Rs4.Fields("UNIT").Value = "MTR" Or Rs4.Fields("UNIT").Value = "MTR." Or _
               Rs4.Fields("UNIT").Value = "MTRS." Then

                Text45.Text = CDbl(Text45.Text) + Rs4.Fields("PSHQTY").Value
                Text435.Text = "METER"
            End If

            If Rs4.Fields("UNIT").Value = "KGS" Or Rs4.Fields("UNIT").Value = "KG" Or Rs4.Fields("UNIT").Value = "KGM" Then
                Text46.Text = CDbl(Text46.Text) + Rs4.Fields("PSHQTY").Value
                Text436.Text = "KGS"
            End If

            If Rs4.Fields("UNIT").Value = "GROSS" Or Rs4.Fields("UNIT").Value = "GR" Or Rs4.Fields("UNIT").Value = "GRS" Or _
               Rs4.Fields("UNIT").Value = "GRO" Or Rs4.Fields("UNIT").Value = "GROS" Or Rs4.Fields("UNIT").Value = "GRO." Or _
               Rs4.Fields("UNIT").Value = "GROS." Then

                Text47.Text = CDbl(Text47.Text) + Rs4.Fields("PSHQTY").Value
                Text437.Text = "GROSS"
            End If

            If Rs4.Fields("UNIT").Value = "DOZEN" Or Rs4.Fields("UNIT").Value = "DOZ" Or Rs4.Fields("UNIT").Value = "DZN" Or _
               Rs4.Fields("UNIT").Value = "DZNS" Or Rs4.Fields("UNIT").Value = "DOZS" Or Rs4.Fields("UNIT").Value = "DOZN" Or _
               Rs4.Fields("UNIT").Value = "DOZNS" Then

                Text48.Text = CDbl(Text48.Text) + Rs4.Fields("PSHQTY").Value
                Text438.Text = "DOZEN"
            End If

            If Rs4.Fields("UNIT").Value = "BOX" Or Rs4.Fields("UNIT").Value = "BOXS" Or Rs4.Fields("UNIT").Value = "BOXES" Then
                Text49.Text = CDbl(Text49.Text) + Rs4.Fields("PSHQTY").Value
                Text439.Text = "BOXES"
            End If

            If Rs4.Fields("UNIT").Value = "BAG" Or Rs4.Fields("UNIT").Value = "BAGS" Then
                Text410.Text = CDbl(Text410.Text) + Rs4.Fields("PSHQTY").Value
                Text440.Text = "BAGS"
            End If

            If Rs4.Fields("UNIT").Value = "PAIR" Or Rs4.Fields("UNIT").Value = "PAIRS" Or Rs4.Fields("UNIT").Value = "PR" Or _
               Rs4.Fields("UNIT").Value = "PRS" Or Rs4.Fields("UNIT").Value = "PAR" Or Rs4.Fields("UNIT").Value = "PARS" Or _
               Rs4.Fields("UNIT").Value = "NPRS" Or Rs4.Fields("UNIT").Value = "NPR" Then

                Text411.Text = CDbl(Text411.Text) + Rs4.Fields("PSHQTY").Value
                Text441.Text = "PAIRS"
            End If

            If Rs4.Fields("UNIT").Value = "CARD" Or Rs4.Fields("UNIT").Value = "CARDS" Or Rs4.Fields("UNIT").Value = "CAD" Or _
               Rs4.Fields("UNIT").Value = "CADS" Or Rs4.Fields("UNIT").Value = "CRD" Or Rs4.Fields("UNIT").Value = "CRDS" Or _
               Rs4.Fields("UNIT").Value = "CRD." Then

                Text412.Text = CDbl(Text412.Text) + Rs4.Fields("PSHQTY").Value
                Text442.Text = "CARDS"
            End If

            If Rs4.Fields("UNIT").Value = "FEET" Or Rs4.Fields("UNIT").Value = "FOOT" Or Rs4.Fields("UNIT").Value = "FET" Or _
               Rs4.Fields("UNIT").Value = "FETS" Or Rs4.Fields("UNIT").Value = "FT" Or Rs4.Fields("UNIT").Value = "FTS" Or _
               Rs4.Fields("UNIT").Value = "FT." Or Rs4.Fields("UNIT").Value = "FTS." Or Rs4.Fields("UNIT").Value = "FOT" Or Rs4.Fields("UNIT").Value = "FOTS" Then

                Text413.Text = CDbl(Text413.Text) + Rs4.Fields("PSHQTY").Value
                Text443.Text = "FEET"
            End If

            If Rs4.Fields("UNIT").Value = "POUND" Or Rs4.Fields("UNIT").Value = "PNDS" Or Rs4.Fields("UNIT").Value = "LBR" Or _
               Rs4.Fields("UNIT").Value = "LBRS" Or Rs4.Fields("UNIT").Value = "LBS" Then

                Text414.Text = CDbl(Text414.Text) + Rs4.Fields("PSHQTY").Value
                Text444.Text = "POUND"
            End If

            ' Only the BOT and drum groups trim UNIT before comparing, so a value such as "BOT "
            ' still matches here. It would not match in the exact-match groups above.
            If Trim(Rs4.Fields("UNIT").Value) = "BOT" Or Trim(Rs4.Fields("UNIT").Value) = "BOT." Then
                Text415.Text = CDbl(Text415.Text) + Rs4.Fields("PSHQTY").Value
                Text445.Text = "BOT"
            End If

            If Rs4.Fields("UNIT").Value = "NOS" Or Rs4.Fields("UNIT").Value = "NOS." Then
                Text416.Text = CDbl(Text416.Text) + Rs4.Fields("PSHQTY").Value
                Text446.Text = "NOS"
            End If

            If Trim(Rs4.Fields("UNIT").Value) = "DRUM" Or Trim(Rs4.Fields("UNIT").Value) = "DRU" Or Trim(Rs4.Fields("UNIT").Value) = "DRUS" Or Trim(Rs4.Fields("UNIT").Value) = "DRUMS" Then
                ' A unit outside every list, for example "CTN", adds to no box. Its quantity is
                ' simply left out of the totals.
                Text417.Text = CDbl(Text417.Text) + Rs4.Fields("PSHQTY").Value
                Text447.Text = "DRU"
            End If

            ' Advancing past the last row sets EOF, which ends the loop. The recordset is left
            ' positioned at EOF for any caller that uses Rs4 afterwards.
            Rs4.MoveNext()
        Loop


    End Sub

End Class
