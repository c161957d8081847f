' Totals the PSHQTY column of every row in the recordset Rs4 by unit of measure, writing the sums
' into eighteen quantity boxes (Text40 to Text417) and a standard unit name into the matching
' label boxes (Text430 to Text447). Each row's UNIT value is compared with several spelling lists,
' and a match adds the row's quantity to that list's box. For pieces, sets and rolls, the row's
' UNIT is also rewritten to one standard spelling and saved with Update, so later readers of Rs4
' see that spelling. Units that match no list add nothing to any total.
Imports ADODB
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    Public Sub MexicoQty()
        Dim i As Integer

        ' Builds the names Text40 through Text417; for example, i = 12 gives "Text412", the cards
        ' total. The reset is needed because each match adds to CDbl of the box's current text, so
        ' old totals would carry over. Only the quantity boxes are reset, so a label box keeps its
        ' earlier text when no row of its group is found.
        For i = 0 To 17

            Controls("Text4" + CStr(i)).Text = "0"

        Next

        ' Rewinds the cursor so every row is counted, wherever an earlier caller left it.
        Rs4.MoveFirst()

        Do While (Not Rs4.EOF)

            Text = " ***********************************  系統開啟檔案 [1] ************"

            '12        20   pc/pcs
            If (Rs4.Fields("UNIT").Value = "PC" Or Rs4.Fields("UNIT").Value = "PCS" Or Rs4.Fields("UNIT").Value = "PCE" Or _
                Rs4.Fields("UNIT").Value = "PIEZA" Or _
                Rs4.Fields("UNIT").Value = "PZA" Or Rs4.Fields("UNIT").Value = "PZAS") Then
                ' Worked example: Text40 starts at "0". A PCS row with PSHQTY 12 makes it 12, and
                ' a following PZA row with 8 makes it 20. The Double sum is converted back to text
                ' when it is assigned.
                Text40.Text = CDbl(Text40.Text) + Rs4.Fields("PSHQTY").Value
                Text430.Text = "PZAS"
                ' The rewrite comes after the match, so the later checks in this same pass see
                ' "PZAS". No other list contains that spelling, so the row is not counted twice.
                Rs4.Fields("UNIT").Value = "PZAS"
                ' Writes the changed UNIT back to the current record of Rs4. Without this call the
                ' normalized spelling would stay only in the edit buffer.
                Rs4.Update()
                '1     sets
            End If


            If (Rs4.Fields("UNIT").Value = "SETS" Or Rs4.Fields("UNIT").Value = "SET" Or Rs4.Fields("UNIT").Value = "JGO" Or Rs4.Fields("UNIT").Value = "JUEGO" Or _
                Rs4.Fields("UNIT").Value = "JGO." Or Rs4.Fields("UNIT").Value = "JGOS" Or Rs4.Fields("UNIT").Value = "JGOS." Or _
                Rs4.Fields("UNIT").Value = "KIT" Or Rs4.Fields("UNIT").Value = "KITS") Then
                Text41.Text = CDbl(Text41.Text) + Rs4.Fields("PSHQTY").Value
                Text431.Text = "JGOS"
                ' After this rewrite the row's UNIT is "JGOS", which is already a member of this
                ' list. A second run of MexicoQty therefore still counts the row as a set.
                Rs4.Fields("UNIT").Value = "JGOS"
                Rs4.Update()
            End If
            '2      units                                   
            '墨西哥SKU：UNIT, UNITS, UNT, UNTS, UNTS, UNID, UNIDS, UDS, UND, UNI,能算STYCTN 能算TCOST
            If (Rs4.Fields("UNIT").Value = "UNITS" Or Rs4.Fields("UNIT").Value = "UNIT" Or Rs4.Fields("UNIT").Value = "UNT" Or Rs4.Fields("UNIT").Value = "UNTS" _
                Or Rs4.Fields("UNIT").Value = "UNTS" Or Rs4.Fields("UNIT").Value = "UNID" Or Rs4.Fields("UNIT").Value = "UNIDS" Or Rs4.Fields("UNIT").Value = "UNDS" _
                Or Rs4.Fields("UNIT").Value = "UND" Or Rs4.Fields("UNIT").Value = "UNI" Or Rs4.Fields("UNIT").Value = "UND" Or Rs4.Fields("UNIT").Value = "UNIS" _
                Or Rs4.Fields("UNIT").Value = "UDS") Then
                ' Unlike pieces, sets and rolls, this group leaves the stored UNIT spelling
                ' unchanged and only sets the label box.
                Text43.Text = CDbl(Text43.Text) + Rs4.Fields("PSHQTY").Value
                Text433.Text = "UNITS"
            End If

            ' Only one of these comparisons trims the value. A padded " ROLLO " matches, but a
            ' padded "ROLL " does not, because the other comparisons need exact text.
            If (Rs4.Fields("UNIT").Value = "ROLL" Or Rs4.Fields("UNIT").Value = "ROLLS" Or Trim(Rs4.Fields("UNIT").Value) = "ROLLO" _
                Or Rs4.Fields("UNIT").Value = "ROL" Or Rs4.Fields("UNIT").Value = "ROLS" Or Rs4.Fields("UNIT").Value = "ROLS." Or Rs4.Fields("UNIT").Value = "ROLLO") Then
                Text44.Text = CDbl(Text44.Text) + Rs4.Fields("PSHQTY").Value
                Text434.Text = "ROLLO"
                ' The rewrite to "ROLLO" is saved immediately below, which mirrors the handling of
                ' pieces and sets.
                Rs4.Fields("UNIT").Value = "ROLLO"
                Rs4.Update()
            End If

            ' From here on, each group only adds to its total and sets its label. The UNIT field
            ' is left as it was read.
            If (Rs4.Fields("UNIT").Value = "METER" Or Rs4.Fields("UNIT").Value = "METRS" Or Rs4.Fields("UNIT").Value = "METR" Or Rs4.Fields("UNIT").Value = "MTRS" Or _
                Rs4.Fields("UNIT").Value = "MTR" Or Rs4.Fields("UNIT").Value = "MTR." Or Rs4.Fields("UNIT").Value = "MTRS.") Then
                Text45.Text = CDbl(Text45.Text) + Rs4.Fields("PSHQTY").Value
                Text435.Text = "METER"
            End If

            If (Rs4.Fields("UNIT").Value = "KGS" Or Rs4.Fields("UNIT").Value = "KG" _
                Or Rs4.Fields("UNIT").Value = "KGM") Then
                Text46.Text = CDbl(Text46.Text) + Rs4.Fields("PSHQTY").Value
                Text436.Text = "KGS"
            End If

            If (Rs4.Fields("UNIT").Value = "GROSS" Or Rs4.Fields("UNIT").Value = "GR" Or Rs4.Fields("UNIT").Value = "GRS" Or Rs4.Fields("UNIT").Value = "GRO" Or Rs4.Fields("UNIT").Value = "GROS" Or Rs4.Fields("UNIT").Value = "GRO." Or Rs4.Fields("UNIT").Value = "GROS.") Then
                Text47.Text = CDbl(Text47.Text) + Rs4.Fields("PSHQTY").Value
                Text437.Text = "GROSS"
            End If

            If (Rs4.Fields("UNIT").Value = "DOZEN" Or Rs4.Fields("UNIT").Value = "DOZ" Or Rs4.Fields("UNIT").Value = "DZN" Or Rs4.Fields("UNIT").Value = "DZNS" Or Rs4.Fields("UNIT").Value = "DOZS" Or Rs4.Fields("UNIT").Value = "DOZN" Or Rs4.Fields("UNIT").Value = "DOZNS") Then
                Text48.Text = CDbl(Text48.Text) + Rs4.Fields("PSHQTY").Value
                Text438.Text = "DOZEN"
            End If

            If (Rs4.Fields("UNIT").Value = "BOX" Or _
                Rs4.Fields("UNIT").Value = "BOXS" Or Rs4.Fields("UNIT").Value = "BOXES") Then
                Text49.Text = CDbl(Text49.Text) + Rs4.Fields("PSHQTY").Value
                Text439.Text = "BOXES"
            End If

            If (Rs4.Fields("UNIT").Value = "BAG" Or Rs4.Fields("UNIT").Value = "BAGS") Then
                Text410.Text = CDbl(Text410.Text) + Rs4.Fields("PSHQTY").Value
                Text440.Text = "BAGS"
            End If

            If (Rs4.Fields("UNIT").Value = "PAIR" Or Rs4.Fields("UNIT").Value = "PAIRS" Or Rs4.Fields("UNIT").Value = "PR" Or Rs4.Fields("UNIT").Value = "PRS" Or _
                Rs4.Fields("UNIT").Value = "PAR" Or Rs4.Fields("UNIT").Value = "PARS" Or Rs4.Fields("UNIT").Value = "NPRS" Or _
                Rs4.Fields("UNIT").Value = "NPR") Then
                Text411.Text = CDbl(Text411.Text) + Rs4.Fields("PSHQTY").Value
                Text441.Text = "PAIRS"
            End If

            If (Rs4.Fields("UNIT").Value = "CARD" Or Rs4.Fields("UNIT").Value = "CARDS" Or Rs4.Fields("UNIT").Value = "CAD" Or Rs4.Fields("UNIT").Value = "CADS" Or Rs4.Fields("UNIT").Value = "CRD" _
                Or Rs4.Fields("UNIT").Value = "CRDS" Or Rs4.Fields("UNIT").Value = "CRD.") Then
                Text412.Text = CDbl(Text412.Text) + Rs4.Fields("PSHQTY").Value
                Text442.Text = "CARDS"
            End If

            If (Rs4.Fields("UNIT").Value = "FEET" Or Rs4.Fields("UNIT").Value = "FOOT" Or _
                Rs4.Fields("UNIT").Value = "FET" Or Rs4.Fields("UNIT").Value = "FETS" Or Rs4.Fields("UNIT").Value = "FT" Or Rs4.Fields("UNIT").Value = "FTS" Or Rs4.Fields("UNIT").Value = "FT." _
                Or Rs4.Fields("UNIT").Value = "FTS." Or Rs4.Fields("UNIT").Value = "FOT" Or Rs4.Fields("UNIT").Value = "FOTS") Then
                Text413.Text = CDbl(Text413.Text) + Rs4.Fields("PSHQTY").Value
                Text443.Text = "FEET"
            End If

            If (Rs4.Fields("UNIT").Value = "POUND" Or Rs4.Fields("UNIT").Value = "PNDS" Or _
                Rs4.Fields("UNIT").Value = "LBR" Or Rs4.Fields("UNIT").Value = "LBRS" Or Rs4.Fields("UNIT").Value = "LBS") Then
                Text414.Text = CDbl(Text414.Text) + Rs4.Fields("PSHQTY").Value
                Text444.Text = "POUND"
            End If

            ' Both comparisons are trimmed, so stray spaces around BOT or BOT. still count toward
            ' Text415.
            If (Trim(Rs4.Fields("UNIT").Value) = "BOT" Or Trim(Rs4.Fields("UNIT").Value) = "BOT.") Then
                Text415.Text = CDbl(Text415.Text) + Rs4.Fields("PSHQTY").Value
                Text445.Text = "BOT"
            End If

            If (Rs4.Fields("UNIT").Value = "NOS" Or Rs4.Fields("UNIT").Value = "NOS.") Then
                Text416.Text = CDbl(Text416.Text) + Rs4.Fields("PSHQTY").Value
                Text446.Text = "NOS"
            End If

            ' All four spellings are trimmed. The label written for this group is "DRU" whichever
            ' of the four spellings matched.
            If (Trim(Rs4.Fields("UNIT").Value) = "DRUM" Or Trim(Rs4.Fields("UNIT").Value) = "DRU" Or Trim(Rs4.Fields("UNIT").Value) = "DRUS" Or Trim(Rs4.Fields("UNIT").Value) = "DRUMS") Then
                Text417.Text = CDbl(Text417.Text) + Rs4.Fields("PSHQTY").Value
                Text447.Text = "DRU"
            End If

            ' Advances the cursor to the next row. Without this step EOF would never become true
            ' and the loop would not end.
            Rs4.MoveNext()

        Loop

    End Sub

End Class
