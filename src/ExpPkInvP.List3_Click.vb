' Adds to the ExpPkInvP form a parameterless List3_Click method whose body runs no statements.
Option Strict Off
Option Explicit On
Partial Public Class ExpPkInvP
	Inherits System.Windows.Forms.Form
	
	Private Sub List3_Click()
		
	End Sub
End Class
