' Totals a shipment's detail rows from the recordset Rs1 into the form's net weight, gross weight,
' volume and carton fields (TTNW, TTGW, TTMEA, TTPKG). It also adds each row's quantity into one
' of eighteen per-unit text boxes, Text40 to Text417, picked by the row's UNIT code, and writes a
' fixed unit name into the paired box Text430 to Text447. Rs1 must be open before the call. The
' four totals are reset on each call, but the per-unit boxes add to whatever they already hold.
' The cursor is left at EOF when the sub returns.
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.CallType
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Windows.Forms.Clipboard
Imports System.Drawing.Printing

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 計算出貨明細的總重量、材積、箱數及各單位數量
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PkInvChkQty()

        ' Only the four weight, volume and carton totals are reset here. The per-unit fields
        ' Text40 to Text417 keep their current text and have quantities added to it, so each must
        ' already hold a number, or CDbl fails.
        TTNW = 0    'Total NET WEIGHT    重量
        TTGW = 0    '總毛重
        TTMEA = 0   '材積
        TTPKG = 0   '箱數
        ' Start from the first row so the totals cover the whole recordset, wherever the cursor
        ' was left. On an empty recordset MoveFirst is skipped, since ADO raises an error on it.
        If Not (Rs1.BOF And Rs1.EOF) Then Rs1.MoveFirst() '從ADO表的第一筆開始取資料
        ' Each branch of the loop body calls MoveNext exactly once, so every row is visited once.
        ' Dropping either call would make the loop spin on the same row forever.
        Do While Rs1.EOF() <> True
            ' The form caption is rewritten with the same fixed text on every row, so it stays the
            ' same throughout the walk.
            Text = " ***********************************  系統開啟檔案 [1] ************"
            ' Rows marked "*" in OTR1 add nothing to any total, including the carton count.
            If Rs1.Fields("OTR1").Value = "*" Then
                '這是訂單備註
                Rs1.MoveNext()
            Else
                ' TEMPQ gets Q, or 0 when Q is 0. It is not read again in this sub, so after the
                ' loop it holds the Q of the last row that was not a remark.
                If Rs1.Fields("Q").Value <> 0 Then
                    TEMPQ = Rs1.Fields("Q").Value
                Else
                    TEMPQ = 0
                End If

                ' Zero weight or volume values are skipped by these guards. Adding them would
                ' leave the sums unchanged anyway.
                If Rs1.Fields("TNW").Value <> 0 Then TTNW = TTNW + Rs1.Fields("TNW").Value
                If Rs1.Fields("TGW").Value <> 0 Then TTGW = TTGW + Rs1.Fields("TGW").Value
                If Rs1.Fields("TMEA").Value <> 0 Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                ' PK1 and PK2 are treated as the first and last carton numbers of an inclusive
                ' range. For example, PK1 = 5 and PK2 = 12 gives 12 - 5 + 1 = 8 cartons. VB's And
                ' evaluates both fields even when the first test fails.
                If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                    TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                Else
                    ' With only PK1 set, the row counts as one carton. With PK1 at 0, no cartons
                    ' are counted, even when PK2 is set.
                    If Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + 1
                    End If
                End If
                ' Unit codes must match one of the listed spellings exactly. A row whose UNIT is
                ' in no list still counts toward the weight, volume and carton totals, but adds to
                ' no per-unit box. No spelling appears in two different blocks, so a row adds to
                ' at most one box.
                If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" _
                    Or Rs1.Fields("UNIT").Value = "PCE" Or Rs1.Fields("UNIT").Value = "PIEZA" _
                    Or Rs1.Fields("UNIT").Value = "PZA" Then
                    ' The box's text is parsed to Double, Q is added, and the sum is written back
                    ' as text. For example, "10" plus a Q of 5 becomes "15". The label box is set
                    ' only when a matching row exists, so an unmatched unit keeps its label's
                    ' earlier text.
                    Text40.Text = CDbl(Text40.Text) + Rs1.Fields("Q").Value
                    Text430.Text = "PCS"
                End If
                ' The SETS group gathers English and Spanish set codes, such as JGO and JUEGO,
                ' with and without a trailing period.
                If Rs1.Fields("UNIT").Value = "SETS" Or _
                    Rs1.Fields("UNIT").Value = "SET" Or _
                    Rs1.Fields("UNIT").Value = "JGO" Or _
                    Rs1.Fields("UNIT").Value = "JUEGO" Or _
                    Rs1.Fields("UNIT").Value = "JGO." Or _
                    Rs1.Fields("UNIT").Value = "JGOS" Or _
                    Rs1.Fields("UNIT").Value = "JGOS." Then
                    Text41.Text = CDbl(Text41.Text) + Rs1.Fields("Q").Value
                    Text431.Text = "SETS"
                End If
                If Rs1.Fields("UNIT").Value = "KIT" Or _
                    Rs1.Fields("UNIT").Value = "KITS" Then
                    Text42.Text = CDbl(Text42.Text) + Rs1.Fields("Q").Value
                    Text432.Text = "KITS"
                End If
                ' UNTS appears twice in this list. The repeat changes nothing, because the Or
                ' chain is true if any one test matches.
                If Rs1.Fields("UNIT").Value = "UNITS" Or _
                    Rs1.Fields("UNIT").Value = "UNIT" Or _
                    Rs1.Fields("UNIT").Value = "UNT" Or _
                    Rs1.Fields("UNIT").Value = "UNTS" Or _
                    Rs1.Fields("UNIT").Value = "UNTS" Or _
                    Rs1.Fields("UNIT").Value = "UNID" Or _
                    Rs1.Fields("UNIT").Value = "UNIDS" Or _
                    Rs1.Fields("UNIT").Value = "UNDS" Or _
                    Rs1.Fields("UNIT").Value = "UND" Then
                    Text43.Text = CDbl(Text43.Text) + Rs1.Fields("Q").Value
                    Text433.Text = "UNITS"
                End If
                ' ROLLO and ROLLOS are not in this list, so those rows go only to Text417 further
                ' down.
                If Rs1.Fields("UNIT").Value = "ROLL" Or _
                    Rs1.Fields("UNIT").Value = "ROLLS" Or _
                    Rs1.Fields("UNIT").Value = "ROL" Or _
                    Rs1.Fields("UNIT").Value = "ROLS" Or _
                    Rs1.Fields("UNIT").Value = "ROLS." Then
                    Text44.Text = CDbl(Text44.Text) + Rs1.Fields("Q").Value
                    Text434.Text = "ROLLS"
                End If
                ' Quantities are added as they stand, with no unit conversion. METER rows and FEET
                ' rows stay in separate boxes.
                If Rs1.Fields("UNIT").Value = "METER" Or _
                    Rs1.Fields("UNIT").Value = "METRS" Or _
                    Rs1.Fields("UNIT").Value = "METR" Or _
                    Rs1.Fields("UNIT").Value = "MTRS" Or _
                    Rs1.Fields("UNIT").Value = "MTR" Or _
                    Rs1.Fields("UNIT").Value = "MTR." Or _
                    Rs1.Fields("UNIT").Value = "MTRS." Then
                    Text45.Text = CDbl(Text45.Text) + Rs1.Fields("Q").Value
                    Text435.Text = "METER"
                End If
                ' KGS sums the Q of rows whose unit is kilograms. This is separate from TTNW and
                ' TTGW, which come from the TNW and TGW fields.
                If Rs1.Fields("UNIT").Value = "KGS" Or _
                    Rs1.Fields("UNIT").Value = "KG" Or _
                    Rs1.Fields("UNIT").Value = "KGM" Then
                    Text46.Text = CDbl(Text46.Text) + Rs1.Fields("Q").Value
                    Text436.Text = "KGS"
                End If
                ' GR and GRS are counted as GROSS here. No other block uses these codes.
                If Rs1.Fields("UNIT").Value = "GROSS" Or _
                    Rs1.Fields("UNIT").Value = "GR" Or _
                    Rs1.Fields("UNIT").Value = "GRS" Or _
                    Rs1.Fields("UNIT").Value = "GRO" Or _
                    Rs1.Fields("UNIT").Value = "GROS" Or _
                    Rs1.Fields("UNIT").Value = "GRO." Or _
                    Rs1.Fields("UNIT").Value = "GROS." Then
                    Text47.Text = CDbl(Text47.Text) + Rs1.Fields("Q").Value
                    Text437.Text = "GROSS"
                End If
                ' Each DOZEN row adds its Q in dozens. The count is not turned into pieces.
                If Rs1.Fields("UNIT").Value = "DOZEN" Or _
                    Rs1.Fields("UNIT").Value = "DOZ" Or _
                    Rs1.Fields("UNIT").Value = "DZN" Or _
                    Rs1.Fields("UNIT").Value = "DZNS" Or _
                    Rs1.Fields("UNIT").Value = "DOZS" Or _
                    Rs1.Fields("UNIT").Value = "DOZN" Or _
                    Rs1.Fields("UNIT").Value = "DOZNS" Then
                    Text48.Text = CDbl(Text48.Text) + Rs1.Fields("Q").Value
                    Text438.Text = "DOZEN"
                End If
                If Rs1.Fields("UNIT").Value = "BOX" Or _
                    Rs1.Fields("UNIT").Value = "BOXS" Or _
                    Rs1.Fields("UNIT").Value = "BOXES" Then
                    Text49.Text = CDbl(Text49.Text) + Rs1.Fields("Q").Value
                    Text439.Text = "BOXES"
                End If
                If Rs1.Fields("UNIT").Value = "BAG" Or _
                    Rs1.Fields("UNIT").Value = "BAGS" Then
                    Text410.Text = CDbl(Text410.Text) + Rs1.Fields("Q").Value
                    Text440.Text = "BAGS"
                End If
                ' NPR and NPRS are included with the pair spellings, so they total into Text411.
                If Rs1.Fields("UNIT").Value = "PAIR" Or _
                    Rs1.Fields("UNIT").Value = "PAIRS" Or _
                    Rs1.Fields("UNIT").Value = "PR" Or _
                    Rs1.Fields("UNIT").Value = "PRS" Or _
                    Rs1.Fields("UNIT").Value = "PAR" Or _
                    Rs1.Fields("UNIT").Value = "PARS" Or _
                    Rs1.Fields("UNIT").Value = "NPRS" Or _
                    Rs1.Fields("UNIT").Value = "NPR" Then
                    Text411.Text = CDbl(Text411.Text) + Rs1.Fields("Q").Value
                    Text441.Text = "PAIRS"
                End If
                If Rs1.Fields("UNIT").Value = "CARD" Or _
                    Rs1.Fields("UNIT").Value = "CARDS" Or _
                    Rs1.Fields("UNIT").Value = "CAD" Or _
                    Rs1.Fields("UNIT").Value = "CADS" Or _
                    Rs1.Fields("UNIT").Value = "CRD" Or _
                    Rs1.Fields("UNIT").Value = "CRDS" Or _
                    Rs1.Fields("UNIT").Value = "CRD." Then
                    Text412.Text = CDbl(Text412.Text) + Rs1.Fields("Q").Value
                    Text442.Text = "CARDS"
                End If
                ' This list has ten spellings, including FOT and FOTS. Any spelling outside the
                ' list is not counted in the FEET box.
                If Rs1.Fields("UNIT").Value = "FEET" Or _
                    Rs1.Fields("UNIT").Value = "FOOT" Or _
                    Rs1.Fields("UNIT").Value = "FET" Or _
                    Rs1.Fields("UNIT").Value = "FETS" Or _
                    Rs1.Fields("UNIT").Value = "FT" Or _
                    Rs1.Fields("UNIT").Value = "FTS" Or _
                    Rs1.Fields("UNIT").Value = "FT." Or _
                    Rs1.Fields("UNIT").Value = "FTS." Or _
                    Rs1.Fields("UNIT").Value = "FOT" Or _
                    Rs1.Fields("UNIT").Value = "FOTS" Then
                    Text413.Text = CDbl(Text413.Text) + Rs1.Fields("Q").Value
                    Text443.Text = "FEET"
                End If
                ' The POUND list has no bare LB or POUNDS, so rows with those codes reach no
                ' per-unit box.
                If Rs1.Fields("UNIT").Value = "POUND" Or _
                    Rs1.Fields("UNIT").Value = "PNDS" Or _
                    Rs1.Fields("UNIT").Value = "LBR" Or _
                    Rs1.Fields("UNIT").Value = "LBRS" Or _
                    Rs1.Fields("UNIT").Value = "LBS" Then
                    Text414.Text = CDbl(Text414.Text) + Rs1.Fields("Q").Value
                    Text444.Text = "POUND"
                End If
                If Rs1.Fields("UNIT").Value = "CAN" Or _
                    Rs1.Fields("UNIT").Value = "CANS" Then
                    Text415.Text = CDbl(Text415.Text) + Rs1.Fields("Q").Value
                    Text445.Text = "CANS"
                End If
                If Rs1.Fields("UNIT").Value = "NOS" Or _
                    Rs1.Fields("UNIT").Value = "NOS." Then
                    Text416.Text = CDbl(Text416.Text) + Rs1.Fields("Q").Value
                    Text446.Text = "NOS"
                End If
                ' Only the ROLLO spellings are totaled here. Other roll codes are totaled in
                ' Text44 by the ROLLS block above.
                If Rs1.Fields("UNIT").Value = "ROLLO" Or _
                    Rs1.Fields("UNIT").Value = "ROLLOS" Then
                    Text417.Text = CDbl(Text417.Text) + Rs1.Fields("Q").Value
                    Text447.Text = "ROLLO"
                End If
                ' Moving past the last row sets EOF, which ends the loop and leaves Rs1 at EOF for
                ' the caller.
                Rs1.MoveNext()
            End If
        Loop
    End Sub

End Class
