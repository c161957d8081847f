Partial Class ExpAP
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Private bindingSource1 As New System.Windows.Forms.BindingSource()
    Private Printer As New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer()
    Private CMD10P As New System.Windows.Forms.Button()
    Private CMD11P As New System.Windows.Forms.Button()
    Private CmdReturn0 As New System.Windows.Forms.Button()
    Private Text80 As New System.Windows.Forms.TextBox()
    Private Text81 As New System.Windows.Forms.TextBox()
    Private Text82 As New System.Windows.Forms.TextBox()
    Private Text83 As New System.Windows.Forms.TextBox()
    Private Text84 As New System.Windows.Forms.TextBox()
    Private Text85 As New System.Windows.Forms.TextBox()
    Private Text86 As New System.Windows.Forms.TextBox()
    Private Text87 As New System.Windows.Forms.TextBox()
    Private Text88 As New System.Windows.Forms.TextBox()
    Private Text89 As New System.Windows.Forms.TextBox()
    Private Text810 As New System.Windows.Forms.TextBox()
    Private Text811 As New System.Windows.Forms.TextBox()
    Private CmdPrt As New System.Windows.Forms.Button()
    Private CmdReturn1 As New System.Windows.Forms.Button()
End Class
