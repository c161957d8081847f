' Builds one set of twenty-one export field values from the current Rs19 record when MTIT is "M1",
' then calls ExcelPkFldKindAHks. Only quantity, weights, the optional measurement and SubCtn carry
' data; every other field is blanked.
Imports ADODB
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Dim TMEA As Object
    Dim SubCtn As Object
    Dim TGW As Double
    ''' <summary>
    ''' These are form-level so their values persist after this method for ExcelPkFldKindAHks to
    ''' use.
    ''' </summary>
    Dim FLD1, FLD2, FLD3 As Object
    Dim FLD4, FLD5, FLD6, FLD7 As Object
    Dim FLD8, FLD9, FLD10, FLD11 As Object
    Dim FLD12, FLD13, FLD14, FLD15 As Object
    Dim FLD16, FLD17, FLD18, FLD19 As Object
    Dim FLD20, FLD21 As Object

    Public Sub ExcelPkMixHks()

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
            ' Rounds to a whole number with no padding, so 0 gives an empty string.
            FLD11 = Format(Rs19.Fields("Q").Value, "#######")
            FLD12 = ""
            FLD13 = ""


            ' Large weights keep one decimal, e.g. 12345.678 gives "12345.7" while 123.456 gives
            ' "123.46".
            If Rs19.Fields("TNW").Value > 9999 Then
                FLD14 = Format(Rs19.Fields("TNW").Value, "####0.0")
            Else
                FLD14 = Format(Rs19.Fields("TNW").Value, "###0.00")
            End If

            FLD15 = ""

            If Rs19.Fields("TGW").Value > 9999 Then
                FLD16 = Format(Rs19.Fields("TGW").Value, "####0.0")
            Else
                FLD16 = Format(Rs19.Fields("TGW").Value, "###0.00")
            End If

            ' The measurement is filled only when OptKind1 is unchecked.
            If OptKind1.Checked = True Then
                FLD17 = ""
                FLD18 = ""
            Else
                FLD17 = ""
                FLD18 = Format(Rs19.Fields("TMEA").Value, "####0.00")
            End If
            FLD19 = ""
            FLD20 = ""
            ' Three leading spaces are prepended to SubCtn.
            FLD21 = "   " & SubCtn
            ExcelPkFldKindAHks()
        End If
    End Sub

End Class
