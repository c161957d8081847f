' Recomputes the packing totals from every row of Rs1 whose OTR1 is not "*". Net weight, gross
' weight, measurement and package count go into the shared fields TTNW, TTGW, TTMEA and TTPKG.
' Quantities are summed by unit into the eighteen boxes Text40–Text417, with a fixed unit label
' written into the matching box Text430–Text447. Rs1 must be open before the call. The method
' rewinds it itself and leaves it at EOF.
Partial Public Class ExpPkInvPSpecial
	Inherits System.Windows.Forms.Form

	Public Sub PkInvChkQty()

		'---- 檢查各式包裝件數總數是否正確

		Dim I1 As Integer

		' Control names are built by concatenation, so I1 = 10 gives "Text410", matching the boxes
		' added to below. The zero start is needed because each match adds Q to CDbl of the box's
		' current text.
		For I1 = 0 To 17
			Controls("Text4" & I1).Text = "0"

		Next I1


		' The shared totals are reset here, so a repeated call recounts from scratch instead of
		' adding to an earlier run.
		TTNW = 0
		TTGW = 0
		TTMEA = 0
		TTPKG = 0

		' Rewinds Rs1 so every row is counted, wherever an earlier caller left the cursor.
		Rs1.MoveFirst()
		Do While Not Rs1.EOF
			Text = " ***********************************  系統開啟檔案 [1] ************"
			' Rows marked "*" in OTR1 are skipped entirely. Both branches must call MoveNext, or
			' the loop would never reach EOF.
			If Rs1.Fields("OTR1").Value <> "*" Then
				' TEMPQ takes the row's Q when either Q or PK1 is nonzero, and 0 otherwise. A row
				' with Q = 0 and PK1 = 3 therefore still sets TEMPQ to 0.
				If Rs1.Fields("Q").Value <> 0 Or Rs1.Fields("PK1").Value <> 0 Then
					TEMPQ = Rs1.Fields("Q")
				Else
					TEMPQ = 0
				End If


				' Only nonzero weights and measurements are added, so zero values leave the totals
				' as they are.
				If Rs1.Fields("TNW").Value <> 0 Then TTNW = TTNW + Rs1.Fields("TNW").Value
				If Rs1.Fields("TGW").Value <> 0 Then TTGW = TTGW + Rs1.Fields("TGW").Value
				If Rs1.Fields("TMEA").Value <> 0 Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value

				' PK1 and PK2 act as an inclusive carton-number range: PK1 = 5, PK2 = 8 adds 8 - 5
				' + 1 = 4 packages. A row with only PK1 set adds one package. A row with PK1 = 0
				' adds none, even when PK2 is set.
				If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
					TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
				ElseIf Rs1.Fields("PK1").Value <> 0 Then
					TTPKG = TTPKG + 1
				End If


				' Each group of unit spellings adds Q to its own box and stamps a fixed label
				' beside it. For example, UNIT "PZA" with Q = 12 raises Text40 from 3 to 15 and
				' sets Text430 to "PCS". A unit outside every list adds nothing to any box, though
				' it still counts toward the weight and package totals above.
				If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or Rs1.Fields("UNIT").Value = "PCE" Or Rs1.Fields("UNIT").Value = "PIEZA" Or Rs1.Fields("UNIT").Value = "PZA" Or Rs1.Fields("UNIT").Value = "PZAS" Then Text40.Text = CDbl(Text40.Text) + Rs1.Fields("Q").Value : Text430.Text = "PCS"
				If Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or Rs1.Fields("UNIT").Value = "JGO" Or Rs1.Fields("UNIT").Value = "JUEGO" Or Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGOS" Or Rs1.Fields("UNIT").Value = "JGOS." Then Text41.Text = CDbl(Text41.Text) + Rs1.Fields("Q").Value : Text431.Text = "SETS"
				If Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then Text42.Text = CDbl(Text42.Text) + Rs1.Fields("Q").Value : Text432.Text = "KITS"
				If Rs1.Fields("UNIT").Value = "UNITS" Or Rs1.Fields("UNIT").Value = "UNIT" Or Rs1.Fields("UNIT").Value = "UNT" Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNID" Or Rs1.Fields("UNIT").Value = "UNIDS" Or Rs1.Fields("UNIT").Value = "UNDS" Or Rs1.Fields("UNIT").Value = "UND" Or Rs1.Fields("UNIT").Value = "UNI" Or Rs1.Fields("UNIT").Value = "UND" Or Rs1.Fields("UNIT").Value = "UNIS" Or Rs1.Fields("UNIT").Value = "UDS" Then Text43.Text = CDbl(Text43.Text) + Rs1.Fields("Q").Value : Text433.Text = "UNITS"
				If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or Rs1.Fields("UNIT").Value = "ROL" Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROLS." Then Text44.Text = CDbl(Text44.Text) + Rs1.Fields("Q").Value : Text434.Text = "ROLLS"
				If Rs1.Fields("UNIT").Value = "METER" Or Rs1.Fields("UNIT").Value = "METRS" Or Rs1.Fields("UNIT").Value = "METR" Or Rs1.Fields("UNIT").Value = "MTRS" Or Rs1.Fields("UNIT").Value = "MTR" Or Rs1.Fields("UNIT").Value = "MTR." Or Rs1.Fields("UNIT").Value = "MTRS." Then Text45.Text = CDbl(Text45.Text) + Rs1.Fields("Q").Value : Text435.Text = "METER"
				If Rs1.Fields("UNIT").Value = "KGS" Or Rs1.Fields("UNIT").Value = "KG" Or Rs1.Fields("UNIT").Value = "KGM" Then Text46.Text = CDbl(Text46.Text) + Rs1.Fields("Q").Value : Text436.Text = "KGS"
				If Rs1.Fields("UNIT").Value = "GROSS" Or Rs1.Fields("UNIT").Value = "GR" Or Rs1.Fields("UNIT").Value = "GRS" Or Rs1.Fields("UNIT").Value = "GRO" Or Rs1.Fields("UNIT").Value = "GROS" Or Rs1.Fields("UNIT").Value = "GRO." Or Rs1.Fields("UNIT").Value = "GROS." Then Text47.Text = CDbl(Text47.Text) + Rs1.Fields("Q").Value : Text437.Text = "GROSS"
				If Rs1.Fields("UNIT").Value = "DOZEN" Or Rs1.Fields("UNIT").Value = "DOZ" Or Rs1.Fields("UNIT").Value = "DZN" Or Rs1.Fields("UNIT").Value = "DZNS" Or Rs1.Fields("UNIT").Value = "DOZS" Or Rs1.Fields("UNIT").Value = "DOZN" Or Rs1.Fields("UNIT").Value = "DOZNS" Then Text48.Text = CDbl(Text48.Text) + Rs1.Fields("Q").Value : Text438.Text = "DOZEN"
				If Rs1.Fields("UNIT").Value = "BOX" Or Rs1.Fields("UNIT").Value = "BOXS" Or Rs1.Fields("UNIT").Value = "BOXES" Then Text49.Text = CDbl(Text49.Text) + Rs1.Fields("Q").Value : Text439.Text = "BOXES"
				If Rs1.Fields("UNIT").Value = "BAG" Or Rs1.Fields("UNIT").Value = "BAGS" Then Text410.Text = CDbl(Text410.Text) + Rs1.Fields("Q").Value : Text440.Text = "BAGS"
				If Rs1.Fields("UNIT").Value = "PAIR" Or Rs1.Fields("UNIT").Value = "PAIRS" Or Rs1.Fields("UNIT").Value = "PR" Or Rs1.Fields("UNIT").Value = "PRS" Or Rs1.Fields("UNIT").Value = "PAR" Or Rs1.Fields("UNIT").Value = "PARS" Or Rs1.Fields("UNIT").Value = "NPRS" Or Rs1.Fields("UNIT").Value = "NPR" Then Text411.Text = CDbl(Text411.Text) + Rs1.Fields("Q").Value : Text441.Text = "PAIRS"
				If Rs1.Fields("UNIT").Value = "CARD" Or Rs1.Fields("UNIT").Value = "CARDS" Or Rs1.Fields("UNIT").Value = "CAD" Or Rs1.Fields("UNIT").Value = "CADS" Or Rs1.Fields("UNIT").Value = "CRD" Or Rs1.Fields("UNIT").Value = "CRDS" Or Rs1.Fields("UNIT").Value = "CRD." Then Text412.Text = CDbl(Text412.Text) + Rs1.Fields("Q").Value : Text442.Text = "CARDS"
				If Rs1.Fields("UNIT").Value = "FEET" Or Rs1.Fields("UNIT").Value = "FOOT" Or Rs1.Fields("UNIT").Value = "FET" Or Rs1.Fields("UNIT").Value = "FETS" Or Rs1.Fields("UNIT").Value = "FT" Or Rs1.Fields("UNIT").Value = "FTS" Or Rs1.Fields("UNIT").Value = "FT." Or Rs1.Fields("UNIT").Value = "FTS." Or Rs1.Fields("UNIT").Value = "FOT" Or Rs1.Fields("UNIT").Value = "FOTS" Then Text413.Text = CDbl(Text413.Text) + Rs1.Fields("Q").Value : Text443.Text = "FEET"
				If Rs1.Fields("UNIT").Value = "POUND" Or Rs1.Fields("UNIT").Value = "PNDS" Or Rs1.Fields("UNIT").Value = "LBR" Or Rs1.Fields("UNIT").Value = "LBRS" Or Rs1.Fields("UNIT").Value = "LBS" Then Text414.Text = CDbl(Text414.Text) + Rs1.Fields("Q").Value : Text444.Text = "POUND"
				' Only the BOT and DRUM groups trim the field before comparing. A value such as
				' "BOT " counts here, while "PCS " would match none of the groups above.
				If Trim(Rs1.Fields("UNIT").Value) = "BOT" Or Trim(Rs1.Fields("UNIT").Value) = "BOT." Then Text415.Text = CDbl(Text415.Text) + Rs1.Fields("Q").Value : Text445.Text = "BOT"
				If Rs1.Fields("UNIT").Value = "NOS" Or Rs1.Fields("UNIT").Value = "NOS." Then Text416.Text = CDbl(Text416.Text) + Rs1.Fields("Q").Value : Text446.Text = "NOS"
				' The label written here is "DRU", not the "DRUM" spelling used as a match value.
				If Trim(Rs1.Fields("UNIT").Value) = "DRUM" Or Trim(Rs1.Fields("UNIT").Value) = "DRU" Or Trim(Rs1.Fields("UNIT").Value) = "DRUS" Or Trim(Rs1.Fields("UNIT").Value) = "DRUMS" Then Text417.Text = CDbl(Text417.Text) + Rs1.Fields("Q").Value : Text447.Text = "DRU"
				Rs1.MoveNext()
			Else
				Rs1.MoveNext()
			End If

		Loop
	End Sub
End Class
