' Totals shipped quantities by unit for the records of Rs4. It walks the recordset from the first
' record to EOF and matches each record's UNIT text against lists of spellings. Each match adds
' PSHQTY to one of the total boxes Text40 to Text417 and puts a fixed unit label in the matching
' box from Text430 to Text447. For piece, set and roll spellings it also rewrites UNIT to one
' standard spelling and saves the record, so the call changes stored data as well as reading it. A
' record whose unit is on no list adds to no total, and Rs4 is left at EOF.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form


    Public Sub MexicoQty()

        ' Clears the totals Text40 to Text417 so that repeated runs don't add up, and the unit
        ' labels Text430 to Text447 so that a label filled by an earlier run does not stay
        ' beside a total that is now zero.
        For i As Integer = 0 To 17

            ' The control name is built from the loop index, so i = 10 gives "Text410" for the
            ' total and "Text440" for the label. Each total is set to "0" and not left empty
            ' because every later addition parses it with CDbl.
            Me.Controls("Text4" + CStr(i)).Text = "0"
            Me.Controls("Text4" + CStr(30 + i)).Text = ""

        Next

        ' Starting from the first record is needed because an earlier call leaves Rs4 at EOF,
        ' where the loop would not run at all.
        Rs4.MoveFirst()

        Do While Not Rs4.EOF

            ' The window title is set again on every record, but its text never changes while the
            ' loop runs.
            Me.Text = " ***********************************  重整墨西哥數量  ************"

            ' The If blocks are separate and not ElseIf, so each later block reads UNIT again
            ' after any rewrite. "PZAS" is on no later list, so a record is still counted only
            ' once. The comparisons are exact and untrimmed, so a value such as "PCS " matches
            ' nothing. Example: UNIT "PC", PSHQTY 12 and Text40 "3" give Text40 "15", and the
            ' record is saved with UNIT "PZAS".
            If Rs4.Fields("UNIT").Value = "PC" Or Rs4.Fields("UNIT").Value = "PCS" Or Rs4.Fields("UNIT").Value = "PCE" Or Rs4.Fields("UNIT").Value = "PIEZA" Or Rs4.Fields("UNIT").Value = "PZA" Or Rs4.Fields("UNIT").Value = "PZAS" Then
                ' PSHQTY must hold a number. The addition is done in Double and the result is
                ' turned back into text for the box.
                Text40.Text = CStr(CDbl(Text40.Text) + Rs4.Fields("PSHQTY").Value)
                Text430.Text = "PZAS"
                Rs4.Fields("UNIT").Value = "PZAS"
                ' Each rewritten record is saved at once, inside the loop. Because "PZAS" is
                ' itself on the list, a later run still counts these records.
                Rs4.Update()
            End If

            ' "JGOS" is on the list too, so normalized set records keep being counted on later
            ' runs.
            If Rs4.Fields("UNIT").Value = "SETS" Or Rs4.Fields("UNIT").Value = "SET" Or Rs4.Fields("UNIT").Value = "JGO" Or _
            Rs4.Fields("UNIT").Value = "JUEGO" Or Rs4.Fields("UNIT").Value = "JGO." Or Rs4.Fields("UNIT").Value = "JGOS" Or Rs4.Fields("UNIT").Value = "JGOS." Or Rs4.Fields("UNIT").Value = "KIT" Or Rs4.Fields("UNIT").Value = "KITS" Then
                Text41.Text = CStr(CDbl(Text41.Text) + Rs4.Fields("PSHQTY").Value)
                Text431.Text = "JGOS"
                Rs4.Fields("UNIT").Value = "JGOS"
                Rs4.Update()
            End If

            ' Unlike pieces, sets and rolls, these units are only summed and not written back.
            ' Their total goes to Text43, which skips Text42 even though the reset loop also
            ' clears Text42.
            If Rs4.Fields("UNIT").Value = "UNITS" Or Rs4.Fields("UNIT").Value = "UNIT" Or Rs4.Fields("UNIT").Value = "UNT" Or Rs4.Fields("UNIT").Value = "UNTS" Or Rs4.Fields("UNIT").Value = "UNTS" Or Rs4.Fields("UNIT").Value = "UNID" Or Rs4.Fields("UNIT").Value = "UNIDS" Or Rs4.Fields("UNIT").Value = "UNDS" Or Rs4.Fields("UNIT").Value = "UND" Or Rs4.Fields("UNIT").Value = "UNI" Or Rs4.Fields("UNIT").Value = "UND" Or Rs4.Fields("UNIT").Value = "UNIS" Or Rs4.Fields("UNIT").Value = "UDS" Then
                Text43.Text = CStr(CDbl(Text43.Text) + Rs4.Fields("PSHQTY").Value)
                Text433.Text = "UNITS"
            End If

            ' "ROLLO" is both the stored spelling and a listed value, so runs can repeat without
            ' losing roll totals.
            If Rs4.Fields("UNIT").Value = "ROLL" Or Rs4.Fields("UNIT").Value = "ROLLS" Or Rs4.Fields("UNIT").Value = "ROL" Or Rs4.Fields("UNIT").Value = "ROLS" Or Rs4.Fields("UNIT").Value = "ROLS." Or Rs4.Fields("UNIT").Value = "ROLLO" Then
                Text44.Text = CStr(CDbl(Text44.Text) + Rs4.Fields("PSHQTY").Value)
                Text434.Text = "ROLLO"
                Rs4.Fields("UNIT").Value = "ROLLO"
                Rs4.Update()
            End If

            If Rs4.Fields("UNIT").Value = "METER" Or Rs4.Fields("UNIT").Value = "METRS" Or Rs4.Fields("UNIT").Value = "METR" Or Rs4.Fields("UNIT").Value = "MTRS" Or Rs4.Fields("UNIT").Value = "MTR" Or Rs4.Fields("UNIT").Value = "MTR." Or Rs4.Fields("UNIT").Value = "MTRS." Then
                Text45.Text = CStr(CDbl(Text45.Text) + Rs4.Fields("PSHQTY").Value)
                Text435.Text = "METER"
            End If

            If Rs4.Fields("UNIT").Value = "KGS" Or Rs4.Fields("UNIT").Value = "KG" Or Rs4.Fields("UNIT").Value = "KGM" Then
                Text46.Text = CStr(CDbl(Text46.Text) + Rs4.Fields("PSHQTY").Value)
                Text436.Text = "KGS"
            End If

            If Rs4.Fields("UNIT").Value = "GROSS" Or Rs4.Fields("UNIT").Value = "GR" Or Rs4.Fields("UNIT").Value = "GRS" Or Rs4.Fields("UNIT").Value = "GRO" Or Rs4.Fields("UNIT").Value = "GROS" Or Rs4.Fields("UNIT").Value = "GRO." Or Rs4.Fields("UNIT").Value = "GROS." Then
                Text47.Text = CStr(CDbl(Text47.Text) + Rs4.Fields("PSHQTY").Value)
                Text437.Text = "GROSS"
            End If

            If Rs4.Fields("UNIT").Value = "DOZEN" Or Rs4.Fields("UNIT").Value = "DOZ" Or Rs4.Fields("UNIT").Value = "DZN" Or Rs4.Fields("UNIT").Value = "DZNS" Or Rs4.Fields("UNIT").Value = "DOZS" Or Rs4.Fields("UNIT").Value = "DOZN" Or Rs4.Fields("UNIT").Value = "DOZNS" Then
                Text48.Text = CStr(CDbl(Text48.Text) + Rs4.Fields("PSHQTY").Value)
                Text438.Text = "DOZEN"
            End If

            If Rs4.Fields("UNIT").Value = "BOX" Or Rs4.Fields("UNIT").Value = "BOXS" Or Rs4.Fields("UNIT").Value = "BOXES" Then
                Text49.Text = CStr(CDbl(Text49.Text) + Rs4.Fields("PSHQTY").Value)
                Text439.Text = "BOXES"
            End If

            If Rs4.Fields("UNIT").Value = "BAG" Or Rs4.Fields("UNIT").Value = "BAGS" Then
                Text410.Text = CStr(CDbl(Text410.Text) + Rs4.Fields("PSHQTY").Value)
                Text440.Text = "BAGS"
            End If

            If Rs4.Fields("UNIT").Value = "PAIR" Or Rs4.Fields("UNIT").Value = "PAIRS" Or Rs4.Fields("UNIT").Value = "PR" Or Rs4.Fields("UNIT").Value = "PRS" Or Rs4.Fields("UNIT").Value = "PAR" Or Rs4.Fields("UNIT").Value = "PARS" Or Rs4.Fields("UNIT").Value = "NPRS" Or Rs4.Fields("UNIT").Value = "NPR" Then
                Text411.Text = CStr(CDbl(Text411.Text) + Rs4.Fields("PSHQTY").Value)
                Text441.Text = "PAIRS"
            End If

            If Rs4.Fields("UNIT").Value = "CARD" Or Rs4.Fields("UNIT").Value = "CARDS" Or Rs4.Fields("UNIT").Value = "CAD" Or Rs4.Fields("UNIT").Value = "CADS" Or _
            Rs4.Fields("UNIT").Value = "CRD" Or Rs4.Fields("UNIT").Value = "CRDS" Or Rs4.Fields("UNIT").Value = "CRD." Then
                Text412.Text = CStr(CDbl(Text412.Text) + Rs4.Fields("PSHQTY").Value)
                Text442.Text = "CARDS"
            End If

            If Rs4.Fields("UNIT").Value = "FEET" Or Rs4.Fields("UNIT").Value = "FOOT" Or Rs4.Fields("UNIT").Value = "FET" Or Rs4.Fields("UNIT").Value = "FETS" Or Rs4.Fields("UNIT").Value = "FT" Or Rs4.Fields("UNIT").Value = "FTS" Or Rs4.Fields("UNIT").Value = "FT." Or Rs4.Fields("UNIT").Value = "FTS." Or Rs4.Fields("UNIT").Value = "FOT" Or Rs4.Fields("UNIT").Value = "FOTS" Then
                Text413.Text = CStr(CDbl(Text413.Text) + Rs4.Fields("PSHQTY").Value)
                Text443.Text = "FEET"
            End If

            If Rs4.Fields("UNIT").Value = "POUND" Or Rs4.Fields("UNIT").Value = "PNDS" Or Rs4.Fields("UNIT").Value = "LBR" Or Rs4.Fields("UNIT").Value = "LBRS" Or Rs4.Fields("UNIT").Value = "LBS" Then
                Text414.Text = CStr(CDbl(Text414.Text) + Rs4.Fields("PSHQTY").Value)
                Text444.Text = "POUND"
            End If

            ' Trim is used only here and in the drum block, so padded values like "BOT " still
            ' match, unlike in the other blocks.
            If Trim(Rs4.Fields("UNIT").Value) = "BOT" Or Trim(Rs4.Fields("UNIT").Value) = "BOT." Then
                Text415.Text = CStr(CDbl(Text415.Text) + Rs4.Fields("PSHQTY").Value)
                Text445.Text = "BOT"
            End If

            If Rs4.Fields("UNIT").Value = "NOS" Or Rs4.Fields("UNIT").Value = "NOS." Then
                Text416.Text = CStr(CDbl(Text416.Text) + Rs4.Fields("PSHQTY").Value)
                Text446.Text = "NOS"
            End If

            If Trim(Rs4.Fields("UNIT").Value) = "DRUM" Or Trim(Rs4.Fields("UNIT").Value) = "DRU" Or Trim(Rs4.Fields("UNIT").Value) = "DRUS" Or Trim(Rs4.Fields("UNIT").Value) = "DRUMS" Then
                Text417.Text = CStr(CDbl(Text417.Text) + Rs4.Fields("PSHQTY").Value)
                ' The label is "DRU" and not "DRUM", although the record's UNIT is left unchanged.
                Text447.Text = "DRU"
            End If

            ' Moving to the next record is what brings the loop to EOF. Without it the same record
            ' would be added again on every pass.
            Rs4.MoveNext()
        Loop
    End Sub

End Class
