' Totals an export packing list held in the ADO recordset Rs1. PkInvChkQty walks every row and
' skips rows flagged "*" in OTR1. For the rest it adds net weight, gross weight and measurement
' into the class-level totals TTNW, TTGW and TTMEA, counts packages into TTPKG, and sums the row's
' quantity into one of eighteen text boxes chosen by its unit spelling. The quantity boxes Text40
' to Text417 pair by position with the label boxes Text430 to Text447: box Text4n receives the sum
' and Text43n the normalized unit name. Rs1 must already be open and filled before the call.
Imports ADODB
Partial Public Class ExpPkInvPrt
    Inherits Form

    ''' <summary>
    ''' Rebuilds every total from zero on each call, so running it twice over the same rows gives
    ''' the same result rather than doubling it.
    ''' </summary>
    Sub PkInvChkQty()
        Dim I%
        For I = 0 To 17 '---modify 20090909
            Me.Controls("Text4" & I).Text = "0"
        Next
        TTNW = 0 : TTGW = 0 : TTMEA = 0 : TTPKG = 0
        ' Starts from the first record wherever the cursor was left. ADO raises an error on
        ' MoveFirst over an empty recordset, so Rs1 needs at least one row.
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' Sets the form caption on every row as a status message; the text is the same for
            ' each row.
            Me.Text = " ***********************************  系統開啟檔案 [1] ************"
            '---2009/10/05 將規則加入包裝單 單位相同者,若为内容,則取PK1 H10, H21, H23
            If Rs1.Fields("OTR1").Value <> "*" Then
                ' TEMPQ gets the row quantity when either Q or PK1 is non-zero, else 0. The unit
                ' totals below add Q directly and do not read TEMPQ.
                If Rs1.Fields("Q").Value <> 0 Or Rs1.Fields("PK1").Value <> 0 Then 'PK1: 只有計算內容數量部分 2015/10/07
                    TEMPQ = Rs1.Fields("Q").Value
                Else
                    TEMPQ = 0
                End If

                ' Each row's weights and measurement accumulate into the class-level totals; the
                ' zero tests only skip adding nothing.
                If Rs1.Fields("TNW").Value <> 0 Then TTNW += Rs1.Fields("TNW").Value
                If Rs1.Fields("TGW").Value <> 0 Then TTGW += Rs1.Fields("TGW").Value
                If Rs1.Fields("TMEA").Value <> 0 Then TTMEA += Rs1.Fields("TMEA").Value
                ' A row with both PK1 and PK2 set covers the inclusive package range PK1..PK2: PK1
                ' = 3, PK2 = 7 adds 7 - 3 + 1 = 5.
                If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                    TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                Else
                    ' With PK2 zero, a non-zero PK1 counts as one package (PK1 = 4 adds 1). A row
                    ' with PK1 zero adds no package.
                    If Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG += 1
                    End If
                End If
                ' Units are matched by exact spelling, and each list maps its spellings to one box
                ' pair, here Text40/Text430 as "PCS". A unit found in none of the lists still adds
                ' weight and packages but no quantity.
                If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or Rs1.Fields("UNIT").Value = "PCE" Or Rs1.Fields("UNIT").Value = "PIEZA" Or Rs1.Fields("UNIT").Value = "PZA" Or Rs1.Fields("UNIT").Value = "PZAS" Then
                    ' The box text holds the running sum: CDbl reads it, Q is added, and the
                    ' number is written back as text. Two PC rows of 5 and 3 therefore leave "8".
                    Text40.Text = CDbl(Text40.Text) + Rs1.Fields("Q").Value
                    Text430.Text = "PCS"
                End If
                If Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or Rs1.Fields("UNIT").Value = "JGO" Or Rs1.Fields("UNIT").Value = "JUEGO" Or Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGOS" Or Rs1.Fields("UNIT").Value = "JGOS." Then
                    Text41.Text = CDbl(Text41.Text) + Rs1.Fields("Q").Value
                    Text431.Text = "SETS"
                End If
                If Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then
                    Text42.Text = CDbl(Text42.Text) + Rs1.Fields("Q").Value
                    Text432.Text = "KITS"
                End If
                ' Several spellings appear twice in this list; the repeats change nothing.
                If Rs1.Fields("UNIT").Value = "UNITS" Or Rs1.Fields("UNIT").Value = "UNIT" Or Rs1.Fields("UNIT").Value = "UNT" Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNID" Or Rs1.Fields("UNIT").Value = "UNIDS" Or Rs1.Fields("UNIT").Value = "UNDS" Or Rs1.Fields("UNIT").Value = "UND" Or Rs1.Fields("UNIT").Value = "UNI" Or Rs1.Fields("UNIT").Value = "UND" Or Rs1.Fields("UNIT").Value = "UNIS" Or Rs1.Fields("UNIT").Value = "UDS" Then
                    Text43.Text = CDbl(Text43.Text) + Rs1.Fields("Q").Value
                    Text433.Text = "UNITS"
                End If
                If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or Rs1.Fields("UNIT").Value = "ROL" Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROLS." Then
                    Text44.Text = CDbl(Text44.Text) + Rs1.Fields("Q").Value
                    Text434.Text = "ROLLS"
                End If
                If Rs1.Fields("UNIT").Value = "METER" Or Rs1.Fields("UNIT").Value = "METRS" Or Rs1.Fields("UNIT").Value = "METR" Or Rs1.Fields("UNIT").Value = "MTRS" Or Rs1.Fields("UNIT").Value = "MTR" Or Rs1.Fields("UNIT").Value = "MTR." Or Rs1.Fields("UNIT").Value = "MTRS." Then
                    Text45.Text = CDbl(Text45.Text) + Rs1.Fields("Q").Value
                    Text435.Text = "METER"
                End If
                If Rs1.Fields("UNIT").Value = "KGS" Or Rs1.Fields("UNIT").Value = "KG" Or Rs1.Fields("UNIT").Value = "KGM" Then
                    Text46.Text = CDbl(Text46.Text) + Rs1.Fields("Q").Value
                    Text436.Text = "KGS"
                End If
                If Rs1.Fields("UNIT").Value = "GROSS" Or Rs1.Fields("UNIT").Value = "GR" Or Rs1.Fields("UNIT").Value = "GRS" Or Rs1.Fields("UNIT").Value = "GRO" Or Rs1.Fields("UNIT").Value = "GROS" Or Rs1.Fields("UNIT").Value = "GRO." Or Rs1.Fields("UNIT").Value = "GROS." Then
                    Text47.Text = CDbl(Text47.Text) + Rs1.Fields("Q").Value
                    Text437.Text = "GROSS"
                End If
                If Rs1.Fields("UNIT").Value = "DOZEN" Or Rs1.Fields("UNIT").Value = "DOZ" Or Rs1.Fields("UNIT").Value = "DZN" Or Rs1.Fields("UNIT").Value = "DZNS" Or Rs1.Fields("UNIT").Value = "DOZS" Or Rs1.Fields("UNIT").Value = "DOZN" Or Rs1.Fields("UNIT").Value = "DOZNS" Then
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
                If Rs1.Fields("UNIT").Value = "PAIR" Or Rs1.Fields("UNIT").Value = "PAIRS" Or Rs1.Fields("UNIT").Value = "PR" Or Rs1.Fields("UNIT").Value = "PRS" Or Rs1.Fields("UNIT").Value = "PAR" Or Rs1.Fields("UNIT").Value = "PARS" Or Rs1.Fields("UNIT").Value = "NPRS" Or Rs1.Fields("UNIT").Value = "NPR" Then
                    Text411.Text = CDbl(Text411.Text) + Rs1.Fields("Q").Value
                    Text441.Text = "PAIRS"
                End If
                If Rs1.Fields("UNIT").Value = "CARD" Or Rs1.Fields("UNIT").Value = "CARDS" Or Rs1.Fields("UNIT").Value = "CAD" Or Rs1.Fields("UNIT").Value = "CADS" Or Rs1.Fields("UNIT").Value = "CRD" Or Rs1.Fields("UNIT").Value = "CRDS" Or Rs1.Fields("UNIT").Value = "CRD." Then
                    Text412.Text = CDbl(Text412.Text) + Rs1.Fields("Q").Value
                    Text442.Text = "CARDS"
                End If
                If Rs1.Fields("UNIT").Value = "FEET" Or Rs1.Fields("UNIT").Value = "FOOT" Or Rs1.Fields("UNIT").Value = "FET" Or Rs1.Fields("UNIT").Value = "FETS" Or Rs1.Fields("UNIT").Value = "FT" Or Rs1.Fields("UNIT").Value = "FTS" Or Rs1.Fields("UNIT").Value = "FT." Or Rs1.Fields("UNIT").Value = "FTS." Or Rs1.Fields("UNIT").Value = "FOT" Or Rs1.Fields("UNIT").Value = "FOTS" Then
                    Text413.Text = CDbl(Text413.Text) + Rs1.Fields("Q").Value
                    Text443.Text = "FEET"
                End If
                If Rs1.Fields("UNIT").Value = "POUND" Or Rs1.Fields("UNIT").Value = "PNDS" Or Rs1.Fields("UNIT").Value = "LBR" Or Rs1.Fields("UNIT").Value = "LBRS" Or Rs1.Fields("UNIT").Value = "LBS" Then
                    Text414.Text = CDbl(Text414.Text) + Rs1.Fields("Q").Value
                    Text444.Text = "POUND"
                End If
                ' Only the BOT and DRUM tests trim the unit first. "BOT " with a trailing space
                ' matches here, while "PCS " matches no list above.
                If Trim(Rs1.Fields("UNIT").Value) = "BOT" Or Trim(Rs1.Fields("UNIT").Value) = "BOT." Then
                    Text415.Text = CDbl(Text415.Text) + Rs1.Fields("Q").Value
                    Text445.Text = "BOT"
                End If
                If Rs1.Fields("UNIT").Value = "NOS" Or Rs1.Fields("UNIT").Value = "NOS." Then
                    Text416.Text = CDbl(Text416.Text) + Rs1.Fields("Q").Value
                    Text446.Text = "NOS"
                End If
                ' The label written here is "DRU", unlike the full names the other groups write.
                If Trim(Rs1.Fields("UNIT").Value) = "DRUM" Or Trim(Rs1.Fields("UNIT").Value) = "DRU" Or Trim(Rs1.Fields("UNIT").Value) = "DRUS" Or Trim(Rs1.Fields("UNIT").Value) = "DRUMS" Then
                    Text417.Text = CDbl(Text417.Text) + Rs1.Fields("Q").Value
                    Text447.Text = "DRU"
                End If
                ' Advances to the next row; without it the loop would read the same record
                ' forever.
                Rs1.MoveNext()
            Else
                Rs1.MoveNext()
            End If
        Loop
    End Sub
End Class
