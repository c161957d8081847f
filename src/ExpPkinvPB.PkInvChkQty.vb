' Totals the rows of packing recordset Rs1 to check invoice quantities. It walks Rs1 once and adds
' net weight, gross weight and measurement into the form-level totals TTNW, TTGW and TTMEA. It
' also counts packages from carton numbers into TTPKG. Each row's Q is added to one of eighteen
' quantity boxes, chosen by the row's UNIT text. Each quantity box Text40 to Text417 pairs with a
' label box Text430 to Text447, which gets a fixed unit name when that box is used. Rs1 must be
' open before the call, and it is left at EOF afterwards.
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Interop
Imports JRO
Imports ADODB
Imports ADOX

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds every total from scratch on each call, so calling it again after Rs1 changes gives
    ''' fresh figures rather than adding to the old ones.
    ''' </summary>
    Public Sub PkInvChkQty()
        Dim I As Integer
        ' The control names are built by joining text, so I = 0 to 17 gives Text40 to Text49 and
        ' then Text410 to Text417. The label boxes Text430 to Text447 are not cleared here, so a
        ' label set on an earlier call stays even when its count is now 0.
        For I = 0 To 17
            Controls("Text4" & CStr(I)).Text = "0" ''用此
        Next I

        ' These totals live outside this method and only ever grow inside the loop, so they must
        ' be zeroed before it starts.
        TTNW = 0
        TTGW = 0
        TTMEA = 0
        TTPKG = 0
        ' The cursor is rewound only when there are rows, because an ADO MoveFirst on an empty
        ' recordset raises an error. In that case the loop runs zero times and every total stays
        ' 0.
        If Not (Rs1.BOF And Rs1.EOF) Then Rs1.MoveFirst()
        Do Until Rs1.EOF
            ' The window caption is rewritten on every row as a status message; the value it sets
            ' does not change.
            Text = " ***********************************  系統開啟檔案 [1] ************"
            ' Rows whose OTR1 is "*" are left out completely. They add nothing to weights,
            ' packages or quantities, but the Else branch still moves past them.
            If Rs1.Fields("OTR1").Value <> "*" Then
                '''請除 發票檔  大批 Q=0 其餘 實際
                If Rs1.Fields("Q").Value <> 0 Then
                    TEMPQ = Rs1.Fields("Q")
                Else
                    TEMPQ = 0
                End If
                If Rs1.Fields("TNW").Value <> 0 Then
                    TTNW = TTNW + Rs1.Fields("TNW").Value
                End If
                If Rs1.Fields("TGW").Value <> 0 Then
                    TTGW = TTGW + Rs1.Fields("TGW").Value
                End If
                If Rs1.Fields("TMEA").Value <> 0 Then
                    TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                End If
                ' When both carton numbers are set, the row covers the inclusive range PK1 to PK2.
                ' For example, PK1 = 5 and PK2 = 12 adds 12 - 5 + 1 = 8. If only PK1 is set, the
                ' row counts as one carton; if PK1 is 0, nothing is added.
                If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                    TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                Else
                    If Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + 1
                    End If
                End If
                '>>>>> pcs
                If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or Rs1.Fields("UNIT").Value = "PCE" Or Rs1.Fields("UNIT").Value = "PIEZA" Or Rs1.Fields("UNIT").Value = "PZA" Then Text40.Text = CDbl(Text40.Text) + Rs1.Fields("Q").Value : Text430.Text = "PCS"
                '>>>>> kits/sets
                If Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or Rs1.Fields("UNIT").Value = "JGO" Or Rs1.Fields("UNIT").Value = "JUEGO" Or Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGOS" Or Rs1.Fields("UNIT").Value = "JGOS." Then Text41.Text = CDbl(Text41.Text) + Rs1.Fields("Q").Value : Text431.Text = "SETS"
                ' Each unit test compares the raw field exactly, and no spelling appears in two
                ' groups, so a row adds to at most one counter. A spelling outside every group, or
                ' one padded with spaces, adds to no counter, though the row's weights and
                ' packages still count. Only the bottle and drum tests trim the field first.
                ' Counters are read back with CDbl, so their text must stay numeric.
                If Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then Text42.Text = CDbl(Text42.Text) + Rs1.Fields("Q").Value : Text432.Text = "KITS"
                '>>>>> unit
                If Rs1.Fields("UNIT").Value = "UNITS" Or Rs1.Fields("UNIT").Value = "UNIT" Or Rs1.Fields("UNIT").Value = "UNT" Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNID" Or Rs1.Fields("UNIT").Value = "UNIDS" Or Rs1.Fields("UNIT").Value = "UNDS" Or Rs1.Fields("UNIT").Value = "UND" Or Rs1.Fields("UNIT").Value = "UNI" Or Rs1.Fields("UNIT").Value = "UND" Or Rs1.Fields("UNIT").Value = "UNIS" Or Rs1.Fields("UNIT").Value = "UDS" Then Text43.Text = CDbl(Text43.Text) + Rs1.Fields("Q").Value : Text433.Text = "UNITS"
                '>>>>> rolls
                If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or Rs1.Fields("UNIT").Value = "ROL" Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROLS." Then Text44.Text = CDbl(Text44.Text) + Rs1.Fields("Q").Value : Text434.Text = "ROLLS"
                '>>>>> meter
                If Rs1.Fields("UNIT").Value = "METER" Or Rs1.Fields("UNIT").Value = "METRS" Or Rs1.Fields("UNIT").Value = "METR" Or Rs1.Fields("UNIT").Value = "MTRS" Or Rs1.Fields("UNIT").Value = "MTR" Or Rs1.Fields("UNIT").Value = "MTR." Or Rs1.Fields("UNIT").Value = "MTRS." Then Text45.Text = CDbl(Text45.Text) + Rs1.Fields("Q").Value : Text435.Text = "METER"
                '>>>>> kgs
                If Rs1.Fields("UNIT").Value = "KGS" Or Rs1.Fields("UNIT").Value = "KG" Or Rs1.Fields("UNIT").Value = "KGM" Then Text46.Text = CDbl(Text46.Text) + Rs1.Fields("Q").Value : Text436.Text = "KGS"
                '>>>>> gross
                If Rs1.Fields("UNIT").Value = "GROSS" Or Rs1.Fields("UNIT").Value = "GR" Or Rs1.Fields("UNIT").Value = "GRS" Or Rs1.Fields("UNIT").Value = "GRO" Or Rs1.Fields("UNIT").Value = "GROS" Or Rs1.Fields("UNIT").Value = "GRO." Or Rs1.Fields("UNIT").Value = "GROS." Then Text47.Text = CDbl(Text47.Text) + Rs1.Fields("Q").Value : Text437.Text = "GROSS"
                '>>>>> dozen
                If Rs1.Fields("UNIT").Value = "DOZEN" Or Rs1.Fields("UNIT").Value = "DOZ" Or Rs1.Fields("UNIT").Value = "DZN" Or Rs1.Fields("UNIT").Value = "DZNS" Or Rs1.Fields("UNIT").Value = "DOZS" Or Rs1.Fields("UNIT").Value = "DOZN" Or Rs1.Fields("UNIT").Value = "DOZNS" Then Text48.Text = CDbl(Text48.Text) + Rs1.Fields("Q").Value : Text438.Text = "DOZEN"
                '>>>>> box
                If Rs1.Fields("UNIT").Value = "BOX" Or Rs1.Fields("UNIT").Value = "BOXS" Or Rs1.Fields("UNIT").Value = "BOXES" Then Text49.Text = CDbl(Text49.Text) + Rs1.Fields("Q").Value : Text439.Text = "BOXES"
                '>>>>>bag
                If Rs1.Fields("UNIT").Value = "BAG" Or Rs1.Fields("UNIT").Value = "BAGS" Then Text410.Text = CDbl(Text410.Text) + Rs1.Fields("Q").Value : Text440.Text = "BAGS"
                '>>>>>pair
                If Rs1.Fields("UNIT").Value = "PAIR" Or Rs1.Fields("UNIT").Value = "PAIRS" Or Rs1.Fields("UNIT").Value = "PR" Or Rs1.Fields("UNIT").Value = "PRS" Or Rs1.Fields("UNIT").Value = "PAR" Or Rs1.Fields("UNIT").Value = "PARS" Or Rs1.Fields("UNIT").Value = "NPRS" Or Rs1.Fields("UNIT").Value = "NPR" Then Text411.Text = CDbl(Text411.Text) + Rs1.Fields("Q").Value : Text441.Text = "PAIRS"
                '>>>>>card/s
                If Rs1.Fields("UNIT").Value = "CARD" Or Rs1.Fields("UNIT").Value = "CARDS" Or Rs1.Fields("UNIT").Value = "CAD" Or Rs1.Fields("UNIT").Value = "CADS" Or Rs1.Fields("UNIT").Value = "CRD" Or Rs1.Fields("UNIT").Value = "CRDS" Or Rs1.Fields("UNIT").Value = "CRD." Then Text412.Text = CDbl(Text412.Text) + Rs1.Fields("Q").Value : Text442.Text = "CARDS"
                '>>>>> feet
                If Rs1.Fields("UNIT").Value = "FEET" Or Rs1.Fields("UNIT").Value = "FOOT" Or Rs1.Fields("UNIT").Value = "FET" Or Rs1.Fields("UNIT").Value = "FETS" Or Rs1.Fields("UNIT").Value = "FT" Or Rs1.Fields("UNIT").Value = "FTS" Or Rs1.Fields("UNIT").Value = "FT." Or Rs1.Fields("UNIT").Value = "FTS." Or Rs1.Fields("UNIT").Value = "FOT" Or Rs1.Fields("UNIT").Value = "FOTS" Then Text413.Text = CDbl(Text413.Text) + Rs1.Fields("Q").Value : Text443.Text = "FEET"
                '>>>>> pound
                If Rs1.Fields("UNIT").Value = "POUND" Or Rs1.Fields("UNIT").Value = "PNDS" Or Rs1.Fields("UNIT").Value = "LBR" Or Rs1.Fields("UNIT").Value = "LBRS" Or Rs1.Fields("UNIT").Value = "LBS" Then Text414.Text = CDbl(Text414.Text) + Rs1.Fields("Q").Value : Text444.Text = "POUND"
                '>>>>> bottles
                If Trim(Rs1.Fields("UNIT").Value) = "BOT" Or Trim(Rs1.Fields("UNIT").Value) = "BOT." Then Text415.Text = CDbl(Text415.Text) + Rs1.Fields("Q").Value : Text445.Text = "BOT"
                ' Unlike the bottle test above it, the NOS test does not trim, so "NOS " with a
                ' trailing space misses.
                If Rs1.Fields("UNIT").Value = "NOS" Or Rs1.Fields("UNIT").Value = "NOS." Then Text416.Text = CDbl(Text416.Text) + Rs1.Fields("Q").Value : Text446.Text = "NOS"
                ' The drum group writes the label "DRU", not "DRUMS", into Text447.
                If Trim(Rs1.Fields("UNIT").Value) = "DRUM" Or Trim(Rs1.Fields("UNIT").Value) = "DRU" Or Trim(Rs1.Fields("UNIT").Value) = "DRUS" Or Trim(Rs1.Fields("UNIT").Value) = "DRUMS" Then Text417.Text = CDbl(Text417.Text) + Rs1.Fields("Q").Value : Text447.Text = "DRU"
                ' Both branches advance the cursor; without a MoveNext on every path the loop
                ' would never reach EOF.
                Rs1.MoveNext()
            Else
                Rs1.MoveNext()
            End If
        Loop
    End Sub

End Class
