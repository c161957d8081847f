' Maps the current Rs1 row's unit onto a small set of Spanish unit codes and builds one mixed
' packing row of FLD values, with weights and measurement formatted as text. Both routines read
' Rs1's current row, so the caller must position the recordset first. ExcelPkMix does nothing
' unless MTIT is "M1". It fills the fields and sets the FldNw/FldGw flags before calling
' ExcelPkFldKindA.
Imports ADODB
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a type, so it is an Object; ExcelPkMix writes it into FLD19 after three
    ''' spaces.
    ''' </summary>
    Dim SubCtn

    Public Sub PkMexicoUnit()
        ' Matches are exact string compares, so a value with padding such as "PCS " falls through
        ' to the Else branch.
        If _
            Rs1.Fields("UNIT").Value = "PC" Or _
            Rs1.Fields("UNIT").Value = "PCS" Or _
            Rs1.Fields("UNIT").Value = "PCE" Or _
            Rs1.Fields("UNIT").Value = "PIEZA" Or _
            Rs1.Fields("UNIT").Value = "PZA" Or _
            Rs1.Fields("UNIT").Value = "PZAS" _
        Then
            FLD12 = "PZAS"
        ElseIf _
            Rs1.Fields("UNIT").Value = "SETS" Or _
            Rs1.Fields("UNIT").Value = "SET" Or _
            Rs1.Fields("UNIT").Value = "JGO" Or _
            Rs1.Fields("UNIT").Value = "JUEGO" Or _
            Rs1.Fields("UNIT").Value = "JGO." Or _
            Rs1.Fields("UNIT").Value = "JGOS" Or _
            Rs1.Fields("UNIT").Value = "JGOS." Or _
            Rs1.Fields("UNIT").Value = "KIT" Or _
            Rs1.Fields("UNIT").Value = "KITS" _
        Then
            FLD12 = "JGOS"
        ElseIf _
            Rs1.Fields("UNIT").Value = "ROLL" Or _
            Rs1.Fields("UNIT").Value = "ROLLS" Or _
            Rs1.Fields("UNIT").Value = "ROL" Or _
            Rs1.Fields("UNIT").Value = "ROLS" Or _
            Rs1.Fields("UNIT").Value = "ROLS." _
        Then
            FLD12 = "ROLLO"
        Else
            ' Any unit not listed is passed through unchanged.
            FLD12 = Rs1.Fields("UNIT").Value
        End If
    End Sub

    Public Sub ExcelPkMix()
        If MTIT = "M1" Then
            FLD1 = ""
            FLD2 = ""
            FLD3 = ""
            FLD4 = ""
            FLD5 = ""
            FLD6 = ""
            FLD7 = ""
            FLD8 = ""
            FLD9 = ""
            FLD10 = ""
            FLD11 = Rs1.Fields("Q").Value
            FLD12 = ""
            FLD13 = ""
            ' A TNW of 12345.678 gives "12345.7" and the OVER flag, while 123.456 gives "123.46"
            ' and NO.
            If Rs1.Fields("TNW").Value > 9999 Then
                FLD14 = Format(Rs1.Fields("TNW").Value, "####0.0")
                FldNw = "OVER"
            Else
                FLD14 = Format(Rs1.Fields("TNW").Value, "###0.00")
                FldNw = "NO"
            End If
            FLD15 = ""
            If Rs1.Fields("TGW").Value > 9999 Then
                FLD16 = Format(Rs1.Fields("TGW").Value, "####0.0")
                FldGw = "OVER"
            Else
                FLD16 = Format(Rs1.Fields("TGW").Value, "###0.00")
                FldGw = "NO"
            End If
            ' When OptKind2 is checked, the measurement is left blank.
            If OptKind2.Checked = True Then
                FLD17 = ""
                FLD18 = ""
            Else
                FLD17 = ""
                ' With FRTCAC "2", a TMEA of 1.23456 gives "1.2346"; otherwise it gives "1.23".
                If FRTCAC = "2" Then
                    FLD18 = Format(Rs1.Fields("TMEA").Value, "##0.0000")
                Else
                    FLD18 = Format(Rs1.Fields("TMEA").Value, "####0.00")
                End If
            End If
            FLD19 = "   " & SubCtn
            ' Called only after FLD1 through FLD19 and both flags are set.
            ExcelPkFldKindA()
        End If
    End Sub

End Class
