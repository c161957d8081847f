Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the UNIT column of Rs3's current row against fixed lists of accepted spellings and
    ''' leaves the verdict in the shared WrongUnitMrk field, "N" for accepted and "Y" for not. The
    ''' caller must position Rs3 on the row first, and ExpTableStru.PINO and PiRec should describe
    ''' that same row because they only feed the warning text.
    ''' </summary>
    Public Sub ChkWrongUnit()
        ' Start by assuming the unit is wrong. The checks below only ever set "N", so each group
        ' is independent and their order doesn't change the result.
        WrongUnitMrk = "Y"
        ' Matching uses the value with surrounding spaces trimmed and nothing else, so " PCS "
        ' passes while a spelling that appears in no list, such as "PIECES", does not.
        If Trim(Rs3!UNIT.Value) = "PC" Or Trim(Rs3!UNIT.Value) = "PCS" Or Trim(Rs3!UNIT.Value) = "PCE" Or Trim(Rs3!UNIT.Value) = "PIEZA" Or Trim(Rs3!UNIT.Value) = "PZA" Or Trim(Rs3!UNIT.Value) = "PZAS" Then
            WrongUnitMrk = "N"
        End If
        ' Each further If adds one more family of accepted spellings, including plural forms and
        ' forms with a trailing dot.
        If Trim(Rs3!UNIT.Value) = "SETS" Or Trim(Rs3!UNIT.Value) = "SET" Or Trim(Rs3!UNIT.Value) = "JGO" Or Trim(Rs3!UNIT) = "JUEGO" Or Trim(Rs3!UNIT.Value) = "JGO." Or Trim(Rs3!UNIT.Value) = "JGOS" Or Trim(Rs3!UNIT.Value) = "JGOS." Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT.Value) = "KIT" Or Trim(Rs3!UNIT.Value) = "KITS" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "UNITS" Or Trim(Rs3!UNIT) = "UNIT" Or Trim(Rs3!UNIT) = "UNT" Or Trim(Rs3!UNIT) = "UNTS" Or Trim(Rs3!UNIT) = "UNTS" Or Trim(Rs3!UNIT) = "UNID" Or Trim(Rs3!UNIT) = "UNIDS" Or Trim(Rs3!UNIT) = "UNDS" Or Trim(Rs3!UNIT) = "UND" Or Trim(Rs3!UNIT) = "UNI" Or Trim(Rs3!UNIT) = "UND" Or Trim(Rs3!UNIT) = "UNIS" Then
            WrongUnitMrk = "N"
        ElseIf Trim(Rs3!UNIT) = "UDS" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "ROLL" Or Trim(Rs3!UNIT) = "ROLLS" Or Trim(Rs3!UNIT) = "ROL" Or Trim(Rs3!UNIT) = "ROLS" Or Trim(Rs3!UNIT) = "ROLS." Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "METER" Or Trim(Rs3!UNIT) = "METRS" Or Trim(Rs3!UNIT) = "METR" Or Trim(Rs3!UNIT) = "MTRS" Or Trim(Rs3!UNIT) = "MTR" Or Trim(Rs3!UNIT) = "MTR." Or Trim(Rs3!UNIT) = "MTRS." Then
            WrongUnitMrk = "N"
        End If
        ' Weight units are accepted here in the same way as count units. Nothing in this method
        ' converts one unit to another.
        If Trim(Rs3!UNIT) = "KGS" Or Trim(Rs3!UNIT) = "KG" Or Trim(Rs3!UNIT) = "KGM" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "GROSS" Or Trim(Rs3!UNIT) = "GR" Or Trim(Rs3!UNIT) = "GRS" Or Trim(Rs3!UNIT) = "GRO" Or Trim(Rs3!UNIT) = "GROS" Or Trim(Rs3!UNIT) = "GRO." Or Trim(Rs3!UNIT) = "GROS." Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "DOZEN" Or Trim(Rs3!UNIT) = "DOZ" Or Trim(Rs3!UNIT) = "DZN" Or Trim(Rs3!UNIT) = "DZNS" Or Trim(Rs3!UNIT) = "DOZS" Or Trim(Rs3!UNIT) = "DOZN" Or Trim(Rs3!UNIT) = "DOZNS" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "BOX" Or Trim(Rs3!UNIT) = "BOXS" Or Trim(Rs3!UNIT) = "BOXES" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "BAG" Or Trim(Rs3!UNIT) = "BAGS" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "PAIR" Or Trim(Rs3!UNIT) = "PAIRS" Or Trim(Rs3!UNIT) = "PR" Or Trim(Rs3!UNIT) = "PRS" Or Trim(Rs3!UNIT) = "PAR" Or Trim(Rs3!UNIT) = "PARS" Or Trim(Rs3!UNIT) = "NPRS" Or Trim(Rs3!UNIT) = "NPR" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "CARD" Or Trim(Rs3!UNIT) = "CARDS" Or Trim(Rs3!UNIT) = "CAD" Or Trim(Rs3!UNIT) = "CADS" Or Trim(Rs3!UNIT) = "CRD" Or Trim(Rs3!UNIT) = "CRDS" Or Trim(Rs3!UNIT) = "CRD." Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "FEET" Or Trim(Rs3!UNIT) = "FOOT" Or Trim(Rs3!UNIT) = "FET" Or Trim(Rs3!UNIT) = "FETS" Or Trim(Rs3!UNIT) = "FT" Or Trim(Rs3!UNIT) = "FTS" Or Trim(Rs3!UNIT) = "FT." Or Trim(Rs3!UNIT) = "FTS." Or Trim(Rs3!UNIT) = "FOT" Or Trim(Rs3!UNIT) = "FOTS" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "POUND" Or Trim(Rs3!UNIT) = "PNDS" Or Trim(Rs3!UNIT) = "LBR" Or Trim(Rs3!UNIT) = "LBRS" Or Trim(Rs3!UNIT) = "LBS" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "BOT" Or Trim(Rs3!UNIT) = "BOT." Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "NOS" Or Trim(Rs3!UNIT) = "NOS." Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3!UNIT) = "DRUM" Or Trim(Rs3!UNIT) = "DRU" Or Trim(Rs3!UNIT) = "DRUMS" Or Trim(Rs3!UNIT) = "DRUS" Then
            WrongUnitMrk = "N"
        End If
        ' For example, "KGS" matches the weight group and sets "N", so no message appears, while
        ' "KILO" matches nothing and keeps "Y".
        If WrongUnitMrk = "Y" Then
            ' The modal warning names the P/I number and the record position, and says the unit
            ' must be corrected before the quantity is calculated. It does not change the flag, so
            ' the caller still sees "Y".
            MsgBox(" P/I " & ExpTableStru.PINO & " 第 " & PiRec & " 筆資料單位錯誤 !! 請記下來 ! 必須要更正才會計算數量 !! ")
        End If
    End Sub
End Class
