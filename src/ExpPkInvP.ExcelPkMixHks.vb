' When MTIT is "M1", fills the FLD1–FLD21 fields from the current Rs1 row, leaving most blank and
' formatting the quantity, weights and measurement, then calls ExcelPkFldKindAHks once every field
' is set.
Option Strict Off
Option Explicit On
Partial Public Class ExpPkInvP
	Inherits System.Windows.Forms.Form
	Dim TMEA, FLD20, FLD21
	Public Sub ExcelPkMixHks()
		If MTIT = "M1" Then
			FLD1 = "" : FLD2 = "" : FLD3 = "" : FLD4 = "" : FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = "" : FLD9 = "" : FLD10 = ""
			FLD11 = Format(Rs1.Fields("Q").Value, "#######")
			FLD12 = "" : FLD13 = ""
			' Weights above 9999 keep one decimal and smaller ones keep two, so 12345.678 becomes
			' "12345.7" and 123.456 becomes "123.46".
			If Rs1.Fields("TNW").Value > 9999 Then
				FLD14 = Format(Rs1.Fields("TNW").Value, "####0.0")
			Else
				FLD14 = Format(Rs1.Fields("TNW").Value, "###0.00")
			End If
			FLD15 = ""
			If Rs1.Fields("TGW").Value > 9999 Then
				FLD16 = Format(Rs1.Fields("TGW").Value, "####0.0")
			Else
				FLD16 = Format(Rs1.Fields("TGW").Value, "###0.00")
			End If
			' The TMEA measurement appears only when OptKind2 is unchecked.
			If OptKind2.Checked = True Then
				FLD17 = ""
				FLD18 = ""
			Else
				FLD17 = ""
				FLD18 = Format(Rs1.Fields("TMEA").Value, "####0.00")
			End If
			FLD19 = ""
			FLD20 = ""
			FLD21 = "   " & SubCtn
			ExcelPkFldKindAHks()
		End If
	End Sub
End Class
