' Allows late binding, requires declared variables, and adds a parameterless List3_Click routine
' to the ExpPkinvPB form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class ExpPkinvPB
	Inherits System.Windows.Forms.Form
	
	Private Sub List3_Click()
		
	End Sub
End Class
