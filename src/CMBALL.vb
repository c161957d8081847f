' Holds the field state of a Windows Forms form; because the class is Partial, every declaration
' of it shares these fields, and none is set here, so strings start as Nothing and numbers as
' zero.
Imports Microsoft.Office.Interop
Imports ADOX
Imports JRO
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class CMBALL
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Dim DptBgn As String 'Pu004設定值
    Dim T1, T2 As Integer
    Dim WCPos1, WCPos2, WCPos3, WCPos4, WCPos5, WCPos6, WCPos7, WCPos8 As Double
    Dim KeyStrPc As String
    Dim LangStrPC As String
    Dim HdStrPC As String
    Dim DateStrPC As String
    Dim PCVer As String
    Dim PCCase As String
    Dim PCAut As String
    Dim EmailStrPc As String
    ''' <summary>
    ''' Each Web field mirrors a PC field above with the same suffix.
    ''' </summary>
    Dim KeyStrWeb As String
    Dim LangStrWeb As String
    Dim HdStrWeb As String
    Dim DateStrWeb As String
    Dim WebVer As String
    Dim WebCase As String
    Dim WebAut As String
    Dim RegOK As String
    Dim HdChk As String
    Dim KeyTfrStr As String
    Dim TutorTrn As Integer
    ''' <summary>
    ''' Declared as Object, so it can hold a value of any type.
    ''' </summary>
    Dim UserRight As Object
End Class
