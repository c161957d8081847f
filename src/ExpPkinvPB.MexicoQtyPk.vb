' Totals the Q field of every row in the shared recordset ProSinMdl01.Rs1 into one quantity box
' per unit group on this form. MexicoQtyPk zeroes the quantity boxes Text40 through Text417,
' rewinds the recordset, then walks it to EOF, matching each row's UNIT text against fixed alias
' lists. A matching row adds its Q to that group's quantity box and writes the group's fixed unit
' name into a paired box in the Text430 to Text447 range. The recordset is module state, so it
' must be open before the call, and its cursor is left at EOF afterwards.
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text boxes serve as the running totals, parsed with CDbl and rewritten as text on each
    ''' row. Because they are zeroed first, a second call over the same rows gives the same figures
    ''' instead of doubling them.
    ''' </summary>
    Sub MexicoQtyPk()
        ' Names are built by string concatenation, so 0 to 17 gives Text40 through Text417
        ' (Text410 is the box named "Text4" & 10). Each name must exist in Me.Controls, or the
        ' lookup yields Nothing and setting Text fails. Only the quantity boxes are zeroed; the
        ' unit-name boxes keep their old text until a matching row sets them.
        For MexicoQtypL = 0 To 17
            Me.Controls("Text4" & MexicoQtypL).Text = "0"
        Next
        ' Rewinds first, since the recordset may already have been read to the end. ADO raises an
        ' error on MoveFirst when the recordset has no rows, so the rewind is skipped then.
        If Not (ProSinMdl01.Rs1.BOF AndAlso ProSinMdl01.Rs1.EOF) Then
            Call ProSinMdl01.Rs1.MoveFirst()
        End If
        Do While ProSinMdl01.Rs1.EOF <> True
            ' The caption is set to the same text on every pass, so it simply shows while the loop
            ' runs.
            Me.Text = " ***********************************  重整墨西哥數量 ************"
            '-------------------------------------------計算Q值=====================
            If ProSinMdl01.Rs1.Fields("UNIT").Value = "PC" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PCS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PCE" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PIEZA" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PZA" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PZAS" Then
                ' Worked example: Text40 starts at "0", a PCS row with Q 5 makes it "5", and a
                ' later PZA row with Q 3 makes it "8". The earlier reset to "0" is what lets CDbl
                ' parse the box on the first addition.
                Text40.Text = CStr(CStr(CDbl(Text40.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text430.Text = "PZAS"
            End If
            ' Sets, kits and the Spanish juego spellings all fold into one total, labelled JGOS.
            If ProSinMdl01.Rs1.Fields("UNIT").Value = "SETS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "SET" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "JGO" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "JUEGO" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "JGO." Or ProSinMdl01.Rs1.Fields("UNIT").Value = "JGOS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "JGOS." Or ProSinMdl01.Rs1.Fields("UNIT").Value = "KIT" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "KITS" Then
                Text41.Text = CStr(CStr(CDbl(Text41.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text431.Text = "JGOS"
            End If
            ' Unit, unid and uds spellings share one total. That total goes into Text43 with its
            ' label in Text433, matching the same last-digit pairing as the other groups.
            If ProSinMdl01.Rs1.Fields("UNIT").Value = "UNITS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UNIT" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UNT" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UNTS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UNTS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UNID" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UNIDS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UNDS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UND" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UNI" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UND" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UNIS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "UDS" Then
                Text43.Text = CStr(CStr(CDbl(Text43.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text433.Text = "UNITS"
            End If

            If ProSinMdl01.Rs1.Fields("UNIT").Value = "ROLL" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "ROLLS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "ROL" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "ROLS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "ROLS." Or ProSinMdl01.Rs1.Fields("UNIT").Value = "ROLLO" Then
                Text44.Text = CStr(CStr(CDbl(Text44.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text434.Text = "ROLLO"
            End If

            If ProSinMdl01.Rs1.Fields("UNIT").Value = "METER" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "METRS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "METR" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "MTRS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "MTR" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "MTR." Or ProSinMdl01.Rs1.Fields("UNIT").Value = "MTRS." Then
                Text45.Text = CStr(CStr(CDbl(Text45.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text435.Text = "METER"
            End If

            ' KG, KGS and KGM rows add into Text46, so weights in any of these spellings become
            ' one kilogram figure.
            If ProSinMdl01.Rs1.Fields("UNIT").Value = "KGS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "KG" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "KGM" Then
                Text46.Text = CStr(CStr(CDbl(Text46.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text436.Text = "KGS"
            End If

            ' GR counts toward the GROSS box here. A row whose unit is GR adds to Text47 and is
            ' labelled GROSS.
            If ProSinMdl01.Rs1.Fields("UNIT").Value = "GROSS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "GR" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "GRS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "GRO" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "GROS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "GRO." Or ProSinMdl01.Rs1.Fields("UNIT").Value = "GROS." Then
                Text47.Text = CStr(CStr(CDbl(Text47.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text437.Text = "GROSS"
            End If

            If ProSinMdl01.Rs1.Fields("UNIT").Value = "DOZEN" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "DOZ" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "DZN" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "DZNS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "DOZS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "DOZN" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "DOZNS" Then
                Text48.Text = CStr(CStr(CDbl(Text48.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text438.Text = "DOZEN"
            End If

            If ProSinMdl01.Rs1.Fields("UNIT").Value = "BOX" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "BOXS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "BOXES" Then
                Text49.Text = CStr(CStr(CDbl(Text49.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text439.Text = "BOXES"
            End If

            ' Only the exact values BAG and BAGS are accepted, so a variant such as BAG. matches
            ' no group and is left out of every total.
            If ProSinMdl01.Rs1.Fields("UNIT").Value = "BAG" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "BAGS" Then
                Text410.Text = CStr(CStr(CDbl(Text410.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text440.Text = "BAGS"
            End If

            If ProSinMdl01.Rs1.Fields("UNIT").Value = "PAIR" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PAIRS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PR" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PRS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PAR" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PARS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "NPRS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "NPR" Then
                Text411.Text = CStr(CStr(CDbl(Text411.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text441.Text = "PAIRS"
            End If

            If ProSinMdl01.Rs1.Fields("UNIT").Value = "CARD" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "CARDS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "CAD" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "CADS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "CRD" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "CRDS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "CRD." Then
                Text412.Text = CStr(CStr(CDbl(Text412.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text442.Text = "CARDS"
            End If

            If ProSinMdl01.Rs1.Fields("UNIT").Value = "FEET" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "FOOT" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "FET" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "FETS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "FT" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "FTS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "FT." Or ProSinMdl01.Rs1.Fields("UNIT").Value = "FTS." Or ProSinMdl01.Rs1.Fields("UNIT").Value = "FOT" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "FOTS" Then
                Text413.Text = CStr(CStr(CDbl(Text413.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text443.Text = "FEET"
            End If

            If ProSinMdl01.Rs1.Fields("UNIT").Value = "POUND" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PNDS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "LBR" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "LBRS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "LBS" Then
                Text414.Text = CStr(CStr(CDbl(Text414.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text444.Text = "POUND"
            End If

            ' Only this group and the drum group apply Trim before comparing, so a padded value
            ' such as " BOT " still counts here.
            If Trim(ProSinMdl01.Rs1.Fields("UNIT").Value) = "BOT" Or Trim(ProSinMdl01.Rs1.Fields("UNIT").Value) = "BOT." Then
                Text415.Text = CStr(CStr(CDbl(Text415.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text445.Text = "BOT"
            End If

            If ProSinMdl01.Rs1.Fields("UNIT").Value = "NOS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "NOS." Then
                Text416.Text = CStr(CStr(CDbl(Text416.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text446.Text = "NOS"
            End If
            ' The label written is DRU, not DRUM, whichever of the four spellings matched.
            If Trim(ProSinMdl01.Rs1.Fields("UNIT").Value) = "DRUM" Or Trim(ProSinMdl01.Rs1.Fields("UNIT").Value) = "DRU" Or Trim(ProSinMdl01.Rs1.Fields("UNIT").Value) = "DRUS" Or Trim(ProSinMdl01.Rs1.Fields("UNIT").Value) = "DRUMS" Then
                Text417.Text = CStr(CStr(CDbl(Text417.Text) + ProSinMdl01.Rs1.Fields("Q").Value))
                Text447.Text = "DRU"
            End If
            ' The move comes after all group checks, so every group sees the same row. When the
            ' loop ends the cursor sits at EOF, and any later reader of Rs1 must rewind as this
            ' routine does.
            ProSinMdl01.Rs1.MoveNext()
        Loop

    End Sub


End Class
