Partial Class ExpAR
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private bindingSource1 As BindingSource = New BindingSource()
    Private Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer()
    Private Cmd10 As Button = New Button()
    Private Cmd11 As Button = New Button()
    Private CmdReturn0 As Button = New Button()
    Private Text80 As TextBox = New TextBox()
    Private Text81 As TextBox = New TextBox()
    Private Text82 As TextBox = New TextBox()
    Private Text83 As TextBox = New TextBox()
    Private Text84 As TextBox = New TextBox()
    Private Text85 As TextBox = New TextBox()
    Private Text86 As TextBox = New TextBox()
    Private Text87 As TextBox = New TextBox()
    Private Text88 As TextBox = New TextBox()
    Private Text89 As TextBox = New TextBox()
    Private Text810 As TextBox = New TextBox()
    Private Text811 As TextBox = New TextBox()
    Private CmdPrt As Button = New Button()
    Private CmdReturn1 As Button = New Button()
End Class
