' Turns the current row of Rs1 into a set of field slots and passes them on for export.
' PkMexicoUnit maps the UNIT value onto a normalized unit in FLD12. ExcelPkMix fills FLD1 through
' FLD19 from quantity, weights and measurement, sets the FldNw and FldGw flags, and then calls
' ExcelPkFldKindA. Rs1 must be positioned on a row before either routine runs.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    Dim SubCtn As Object
    Dim FLD1 As Object
    Dim FLD2 As Object
    Dim FLD3 As Object
    Dim FLD4 As Object
    Dim FLD5 As Object
    Dim FLD6 As Object
    Dim FLD7 As Object
    Dim FLD8 As Object
    Dim FLD9 As Object
    Dim FLD10 As Object
    Dim FLD11 As Object
    Dim FLD12 As Object
    Dim FLD13 As Object
    Dim FLD14 As Object
    Dim FLD15 As Object
    Dim FLD16 As Object
    Dim FLD17 As Object
    Dim FLD18 As Object
    Dim FLD19 As Object

  
    Public Sub PkMexicoUnit()
        ' Several unit spellings become one: "PCE" becomes "PZAS", "KITS" becomes "JGOS", and
        ' "ROLS." becomes "ROLLO".
        If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or Rs1.Fields("UNIT").Value = "PCE" Or Rs1.Fields("UNIT").Value = "PIEZA" Or Rs1.Fields("UNIT").Value = "PZA" Or Rs1.Fields("UNIT").Value = "PZAS" Then
            FLD12 = "PZAS"
        ElseIf Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or Rs1.Fields("UNIT").Value = "JGO" Or Rs1.Fields("UNIT").Value = "JUEGO" Or Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGOS" Or Rs1.Fields("UNIT").Value = "JGOS." Or Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then
            FLD12 = "JGOS"
        ElseIf Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or Rs1.Fields("UNIT").Value = "ROL" Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROLS." Then
            FLD12 = "ROLLO"
        Else
            ' Any unit that is not listed is copied through unchanged.
            FLD12 = Rs1.Fields("UNIT").Value
        End If

    End Sub

    Public Sub ExcelPkMix()
        ' Nothing is filled or exported unless MTIT is "M1".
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

            ' Weights above 9999 keep one decimal, and FldNw records "OVER". For example,
            ' 12345.678 becomes "12345.7", while 512.3 becomes "512.30".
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

            ' The measurement slot stays blank when OptKind2 is checked. Otherwise, FRTCAC "2"
            ' gives TMEA four decimals, and any other value gives two.
            If OptKind2.Checked = True Then
                FLD17 = ""
                FLD18 = ""
            Else
                FLD17 = ""
                If FRTCAC = "2" Then
                    FLD18 = Format(Rs1.Fields("TMEA").Value, "##0.0000")
                Else
                    FLD18 = Format(Rs1.Fields("TMEA").Value, "####0.00")
                End If
            End If
            ' SubCtn is written into FLD19 with three leading spaces.
            FLD19 = "   " & SubCtn
            ExcelPkFldKindA()
        End If

    End Sub

End Class
