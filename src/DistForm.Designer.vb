<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DistForm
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

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Cmd02 = New System.Windows.Forms.Button()
        Me.Cmd01 = New System.Windows.Forms.Button()
        Me.Cmd00 = New System.Windows.Forms.Button()
        Me.BtonNet = New System.Windows.Forms.Button()
        Me.BtonSin = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Cmd02
        '
        Me.Cmd02.Location = New System.Drawing.Point(438, 211)
        Me.Cmd02.Name = "Cmd02"
        Me.Cmd02.Size = New System.Drawing.Size(66, 20)
        Me.Cmd02.TabIndex = 11
        Me.Cmd02.Text = "Cmd02"
        Me.Cmd02.UseVisualStyleBackColor = True
        Me.Cmd02.Visible = False
        '
        'Cmd01
        '
        Me.Cmd01.Location = New System.Drawing.Point(358, 212)
        Me.Cmd01.Name = "Cmd01"
        Me.Cmd01.Size = New System.Drawing.Size(68, 19)
        Me.Cmd01.TabIndex = 10
        Me.Cmd01.Text = "Cmd01"
        Me.Cmd01.UseVisualStyleBackColor = True
        Me.Cmd01.Visible = False
        '
        'Cmd00
        '
        Me.Cmd00.Location = New System.Drawing.Point(273, 205)
        Me.Cmd00.Name = "Cmd00"
        Me.Cmd00.Size = New System.Drawing.Size(82, 27)
        Me.Cmd00.TabIndex = 9
        Me.Cmd00.Text = "Cmd00"
        Me.Cmd00.UseVisualStyleBackColor = True
        Me.Cmd00.Visible = False
        '
        'BtonNet
        '
        Me.BtonNet.Location = New System.Drawing.Point(489, 379)
        Me.BtonNet.Name = "BtonNet"
        Me.BtonNet.Size = New System.Drawing.Size(188, 70)
        Me.BtonNet.TabIndex = 8
        Me.BtonNet.Text = "BtonNet"
        Me.BtonNet.UseVisualStyleBackColor = True
        '
        'BtonSin
        '
        Me.BtonSin.Location = New System.Drawing.Point(207, 379)
        Me.BtonSin.Name = "BtonSin"
        Me.BtonSin.Size = New System.Drawing.Size(230, 77)
        Me.BtonSin.TabIndex = 7
        Me.BtonSin.Text = "BtonSin"
        Me.BtonSin.UseVisualStyleBackColor = True
        '
        'DistForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(728, 733)
        Me.Controls.Add(Me.Cmd02)
        Me.Controls.Add(Me.Cmd01)
        Me.Controls.Add(Me.Cmd00)
        Me.Controls.Add(Me.BtonNet)
        Me.Controls.Add(Me.BtonSin)
        Me.Name = "DistForm"
        Me.Text = "DistForm"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Cmd02 As System.Windows.Forms.Button
    Friend WithEvents Cmd01 As System.Windows.Forms.Button
    Friend WithEvents Cmd00 As System.Windows.Forms.Button
    Friend WithEvents BtonNet As System.Windows.Forms.Button
    Friend WithEvents BtonSin As System.Windows.Forms.Button
End Class
