Partial Class ExpFileRepair
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TextMfaCode = New System.Windows.Forms.TextBox()
        Me.LabelMfaCode = New System.Windows.Forms.Label()
        Me.TxtNbr0 = New System.Windows.Forms.TextBox()
        Me.SDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.CDialog1 = New System.Windows.Forms.ColorDialog()
        Me.FDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.PDialog1 = New System.Windows.Forms.PrintDialog()
        Me.FSWatcher1 = New System.IO.FileSystemWatcher()
        Me.PanelCmd = New System.Windows.Forms.Panel()
        Me.CmdEnd = New System.Windows.Forms.Button()
        Me.Text10 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Cmd01 = New System.Windows.Forms.Button()
        Me.Cmd045 = New System.Windows.Forms.Button()
        Me.Cmd044 = New System.Windows.Forms.Button()
        Me.Cmd043 = New System.Windows.Forms.Button()
        Me.Cmd042 = New System.Windows.Forms.Button()
        Me.Cmd041 = New System.Windows.Forms.Button()
        Me.Cmd040 = New System.Windows.Forms.Button()
        Me.Cmd039 = New System.Windows.Forms.Button()
        Me.Cmd038 = New System.Windows.Forms.Button()
        Me.Cmd037 = New System.Windows.Forms.Button()
        Me.Cmd036 = New System.Windows.Forms.Button()
        Me.Cmd035 = New System.Windows.Forms.Button()
        Me.Cmd034 = New System.Windows.Forms.Button()
        Me.Cmd033 = New System.Windows.Forms.Button()
        Me.Cmd032 = New System.Windows.Forms.Button()
        Me.Cmd031 = New System.Windows.Forms.Button()
        Me.Cmd030 = New System.Windows.Forms.Button()
        Me.Cmd029 = New System.Windows.Forms.Button()
        Me.Cmd028 = New System.Windows.Forms.Button()
        Me.Cmd027 = New System.Windows.Forms.Button()
        Me.Cmd026 = New System.Windows.Forms.Button()
        Me.Cmd025 = New System.Windows.Forms.Button()
        Me.Cmd024 = New System.Windows.Forms.Button()
        Me.Cmd023 = New System.Windows.Forms.Button()
        Me.Cmd022 = New System.Windows.Forms.Button()
        Me.Cmd021 = New System.Windows.Forms.Button()
        Me.Cmd020 = New System.Windows.Forms.Button()
        Me.Cmd019 = New System.Windows.Forms.Button()
        Me.Cmd018 = New System.Windows.Forms.Button()
        Me.Cmd017 = New System.Windows.Forms.Button()
        Me.Cmd016 = New System.Windows.Forms.Button()
        Me.Cmd015 = New System.Windows.Forms.Button()
        Me.Cmd014 = New System.Windows.Forms.Button()
        Me.Cmd013 = New System.Windows.Forms.Button()
        Me.Cmd012 = New System.Windows.Forms.Button()
        Me.Cmd011 = New System.Windows.Forms.Button()
        Me.Cmd010 = New System.Windows.Forms.Button()
        Me.Cmd09 = New System.Windows.Forms.Button()
        Me.Cmd08 = New System.Windows.Forms.Button()
        Me.Cmd07 = New System.Windows.Forms.Button()
        Me.Cmd06 = New System.Windows.Forms.Button()
        Me.Cmd05 = New System.Windows.Forms.Button()
        Me.Cmd04 = New System.Windows.Forms.Button()
        Me.Cmd03 = New System.Windows.Forms.Button()
        Me.Cmd02 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Cmd00 = New System.Windows.Forms.Button()
        Me.FBDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.PanelAllFileCopy = New System.Windows.Forms.Panel()
        Me.ButtonFR01 = New System.Windows.Forms.Button()
        Me.LabelFR03 = New System.Windows.Forms.Label()
        Me.LabelFR02 = New System.Windows.Forms.Label()
        Me.LabelFR01 = New System.Windows.Forms.Label()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        CType(Me.FSWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCmd.SuspendLayout()
        Me.PanelAllFileCopy.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextMfaCode
        '
        Me.TextMfaCode.Location = New System.Drawing.Point(398, 10)
        Me.TextMfaCode.Name = "TextMfaCode"
        Me.TextMfaCode.Size = New System.Drawing.Size(82, 22)
        Me.TextMfaCode.TabIndex = 16887
        Me.TextMfaCode.TabStop = False
        Me.TextMfaCode.Text = "TextMfaCode"
        Me.TextMfaCode.Visible = False
        '
        'LabelMfaCode
        '
        Me.LabelMfaCode.AutoSize = True
        Me.LabelMfaCode.Location = New System.Drawing.Point(296, 13)
        Me.LabelMfaCode.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelMfaCode.Name = "LabelMfaCode"
        Me.LabelMfaCode.Size = New System.Drawing.Size(77, 12)
        Me.LabelMfaCode.TabIndex = 16886
        Me.LabelMfaCode.Text = "LabelMfaCode"
        Me.LabelMfaCode.Visible = False
        '
        'TxtNbr0
        '
        Me.TxtNbr0.Location = New System.Drawing.Point(225, 3)
        Me.TxtNbr0.Name = "TxtNbr0"
        Me.TxtNbr0.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr0.TabIndex = 16265
        Me.TxtNbr0.Text = "TxtNbr0"
        Me.TxtNbr0.Visible = False
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
        '
        'FSWatcher1
        '
        Me.FSWatcher1.EnableRaisingEvents = True
        Me.FSWatcher1.SynchronizingObject = Me
        '
        'PanelCmd
        '
        Me.PanelCmd.Controls.Add(Me.CmdEnd)
        Me.PanelCmd.Controls.Add(Me.Text10)
        Me.PanelCmd.Controls.Add(Me.Label10)
        Me.PanelCmd.Controls.Add(Me.Cmd01)
        Me.PanelCmd.Controls.Add(Me.Cmd045)
        Me.PanelCmd.Controls.Add(Me.Cmd044)
        Me.PanelCmd.Controls.Add(Me.Cmd043)
        Me.PanelCmd.Controls.Add(Me.Cmd042)
        Me.PanelCmd.Controls.Add(Me.Cmd041)
        Me.PanelCmd.Controls.Add(Me.Cmd040)
        Me.PanelCmd.Controls.Add(Me.Cmd039)
        Me.PanelCmd.Controls.Add(Me.Cmd038)
        Me.PanelCmd.Controls.Add(Me.Cmd037)
        Me.PanelCmd.Controls.Add(Me.Cmd036)
        Me.PanelCmd.Controls.Add(Me.Cmd035)
        Me.PanelCmd.Controls.Add(Me.Cmd034)
        Me.PanelCmd.Controls.Add(Me.Cmd033)
        Me.PanelCmd.Controls.Add(Me.Cmd032)
        Me.PanelCmd.Controls.Add(Me.Cmd031)
        Me.PanelCmd.Controls.Add(Me.Cmd030)
        Me.PanelCmd.Controls.Add(Me.Cmd029)
        Me.PanelCmd.Controls.Add(Me.Cmd028)
        Me.PanelCmd.Controls.Add(Me.Cmd027)
        Me.PanelCmd.Controls.Add(Me.Cmd026)
        Me.PanelCmd.Controls.Add(Me.Cmd025)
        Me.PanelCmd.Controls.Add(Me.Cmd024)
        Me.PanelCmd.Controls.Add(Me.Cmd023)
        Me.PanelCmd.Controls.Add(Me.Cmd022)
        Me.PanelCmd.Controls.Add(Me.Cmd021)
        Me.PanelCmd.Controls.Add(Me.Cmd020)
        Me.PanelCmd.Controls.Add(Me.Cmd019)
        Me.PanelCmd.Controls.Add(Me.Cmd018)
        Me.PanelCmd.Controls.Add(Me.Cmd017)
        Me.PanelCmd.Controls.Add(Me.Cmd016)
        Me.PanelCmd.Controls.Add(Me.Cmd015)
        Me.PanelCmd.Controls.Add(Me.Cmd014)
        Me.PanelCmd.Controls.Add(Me.Cmd013)
        Me.PanelCmd.Controls.Add(Me.Cmd012)
        Me.PanelCmd.Controls.Add(Me.Cmd011)
        Me.PanelCmd.Controls.Add(Me.Cmd010)
        Me.PanelCmd.Controls.Add(Me.Cmd09)
        Me.PanelCmd.Controls.Add(Me.Cmd08)
        Me.PanelCmd.Controls.Add(Me.Cmd07)
        Me.PanelCmd.Controls.Add(Me.Cmd06)
        Me.PanelCmd.Controls.Add(Me.Cmd05)
        Me.PanelCmd.Controls.Add(Me.Cmd04)
        Me.PanelCmd.Controls.Add(Me.Cmd03)
        Me.PanelCmd.Controls.Add(Me.Cmd02)
        Me.PanelCmd.Controls.Add(Me.Button1)
        Me.PanelCmd.Controls.Add(Me.Cmd00)
        Me.PanelCmd.Location = New System.Drawing.Point(12, 264)
        Me.PanelCmd.Name = "PanelCmd"
        Me.PanelCmd.Size = New System.Drawing.Size(265, 149)
        Me.PanelCmd.TabIndex = 16889
        Me.PanelCmd.Visible = False
        '
        'CmdEnd
        '
        Me.CmdEnd.Location = New System.Drawing.Point(20, 102)
        Me.CmdEnd.Name = "CmdEnd"
        Me.CmdEnd.Size = New System.Drawing.Size(68, 19)
        Me.CmdEnd.TabIndex = 16938
        Me.CmdEnd.Text = "Button2"
        Me.CmdEnd.UseVisualStyleBackColor = True
        Me.CmdEnd.Visible = False
        '
        'Text10
        '
        Me.Text10.Location = New System.Drawing.Point(180, 61)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(62, 22)
        Me.Text10.TabIndex = 16937
        Me.Text10.Text = "Text10"
        Me.Text10.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(157, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 12)
        Me.Label10.TabIndex = 16936
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'Cmd01
        '
        Me.Cmd01.Location = New System.Drawing.Point(0, 0)
        Me.Cmd01.Name = "Cmd01"
        Me.Cmd01.Size = New System.Drawing.Size(59, 19)
        Me.Cmd01.TabIndex = 16935
        Me.Cmd01.Text = "Button2"
        Me.Cmd01.UseVisualStyleBackColor = True
        Me.Cmd01.Visible = False
        '
        'Cmd045
        '
        Me.Cmd045.Location = New System.Drawing.Point(0, 0)
        Me.Cmd045.Name = "Cmd045"
        Me.Cmd045.Size = New System.Drawing.Size(59, 19)
        Me.Cmd045.TabIndex = 16934
        Me.Cmd045.Text = "Button45"
        Me.Cmd045.UseVisualStyleBackColor = True
        Me.Cmd045.Visible = False
        '
        'Cmd044
        '
        Me.Cmd044.Location = New System.Drawing.Point(0, 0)
        Me.Cmd044.Name = "Cmd044"
        Me.Cmd044.Size = New System.Drawing.Size(59, 19)
        Me.Cmd044.TabIndex = 16933
        Me.Cmd044.Text = "Button44"
        Me.Cmd044.UseVisualStyleBackColor = True
        Me.Cmd044.Visible = False
        '
        'Cmd043
        '
        Me.Cmd043.Location = New System.Drawing.Point(0, 0)
        Me.Cmd043.Name = "Cmd043"
        Me.Cmd043.Size = New System.Drawing.Size(59, 19)
        Me.Cmd043.TabIndex = 16932
        Me.Cmd043.Text = "Button43"
        Me.Cmd043.UseVisualStyleBackColor = True
        Me.Cmd043.Visible = False
        '
        'Cmd042
        '
        Me.Cmd042.Location = New System.Drawing.Point(0, 0)
        Me.Cmd042.Name = "Cmd042"
        Me.Cmd042.Size = New System.Drawing.Size(59, 19)
        Me.Cmd042.TabIndex = 16931
        Me.Cmd042.Text = "Button42"
        Me.Cmd042.UseVisualStyleBackColor = True
        Me.Cmd042.Visible = False
        '
        'Cmd041
        '
        Me.Cmd041.Location = New System.Drawing.Point(0, 0)
        Me.Cmd041.Name = "Cmd041"
        Me.Cmd041.Size = New System.Drawing.Size(59, 19)
        Me.Cmd041.TabIndex = 16930
        Me.Cmd041.Text = "Button41"
        Me.Cmd041.UseVisualStyleBackColor = True
        Me.Cmd041.Visible = False
        '
        'Cmd040
        '
        Me.Cmd040.Location = New System.Drawing.Point(0, 0)
        Me.Cmd040.Name = "Cmd040"
        Me.Cmd040.Size = New System.Drawing.Size(59, 19)
        Me.Cmd040.TabIndex = 16929
        Me.Cmd040.Text = "Button40"
        Me.Cmd040.UseVisualStyleBackColor = True
        Me.Cmd040.Visible = False
        '
        'Cmd039
        '
        Me.Cmd039.Location = New System.Drawing.Point(0, 0)
        Me.Cmd039.Name = "Cmd039"
        Me.Cmd039.Size = New System.Drawing.Size(59, 19)
        Me.Cmd039.TabIndex = 16928
        Me.Cmd039.Text = "Button39"
        Me.Cmd039.UseVisualStyleBackColor = True
        Me.Cmd039.Visible = False
        '
        'Cmd038
        '
        Me.Cmd038.Location = New System.Drawing.Point(0, 0)
        Me.Cmd038.Name = "Cmd038"
        Me.Cmd038.Size = New System.Drawing.Size(59, 19)
        Me.Cmd038.TabIndex = 16927
        Me.Cmd038.Text = "Button38"
        Me.Cmd038.UseVisualStyleBackColor = True
        Me.Cmd038.Visible = False
        '
        'Cmd037
        '
        Me.Cmd037.Location = New System.Drawing.Point(0, 0)
        Me.Cmd037.Name = "Cmd037"
        Me.Cmd037.Size = New System.Drawing.Size(59, 19)
        Me.Cmd037.TabIndex = 16926
        Me.Cmd037.Text = "Button37"
        Me.Cmd037.UseVisualStyleBackColor = True
        Me.Cmd037.Visible = False
        '
        'Cmd036
        '
        Me.Cmd036.Location = New System.Drawing.Point(0, 0)
        Me.Cmd036.Name = "Cmd036"
        Me.Cmd036.Size = New System.Drawing.Size(59, 19)
        Me.Cmd036.TabIndex = 16925
        Me.Cmd036.Text = "Button36"
        Me.Cmd036.UseVisualStyleBackColor = True
        Me.Cmd036.Visible = False
        '
        'Cmd035
        '
        Me.Cmd035.Location = New System.Drawing.Point(0, 0)
        Me.Cmd035.Name = "Cmd035"
        Me.Cmd035.Size = New System.Drawing.Size(59, 19)
        Me.Cmd035.TabIndex = 16924
        Me.Cmd035.Text = "Button35"
        Me.Cmd035.UseVisualStyleBackColor = True
        Me.Cmd035.Visible = False
        '
        'Cmd034
        '
        Me.Cmd034.Location = New System.Drawing.Point(0, 0)
        Me.Cmd034.Name = "Cmd034"
        Me.Cmd034.Size = New System.Drawing.Size(59, 19)
        Me.Cmd034.TabIndex = 16923
        Me.Cmd034.Text = "Button34"
        Me.Cmd034.UseVisualStyleBackColor = True
        Me.Cmd034.Visible = False
        '
        'Cmd033
        '
        Me.Cmd033.Location = New System.Drawing.Point(0, 0)
        Me.Cmd033.Name = "Cmd033"
        Me.Cmd033.Size = New System.Drawing.Size(59, 19)
        Me.Cmd033.TabIndex = 16922
        Me.Cmd033.Text = "Button33"
        Me.Cmd033.UseVisualStyleBackColor = True
        Me.Cmd033.Visible = False
        '
        'Cmd032
        '
        Me.Cmd032.Location = New System.Drawing.Point(0, 0)
        Me.Cmd032.Name = "Cmd032"
        Me.Cmd032.Size = New System.Drawing.Size(59, 19)
        Me.Cmd032.TabIndex = 16921
        Me.Cmd032.Text = "Button32"
        Me.Cmd032.UseVisualStyleBackColor = True
        Me.Cmd032.Visible = False
        '
        'Cmd031
        '
        Me.Cmd031.Location = New System.Drawing.Point(0, 0)
        Me.Cmd031.Name = "Cmd031"
        Me.Cmd031.Size = New System.Drawing.Size(59, 19)
        Me.Cmd031.TabIndex = 16920
        Me.Cmd031.Text = "Button31"
        Me.Cmd031.UseVisualStyleBackColor = True
        Me.Cmd031.Visible = False
        '
        'Cmd030
        '
        Me.Cmd030.Location = New System.Drawing.Point(0, 0)
        Me.Cmd030.Name = "Cmd030"
        Me.Cmd030.Size = New System.Drawing.Size(59, 19)
        Me.Cmd030.TabIndex = 16919
        Me.Cmd030.Text = "Button30"
        Me.Cmd030.UseVisualStyleBackColor = True
        Me.Cmd030.Visible = False
        '
        'Cmd029
        '
        Me.Cmd029.Location = New System.Drawing.Point(0, 0)
        Me.Cmd029.Name = "Cmd029"
        Me.Cmd029.Size = New System.Drawing.Size(59, 19)
        Me.Cmd029.TabIndex = 16918
        Me.Cmd029.Text = "Button29"
        Me.Cmd029.UseVisualStyleBackColor = True
        Me.Cmd029.Visible = False
        '
        'Cmd028
        '
        Me.Cmd028.Location = New System.Drawing.Point(0, 0)
        Me.Cmd028.Name = "Cmd028"
        Me.Cmd028.Size = New System.Drawing.Size(59, 19)
        Me.Cmd028.TabIndex = 16917
        Me.Cmd028.Text = "Button28"
        Me.Cmd028.UseVisualStyleBackColor = True
        Me.Cmd028.Visible = False
        '
        'Cmd027
        '
        Me.Cmd027.Location = New System.Drawing.Point(0, 0)
        Me.Cmd027.Name = "Cmd027"
        Me.Cmd027.Size = New System.Drawing.Size(59, 19)
        Me.Cmd027.TabIndex = 16916
        Me.Cmd027.Text = "Button27"
        Me.Cmd027.UseVisualStyleBackColor = True
        Me.Cmd027.Visible = False
        '
        'Cmd026
        '
        Me.Cmd026.Location = New System.Drawing.Point(0, 0)
        Me.Cmd026.Name = "Cmd026"
        Me.Cmd026.Size = New System.Drawing.Size(59, 19)
        Me.Cmd026.TabIndex = 16915
        Me.Cmd026.Text = "Button26"
        Me.Cmd026.UseVisualStyleBackColor = True
        Me.Cmd026.Visible = False
        '
        'Cmd025
        '
        Me.Cmd025.Location = New System.Drawing.Point(120, 120)
        Me.Cmd025.Name = "Cmd025"
        Me.Cmd025.Size = New System.Drawing.Size(59, 19)
        Me.Cmd025.TabIndex = 16914
        Me.Cmd025.Text = "Button25"
        Me.Cmd025.UseVisualStyleBackColor = True
        Me.Cmd025.Visible = False
        '
        'Cmd024
        '
        Me.Cmd024.Location = New System.Drawing.Point(112, 112)
        Me.Cmd024.Name = "Cmd024"
        Me.Cmd024.Size = New System.Drawing.Size(59, 19)
        Me.Cmd024.TabIndex = 16913
        Me.Cmd024.Text = "Button24"
        Me.Cmd024.UseVisualStyleBackColor = True
        Me.Cmd024.Visible = False
        '
        'Cmd023
        '
        Me.Cmd023.Location = New System.Drawing.Point(104, 104)
        Me.Cmd023.Name = "Cmd023"
        Me.Cmd023.Size = New System.Drawing.Size(59, 19)
        Me.Cmd023.TabIndex = 16912
        Me.Cmd023.Text = "Button23"
        Me.Cmd023.UseVisualStyleBackColor = True
        Me.Cmd023.Visible = False
        '
        'Cmd022
        '
        Me.Cmd022.Location = New System.Drawing.Point(96, 96)
        Me.Cmd022.Name = "Cmd022"
        Me.Cmd022.Size = New System.Drawing.Size(59, 19)
        Me.Cmd022.TabIndex = 16911
        Me.Cmd022.Text = "Button22"
        Me.Cmd022.UseVisualStyleBackColor = True
        Me.Cmd022.Visible = False
        '
        'Cmd021
        '
        Me.Cmd021.Location = New System.Drawing.Point(88, 88)
        Me.Cmd021.Name = "Cmd021"
        Me.Cmd021.Size = New System.Drawing.Size(59, 19)
        Me.Cmd021.TabIndex = 16910
        Me.Cmd021.Text = "Button21"
        Me.Cmd021.UseVisualStyleBackColor = True
        Me.Cmd021.Visible = False
        '
        'Cmd020
        '
        Me.Cmd020.Location = New System.Drawing.Point(80, 80)
        Me.Cmd020.Name = "Cmd020"
        Me.Cmd020.Size = New System.Drawing.Size(59, 19)
        Me.Cmd020.TabIndex = 16909
        Me.Cmd020.Text = "Button20"
        Me.Cmd020.UseVisualStyleBackColor = True
        Me.Cmd020.Visible = False
        '
        'Cmd019
        '
        Me.Cmd019.Location = New System.Drawing.Point(72, 72)
        Me.Cmd019.Name = "Cmd019"
        Me.Cmd019.Size = New System.Drawing.Size(59, 19)
        Me.Cmd019.TabIndex = 16908
        Me.Cmd019.Text = "Button19"
        Me.Cmd019.UseVisualStyleBackColor = True
        Me.Cmd019.Visible = False
        '
        'Cmd018
        '
        Me.Cmd018.Location = New System.Drawing.Point(64, 64)
        Me.Cmd018.Name = "Cmd018"
        Me.Cmd018.Size = New System.Drawing.Size(59, 19)
        Me.Cmd018.TabIndex = 16907
        Me.Cmd018.Text = "Button18"
        Me.Cmd018.UseVisualStyleBackColor = True
        Me.Cmd018.Visible = False
        '
        'Cmd017
        '
        Me.Cmd017.Location = New System.Drawing.Point(56, 56)
        Me.Cmd017.Name = "Cmd017"
        Me.Cmd017.Size = New System.Drawing.Size(59, 19)
        Me.Cmd017.TabIndex = 16906
        Me.Cmd017.Text = "Button17"
        Me.Cmd017.UseVisualStyleBackColor = True
        Me.Cmd017.Visible = False
        '
        'Cmd016
        '
        Me.Cmd016.Location = New System.Drawing.Point(48, 48)
        Me.Cmd016.Name = "Cmd016"
        Me.Cmd016.Size = New System.Drawing.Size(59, 19)
        Me.Cmd016.TabIndex = 16905
        Me.Cmd016.Text = "Button16"
        Me.Cmd016.UseVisualStyleBackColor = True
        Me.Cmd016.Visible = False
        '
        'Cmd015
        '
        Me.Cmd015.Location = New System.Drawing.Point(40, 40)
        Me.Cmd015.Name = "Cmd015"
        Me.Cmd015.Size = New System.Drawing.Size(59, 19)
        Me.Cmd015.TabIndex = 16904
        Me.Cmd015.Text = "Button15"
        Me.Cmd015.UseVisualStyleBackColor = True
        Me.Cmd015.Visible = False
        '
        'Cmd014
        '
        Me.Cmd014.Location = New System.Drawing.Point(32, 32)
        Me.Cmd014.Name = "Cmd014"
        Me.Cmd014.Size = New System.Drawing.Size(59, 19)
        Me.Cmd014.TabIndex = 16903
        Me.Cmd014.Text = "Button14"
        Me.Cmd014.UseVisualStyleBackColor = True
        Me.Cmd014.Visible = False
        '
        'Cmd013
        '
        Me.Cmd013.Location = New System.Drawing.Point(24, 24)
        Me.Cmd013.Name = "Cmd013"
        Me.Cmd013.Size = New System.Drawing.Size(59, 19)
        Me.Cmd013.TabIndex = 16902
        Me.Cmd013.Text = "Button13"
        Me.Cmd013.UseVisualStyleBackColor = True
        Me.Cmd013.Visible = False
        '
        'Cmd012
        '
        Me.Cmd012.Location = New System.Drawing.Point(16, 16)
        Me.Cmd012.Name = "Cmd012"
        Me.Cmd012.Size = New System.Drawing.Size(59, 19)
        Me.Cmd012.TabIndex = 16901
        Me.Cmd012.Text = "Button12"
        Me.Cmd012.UseVisualStyleBackColor = True
        Me.Cmd012.Visible = False
        '
        'Cmd011
        '
        Me.Cmd011.Location = New System.Drawing.Point(8, 8)
        Me.Cmd011.Name = "Cmd011"
        Me.Cmd011.Size = New System.Drawing.Size(59, 19)
        Me.Cmd011.TabIndex = 16900
        Me.Cmd011.Text = "Button11"
        Me.Cmd011.UseVisualStyleBackColor = True
        Me.Cmd011.Visible = False
        '
        'Cmd010
        '
        Me.Cmd010.Location = New System.Drawing.Point(0, 0)
        Me.Cmd010.Name = "Cmd010"
        Me.Cmd010.Size = New System.Drawing.Size(59, 19)
        Me.Cmd010.TabIndex = 16899
        Me.Cmd010.Text = "Button10"
        Me.Cmd010.UseVisualStyleBackColor = True
        Me.Cmd010.Visible = False
        '
        'Cmd09
        '
        Me.Cmd09.Location = New System.Drawing.Point(155, 121)
        Me.Cmd09.Name = "Cmd09"
        Me.Cmd09.Size = New System.Drawing.Size(59, 19)
        Me.Cmd09.TabIndex = 16898
        Me.Cmd09.Text = "Button9"
        Me.Cmd09.UseVisualStyleBackColor = True
        Me.Cmd09.Visible = False
        '
        'Cmd08
        '
        Me.Cmd08.Location = New System.Drawing.Point(147, 113)
        Me.Cmd08.Name = "Cmd08"
        Me.Cmd08.Size = New System.Drawing.Size(59, 19)
        Me.Cmd08.TabIndex = 16897
        Me.Cmd08.Text = "Button8"
        Me.Cmd08.UseVisualStyleBackColor = True
        Me.Cmd08.Visible = False
        '
        'Cmd07
        '
        Me.Cmd07.Location = New System.Drawing.Point(139, 105)
        Me.Cmd07.Name = "Cmd07"
        Me.Cmd07.Size = New System.Drawing.Size(59, 19)
        Me.Cmd07.TabIndex = 16896
        Me.Cmd07.Text = "Button7"
        Me.Cmd07.UseVisualStyleBackColor = True
        Me.Cmd07.Visible = False
        '
        'Cmd06
        '
        Me.Cmd06.Location = New System.Drawing.Point(131, 97)
        Me.Cmd06.Name = "Cmd06"
        Me.Cmd06.Size = New System.Drawing.Size(59, 19)
        Me.Cmd06.TabIndex = 16895
        Me.Cmd06.Text = "Button6"
        Me.Cmd06.UseVisualStyleBackColor = True
        Me.Cmd06.Visible = False
        '
        'Cmd05
        '
        Me.Cmd05.Location = New System.Drawing.Point(123, 89)
        Me.Cmd05.Name = "Cmd05"
        Me.Cmd05.Size = New System.Drawing.Size(59, 19)
        Me.Cmd05.TabIndex = 16894
        Me.Cmd05.Text = "Button5"
        Me.Cmd05.UseVisualStyleBackColor = True
        Me.Cmd05.Visible = False
        '
        'Cmd04
        '
        Me.Cmd04.Location = New System.Drawing.Point(115, 81)
        Me.Cmd04.Name = "Cmd04"
        Me.Cmd04.Size = New System.Drawing.Size(59, 19)
        Me.Cmd04.TabIndex = 16893
        Me.Cmd04.Text = "Button4"
        Me.Cmd04.UseVisualStyleBackColor = True
        Me.Cmd04.Visible = False
        '
        'Cmd03
        '
        Me.Cmd03.Location = New System.Drawing.Point(107, 73)
        Me.Cmd03.Name = "Cmd03"
        Me.Cmd03.Size = New System.Drawing.Size(59, 19)
        Me.Cmd03.TabIndex = 16892
        Me.Cmd03.Text = "Button3"
        Me.Cmd03.UseVisualStyleBackColor = True
        Me.Cmd03.Visible = False
        '
        'Cmd02
        '
        Me.Cmd02.Location = New System.Drawing.Point(99, 65)
        Me.Cmd02.Name = "Cmd02"
        Me.Cmd02.Size = New System.Drawing.Size(59, 19)
        Me.Cmd02.TabIndex = 16891
        Me.Cmd02.Text = "Button2"
        Me.Cmd02.UseVisualStyleBackColor = True
        Me.Cmd02.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(91, 57)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(59, 19)
        Me.Button1.TabIndex = 16890
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Cmd00
        '
        Me.Cmd00.Location = New System.Drawing.Point(157, 15)
        Me.Cmd00.Name = "Cmd00"
        Me.Cmd00.Size = New System.Drawing.Size(59, 19)
        Me.Cmd00.TabIndex = 16889
        Me.Cmd00.Text = "Cmd00"
        Me.Cmd00.UseVisualStyleBackColor = True
        Me.Cmd00.Visible = False
        '
        'PanelAllFileCopy
        '
        Me.PanelAllFileCopy.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.PanelAllFileCopy.Controls.Add(Me.ButtonFR01)
        Me.PanelAllFileCopy.Controls.Add(Me.LabelFR03)
        Me.PanelAllFileCopy.Controls.Add(Me.LabelFR02)
        Me.PanelAllFileCopy.Controls.Add(Me.LabelFR01)
        Me.PanelAllFileCopy.Controls.Add(Me.PBar1)
        Me.PanelAllFileCopy.Location = New System.Drawing.Point(404, 96)
        Me.PanelAllFileCopy.Name = "PanelAllFileCopy"
        Me.PanelAllFileCopy.Size = New System.Drawing.Size(640, 241)
        Me.PanelAllFileCopy.TabIndex = 16890
        Me.PanelAllFileCopy.Visible = False
        '
        'ButtonFR01
        '
        Me.ButtonFR01.Location = New System.Drawing.Point(35, 131)
        Me.ButtonFR01.Name = "ButtonFR01"
        Me.ButtonFR01.Size = New System.Drawing.Size(75, 23)
        Me.ButtonFR01.TabIndex = 16891
        Me.ButtonFR01.Text = "ButtonFR01"
        Me.ButtonFR01.UseVisualStyleBackColor = True
        Me.ButtonFR01.Visible = False
        '
        'LabelFR03
        '
        Me.LabelFR03.AutoSize = True
        Me.LabelFR03.Location = New System.Drawing.Point(35, 116)
        Me.LabelFR03.Name = "LabelFR03"
        Me.LabelFR03.Size = New System.Drawing.Size(59, 12)
        Me.LabelFR03.TabIndex = 16939
        Me.LabelFR03.Text = "LabelFR03"
        Me.LabelFR03.Visible = False
        '
        'LabelFR02
        '
        Me.LabelFR02.Location = New System.Drawing.Point(35, 89)
        Me.LabelFR02.Name = "LabelFR02"
        Me.LabelFR02.Size = New System.Drawing.Size(640, 12)
        Me.LabelFR02.TabIndex = 16938
        Me.LabelFR02.Text = "LabelFR02"
        Me.LabelFR02.Visible = False
        '
        'LabelFR01
        '
        Me.LabelFR01.AutoSize = True
        Me.LabelFR01.Location = New System.Drawing.Point(35, 63)
        Me.LabelFR01.Name = "LabelFR01"
        Me.LabelFR01.Size = New System.Drawing.Size(59, 12)
        Me.LabelFR01.TabIndex = 16937
        Me.LabelFR01.Text = "LabelFR01"
        Me.LabelFR01.Visible = False
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(35, 14)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(307, 30)
        Me.PBar1.TabIndex = 0
        '
        'ExpFileRepair
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 701)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelAllFileCopy)
        Me.Controls.Add(Me.PanelCmd)
        Me.Controls.Add(Me.TextMfaCode)
        Me.Controls.Add(Me.LabelMfaCode)
        Me.Controls.Add(Me.TxtNbr0)
        Me.Font = New System.Drawing.Font("細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Name = "ExpFileRepair"
        Me.Text = "ExpFileRepair"
        CType(Me.FSWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCmd.ResumeLayout(False)
        Me.PanelCmd.PerformLayout()
        Me.PanelAllFileCopy.ResumeLayout(False)
        Me.PanelAllFileCopy.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextMfaCode As System.Windows.Forms.TextBox
    Friend WithEvents LabelMfaCode As System.Windows.Forms.Label
End Class
