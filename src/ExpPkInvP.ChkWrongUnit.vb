' Validates the unit of measure on the current Rs3 record against fixed lists of accepted
' spellings (pieces, sets, kits, units, rolls, meters, kilograms, gross, dozens, boxes, bags,
' pairs, cards, feet, pounds, bottles, numbers, drums). The trimmed UNIT field is compared with
' one list per unit family, and any match clears the form-level WrongUnitMrk flag. When nothing
' matches, the user gets a message naming the P/I number from ExpTableStru.PINO and the record
' position PiRec. Rs3 must already be positioned on the row to check, and WrongUnitMrk keeps its
' final "Y" or "N" value after the call.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Trim strips only leading and trailing spaces, so inner spacing and punctuation must match a
    ''' listed spelling exactly. For example, "MTR." is accepted by the meter list, but "PCS."
    ''' appears in no list and stays marked wrong.
    ''' </summary>
    Public Sub ChkWrongUnit()
        ' The flag starts at "Y" and is only ever set to "N" by a match. Because of that, the
        ' order of the blocks below does not change the outcome, and a value that appears in more
        ' than one list still ends as "N".
        WrongUnitMrk = "Y"
        ' Worked case: a stored value of " PCS " trims to "PCS", matches this list, and sets the
        ' flag to "N". Every later block then leaves it untouched because none of them resets it.
        If Trim(Rs3.Fields("UNIT").Value) = "PC" Or Trim(Rs3.Fields("UNIT").Value) = "PCS" Or _
        Trim(Rs3.Fields("UNIT").Value) = "PCE" Or Trim(Rs3.Fields("UNIT").Value) = "PIEZA" Or _
        Trim(Rs3.Fields("UNIT").Value) = "PZA" Or Trim(Rs3.Fields("UNIT").Value) = "PZAS" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "SETS" Or Trim(Rs3.Fields("UNIT").Value) = "SET" Or _
        Trim(Rs3.Fields("UNIT").Value) = "JGO" Or Trim(Rs3.Fields("UNIT").Value) = "JUEGO" Or _
        Trim(Rs3.Fields("UNIT").Value) = "JGO." Or Trim(Rs3.Fields("UNIT").Value) = "JGOS" Or _
          Trim(Rs3.Fields("UNIT").Value) = "JGOS." Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "KIT" Or Trim(Rs3.Fields("UNIT").Value) = "KITS" Then
            WrongUnitMrk = "N"
        End If
        ' The UDS spelling is tested in the Else branch below, so it is only checked when this
        ' larger list fails. The result is the same as a separate If, since a match in either
        ' place sets "N".
        If Trim(Rs3.Fields("UNIT").Value) = "UNITS" Or Trim(Rs3.Fields("UNIT").Value) = "UNIT" Or _
        Trim(Rs3.Fields("UNIT").Value) = "UNT" Or _
         Trim(Rs3.Fields("UNIT").Value) = "UNTS" Or Trim(Rs3.Fields("UNIT").Value) = "UNTS" Or _
         Trim(Rs3.Fields("UNIT").Value) = "UNID" Or Trim(Rs3.Fields("UNIT").Value) = "UNIDS" Or _
         Trim(Rs3.Fields("UNIT").Value) = "UNDS" Or Trim(Rs3.Fields("UNIT").Value) = "UND" Or _
             Trim(Rs3.Fields("UNIT").Value) = "UNI" Or _
            Trim(Rs3.Fields("UNIT").Value) = "UND" Or Trim(Rs3.Fields("UNIT").Value) = "UNIS" Then
            WrongUnitMrk = "N"
        Else
            If Trim(Rs3.Fields("UNIT").Value) = "UDS" Then ''UDS
                WrongUnitMrk = "N"
            End If
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "ROLL" Or Trim(Rs3.Fields("UNIT").Value) = "ROLLS" Or _
            Trim(Rs3.Fields("UNIT").Value) = "ROL" Or Trim(Rs3.Fields("UNIT").Value) = "ROLS" Or _
            Trim(Rs3.Fields("UNIT").Value) = "ROLS." Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "METER" Or Trim(Rs3.Fields("UNIT").Value) = "METRS" Or _
            Trim(Rs3.Fields("UNIT").Value) = "METR" Or Trim(Rs3.Fields("UNIT").Value) = "MTRS" Or _
   Trim(Rs3.Fields("UNIT").Value) = "MTR" Or Trim(Rs3.Fields("UNIT").Value) = "MTR." Or _
            Trim(Rs3.Fields("UNIT").Value) = "MTRS." Then
            WrongUnitMrk = "N"
        End If
        ' Weight units are accepted alongside count units, so a record measured in KG or LBS
        ' passes the same check as one in pieces.
        If Trim(Rs3.Fields("UNIT").Value) = "KGS" Or Trim(Rs3.Fields("UNIT").Value) = "KG" Or _
            Trim(Rs3.Fields("UNIT").Value) = "KGM" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "GROSS" Or Trim(Rs3.Fields("UNIT").Value) = "GR" Or _
            Trim(Rs3.Fields("UNIT").Value) = "GRS" Or Trim(Rs3.Fields("UNIT").Value) = "GRO" Or _
            Trim(Rs3.Fields("UNIT").Value) = "GROS" Or Trim(Rs3.Fields("UNIT").Value) = "GRO." Or _
            Trim(Rs3.Fields("UNIT").Value) = "GROS." Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "DOZEN" Or Trim(Rs3.Fields("UNIT").Value) = "DOZ" Or _
            Trim(Rs3.Fields("UNIT").Value) = "DZN" Or Trim(Rs3.Fields("UNIT").Value) = "DZNS" Or _
                        Trim(Rs3.Fields("UNIT").Value) = "DOZS" Or Trim(Rs3.Fields("UNIT").Value) = "DOZN" Or _
                        Trim(Rs3.Fields("UNIT").Value) = "DOZNS" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "BOX" Or Trim(Rs3.Fields("UNIT").Value) = "BOXS" Or _
            Trim(Rs3.Fields("UNIT").Value) = "BOXES" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "BAG" Or Trim(Rs3.Fields("UNIT").Value) = "BAGS" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "PAIR" Or Trim(Rs3.Fields("UNIT").Value) = "PAIRS" Or _
            Trim(Rs3.Fields("UNIT").Value) = "PR" Or Trim(Rs3.Fields("UNIT").Value) = "PRS" Or _
                        Trim(Rs3.Fields("UNIT").Value) = "PAR" Or Trim(Rs3.Fields("UNIT").Value) = "PARS" Or _
                        Trim(Rs3.Fields("UNIT").Value) = "NPRS" Or Trim(Rs3.Fields("UNIT").Value) = "NPR" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "CARD" Or Trim(Rs3.Fields("UNIT").Value) = "CARDS" Or _
            Trim(Rs3.Fields("UNIT").Value) = "CAD" Or Trim(Rs3.Fields("UNIT").Value) = "CADS" Or _
                    Trim(Rs3.Fields("UNIT").Value) = "CRD" Or Trim(Rs3.Fields("UNIT").Value) = "CRDS" Or _
                    Trim(Rs3.Fields("UNIT").Value) = "CRD." Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "FEET" Or Trim(Rs3.Fields("UNIT").Value) = "FOOT" Or _
            Trim(Rs3.Fields("UNIT").Value) = "FET" Or Trim(Rs3.Fields("UNIT").Value) = "FETS" Or _
                    Trim(Rs3.Fields("UNIT").Value) = "FT" Or Trim(Rs3.Fields("UNIT").Value) = "FTS" Or _
                    Trim(Rs3.Fields("UNIT").Value) = "FT." Or Trim(Rs3.Fields("UNIT").Value) = "FTS." Or _
                    Trim(Rs3.Fields("UNIT").Value) = "FOT" Or Trim(Rs3.Fields("UNIT").Value) = "FOTS" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "POUND" Or Trim(Rs3.Fields("UNIT").Value) = "PNDS" Or _
            Trim(Rs3.Fields("UNIT").Value) = "LBR" Or Trim(Rs3.Fields("UNIT").Value) = "LBRS" Or _
                    Trim(Rs3.Fields("UNIT").Value) = "LBS" Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "BOT" Or Trim(Rs3.Fields("UNIT").Value) = "BOT." Then
            WrongUnitMrk = "N"
        End If
        If Trim(Rs3.Fields("UNIT").Value) = "NOS" Or Trim(Rs3.Fields("UNIT").Value) = "NOS." Then
            WrongUnitMrk = "N"
        End If
        ' This is the last list. If the unit has matched none of the blocks by this point, the
        ' flag is still "Y".
        If Trim(Rs3.Fields("UNIT").Value) = "DRU" Or Trim(Rs3.Fields("UNIT").Value) = "DRUMS" Or _
                      Trim(Rs3.Fields("UNIT").Value) = "DRUS" Or Trim(Rs3.Fields("UNIT").Value) = "DRUM" Then
            WrongUnitMrk = "N"
        End If
        ' This message is the only visible effect of an unmatched unit. The method does not stop
        ' or change the record. The text says that the record at position PiRec of this P/I has a
        ' wrong unit, that it should be noted down, and that quantities will not be calculated
        ' until it is corrected. For example, a unit of "CTNS" matches no list and triggers this
        ' message.
        If WrongUnitMrk = "Y" Then
            MsgBox(" P/I " & ExpTableStru.PINO & " 第 " & PiRec & " 筆資料單位錯誤 !! 請記下來 ! 必須要更正才會計算數量 !! ")
        End If
    End Sub
End Class
