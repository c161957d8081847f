' Declares one program-wide string field in a module that permits late binding.
Option Strict Off
Option Explicit On

Imports ADODB

Partial Module MfaMrpPrd

	''' <summary>
	''' Reads as Nothing until some code assigns it.
	''' </summary>
	Public MPRN2 As String

End Module
