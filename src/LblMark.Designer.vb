<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LblMark
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意:  以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblSize = New System.Windows.Forms.Label()
        Me.lblFontSize = New System.Windows.Forms.Label()
        Me.trackFontSize = New System.Windows.Forms.TrackBar()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.PDialog1 = New System.Windows.Forms.PrintDialog()
        Me.FDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.CDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.trackFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(57, 78)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(285, 166)
        Me.Panel1.TabIndex = 0
        '
        'LblSize
        '
        Me.LblSize.AutoSize = True
        Me.LblSize.Location = New System.Drawing.Point(426, 20)
        Me.LblSize.Name = "LblSize"
        Me.LblSize.Size = New System.Drawing.Size(40, 12)
        Me.LblSize.TabIndex = 1
        Me.LblSize.Text = "LblSize"
        '
        'lblFontSize
        '
        Me.lblFontSize.AutoSize = True
        Me.lblFontSize.Location = New System.Drawing.Point(513, 22)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(57, 12)
        Me.lblFontSize.TabIndex = 2
        Me.lblFontSize.Text = "lblFontSize"
        '
        'trackFontSize
        '
        Me.trackFontSize.Location = New System.Drawing.Point(603, 18)
        Me.trackFontSize.Name = "trackFontSize"
        Me.trackFontSize.Size = New System.Drawing.Size(168, 45)
        Me.trackFontSize.TabIndex = 3
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(599, 358)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(113, 30)
        Me.BtnCancel.TabIndex = 4
        Me.BtnCancel.Text = "BtnCancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'LblMark
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.trackFontSize)
        Me.Controls.Add(Me.lblFontSize)
        Me.Controls.Add(Me.LblSize)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "LblMark"
        Me.Text = "LblMark"
        CType(Me.trackFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LblSize As System.Windows.Forms.Label
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents trackFontSize As System.Windows.Forms.TrackBar
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents PDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents FDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents SDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
