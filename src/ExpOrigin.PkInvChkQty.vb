' Totals the quantities, weights, measurements and package counts of the records in the shared
' recordset Rs1 for the ExpOrigin form. PkInvChkQty walks Rs1 once and skips rows whose OTR1 is
' "*". For every other row it adds the net weight, gross weight, measurement and package span into
' the form-level totals TTNW, TTGW, TTMEA and TTPKG, which it zeroes first. Each row's Q is also
' added to one of the text boxes Text40 to Text417, chosen by its UNIT code, and the paired box
' Text430 to Text447 gets that group's canonical unit name. The quantity boxes are not cleared
' here, so a caller must reset them to numeric text before calling.
Imports PELNEREX.ProSinMdl
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProSinMdl02
Imports PELNEREX.ProSinMdl03
Imports PELNEREX.Comm
Partial Public Class ExpOrigin
    Inherits Form

    Public Sub PkInvChkQty()
        ' Only these four totals start at zero. The per-unit quantity boxes keep their earlier
        ' contents and are added onto, so two calls without clearing them double those figures.
        TTNW = 0
        TTGW = 0
        TTMEA = 0
        TTPKG = 0

        ' Reading always starts from the first record, so wherever earlier code left the cursor
        ' does not matter; after the loop the cursor sits at EOF.
        Rs1.MoveFirst()
        Do While Not Rs1.EOF = True
            ' The caption is rewritten with the same fixed string for each record as a progress
            ' display and carries no record data.
            Text = " ***********************************  系統開啟檔案 [1] ************"
            ' Rows flagged "*" add nothing to any total. Both branches call MoveNext, so the loop
            ' advances on every pass.
            If Not Rs1.Fields("OTR1").Value = "*" Then
                If Not Rs1.Fields("Q").Value = 0 Then
                    ' TEMPQ is shared state, and after the loop it holds the Q of the last row
                    ' that was counted.
                    TEMPQ = Rs1.Fields("Q").Value
                Else
                    TEMPQ = 0
                End If

                ' The zero tests on TNW, TGW and TMEA only skip adding zero, so the totals come
                ' out the same as plain addition.
                If Not Rs1.Fields("TNW").Value = 0 Then
                    TTNW = TTNW + Rs1.Fields("TNW").Value
                End If

                If Not Rs1.Fields("TGW").Value = 0 Then
                    TTGW = TTGW + Rs1.Fields("TGW").Value

                End If

                If Not Rs1.Fields("TMEA").Value = 0 Then
                    TTMEA = TTMEA + Rs1.Fields("TMEA").Value

                End If

                ' PK1 and PK2 are taken as an inclusive range of package numbers: PK1 = 5 and PK2
                ' = 12 adds 12 - 5 + 1 = 8. With only PK1 set, the row counts as one package. With
                ' PK1 zero, nothing is added even if PK2 is set.
                If Not Rs1.Fields("PK2").Value = 0 And Not Rs1.Fields("PK1").Value = 0 Then
                    TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                Else
                    If Not Rs1.Fields("PK1").Value = 0 Then
                        TTPKG = TTPKG + 1
                    End If
                End If


                ' UNIT is compared for equality against fixed spellings, so an unlisted spelling
                ' falls through every group and adds only to the weight, measure and package
                ' totals. No spelling appears in two groups, so a row adds its Q to at most one
                ' box.
                If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or Rs1.Fields("UNIT").Value = "PCE" _
                    Or Rs1.Fields("UNIT").Value = "PIEZA" Or Rs1.Fields("UNIT").Value = "PZA" Then
                    ' CDbl parses the box's current text and the sum is written back as text. The
                    ' box must hold something CDbl accepts, or a conversion error ends the loop
                    ' midway with the totals partly added.
                    Text40.Text = CDbl(Text40.Text) + Rs1.Fields("Q").Value
                    ' The label is set only when some row matches, so a group with no rows leaves
                    ' its label unchanged.
                    Text430.Text = "PCS"
                End If

                If Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or _
                    Rs1.Fields("UNIT").Value = "JGO" Or Rs1.Fields("UNIT").Value = "JUEGO" Or _
                    Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGOS" Or _
                    Rs1.Fields("UNIT").Value = "JGOS." Then
                    Text41.Text = CDbl(Text41.Text) + Rs1.Fields("Q").Value
                    Text431.Text = "SETS"
                End If

                If Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then
                    Text42.Text = CDbl(Text42.Text) + Rs1.Fields("Q").Value
                    Text432.Text = "KITS"
                End If

                If Rs1.Fields("UNIT").Value = "UNITS" Or Rs1.Fields("UNIT").Value = "UNIT" Or _
                    Rs1.Fields("UNIT").Value = "UNT" Or Rs1.Fields("UNIT").Value = "UNTS" Or _
                    Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNID" Or _
                    Rs1.Fields("UNIT").Value = "UNIDS" Or Rs1.Fields("UNIT").Value = "UNDS" Or _
                    Rs1.Fields("UNIT").Value = "UND" Then
                    Text43.Text = CDbl(Text43.Text) + Rs1.Fields("Q").Value
                    Text433.Text = "UNITS"
                End If

                If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or _
                   Rs1.Fields("UNIT").Value = "ROL" Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROLS." Then
                    Text44.Text = CDbl(Text44.Text) + Rs1.Fields("Q").Value
                    Text434.Text = "ROLLS"
                End If

                If Rs1.Fields("UNIT").Value = "METER" Or Rs1.Fields("UNIT").Value = "METRS" Or _
                    Rs1.Fields("UNIT").Value = "METR" Or Rs1.Fields("UNIT").Value = "MTRS" Or _
                    Rs1.Fields("UNIT").Value = "MTR" Or Rs1.Fields("UNIT").Value = "MTR." Or _
                    Rs1.Fields("UNIT").Value = "MTRS." Then
                    Text45.Text = CDbl(Text45.Text) + Rs1.Fields("Q").Value
                    Text435.Text = "METER"
                End If

                If Rs1.Fields("UNIT").Value = "KGS" Or Rs1.Fields("UNIT").Value = "KG" Or _
                     Rs1.Fields("UNIT").Value = "KGM" Then
                    Text46.Text = CDbl(Text46.Text) + Rs1.Fields("Q").Value
                    Text436.Text = "KGS"
                End If

                If Rs1.Fields("UNIT").Value = "GROSS" Or Rs1.Fields("UNIT").Value = "GR" Or _
                    Rs1.Fields("UNIT").Value = "GRS" Or Rs1.Fields("UNIT").Value = "GRO" Or _
                    Rs1.Fields("UNIT").Value = "GROS" Or Rs1.Fields("UNIT").Value = "GRO." Or _
                    Rs1.Fields("UNIT").Value = "GROS." Then
                    Text47.Text = CDbl(Text47.Text) + Rs1.Fields("Q").Value
                    Text437.Text = "GROSS"
                End If

                ' Quantities are summed in the unit as given and not converted: a row of 2 DOZEN
                ' adds 2 to Text48, not 24.
                If Rs1.Fields("UNIT").Value = "DOZEN" Or Rs1.Fields("UNIT").Value = "DOZ" Or _
                    Rs1.Fields("UNIT").Value = "DZN" Or Rs1.Fields("UNIT").Value = "DZNS" Or _
                    Rs1.Fields("UNIT").Value = "DOZS" Or Rs1.Fields("UNIT").Value = "DOZN" Or _
                    Rs1.Fields("UNIT").Value = "DOZNS" Then
                    Text48.Text = CDbl(Text48.Text) + Rs1.Fields("Q").Value
                    Text438.Text = "DOZEN"
                End If

                If Rs1.Fields("UNIT").Value = "BOX" Or Rs1.Fields("UNIT").Value = "BOXS" Or _
                    Rs1.Fields("UNIT").Value = "BOXES" Then
                    Text49.Text = CDbl(Text49.Text) + Rs1.Fields("Q").Value
                    Text439.Text = "BOXES"
                End If

                If Rs1.Fields("UNIT").Value = "BAG" Or Rs1.Fields("UNIT").Value = "BAGS" Then
                    Text410.Text = CDbl(Text410.Text) + Rs1.Fields("Q").Value
                    Text440.Text = "BAGS"
                End If

                If Rs1.Fields("UNIT").Value = "PAIR" Or Rs1.Fields("UNIT").Value = "PAIRS" Or _
                    Rs1.Fields("UNIT").Value = "PR" Or Rs1.Fields("UNIT").Value = "PRS" Or _
                    Rs1.Fields("UNIT").Value = "PAR" Or Rs1.Fields("UNIT").Value = "PARS" Or _
                    Rs1.Fields("UNIT").Value = "NPRS" Or Rs1.Fields("UNIT").Value = "NPR" Then
                    Text411.Text = CDbl(Text411.Text) + Rs1.Fields("Q").Value
                    Text441.Text = "PAIRS"
                End If

                If Rs1.Fields("UNIT").Value = "CARD" Or Rs1.Fields("UNIT").Value = "CARDS" Or _
                    Rs1.Fields("UNIT").Value = "CAD" Or Rs1.Fields("UNIT").Value = "CADS" Or _
                     Rs1.Fields("UNIT").Value = "CRD" Or Rs1.Fields("UNIT").Value = "CRDS" Or _
                     Rs1.Fields("UNIT").Value = "CRD." Then
                    Text412.Text = CDbl(Text412.Text) + Rs1.Fields("Q").Value
                    Text442.Text = "CARDS"
                End If

                If Rs1.Fields("UNIT").Value = "FEET" Or Rs1.Fields("UNIT").Value = "FOOT" Or _
                     Rs1.Fields("UNIT").Value = "FET" Or Rs1.Fields("UNIT").Value = "FETS" Or _
                     Rs1.Fields("UNIT").Value = "FT" Or Rs1.Fields("UNIT").Value = "FTS" Or _
                     Rs1.Fields("UNIT").Value = "FT." Or Rs1.Fields("UNIT").Value = "FTS." Or _
                    Rs1.Fields("UNIT").Value = "FOT" Or Rs1.Fields("UNIT").Value = "FOTS" Then
                    Text413.Text = CDbl(Text413.Text) + Rs1.Fields("Q").Value
                    Text443.Text = "FEET"
                End If

                ' This groups quantities stated in pounds and is kept apart from the TNW and TGW
                ' weight totals above.
                If Rs1.Fields("UNIT").Value = "POUND" Or Rs1.Fields("UNIT").Value = "PNDS" Or _
                   Rs1.Fields("UNIT").Value = "LBR" Or Rs1.Fields("UNIT").Value = "LBRS" Or Rs1.Fields("UNIT").Value = "LBS" Then
                    Text414.Text = CDbl(Text414.Text) + Rs1.Fields("Q").Value
                    Text444.Text = "POUND"
                End If


                If Rs1.Fields("UNIT").Value = "CAN" Or Rs1.Fields("UNIT").Value = "CANS" Then
                    Text415.Text = CDbl(Text415.Text) + Rs1.Fields("Q").Value
                    Text445.Text = "CANS"
                End If


                If Rs1.Fields("UNIT").Value = "NOS" Or Rs1.Fields("UNIT").Value = "NOS." Then
                    Text416.Text = CDbl(Text416.Text) + Rs1.Fields("Q").Value
                    Text446.Text = "NOS"
                End If

                ' Only the ROLLO spellings are totaled here. Other roll codes are totaled in
                ' Text44 by the ROLLS block above.
                If Rs1.Fields("UNIT").Value = "ROLLO" Or Rs1.Fields("UNIT").Value = "ROLLOS" Then
                    Text417.Text = CDbl(Text417.Text) + Rs1.Fields("Q").Value
                    Text447.Text = "ROLLO"
                End If
                ' This advance covers counted rows; the Else branch below covers skipped rows.
                Rs1.MoveNext()
            Else
                Rs1.MoveNext()

            End If
        Loop
    End Sub
End Class
