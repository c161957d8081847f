' Totals the Q field of every record in Rs1 into one running quantity per unit family, accepting
' many spellings of each unit. MexicoQtyPk first zeroes the total boxes Text40 through Text417. It
' then walks Rs1 from its first record to EOF, matching each record's UNIT text against alias
' lists. On a match it adds Q to that family's total box and writes the family's canonical name
' into the paired box, so Text4k pairs with Text4(30+k), for example Text40 with Text430 and
' Text417 with Text447. Rs1 is shared form state that must already be open with UNIT and Q fields,
' and its cursor is left at EOF when the method returns.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running totals live only in each box's Text property. Every addition parses the box with
    ''' CDbl, adds Q and writes the sum back as a string, so the reset below must come first or
    ''' earlier totals would be added to.
    ''' </summary>
    Public Sub MexicoQtyPk()
        ' K runs from 0 to 17, resetting eighteen boxes by built name. The name boxes Text430 and
        ' up are not cleared here, so each keeps its earlier text unless a matching record
        ' overwrites it.
        For K As Integer = 0 To 17
            Controls("Text4" & CStr(K)).Text = "0"
        Next
        ' Starting from the first record makes each call total the whole recordset, not just the
        ' records after the current cursor position.
        Rs1.MoveFirst()
        Do While Rs1.EOF <> True
            ' The caption is set to the same text on every record while the totals are rebuilt.
            Me.Text = " ***********************************  重整墨西哥數量 ************"
            ' Matching is exact string equality on the raw UNIT value. A spelling that is not
            ' listed, or one with surrounding spaces, is left out of every total; only the BOT and
            ' DRUM tests trim the value first.
            If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or Rs1.Fields("UNIT").Value = "PCE" Or Rs1.Fields("UNIT").Value = "PIEZA" _
            Or Rs1.Fields("UNIT").Value = "PZA" Or Rs1.Fields("UNIT").Value = "PZAS" Then
                ' Example: a PCS record with Q 5 and then a PZA record with Q 3 take Text40 from
                ' "0" to "5" to "8", and Text430 becomes "PZAS".
                Text40.Text = CDbl(Text40.Text) + Rs1.Fields("Q").Value
                Text430.Text = "PZAS"
            End If                                      '件數
            ' The tests are separate Ifs rather than ElseIf, but no alias appears in two lists, so
            ' a record adds to at most one total.
            If Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or Rs1.Fields("UNIT").Value = "JGO" Or Rs1.Fields("UNIT").Value = "JUEGO" _
            Or Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGOS" Or Rs1.Fields("UNIT").Value = "JGOS." Or Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then
                Text41.Text = CDbl(Text41.Text) + Rs1.Fields("Q").Value
                Text431.Text = "JGOS"
            End If                                      '組數
            ' This family totals into Text43; no family writes to Text42, so it stays at the reset
            ' zero.
            If Rs1.Fields("UNIT").Value = "UNITS" Or Rs1.Fields("UNIT").Value = "UNIT" Or Rs1.Fields("UNIT").Value = "UNT" Or Rs1.Fields("UNIT").Value = "UNTS" _
           Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNID" Or Rs1.Fields("UNIT").Value = "UNIDS" Or Rs1.Fields("UNIT").Value = "UNDS" _
           Or Rs1.Fields("UNIT").Value = "UND" Or Rs1.Fields("UNIT").Value = "UNI" Or Rs1.Fields("UNIT").Value = "UND" Or Rs1.Fields("UNIT").Value = "UNIS" _
            Or Rs1.Fields("UNIT").Value = "UDS" Then
                Text43.Text = CDbl(Text43.Text) + Rs1.Fields("Q").Value
                Text433.Text = "UNITS"
            End If                                      '單位套數
            If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or Rs1.Fields("UNIT").Value = "ROL" Or Rs1.Fields("UNIT").Value = "ROLS" _
            Or Rs1.Fields("UNIT").Value = "ROLS." Or Rs1.Fields("UNIT").Value = "ROLLO" Then
                Text44.Text = CDbl(Text44.Text) + Rs1.Fields("Q").Value
                Text434.Text = "ROLLO"
            End If                                      '捐
            If Rs1.Fields("UNIT").Value = "METER" Or Rs1.Fields("UNIT").Value = "METRS" Or Rs1.Fields("UNIT").Value = "METR" Or Rs1.Fields("UNIT").Value = "MTRS" _
           Or Rs1.Fields("UNIT").Value = "MTR" Or Rs1.Fields("UNIT").Value = "MTR." Or Rs1.Fields("UNIT").Value = "MTRS." Then
                Text45.Text = CDbl(Text45.Text) + Rs1.Fields("Q").Value
                Text435.Text = "METER"

            End If
            If Rs1.Fields("UNIT").Value = "KGS" Or Rs1.Fields("UNIT").Value = "KG" Or Rs1.Fields("UNIT").Value = "KGM" Then
                Text46.Text = CDbl(Text46.Text) + Rs1.Fields("Q").Value
                Text436.Text = "KGS"
            End If                                      '公斤

            ' GR is counted as gross here, not as a weight.
            If Rs1.Fields("UNIT").Value = "GROSS" Or Rs1.Fields("UNIT").Value = "GR" Or Rs1.Fields("UNIT").Value = "GRS" Or Rs1.Fields("UNIT").Value = "GRO" _
            Or Rs1.Fields("UNIT").Value = "GROS" Or Rs1.Fields("UNIT").Value = "GRO." Or Rs1.Fields("UNIT").Value = "GROS." Then
                Text47.Text = CDbl(Text47.Text) + Rs1.Fields("Q").Value
                Text437.Text = "GROSS"
            End If                                      '令

            If Rs1.Fields("UNIT").Value = "DOZEN" Or Rs1.Fields("UNIT").Value = "DOZ" Or Rs1.Fields("UNIT").Value = "DZN" Or Rs1.Fields("UNIT").Value = "DZNS" _
          Or Rs1.Fields("UNIT").Value = "DOZS" Or Rs1.Fields("UNIT").Value = "DOZN" Or Rs1.Fields("UNIT").Value = "DOZNS" Then
                Text48.Text = CDbl(Text48.Text) + Rs1.Fields("Q").Value
                Text438.Text = "DOZEN"
            End If                                      '打數

            If Rs1.Fields("UNIT").Value = "BOX" Or Rs1.Fields("UNIT").Value = "BOXS" Or Rs1.Fields("UNIT").Value = "BOXES" Then
                Text49.Text = CDbl(Text49.Text) + Rs1.Fields("Q").Value
                Text439.Text = "BOXES"
            End If                                      '箱數

            If Rs1.Fields("UNIT").Value = "BAG" Or Rs1.Fields("UNIT").Value = "BAGS" Then
                Text410.Text = CDbl(Text410.Text) + Rs1.Fields("Q").Value
                Text440.Text = "BAGS"
            End If                                      '包數

            ' NPR and NPRS are counted with pairs as well.
            If Rs1.Fields("UNIT").Value = "PAIR" Or Rs1.Fields("UNIT").Value = "PAIRS" Or Rs1.Fields("UNIT").Value = "PR" Or Rs1.Fields("UNIT").Value = "PRS" _
           Or Rs1.Fields("UNIT").Value = "PAR" Or Rs1.Fields("UNIT").Value = "PARS" Or Rs1.Fields("UNIT").Value = "NPRS" Or Rs1.Fields("UNIT").Value = "NPR" Then
                Text411.Text = CDbl(Text411.Text) + Rs1.Fields("Q").Value
                Text441.Text = "PAIRS"
            End If                              '雙數

            If Rs1.Fields("UNIT").Value = "CARD" Or Rs1.Fields("UNIT").Value = "CARDS" Or Rs1.Fields("UNIT").Value = "CAD" Or Rs1.Fields("UNIT").Value = "CADS" _
            Or Rs1.Fields("UNIT").Value = "CRD" Or Rs1.Fields("UNIT").Value = "CRDS" Or Rs1.Fields("UNIT").Value = "CRD." Then
                Text412.Text = CDbl(Text412.Text) + Rs1.Fields("Q").Value
                Text442.Text = "CARDS"
            End If                                      '張數
            If Rs1.Fields("UNIT").Value = "FEET" Or Rs1.Fields("UNIT").Value = "FOOT" Or Rs1.Fields("UNIT").Value = "FET" Or Rs1.Fields("UNIT").Value = "FETS" _
            Or Rs1.Fields("UNIT").Value = "FT" Or Rs1.Fields("UNIT").Value = "FTS" Or Rs1.Fields("UNIT").Value = "FT." Or Rs1.Fields("UNIT").Value = "FTS." _
            Or Rs1.Fields("UNIT").Value = "FOT" Or Rs1.Fields("UNIT").Value = "FOTS" Then
                Text413.Text = CDbl(Text413.Text) + Rs1.Fields("Q").Value
                Text443.Text = "FEET"
            End If                                      '呎數

            ' Only these five spellings count as pounds; a unit such as LB matches no list and is
            ' dropped.
            If Rs1.Fields("UNIT").Value = "POUND" Or Rs1.Fields("UNIT").Value = "PNDS" Or Rs1.Fields("UNIT").Value = "LBR" Or Rs1.Fields("UNIT").Value = "LBRS" _
            Or Rs1.Fields("UNIT").Value = "LBS" Then
                Text414.Text = CDbl(Text414.Text) + Rs1.Fields("Q").Value
                Text444.Text = "POUND"
            End If                                      '磅
            ' Trim removes padding, so a value such as "BOT " still counts here, unlike in the
            ' untrimmed tests.
            If Trim(Rs1.Fields("UNIT").Value) = "BOT" Or Trim(Rs1.Fields("UNIT").Value) = "BOT." Then
                Text415.Text = CDbl(Text415.Text) + Rs1.Fields("Q").Value
                Text445.Text = "BOT"
            End If                                      '瓶數
            If Rs1.Fields("UNIT").Value = "NOS" Or Rs1.Fields("UNIT").Value = "NOS." Then
                Text416.Text = CDbl(Text416.Text) + Rs1.Fields("Q").Value
                Text446.Text = "NOS"
            End If
            ' The canonical name written for this family is "DRU", not "DRUM".
            If Trim(Rs1.Fields("UNIT").Value) = "DRUM" Or Trim(Rs1.Fields("UNIT").Value) = "DRU" Or Trim(Rs1.Fields("UNIT").Value) = "DRUS" Or Trim(Rs1.Fields("UNIT").Value) = "DRUMS" Then
                Text417.Text = CDbl(Text417.Text) + Rs1.Fields("Q").Value
                Text447.Text = "DRU"
            End If                                    '桶數
            ' Advancing the cursor on every pass lets the loop reach EOF, where it stops and
            ' leaves the cursor.
            Rs1.MoveNext()
        Loop
    End Sub
End Class
