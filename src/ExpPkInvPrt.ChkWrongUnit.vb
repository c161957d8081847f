' Checks whether the current row's trimmed UNIT value matches one of a fixed list of accepted unit
' spellings, such as pieces, sets, kits, meters, kilograms, dozens, pairs, feet, pounds and drums.
' The answer goes into the shared WrongUnitMrk flag: "N" for a match and "Y" otherwise. An
' unmatched unit also raises a message box naming the P/I number and the record counter. Rs3 must
' already be on the row to check, and ExpTableStru.PINO and PiRec must hold the values the message
' should show.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The method returns nothing. Its only results are the WrongUnitMrk value it leaves behind
    ''' and, when no spelling matches, the message box.
    ''' </summary>
    Public Sub ChkWrongUnit()

        ' The flag starts as "Y", and each later block can only set it to "N". So the result is
        ' "N" exactly when at least one block matches, and the order of the blocks makes no
        ' difference.
        WrongUnitMrk = "Y"

        ' Trim removes only leading and trailing spaces, and the comparison is exact after that.
        ' For example, " PCS " becomes "PCS" and matches here, while "P CS" matches no block and
        ' leaves the flag at "Y".
        If Trim(Rs3.Fields("UNIT").Value) = "PC" Or Trim(Rs3.Fields("UNIT").Value) = "PCS" Or Trim(Rs3.Fields("UNIT").Value) = "PCE" Or Trim(Rs3.Fields("UNIT").Value) = "PIEZA" Or Trim(Rs3.Fields("UNIT").Value) = "PZA" Or Trim(Rs3.Fields("UNIT").Value) = "PZAS" Then
            WrongUnitMrk = "N"
        End If

        ' Each block re-reads and re-trims the field. Every block that matches writes the same
        ' "N", so a value listed in more than one block gives the same result as one listed once.
        If Trim(Rs3.Fields("UNIT").Value) = "SETS" Or Trim(Rs3.Fields("UNIT").Value) = "SET" Or Trim(Rs3.Fields("UNIT").Value) = "JGO" Or Trim(Rs3.Fields("UNIT").Value) = "JUEGO" Or Trim(Rs3.Fields("UNIT").Value) = "JGO." Or Trim(Rs3.Fields("UNIT").Value) = "JGOS" Or Trim(Rs3.Fields("UNIT").Value) = "JGOS." Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "KIT" Or Trim(Rs3.Fields("UNIT").Value) = "KITS" Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "UNITS" Or Trim(Rs3.Fields("UNIT").Value) = "UNIT" Or Trim(Rs3.Fields("UNIT").Value) = "UNT" Or Trim(Rs3.Fields("UNIT").Value) = "UNTS" Or Trim(Rs3.Fields("UNIT").Value) = "UNTS" Or Trim(Rs3.Fields("UNIT").Value) = "UNID" Or Trim(Rs3.Fields("UNIT").Value) = "UNIDS" Or Trim(Rs3.Fields("UNIT").Value) = "UNDS" Or Trim(Rs3.Fields("UNIT").Value) = "UND" Or Trim(Rs3.Fields("UNIT").Value) = "UNI" Or Trim(Rs3.Fields("UNIT").Value) = "UND" Or Trim(Rs3.Fields("UNIT").Value) = "UNIS" Then
            WrongUnitMrk = "N"
        Else
            ' "UDS" sits in the Else branch, so it is checked only when the list above fails. It
            ' sets the same "N" as the list does.
            If Trim(Rs3.Fields("UNIT").Value) = "UDS" Then
                WrongUnitMrk = "N"
            End If
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "ROLL" Or Trim(Rs3.Fields("UNIT").Value) = "ROLLS" Or Trim(Rs3.Fields("UNIT").Value) = "ROL" Or Trim(Rs3.Fields("UNIT").Value) = "ROLS" Or Trim(Rs3.Fields("UNIT").Value) = "ROLS." Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "METER" Or Trim(Rs3.Fields("UNIT").Value) = "METRS" Or Trim(Rs3.Fields("UNIT").Value) = "METR" Or Trim(Rs3.Fields("UNIT").Value) = "MTRS" Or Trim(Rs3.Fields("UNIT").Value) = "MTR" Or Trim(Rs3.Fields("UNIT").Value) = "MTR." Or Trim(Rs3.Fields("UNIT").Value) = "MTRS." Then
            WrongUnitMrk = "N"
        End If

        ' Here a bare "KG" and the "KGM" form are both accepted alongside "KGS", which makes three
        ' weight spellings in this block.
        If Trim(Rs3.Fields("UNIT").Value) = "KGS" Or Trim(Rs3.Fields("UNIT").Value) = "KG" Or Trim(Rs3.Fields("UNIT").Value) = "KGM" Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "GROSS" Or Trim(Rs3.Fields("UNIT").Value) = "GR" Or Trim(Rs3.Fields("UNIT").Value) = "GRS" Or Trim(Rs3.Fields("UNIT").Value) = "GRO" Or Trim(Rs3.Fields("UNIT").Value) = "GROS" Or Trim(Rs3.Fields("UNIT").Value) = "GRO." Or Trim(Rs3.Fields("UNIT").Value) = "GROS." Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "DOZEN" Or Trim(Rs3.Fields("UNIT").Value) = "DOZ" Or Trim(Rs3.Fields("UNIT").Value) = "DZN" Or Trim(Rs3.Fields("UNIT").Value) = "DZNS" Or Trim(Rs3.Fields("UNIT").Value) = "DOZS" Or Trim(Rs3.Fields("UNIT").Value) = "DOZN" Or Trim(Rs3.Fields("UNIT").Value) = "DOZNS" Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "BOX" Or Trim(Rs3.Fields("UNIT").Value) = "BOXS" Or Trim(Rs3.Fields("UNIT").Value) = "BOXES" Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "BAG" Or Trim(Rs3.Fields("UNIT").Value) = "BAGS" Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "PAIR" Or Trim(Rs3.Fields("UNIT").Value) = "PAIRS" Or Trim(Rs3.Fields("UNIT").Value) = "PR" Or Trim(Rs3.Fields("UNIT").Value) = "PRS" Or Trim(Rs3.Fields("UNIT").Value) = "PAR" Or Trim(Rs3.Fields("UNIT").Value) = "PARS" Or Trim(Rs3.Fields("UNIT").Value) = "NPRS" Or Trim(Rs3.Fields("UNIT").Value) = "NPR" Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "CARD" Or Trim(Rs3.Fields("UNIT").Value) = "CARDS" Or Trim(Rs3.Fields("UNIT").Value) = "CAD" Or Trim(Rs3.Fields("UNIT").Value) = "CADS" Or Trim(Rs3.Fields("UNIT").Value) = "CRD" Or Trim(Rs3.Fields("UNIT").Value) = "CRDS" Or Trim(Rs3.Fields("UNIT").Value) = "CRD." Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "FEET" Or Trim(Rs3.Fields("UNIT").Value) = "FOOT" Or Trim(Rs3.Fields("UNIT").Value) = "FET" Or Trim(Rs3.Fields("UNIT").Value) = "FETS" Or Trim(Rs3.Fields("UNIT").Value) = "FT" Or Trim(Rs3.Fields("UNIT").Value) = "FTS" Or Trim(Rs3.Fields("UNIT").Value) = "FT." Or Trim(Rs3.Fields("UNIT").Value) = "FTS." Or Trim(Rs3.Fields("UNIT").Value) = "FOT" Or Trim(Rs3.Fields("UNIT").Value) = "FOTS" Then
            WrongUnitMrk = "N"
        End If

        ' Only the spellings written here count as pounds. Any other pound spelling falls through
        ' to "Y" unless a later block matches it.
        If Trim(Rs3.Fields("UNIT").Value) = "POUND" Or Trim(Rs3.Fields("UNIT").Value) = "PNDS" Or Trim(Rs3.Fields("UNIT").Value) = "LBR" Or Trim(Rs3.Fields("UNIT").Value) = "LBRS" Or Trim(Rs3.Fields("UNIT").Value) = "LBS" Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "BOT" Or Trim(Rs3.Fields("UNIT").Value) = "BOT." Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "NOS" Or Trim(Rs3.Fields("UNIT").Value) = "NOS." Then
            WrongUnitMrk = "N"
        End If

        If Trim(Rs3.Fields("UNIT").Value) = "DRUM" Or Trim(Rs3.Fields("UNIT").Value) = "DRU" Or Trim(Rs3.Fields("UNIT").Value) = "DRUMS" Or Trim(Rs3.Fields("UNIT").Value) = "DRUS" Then
            WrongUnitMrk = "N"
        End If

        ' The flag is still "Y" only if none of the blocks above matched the trimmed value.
        If WrongUnitMrk = "Y" Then
            ' The message reports that record PiRec of P/I ExpTableStru.PINO has a wrong unit. It
            ' asks the user to note the record down and says the unit must be corrected before the
            ' quantity is calculated. The method itself goes on once the box is closed and changes
            ' nothing besides WrongUnitMrk.
            MsgBox(" P/I " & ExpTableStru.PINO & " 第 " & PiRec & " 筆資料單位錯誤 !! 請記下來 ! 必須要更正才會計算數量 !! ")
        End If

    End Sub

End Class
