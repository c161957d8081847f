' Fills the FLD1 to FLD21 values for one packing row from the current Rs1 record, then calls
' ExcelPkFldKindAHks; nothing is done unless MTIT is "M1".
Imports ADODB
Imports System.Data.SqlClient

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Class-level, so these two keep their values after ExcelPkMixHks returns.
    ''' </summary>
    Dim FLD20 As Object
    Dim FLD21 As Object

    Public Sub ExcelPkMixHks()
        '排列DATA
        If MTIT = "M1" Then
            FLD1 = "" '箱型指示
            FLD2 = "" '順序號
            FLD3 = "" '嘜頭 1
            FLD4 = "" '嘜頭 2
            FLD5 = "" '嘜頭 4
            FLD6 = "" '嘜頭 5
            FLD7 = "" '嘜頭 6
            FLD8 = "" '嘜頭 7
            FLD9 = "" '嘜頭 8
            FLD10 = "" '嘜頭 8
            FLD11 = Format(Rs1.Fields("Q").Value, "#######") '箱數　
            FLD12 = "" '空白12
            FLD13 = "" '貨物名稱及規格
            ' Weights above 9999 get one decimal instead of two, so 12345.67 becomes "12345.7"
            ' while 250 becomes "250.00".
            If Rs1.Fields("TNW").Value > 9999 Then
                FLD14 = Format(Rs1.Fields("TNW").Value, "####0.0") '淨重
            Else
                FLD14 = Format(Rs1.Fields("TNW").Value, "###0.00") '淨重
            End If
            FLD15 = "" '空白15
            If Rs1.Fields("TGW").Value > 9999 Then
                FLD16 = Format(Rs1.Fields("TGW").Value, "####0.0") '毛重
            Else
                FLD16 = Format(Rs1.Fields("TGW").Value, "###0.00") '毛重
            End If
            ' If OptKind2 is checked, both volume fields stay blank; otherwise FLD18 takes TMEA
            ' with two decimals.
            If OptKind2.Checked = True Then '材積
                FLD17 = ""
                FLD18 = ""
            Else
                FLD17 = ""
                FLD18 = Format(Rs1.Fields("TMEA").Value, "####0.00")
            End If
            FLD19 = "" '箱型指示
            FLD20 = "" '每箱貨名
            FLD21 = "   " & SubCtn
            ' Called last, after every field above has been set.
            Call ExcelPkFldKindAHks()
        End If
    End Sub

End Class
