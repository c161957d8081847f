' Fills the form's FLD1 to FLD19 fields from whichever record ProSinMdl01.Rs1 is positioned on, so
' the caller must position Rs1 first. PkMexicoUnit maps several unit spellings onto the labels
' PZAS, JGOS or ROLLO. ExcelPkMix runs only when MTIT is "M1", blanking most fields, formatting
' quantity, weights and TMEA, and recording in ExpTableStru whether each weight was above 9999. It
' then hands off to ExcelPkFldKindA.
Option Strict Off
Option Explicit On

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only read in this file, appended to FLD19 after three spaces.
    ''' </summary>
    Private SubCtn As Object
    Sub PkMexicoUnit()

        ' Unit spellings that are not listed fall through to the Else branch and are copied into
        ' FLD12 unchanged.
        If ProSinMdl01.Rs1.Fields("UNIT").Value = "PC" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PCS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PCE" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PIEZA" Or
            ProSinMdl01.Rs1.Fields("UNIT").Value = "PZA" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "PZAS" Then
            FLD12 = "PZAS"
        ElseIf ProSinMdl01.Rs1.Fields("UNIT").Value = "SETS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "SET" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "JGO" Or
           ProSinMdl01.Rs1.Fields("UNIT").Value = "JUEGO" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "JGO." Or ProSinMdl01.Rs1.Fields("UNIT").Value = "JGOS" Or
           ProSinMdl01.Rs1.Fields("UNIT").Value = "JGOS." Or ProSinMdl01.Rs1.Fields("UNIT").Value = "KIT" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "KITS" Then
            FLD12 = "JGOS"
        ElseIf ProSinMdl01.Rs1.Fields("UNIT").Value = "ROLL" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "ROLLS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "ROL" Or
             ProSinMdl01.Rs1.Fields("UNIT").Value = "ROLS" Or ProSinMdl01.Rs1.Fields("UNIT").Value = "ROLS." Then
            FLD12 = "ROLLO"
        Else
            FLD12 = ProSinMdl01.Rs1.Fields("UNIT").Value
        End If
    End Sub

    Sub ExcelPkMix()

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
            FLD11 = ProSinMdl01.Rs1.Fields("Q").Value
            FLD12 = ""
            FLD13 = ""
            ' Above 9999 only one decimal is kept, e.g. 12345.678 gives "12345.7" with FldNw
            ' "OVER", while 123.456 gives "123.46" with "NO"; TGW below follows the same rule into
            ' FldGw.
            If ProSinMdl01.Rs1.Fields("TNW").Value > 9999 Then
                FLD14 = Format(ProSinMdl01.Rs1.Fields("TNW").Value, "####0.0")
                ExpTableStru.FldNw = "OVER"
            Else
                FLD14 = Format(ProSinMdl01.Rs1.Fields("TNW").Value, "###0.00")
                ExpTableStru.FldNw = "NO"
            End If
            FLD15 = ""
            If ProSinMdl01.Rs1.Fields("TGW").Value > 9999 Then
                FLD16 = Format(ProSinMdl01.Rs1.Fields("TGW").Value, "####0.0")
                ExpTableStru.FldGw = "OVER"
            Else
                FLD16 = Format(ProSinMdl01.Rs1.Fields("TGW").Value, "###0.00")
                ExpTableStru.FldGw = "NO"
            End If
            ' When OptKind2 is checked, FLD18 stays blank; otherwise FRTCAC "2" formats TMEA with
            ' four decimals (1.23456 gives "1.2346") and any other value with two.
            If OptKind2.Checked = True Then
                FLD17 = ""
                FLD18 = ""
            Else
                FLD17 = ""
                If ExpTableStru.FRTCAC = "2" Then
                    FLD18 = Format(ProSinMdl01.Rs1.Fields("TMEA").Value, "##0.0000")
                Else
                    FLD18 = Format(ProSinMdl01.Rs1.Fields("TMEA").Value, "####0.00")
                End If

            End If
            FLD19 = "   " & SubCtn
            ' Called only after FLD1 to FLD19 have all been set for this row.
            Call ExcelPkFldKindA()
        End If
    End Sub
End Class
