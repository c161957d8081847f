<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BuyRegist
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
        Me.BtnReg = New System.Windows.Forms.Button()
        Me.BtnBuy = New System.Windows.Forms.Button()
        Me.TxtKey = New System.Windows.Forms.TextBox()
        Me.Web1 = New System.Windows.Forms.WebBrowser()
        Me.TxtHdNbr = New System.Windows.Forms.TextBox()
        Me.TxtEndDate = New System.Windows.Forms.TextBox()
        Me.BtnCfm = New System.Windows.Forms.Button()
        Me.TxtToWeb = New System.Windows.Forms.TextBox()
        Me.TextB3 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtEmailNbr = New System.Windows.Forms.TextBox()
        Me.TextFlashA = New System.Windows.Forms.TextBox()
        Me.TextFlash = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'BtnReg
        '
        Me.BtnReg.Location = New System.Drawing.Point(422, 46)
        Me.BtnReg.Name = "BtnReg"
        Me.BtnReg.Size = New System.Drawing.Size(158, 35)
        Me.BtnReg.TabIndex = 0
        Me.BtnReg.Text = "BtnReg"
        Me.BtnReg.UseVisualStyleBackColor = True
        Me.BtnReg.Visible = False
        '
        'BtnBuy
        '
        Me.BtnBuy.Location = New System.Drawing.Point(428, 86)
        Me.BtnBuy.Name = "BtnBuy"
        Me.BtnBuy.Size = New System.Drawing.Size(151, 36)
        Me.BtnBuy.TabIndex = 1
        Me.BtnBuy.Text = "BtnBuy"
        Me.BtnBuy.UseVisualStyleBackColor = True
        Me.BtnBuy.Visible = False
        '
        'TxtKey
        '
        Me.TxtKey.Location = New System.Drawing.Point(347, 181)
        Me.TxtKey.Name = "TxtKey"
        Me.TxtKey.Size = New System.Drawing.Size(191, 22)
        Me.TxtKey.TabIndex = 2
        Me.TxtKey.Text = "TxtKey"
        '
        'Web1
        '
        Me.Web1.Location = New System.Drawing.Point(344, 360)
        Me.Web1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Web1.Name = "Web1"
        Me.Web1.Size = New System.Drawing.Size(193, 108)
        Me.Web1.TabIndex = 3
        Me.Web1.Visible = False
        '
        'TxtHdNbr
        '
        Me.TxtHdNbr.Location = New System.Drawing.Point(347, 209)
        Me.TxtHdNbr.Name = "TxtHdNbr"
        Me.TxtHdNbr.Size = New System.Drawing.Size(186, 22)
        Me.TxtHdNbr.TabIndex = 4
        Me.TxtHdNbr.Text = "TxtHdNbr"
        Me.TxtHdNbr.Visible = False
        '
        'TxtEndDate
        '
        Me.TxtEndDate.Location = New System.Drawing.Point(347, 237)
        Me.TxtEndDate.Name = "TxtEndDate"
        Me.TxtEndDate.Size = New System.Drawing.Size(187, 22)
        Me.TxtEndDate.TabIndex = 5
        Me.TxtEndDate.Text = "TxtEndDate"
        '
        'BtnCfm
        '
        Me.BtnCfm.ForeColor = System.Drawing.Color.Red
        Me.BtnCfm.Location = New System.Drawing.Point(425, 0)
        Me.BtnCfm.Name = "BtnCfm"
        Me.BtnCfm.Size = New System.Drawing.Size(153, 24)
        Me.BtnCfm.TabIndex = 6
        Me.BtnCfm.Text = "BtnCfm"
        Me.BtnCfm.UseVisualStyleBackColor = True
        Me.BtnCfm.Visible = False
        '
        'TxtToWeb
        '
        Me.TxtToWeb.Location = New System.Drawing.Point(97, 137)
        Me.TxtToWeb.Name = "TxtToWeb"
        Me.TxtToWeb.Size = New System.Drawing.Size(136, 22)
        Me.TxtToWeb.TabIndex = 7
        Me.TxtToWeb.Text = "TxtToWeb"
        Me.TxtToWeb.Visible = False
        '
        'TextB3
        '
        Me.TextB3.Location = New System.Drawing.Point(347, 259)
        Me.TextB3.Name = "TextB3"
        Me.TextB3.Size = New System.Drawing.Size(186, 22)
        Me.TextB3.TabIndex = 8
        Me.TextB3.Text = "textb3"
        Me.TextB3.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(215, 240)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(215, 269)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        '
        'TxtEmailNbr
        '
        Me.TxtEmailNbr.Location = New System.Drawing.Point(348, 275)
        Me.TxtEmailNbr.Name = "TxtEmailNbr"
        Me.TxtEmailNbr.Size = New System.Drawing.Size(170, 22)
        Me.TxtEmailNbr.TabIndex = 11
        Me.TxtEmailNbr.Text = "TxtEmailNbr"
        Me.TxtEmailNbr.Visible = False
        '
        'TextFlashA
        '
        Me.TextFlashA.Location = New System.Drawing.Point(630, 152)
        Me.TextFlashA.Name = "TextFlashA"
        Me.TextFlashA.Size = New System.Drawing.Size(63, 22)
        Me.TextFlashA.TabIndex = 15801
        Me.TextFlashA.Text = "TextFlashA"
        Me.TextFlashA.Visible = False
        '
        'TextFlash
        '
        Me.TextFlash.Location = New System.Drawing.Point(625, 184)
        Me.TextFlash.Name = "TextFlash"
        Me.TextFlash.Size = New System.Drawing.Size(63, 22)
        Me.TextFlash.TabIndex = 15800
        Me.TextFlash.Text = "TextFlash"
        Me.TextFlash.Visible = False
        '
        'BuyRegist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.ControlBox = False
        Me.Controls.Add(Me.TextFlashA)
        Me.Controls.Add(Me.TextFlash)
        Me.Controls.Add(Me.TxtEmailNbr)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextB3)
        Me.Controls.Add(Me.TxtToWeb)
        Me.Controls.Add(Me.BtnCfm)
        Me.Controls.Add(Me.TxtEndDate)
        Me.Controls.Add(Me.TxtHdNbr)
        Me.Controls.Add(Me.Web1)
        Me.Controls.Add(Me.TxtKey)
        Me.Controls.Add(Me.BtnBuy)
        Me.Controls.Add(Me.BtnReg)
        Me.Font = New System.Drawing.Font("細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Name = "BuyRegist"
        Me.Text = "BuyRegist"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnReg As System.Windows.Forms.Button
    Friend WithEvents BtnBuy As System.Windows.Forms.Button
    Friend WithEvents TxtKey As System.Windows.Forms.TextBox
    Friend WithEvents Web1 As System.Windows.Forms.WebBrowser
    Friend WithEvents TxtHdNbr As System.Windows.Forms.TextBox
    Friend WithEvents TxtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents BtnCfm As System.Windows.Forms.Button
    Friend WithEvents TxtToWeb As System.Windows.Forms.TextBox
    Friend WithEvents TextB3 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtEmailNbr As System.Windows.Forms.TextBox
    Friend WithEvents TextFlashA As System.Windows.Forms.TextBox
    Friend WithEvents TextFlash As System.Windows.Forms.TextBox
End Class
