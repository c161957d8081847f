<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExpStkStm1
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
        Me.PanText3 = New System.Windows.Forms.Panel()
        Me.DGd1 = New System.Windows.Forms.DataGridView()
        Me.DGd3 = New System.Windows.Forms.DataGridView()
        Me.LblExp0 = New System.Windows.Forms.Label()
        Me.LblExp1 = New System.Windows.Forms.Label()
        Me.LblExp2 = New System.Windows.Forms.Label()
        Me.LblExp3 = New System.Windows.Forms.Label()
        Me.LblExp4 = New System.Windows.Forms.Label()
        Me.LblExp5 = New System.Windows.Forms.Label()
        Me.CmdReturn0 = New System.Windows.Forms.Button()
        Me.Cmd10 = New System.Windows.Forms.Button()
        Me.Cmd11 = New System.Windows.Forms.Button()
        Me.Cmd12 = New System.Windows.Forms.Button()
        Me.Cmd13 = New System.Windows.Forms.Button()
        Me.Cmd14 = New System.Windows.Forms.Button()
        Me.Cmd00 = New System.Windows.Forms.Button()
        Me.Cmd01 = New System.Windows.Forms.Button()
        Me.Cmd02 = New System.Windows.Forms.Button()
        Me.Cmd03 = New System.Windows.Forms.Button()
        Me.Cmd04 = New System.Windows.Forms.Button()
        Me.Cmd05 = New System.Windows.Forms.Button()
        Me.Cmd15 = New System.Windows.Forms.Button()
        Me.Cmd16 = New System.Windows.Forms.Button()
        Me.Cmd17 = New System.Windows.Forms.Button()
        Me.Cmd18 = New System.Windows.Forms.Button()
        Me.Cmd19 = New System.Windows.Forms.Button()
        Me.Cmd110 = New System.Windows.Forms.Button()
        Me.Cmd06 = New System.Windows.Forms.Button()
        Me.Cmd07 = New System.Windows.Forms.Button()
        Me.Cmd08 = New System.Windows.Forms.Button()
        Me.Cmd09 = New System.Windows.Forms.Button()
        Me.Cmd010 = New System.Windows.Forms.Button()
        Me.TxtNbr0 = New System.Windows.Forms.TextBox()
        Me.TxtNbr1 = New System.Windows.Forms.TextBox()
        Me.TxtNbr2 = New System.Windows.Forms.TextBox()
        Me.TxtNbr3 = New System.Windows.Forms.TextBox()
        Me.TxtNbr4 = New System.Windows.Forms.TextBox()
        Me.TxtNbr5 = New System.Windows.Forms.TextBox()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGd3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanText3
        '
        Me.PanText3.Location = New System.Drawing.Point(649, 37)
        Me.PanText3.Name = "PanText3"
        Me.PanText3.Size = New System.Drawing.Size(59, 59)
        Me.PanText3.TabIndex = 15803
        Me.PanText3.Visible = False
        '
        'DGd1
        '
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(610, 114)
        Me.DGd1.Margin = New System.Windows.Forms.Padding(0)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.ReadOnly = True
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(50, 50)
        Me.DGd1.TabIndex = 14818
        Me.DGd1.Visible = False
        '
        'DGd3
        '
        Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd3.Location = New System.Drawing.Point(663, 117)
        Me.DGd3.Name = "DGd3"
        Me.DGd3.RowTemplate.Height = 24
        Me.DGd3.Size = New System.Drawing.Size(45, 47)
        Me.DGd3.TabIndex = 15804
        '
        'LblExp0
        '
        Me.LblExp0.AutoSize = True
        Me.LblExp0.ForeColor = System.Drawing.Color.Blue
        Me.LblExp0.Location = New System.Drawing.Point(507, 37)
        Me.LblExp0.Name = "LblExp0"
        Me.LblExp0.Size = New System.Drawing.Size(46, 12)
        Me.LblExp0.TabIndex = 15805
        Me.LblExp0.Text = "LblExp0"
        Me.LblExp0.Visible = False
        '
        'LblExp1
        '
        Me.LblExp1.AutoSize = True
        Me.LblExp1.ForeColor = System.Drawing.Color.Blue
        Me.LblExp1.Location = New System.Drawing.Point(382, 219)
        Me.LblExp1.Name = "LblExp1"
        Me.LblExp1.Size = New System.Drawing.Size(46, 12)
        Me.LblExp1.TabIndex = 15806
        Me.LblExp1.Text = "LblExp1"
        Me.LblExp1.Visible = False
        '
        'LblExp2
        '
        Me.LblExp2.AutoSize = True
        Me.LblExp2.ForeColor = System.Drawing.Color.Blue
        Me.LblExp2.Location = New System.Drawing.Point(382, 219)
        Me.LblExp2.Name = "LblExp2"
        Me.LblExp2.Size = New System.Drawing.Size(37, 12)
        Me.LblExp2.TabIndex = 15807
        Me.LblExp2.Text = "Label1"
        Me.LblExp2.Visible = False
        '
        'LblExp3
        '
        Me.LblExp3.AutoSize = True
        Me.LblExp3.ForeColor = System.Drawing.Color.Blue
        Me.LblExp3.Location = New System.Drawing.Point(390, 227)
        Me.LblExp3.Name = "LblExp3"
        Me.LblExp3.Size = New System.Drawing.Size(37, 12)
        Me.LblExp3.TabIndex = 15808
        Me.LblExp3.Text = "Label1"
        Me.LblExp3.Visible = False
        '
        'LblExp4
        '
        Me.LblExp4.AutoSize = True
        Me.LblExp4.ForeColor = System.Drawing.Color.Blue
        Me.LblExp4.Location = New System.Drawing.Point(398, 235)
        Me.LblExp4.Name = "LblExp4"
        Me.LblExp4.Size = New System.Drawing.Size(37, 12)
        Me.LblExp4.TabIndex = 15809
        Me.LblExp4.Text = "Label1"
        Me.LblExp4.Visible = False
        '
        'LblExp5
        '
        Me.LblExp5.AutoSize = True
        Me.LblExp5.ForeColor = System.Drawing.Color.Blue
        Me.LblExp5.Location = New System.Drawing.Point(406, 243)
        Me.LblExp5.Name = "LblExp5"
        Me.LblExp5.Size = New System.Drawing.Size(37, 12)
        Me.LblExp5.TabIndex = 15810
        Me.LblExp5.Text = "Label1"
        Me.LblExp5.Visible = False
        '
        'CmdReturn0
        '
        Me.CmdReturn0.Location = New System.Drawing.Point(450, 66)
        Me.CmdReturn0.Name = "CmdReturn0"
        Me.CmdReturn0.Size = New System.Drawing.Size(102, 29)
        Me.CmdReturn0.TabIndex = 15811
        Me.CmdReturn0.Text = "CmdReturn0"
        Me.CmdReturn0.UseVisualStyleBackColor = True
        Me.CmdReturn0.Visible = False
        '
        'Cmd10
        '
        Me.Cmd10.Location = New System.Drawing.Point(450, 114)
        Me.Cmd10.Name = "Cmd10"
        Me.Cmd10.Size = New System.Drawing.Size(102, 21)
        Me.Cmd10.TabIndex = 15812
        Me.Cmd10.Text = "Cmd10"
        Me.Cmd10.UseVisualStyleBackColor = True
        Me.Cmd10.Visible = False
        '
        'Cmd11
        '
        Me.Cmd11.Location = New System.Drawing.Point(349, 215)
        Me.Cmd11.Name = "Cmd11"
        Me.Cmd11.Size = New System.Drawing.Size(102, 21)
        Me.Cmd11.TabIndex = 15813
        Me.Cmd11.Text = "Button1"
        Me.Cmd11.UseVisualStyleBackColor = True
        Me.Cmd11.Visible = False
        '
        'Cmd12
        '
        Me.Cmd12.Location = New System.Drawing.Point(357, 223)
        Me.Cmd12.Name = "Cmd12"
        Me.Cmd12.Size = New System.Drawing.Size(102, 21)
        Me.Cmd12.TabIndex = 15814
        Me.Cmd12.Text = "Button1"
        Me.Cmd12.UseVisualStyleBackColor = True
        Me.Cmd12.Visible = False
        '
        'Cmd13
        '
        Me.Cmd13.Location = New System.Drawing.Point(365, 231)
        Me.Cmd13.Name = "Cmd13"
        Me.Cmd13.Size = New System.Drawing.Size(102, 21)
        Me.Cmd13.TabIndex = 15815
        Me.Cmd13.Text = "Button1"
        Me.Cmd13.UseVisualStyleBackColor = True
        Me.Cmd13.Visible = False
        '
        'Cmd14
        '
        Me.Cmd14.Location = New System.Drawing.Point(373, 239)
        Me.Cmd14.Name = "Cmd14"
        Me.Cmd14.Size = New System.Drawing.Size(102, 21)
        Me.Cmd14.TabIndex = 15816
        Me.Cmd14.Text = "Button1"
        Me.Cmd14.UseVisualStyleBackColor = True
        Me.Cmd14.Visible = False
        '
        'Cmd00
        '
        Me.Cmd00.Location = New System.Drawing.Point(451, 152)
        Me.Cmd00.Name = "Cmd00"
        Me.Cmd00.Size = New System.Drawing.Size(100, 22)
        Me.Cmd00.TabIndex = 15817
        Me.Cmd00.Text = "Cmd00"
        Me.Cmd00.UseVisualStyleBackColor = True
        Me.Cmd00.Visible = False
        '
        'Cmd01
        '
        Me.Cmd01.Location = New System.Drawing.Point(350, 214)
        Me.Cmd01.Name = "Cmd01"
        Me.Cmd01.Size = New System.Drawing.Size(100, 22)
        Me.Cmd01.TabIndex = 15818
        Me.Cmd01.Text = "Button1"
        Me.Cmd01.UseVisualStyleBackColor = True
        Me.Cmd01.Visible = False
        '
        'Cmd02
        '
        Me.Cmd02.Location = New System.Drawing.Point(358, 222)
        Me.Cmd02.Name = "Cmd02"
        Me.Cmd02.Size = New System.Drawing.Size(100, 22)
        Me.Cmd02.TabIndex = 15819
        Me.Cmd02.Text = "Button1"
        Me.Cmd02.UseVisualStyleBackColor = True
        Me.Cmd02.Visible = False
        '
        'Cmd03
        '
        Me.Cmd03.Location = New System.Drawing.Point(366, 230)
        Me.Cmd03.Name = "Cmd03"
        Me.Cmd03.Size = New System.Drawing.Size(100, 22)
        Me.Cmd03.TabIndex = 15820
        Me.Cmd03.Text = "Button1"
        Me.Cmd03.UseVisualStyleBackColor = True
        Me.Cmd03.Visible = False
        '
        'Cmd04
        '
        Me.Cmd04.Location = New System.Drawing.Point(374, 238)
        Me.Cmd04.Name = "Cmd04"
        Me.Cmd04.Size = New System.Drawing.Size(100, 22)
        Me.Cmd04.TabIndex = 15821
        Me.Cmd04.Text = "Button1"
        Me.Cmd04.UseVisualStyleBackColor = True
        Me.Cmd04.Visible = False
        '
        'Cmd05
        '
        Me.Cmd05.Location = New System.Drawing.Point(382, 246)
        Me.Cmd05.Name = "Cmd05"
        Me.Cmd05.Size = New System.Drawing.Size(100, 22)
        Me.Cmd05.TabIndex = 15822
        Me.Cmd05.Text = "Button1"
        Me.Cmd05.UseVisualStyleBackColor = True
        Me.Cmd05.Visible = False
        '
        'Cmd15
        '
        Me.Cmd15.Location = New System.Drawing.Point(381, 247)
        Me.Cmd15.Name = "Cmd15"
        Me.Cmd15.Size = New System.Drawing.Size(102, 21)
        Me.Cmd15.TabIndex = 15823
        Me.Cmd15.Text = "Button1"
        Me.Cmd15.UseVisualStyleBackColor = True
        Me.Cmd15.Visible = False
        '
        'Cmd16
        '
        Me.Cmd16.Location = New System.Drawing.Point(389, 255)
        Me.Cmd16.Name = "Cmd16"
        Me.Cmd16.Size = New System.Drawing.Size(102, 21)
        Me.Cmd16.TabIndex = 15824
        Me.Cmd16.Text = "Button1"
        Me.Cmd16.UseVisualStyleBackColor = True
        Me.Cmd16.Visible = False
        '
        'Cmd17
        '
        Me.Cmd17.Location = New System.Drawing.Point(397, 263)
        Me.Cmd17.Name = "Cmd17"
        Me.Cmd17.Size = New System.Drawing.Size(102, 21)
        Me.Cmd17.TabIndex = 15825
        Me.Cmd17.Text = "Button1"
        Me.Cmd17.UseVisualStyleBackColor = True
        Me.Cmd17.Visible = False
        '
        'Cmd18
        '
        Me.Cmd18.Location = New System.Drawing.Point(405, 271)
        Me.Cmd18.Name = "Cmd18"
        Me.Cmd18.Size = New System.Drawing.Size(102, 21)
        Me.Cmd18.TabIndex = 15826
        Me.Cmd18.Text = "Button1"
        Me.Cmd18.UseVisualStyleBackColor = True
        Me.Cmd18.Visible = False
        '
        'Cmd19
        '
        Me.Cmd19.Location = New System.Drawing.Point(413, 279)
        Me.Cmd19.Name = "Cmd19"
        Me.Cmd19.Size = New System.Drawing.Size(102, 21)
        Me.Cmd19.TabIndex = 15827
        Me.Cmd19.Text = "Button1"
        Me.Cmd19.UseVisualStyleBackColor = True
        Me.Cmd19.Visible = False
        '
        'Cmd110
        '
        Me.Cmd110.Location = New System.Drawing.Point(421, 287)
        Me.Cmd110.Name = "Cmd110"
        Me.Cmd110.Size = New System.Drawing.Size(102, 21)
        Me.Cmd110.TabIndex = 15828
        Me.Cmd110.Text = "Button1"
        Me.Cmd110.UseVisualStyleBackColor = True
        Me.Cmd110.Visible = False
        '
        'Cmd06
        '
        Me.Cmd06.Location = New System.Drawing.Point(390, 254)
        Me.Cmd06.Name = "Cmd06"
        Me.Cmd06.Size = New System.Drawing.Size(100, 22)
        Me.Cmd06.TabIndex = 15829
        Me.Cmd06.Text = "Button1"
        Me.Cmd06.UseVisualStyleBackColor = True
        Me.Cmd06.Visible = False
        '
        'Cmd07
        '
        Me.Cmd07.Location = New System.Drawing.Point(398, 262)
        Me.Cmd07.Name = "Cmd07"
        Me.Cmd07.Size = New System.Drawing.Size(100, 22)
        Me.Cmd07.TabIndex = 15830
        Me.Cmd07.Text = "Button1"
        Me.Cmd07.UseVisualStyleBackColor = True
        Me.Cmd07.Visible = False
        '
        'Cmd08
        '
        Me.Cmd08.Location = New System.Drawing.Point(406, 270)
        Me.Cmd08.Name = "Cmd08"
        Me.Cmd08.Size = New System.Drawing.Size(100, 22)
        Me.Cmd08.TabIndex = 15831
        Me.Cmd08.Text = "Button1"
        Me.Cmd08.UseVisualStyleBackColor = True
        Me.Cmd08.Visible = False
        '
        'Cmd09
        '
        Me.Cmd09.Location = New System.Drawing.Point(414, 278)
        Me.Cmd09.Name = "Cmd09"
        Me.Cmd09.Size = New System.Drawing.Size(100, 22)
        Me.Cmd09.TabIndex = 15832
        Me.Cmd09.Text = "Button1"
        Me.Cmd09.UseVisualStyleBackColor = True
        Me.Cmd09.Visible = False
        '
        'Cmd010
        '
        Me.Cmd010.Location = New System.Drawing.Point(422, 286)
        Me.Cmd010.Name = "Cmd010"
        Me.Cmd010.Size = New System.Drawing.Size(100, 22)
        Me.Cmd010.TabIndex = 15833
        Me.Cmd010.Text = "Button1"
        Me.Cmd010.UseVisualStyleBackColor = True
        Me.Cmd010.Visible = False
        '
        'TxtNbr0
        '
        Me.TxtNbr0.Location = New System.Drawing.Point(432, 30)
        Me.TxtNbr0.Name = "TxtNbr0"
        Me.TxtNbr0.Size = New System.Drawing.Size(65, 22)
        Me.TxtNbr0.TabIndex = 15834
        Me.TxtNbr0.Text = "TxtNbr0"
        Me.TxtNbr0.Visible = False
        '
        'TxtNbr1
        '
        Me.TxtNbr1.Location = New System.Drawing.Point(368, 214)
        Me.TxtNbr1.Name = "TxtNbr1"
        Me.TxtNbr1.Size = New System.Drawing.Size(65, 22)
        Me.TxtNbr1.TabIndex = 15835
        Me.TxtNbr1.Text = "TextBox1"
        Me.TxtNbr1.Visible = False
        '
        'TxtNbr2
        '
        Me.TxtNbr2.Location = New System.Drawing.Point(376, 222)
        Me.TxtNbr2.Name = "TxtNbr2"
        Me.TxtNbr2.Size = New System.Drawing.Size(65, 22)
        Me.TxtNbr2.TabIndex = 15836
        Me.TxtNbr2.Text = "TextBox1"
        Me.TxtNbr2.Visible = False
        '
        'TxtNbr3
        '
        Me.TxtNbr3.Location = New System.Drawing.Point(384, 230)
        Me.TxtNbr3.Name = "TxtNbr3"
        Me.TxtNbr3.Size = New System.Drawing.Size(65, 22)
        Me.TxtNbr3.TabIndex = 15837
        Me.TxtNbr3.Text = "TextBox1"
        Me.TxtNbr3.Visible = False
        '
        'TxtNbr4
        '
        Me.TxtNbr4.Location = New System.Drawing.Point(392, 238)
        Me.TxtNbr4.Name = "TxtNbr4"
        Me.TxtNbr4.Size = New System.Drawing.Size(65, 22)
        Me.TxtNbr4.TabIndex = 15838
        Me.TxtNbr4.Text = "TextBox1"
        Me.TxtNbr4.Visible = False
        '
        'TxtNbr5
        '
        Me.TxtNbr5.Location = New System.Drawing.Point(400, 246)
        Me.TxtNbr5.Name = "TxtNbr5"
        Me.TxtNbr5.Size = New System.Drawing.Size(65, 22)
        Me.TxtNbr5.TabIndex = 15839
        Me.TxtNbr5.Text = "TextBox1"
        Me.TxtNbr5.Visible = False
        '
        'ExpStkStm1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.TxtNbr5)
        Me.Controls.Add(Me.TxtNbr4)
        Me.Controls.Add(Me.TxtNbr3)
        Me.Controls.Add(Me.TxtNbr2)
        Me.Controls.Add(Me.TxtNbr1)
        Me.Controls.Add(Me.TxtNbr0)
        Me.Controls.Add(Me.Cmd010)
        Me.Controls.Add(Me.Cmd09)
        Me.Controls.Add(Me.Cmd08)
        Me.Controls.Add(Me.Cmd07)
        Me.Controls.Add(Me.Cmd06)
        Me.Controls.Add(Me.Cmd110)
        Me.Controls.Add(Me.Cmd19)
        Me.Controls.Add(Me.Cmd18)
        Me.Controls.Add(Me.Cmd17)
        Me.Controls.Add(Me.Cmd16)
        Me.Controls.Add(Me.Cmd15)
        Me.Controls.Add(Me.Cmd05)
        Me.Controls.Add(Me.Cmd04)
        Me.Controls.Add(Me.Cmd03)
        Me.Controls.Add(Me.Cmd02)
        Me.Controls.Add(Me.Cmd01)
        Me.Controls.Add(Me.Cmd00)
        Me.Controls.Add(Me.Cmd14)
        Me.Controls.Add(Me.Cmd13)
        Me.Controls.Add(Me.Cmd12)
        Me.Controls.Add(Me.Cmd11)
        Me.Controls.Add(Me.Cmd10)
        Me.Controls.Add(Me.CmdReturn0)
        Me.Controls.Add(Me.LblExp5)
        Me.Controls.Add(Me.LblExp4)
        Me.Controls.Add(Me.LblExp3)
        Me.Controls.Add(Me.LblExp2)
        Me.Controls.Add(Me.LblExp1)
        Me.Controls.Add(Me.LblExp0)
        Me.Controls.Add(Me.DGd3)
        Me.Controls.Add(Me.DGd1)
        Me.Controls.Add(Me.PanText3)
        Me.Name = "ExpStkStm1"
        Me.Text = "ExpStkStm1"
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGd3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanText3 As System.Windows.Forms.Panel
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents DGd3 As System.Windows.Forms.DataGridView
    Friend WithEvents LblExp0 As System.Windows.Forms.Label
    Friend WithEvents LblExp1 As System.Windows.Forms.Label
    Friend WithEvents LblExp2 As System.Windows.Forms.Label
    Friend WithEvents LblExp3 As System.Windows.Forms.Label
    Friend WithEvents LblExp4 As System.Windows.Forms.Label
    Friend WithEvents LblExp5 As System.Windows.Forms.Label
    Friend WithEvents CmdReturn0 As System.Windows.Forms.Button
    Friend WithEvents Cmd10 As System.Windows.Forms.Button
    Friend WithEvents Cmd11 As System.Windows.Forms.Button
    Friend WithEvents Cmd12 As System.Windows.Forms.Button
    Friend WithEvents Cmd13 As System.Windows.Forms.Button
    Friend WithEvents Cmd14 As System.Windows.Forms.Button
    Friend WithEvents Cmd00 As System.Windows.Forms.Button
    Friend WithEvents Cmd01 As System.Windows.Forms.Button
    Friend WithEvents Cmd02 As System.Windows.Forms.Button
    Friend WithEvents Cmd03 As System.Windows.Forms.Button
    Friend WithEvents Cmd04 As System.Windows.Forms.Button
    Friend WithEvents Cmd05 As System.Windows.Forms.Button
    Friend WithEvents Cmd15 As System.Windows.Forms.Button
    Friend WithEvents Cmd16 As System.Windows.Forms.Button
    Friend WithEvents Cmd17 As System.Windows.Forms.Button
    Friend WithEvents Cmd18 As System.Windows.Forms.Button
    Friend WithEvents Cmd19 As System.Windows.Forms.Button
    Friend WithEvents Cmd110 As System.Windows.Forms.Button
    Friend WithEvents Cmd06 As System.Windows.Forms.Button
    Friend WithEvents Cmd07 As System.Windows.Forms.Button
    Friend WithEvents Cmd08 As System.Windows.Forms.Button
    Friend WithEvents Cmd09 As System.Windows.Forms.Button
    Friend WithEvents Cmd010 As System.Windows.Forms.Button
    Friend WithEvents TxtNbr0 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr1 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr5 As System.Windows.Forms.TextBox
End Class
