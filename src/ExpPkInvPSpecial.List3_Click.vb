' Option Strict Off lets implicit narrowing conversions and late binding compile, and the form
' gains a List3_Click procedure with an empty body.
Option Strict Off
Option Explicit On
Partial Public Class ExpPkInvPSpecial
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Private, so only code in this class can call it; it takes no arguments and returns at once.
    ''' </summary>
    Private Sub List3_Click()

    End Sub
End Class
