Partial Class ExpAR
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExpAR))
        Me.Paneltext3 = New System.Windows.Forms.Panel()
        Me.DGd3 = New System.Windows.Forms.DataGridView()
        Me.Paneltext4 = New System.Windows.Forms.Panel()
        Me.Dgd1 = New System.Windows.Forms.DataGridView()
        Me.Paneltext5 = New System.Windows.Forms.Panel()
        Me.List2 = New System.Windows.Forms.ListBox()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.Paneltext6 = New System.Windows.Forms.Panel()
        Me.Paneltext7 = New System.Windows.Forms.Panel()
        Me.CmdAR15 = New System.Windows.Forms.Button()
        Me.TextBox801 = New System.Windows.Forms.TextBox()
        Me.CmdAR14 = New System.Windows.Forms.Button()
        Me.CmdAR13 = New System.Windows.Forms.Button()
        Me.Cmd83 = New System.Windows.Forms.Button()
        Me.Cmd82 = New System.Windows.Forms.Button()
        Me.Cmd81 = New System.Windows.Forms.Button()
        Me.Dgd8 = New System.Windows.Forms.DataGridView()
        Me.Dgd7 = New System.Windows.Forms.DataGridView()
        Me.CmdAR12 = New System.Windows.Forms.Button()
        Me.CmdAR11 = New System.Windows.Forms.Button()
        Me.Paneltext9 = New System.Windows.Forms.Panel()
        Me.Cmd907 = New System.Windows.Forms.Button()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Cmd906 = New System.Windows.Forms.Button()
        Me.Cmd95 = New System.Windows.Forms.Button()
        Me.Cmd94 = New System.Windows.Forms.Button()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Cmd93 = New System.Windows.Forms.Button()
        Me.Cmd92 = New System.Windows.Forms.Button()
        Me.Cmd91 = New System.Windows.Forms.Button()
        Me.Dgd9 = New System.Windows.Forms.DataGridView()
        Me.Paneltext10 = New System.Windows.Forms.Panel()
        Me.TextBox1009 = New System.Windows.Forms.TextBox()
        Me.Cmd1006 = New System.Windows.Forms.Button()
        Me.TextBox1008 = New System.Windows.Forms.TextBox()
        Me.Cmd1005 = New System.Windows.Forms.Button()
        Me.Cmd1004 = New System.Windows.Forms.Button()
        Me.TextBox1007 = New System.Windows.Forms.TextBox()
        Me.TextBox1006 = New System.Windows.Forms.TextBox()
        Me.TextBox1005 = New System.Windows.Forms.TextBox()
        Me.TextBox1004 = New System.Windows.Forms.TextBox()
        Me.TextBox1003 = New System.Windows.Forms.TextBox()
        Me.TextBox1002 = New System.Windows.Forms.TextBox()
        Me.TextBox1001 = New System.Windows.Forms.TextBox()
        Me.Cmd1003 = New System.Windows.Forms.Button()
        Me.Cmd1002 = New System.Windows.Forms.Button()
        Me.Cmd1001 = New System.Windows.Forms.Button()
        Me.Dgd10 = New System.Windows.Forms.DataGridView()
        Me.Paneltext11 = New System.Windows.Forms.Panel()
        Me.Label1101 = New System.Windows.Forms.Label()
        Me.TextBox1102 = New System.Windows.Forms.TextBox()
        Me.Cmd1105 = New System.Windows.Forms.Button()
        Me.Dgd12 = New System.Windows.Forms.DataGridView()
        Me.Cmd1104 = New System.Windows.Forms.Button()
        Me.TextBox1101 = New System.Windows.Forms.TextBox()
        Me.Cmd1103 = New System.Windows.Forms.Button()
        Me.Cmd1102 = New System.Windows.Forms.Button()
        Me.Cmd1101 = New System.Windows.Forms.Button()
        Me.Dgd11 = New System.Windows.Forms.DataGridView()
        Me.PaneltextARBK = New System.Windows.Forms.Panel()
        Me.TextARBK10 = New System.Windows.Forms.TextBox()
        Me.TextARBK09 = New System.Windows.Forms.TextBox()
        Me.CmdARBK06 = New System.Windows.Forms.Button()
        Me.TextARBK08 = New System.Windows.Forms.TextBox()
        Me.CmdARBK05 = New System.Windows.Forms.Button()
        Me.CmdARBK04 = New System.Windows.Forms.Button()
        Me.TextARBK07 = New System.Windows.Forms.TextBox()
        Me.TextARBK06 = New System.Windows.Forms.TextBox()
        Me.TextARBK05 = New System.Windows.Forms.TextBox()
        Me.TextARBK04 = New System.Windows.Forms.TextBox()
        Me.TextARBK03 = New System.Windows.Forms.TextBox()
        Me.TextARBK02 = New System.Windows.Forms.TextBox()
        Me.TextARBK01 = New System.Windows.Forms.TextBox()
        Me.CmdARBK03 = New System.Windows.Forms.Button()
        Me.CmdARBK02 = New System.Windows.Forms.Button()
        Me.CmdARBK01 = New System.Windows.Forms.Button()
        Me.DgdARBK01 = New System.Windows.Forms.DataGridView()
        Me.Paneltext13 = New System.Windows.Forms.Panel()
        Me.CmdARBALL08 = New System.Windows.Forms.Button()
        Me.CmdARBALL07 = New System.Windows.Forms.Button()
        Me.CmdARBALL06 = New System.Windows.Forms.Button()
        Me.TextBoxARBALL02 = New System.Windows.Forms.TextBox()
        Me.CmdARBALL05 = New System.Windows.Forms.Button()
        Me.DgdARBALL02 = New System.Windows.Forms.DataGridView()
        Me.CmdARBALL04 = New System.Windows.Forms.Button()
        Me.TextBoxARBALL01 = New System.Windows.Forms.TextBox()
        Me.CmdARBALL03 = New System.Windows.Forms.Button()
        Me.CmdARBALL02 = New System.Windows.Forms.Button()
        Me.CmdARBALL01 = New System.Windows.Forms.Button()
        Me.DgdARBALL01 = New System.Windows.Forms.DataGridView()
        Me.ARPictureBoxARBALL01 = New System.Windows.Forms.PictureBox()
        Me.ARPictureBoxARBK01 = New System.Windows.Forms.PictureBox()
        Me.ARPictureBox1101 = New System.Windows.Forms.PictureBox()
        Me.ARPictureBox1001 = New System.Windows.Forms.PictureBox()
        Me.ARPictureBox901 = New System.Windows.Forms.PictureBox()
        Me.ARPictureBox701 = New System.Windows.Forms.PictureBox()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.ARPictureBox101 = New System.Windows.Forms.PictureBox()
        CType(Me.DGd3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Paneltext4.SuspendLayout()
        CType(Me.Dgd1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Paneltext5.SuspendLayout()
        Me.Paneltext7.SuspendLayout()
        CType(Me.Dgd8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgd7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Paneltext9.SuspendLayout()
        CType(Me.Dgd9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Paneltext10.SuspendLayout()
        CType(Me.Dgd10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Paneltext11.SuspendLayout()
        CType(Me.Dgd12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgd11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PaneltextARBK.SuspendLayout()
        CType(Me.DgdARBK01, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Paneltext13.SuspendLayout()
        CType(Me.DgdARBALL02, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgdARBALL01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARPictureBoxARBALL01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARPictureBoxARBK01, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARPictureBox1101, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARPictureBox1001, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARPictureBox901, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARPictureBox701, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARPictureBox101, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Paneltext3
        '
        resources.ApplyResources(Me.Paneltext3, "Paneltext3")
        Me.Paneltext3.Name = "Paneltext3"
        '
        'DGd3
        '
        Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DGd3, "DGd3")
        Me.DGd3.Name = "DGd3"
        Me.DGd3.RowTemplate.Height = 24
        '
        'Paneltext4
        '
        resources.ApplyResources(Me.Paneltext4, "Paneltext4")
        Me.Paneltext4.Controls.Add(Me.ARPictureBox101)
        Me.Paneltext4.Controls.Add(Me.Dgd1)
        Me.Paneltext4.Name = "Paneltext4"
        '
        'Dgd1
        '
        Me.Dgd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.Dgd1, "Dgd1")
        Me.Dgd1.Name = "Dgd1"
        Me.Dgd1.RowTemplate.Height = 24
        '
        'Paneltext5
        '
        resources.ApplyResources(Me.Paneltext5, "Paneltext5")
        Me.Paneltext5.Controls.Add(Me.List2)
        Me.Paneltext5.Controls.Add(Me.List1)
        Me.Paneltext5.Name = "Paneltext5"
        '
        'List2
        '
        Me.List2.FormattingEnabled = True
        resources.ApplyResources(Me.List2, "List2")
        Me.List2.Name = "List2"
        '
        'List1
        '
        Me.List1.FormattingEnabled = True
        resources.ApplyResources(Me.List1, "List1")
        Me.List1.Name = "List1"
        '
        'Paneltext6
        '
        resources.ApplyResources(Me.Paneltext6, "Paneltext6")
        Me.Paneltext6.Name = "Paneltext6"
        '
        'Paneltext7
        '
        resources.ApplyResources(Me.Paneltext7, "Paneltext7")
        Me.Paneltext7.Controls.Add(Me.ARPictureBox701)
        Me.Paneltext7.Controls.Add(Me.CmdAR15)
        Me.Paneltext7.Controls.Add(Me.TextBox801)
        Me.Paneltext7.Controls.Add(Me.CmdAR14)
        Me.Paneltext7.Controls.Add(Me.CmdAR13)
        Me.Paneltext7.Controls.Add(Me.Cmd83)
        Me.Paneltext7.Controls.Add(Me.Cmd82)
        Me.Paneltext7.Controls.Add(Me.Cmd81)
        Me.Paneltext7.Controls.Add(Me.Dgd8)
        Me.Paneltext7.Controls.Add(Me.Dgd7)
        Me.Paneltext7.Controls.Add(Me.CmdAR12)
        Me.Paneltext7.Controls.Add(Me.CmdAR11)
        Me.Paneltext7.Name = "Paneltext7"
        '
        'CmdAR15
        '
        resources.ApplyResources(Me.CmdAR15, "CmdAR15")
        Me.CmdAR15.Name = "CmdAR15"
        Me.CmdAR15.UseVisualStyleBackColor = True
        '
        'TextBox801
        '
        resources.ApplyResources(Me.TextBox801, "TextBox801")
        Me.TextBox801.Name = "TextBox801"
        '
        'CmdAR14
        '
        resources.ApplyResources(Me.CmdAR14, "CmdAR14")
        Me.CmdAR14.Name = "CmdAR14"
        Me.CmdAR14.UseVisualStyleBackColor = True
        '
        'CmdAR13
        '
        resources.ApplyResources(Me.CmdAR13, "CmdAR13")
        Me.CmdAR13.Name = "CmdAR13"
        Me.CmdAR13.UseVisualStyleBackColor = True
        '
        'Cmd83
        '
        resources.ApplyResources(Me.Cmd83, "Cmd83")
        Me.Cmd83.Name = "Cmd83"
        Me.Cmd83.UseVisualStyleBackColor = True
        '
        'Cmd82
        '
        resources.ApplyResources(Me.Cmd82, "Cmd82")
        Me.Cmd82.Name = "Cmd82"
        Me.Cmd82.UseVisualStyleBackColor = True
        '
        'Cmd81
        '
        resources.ApplyResources(Me.Cmd81, "Cmd81")
        Me.Cmd81.Name = "Cmd81"
        Me.Cmd81.UseVisualStyleBackColor = True
        '
        'Dgd8
        '
        Me.Dgd8.AllowUserToAddRows = False
        Me.Dgd8.AllowUserToDeleteRows = False
        Me.Dgd8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgd8.EnableHeadersVisualStyles = False
        resources.ApplyResources(Me.Dgd8, "Dgd8")
        Me.Dgd8.Name = "Dgd8"
        Me.Dgd8.RowTemplate.Height = 24
        Me.Dgd8.ShowCellToolTips = False
        '
        'Dgd7
        '
        Me.Dgd7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.Dgd7, "Dgd7")
        Me.Dgd7.Name = "Dgd7"
        Me.Dgd7.RowTemplate.Height = 24
        '
        'CmdAR12
        '
        resources.ApplyResources(Me.CmdAR12, "CmdAR12")
        Me.CmdAR12.Name = "CmdAR12"
        Me.CmdAR12.UseVisualStyleBackColor = True
        '
        'CmdAR11
        '
        resources.ApplyResources(Me.CmdAR11, "CmdAR11")
        Me.CmdAR11.Name = "CmdAR11"
        Me.CmdAR11.UseVisualStyleBackColor = True
        '
        'Paneltext9
        '
        resources.ApplyResources(Me.Paneltext9, "Paneltext9")
        Me.Paneltext9.Controls.Add(Me.ARPictureBox901)
        Me.Paneltext9.Controls.Add(Me.Cmd907)
        Me.Paneltext9.Controls.Add(Me.TextBox5)
        Me.Paneltext9.Controls.Add(Me.Cmd906)
        Me.Paneltext9.Controls.Add(Me.Cmd95)
        Me.Paneltext9.Controls.Add(Me.Cmd94)
        Me.Paneltext9.Controls.Add(Me.TextBox4)
        Me.Paneltext9.Controls.Add(Me.TextBox3)
        Me.Paneltext9.Controls.Add(Me.TextBox2)
        Me.Paneltext9.Controls.Add(Me.TextBox1)
        Me.Paneltext9.Controls.Add(Me.Cmd93)
        Me.Paneltext9.Controls.Add(Me.Cmd92)
        Me.Paneltext9.Controls.Add(Me.Cmd91)
        Me.Paneltext9.Controls.Add(Me.Dgd9)
        Me.Paneltext9.Name = "Paneltext9"
        '
        'Cmd907
        '
        resources.ApplyResources(Me.Cmd907, "Cmd907")
        Me.Cmd907.Name = "Cmd907"
        Me.Cmd907.UseVisualStyleBackColor = True
        '
        'TextBox5
        '
        resources.ApplyResources(Me.TextBox5, "TextBox5")
        Me.TextBox5.Name = "TextBox5"
        '
        'Cmd906
        '
        resources.ApplyResources(Me.Cmd906, "Cmd906")
        Me.Cmd906.Name = "Cmd906"
        Me.Cmd906.UseVisualStyleBackColor = True
        '
        'Cmd95
        '
        resources.ApplyResources(Me.Cmd95, "Cmd95")
        Me.Cmd95.Name = "Cmd95"
        Me.Cmd95.UseVisualStyleBackColor = True
        '
        'Cmd94
        '
        resources.ApplyResources(Me.Cmd94, "Cmd94")
        Me.Cmd94.Name = "Cmd94"
        Me.Cmd94.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        resources.ApplyResources(Me.TextBox4, "TextBox4")
        Me.TextBox4.Name = "TextBox4"
        '
        'TextBox3
        '
        resources.ApplyResources(Me.TextBox3, "TextBox3")
        Me.TextBox3.Name = "TextBox3"
        '
        'TextBox2
        '
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.Name = "TextBox2"
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'Cmd93
        '
        resources.ApplyResources(Me.Cmd93, "Cmd93")
        Me.Cmd93.Name = "Cmd93"
        Me.Cmd93.UseVisualStyleBackColor = True
        '
        'Cmd92
        '
        resources.ApplyResources(Me.Cmd92, "Cmd92")
        Me.Cmd92.Name = "Cmd92"
        Me.Cmd92.UseVisualStyleBackColor = True
        '
        'Cmd91
        '
        resources.ApplyResources(Me.Cmd91, "Cmd91")
        Me.Cmd91.Name = "Cmd91"
        Me.Cmd91.UseVisualStyleBackColor = True
        '
        'Dgd9
        '
        Me.Dgd9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.Dgd9, "Dgd9")
        Me.Dgd9.Name = "Dgd9"
        Me.Dgd9.RowTemplate.Height = 24
        '
        'Paneltext10
        '
        resources.ApplyResources(Me.Paneltext10, "Paneltext10")
        Me.Paneltext10.Controls.Add(Me.ARPictureBox1001)
        Me.Paneltext10.Controls.Add(Me.TextBox1009)
        Me.Paneltext10.Controls.Add(Me.Cmd1006)
        Me.Paneltext10.Controls.Add(Me.TextBox1008)
        Me.Paneltext10.Controls.Add(Me.Cmd1005)
        Me.Paneltext10.Controls.Add(Me.Cmd1004)
        Me.Paneltext10.Controls.Add(Me.TextBox1007)
        Me.Paneltext10.Controls.Add(Me.TextBox1006)
        Me.Paneltext10.Controls.Add(Me.TextBox1005)
        Me.Paneltext10.Controls.Add(Me.TextBox1004)
        Me.Paneltext10.Controls.Add(Me.TextBox1003)
        Me.Paneltext10.Controls.Add(Me.TextBox1002)
        Me.Paneltext10.Controls.Add(Me.TextBox1001)
        Me.Paneltext10.Controls.Add(Me.Cmd1003)
        Me.Paneltext10.Controls.Add(Me.Cmd1002)
        Me.Paneltext10.Controls.Add(Me.Cmd1001)
        Me.Paneltext10.Controls.Add(Me.Dgd10)
        Me.Paneltext10.Name = "Paneltext10"
        '
        'TextBox1009
        '
        resources.ApplyResources(Me.TextBox1009, "TextBox1009")
        Me.TextBox1009.Name = "TextBox1009"
        '
        'Cmd1006
        '
        resources.ApplyResources(Me.Cmd1006, "Cmd1006")
        Me.Cmd1006.Name = "Cmd1006"
        Me.Cmd1006.UseVisualStyleBackColor = True
        '
        'TextBox1008
        '
        resources.ApplyResources(Me.TextBox1008, "TextBox1008")
        Me.TextBox1008.Name = "TextBox1008"
        '
        'Cmd1005
        '
        resources.ApplyResources(Me.Cmd1005, "Cmd1005")
        Me.Cmd1005.Name = "Cmd1005"
        Me.Cmd1005.UseVisualStyleBackColor = True
        '
        'Cmd1004
        '
        resources.ApplyResources(Me.Cmd1004, "Cmd1004")
        Me.Cmd1004.Name = "Cmd1004"
        Me.Cmd1004.UseVisualStyleBackColor = True
        '
        'TextBox1007
        '
        resources.ApplyResources(Me.TextBox1007, "TextBox1007")
        Me.TextBox1007.Name = "TextBox1007"
        '
        'TextBox1006
        '
        resources.ApplyResources(Me.TextBox1006, "TextBox1006")
        Me.TextBox1006.Name = "TextBox1006"
        '
        'TextBox1005
        '
        resources.ApplyResources(Me.TextBox1005, "TextBox1005")
        Me.TextBox1005.Name = "TextBox1005"
        '
        'TextBox1004
        '
        resources.ApplyResources(Me.TextBox1004, "TextBox1004")
        Me.TextBox1004.Name = "TextBox1004"
        '
        'TextBox1003
        '
        resources.ApplyResources(Me.TextBox1003, "TextBox1003")
        Me.TextBox1003.Name = "TextBox1003"
        '
        'TextBox1002
        '
        resources.ApplyResources(Me.TextBox1002, "TextBox1002")
        Me.TextBox1002.Name = "TextBox1002"
        '
        'TextBox1001
        '
        resources.ApplyResources(Me.TextBox1001, "TextBox1001")
        Me.TextBox1001.Name = "TextBox1001"
        '
        'Cmd1003
        '
        resources.ApplyResources(Me.Cmd1003, "Cmd1003")
        Me.Cmd1003.Name = "Cmd1003"
        Me.Cmd1003.UseVisualStyleBackColor = True
        '
        'Cmd1002
        '
        resources.ApplyResources(Me.Cmd1002, "Cmd1002")
        Me.Cmd1002.Name = "Cmd1002"
        Me.Cmd1002.UseVisualStyleBackColor = True
        '
        'Cmd1001
        '
        resources.ApplyResources(Me.Cmd1001, "Cmd1001")
        Me.Cmd1001.Name = "Cmd1001"
        Me.Cmd1001.UseVisualStyleBackColor = True
        '
        'Dgd10
        '
        Me.Dgd10.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.Dgd10, "Dgd10")
        Me.Dgd10.Name = "Dgd10"
        Me.Dgd10.RowTemplate.Height = 24
        '
        'Paneltext11
        '
        resources.ApplyResources(Me.Paneltext11, "Paneltext11")
        Me.Paneltext11.Controls.Add(Me.Label1101)
        Me.Paneltext11.Controls.Add(Me.TextBox1102)
        Me.Paneltext11.Controls.Add(Me.ARPictureBox1101)
        Me.Paneltext11.Controls.Add(Me.Cmd1105)
        Me.Paneltext11.Controls.Add(Me.Dgd12)
        Me.Paneltext11.Controls.Add(Me.Cmd1104)
        Me.Paneltext11.Controls.Add(Me.TextBox1101)
        Me.Paneltext11.Controls.Add(Me.Cmd1103)
        Me.Paneltext11.Controls.Add(Me.Cmd1102)
        Me.Paneltext11.Controls.Add(Me.Cmd1101)
        Me.Paneltext11.Controls.Add(Me.Dgd11)
        Me.Paneltext11.Name = "Paneltext11"
        '
        'Label1101
        '
        resources.ApplyResources(Me.Label1101, "Label1101")
        Me.Label1101.Name = "Label1101"
        '
        'TextBox1102
        '
        resources.ApplyResources(Me.TextBox1102, "TextBox1102")
        Me.TextBox1102.Name = "TextBox1102"
        '
        'Cmd1105
        '
        resources.ApplyResources(Me.Cmd1105, "Cmd1105")
        Me.Cmd1105.Name = "Cmd1105"
        Me.Cmd1105.UseVisualStyleBackColor = True
        '
        'Dgd12
        '
        Me.Dgd12.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.Dgd12, "Dgd12")
        Me.Dgd12.Name = "Dgd12"
        Me.Dgd12.RowTemplate.Height = 24
        '
        'Cmd1104
        '
        resources.ApplyResources(Me.Cmd1104, "Cmd1104")
        Me.Cmd1104.Name = "Cmd1104"
        Me.Cmd1104.UseVisualStyleBackColor = True
        '
        'TextBox1101
        '
        resources.ApplyResources(Me.TextBox1101, "TextBox1101")
        Me.TextBox1101.Name = "TextBox1101"
        '
        'Cmd1103
        '
        resources.ApplyResources(Me.Cmd1103, "Cmd1103")
        Me.Cmd1103.Name = "Cmd1103"
        Me.Cmd1103.UseVisualStyleBackColor = True
        '
        'Cmd1102
        '
        resources.ApplyResources(Me.Cmd1102, "Cmd1102")
        Me.Cmd1102.Name = "Cmd1102"
        Me.Cmd1102.UseVisualStyleBackColor = True
        '
        'Cmd1101
        '
        resources.ApplyResources(Me.Cmd1101, "Cmd1101")
        Me.Cmd1101.Name = "Cmd1101"
        Me.Cmd1101.UseVisualStyleBackColor = True
        '
        'Dgd11
        '
        Me.Dgd11.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.Dgd11, "Dgd11")
        Me.Dgd11.Name = "Dgd11"
        Me.Dgd11.RowTemplate.Height = 24
        '
        'PaneltextARBK
        '
        resources.ApplyResources(Me.PaneltextARBK, "PaneltextARBK")
        Me.PaneltextARBK.Controls.Add(Me.ARPictureBoxARBK01)
        Me.PaneltextARBK.Controls.Add(Me.TextARBK10)
        Me.PaneltextARBK.Controls.Add(Me.TextARBK09)
        Me.PaneltextARBK.Controls.Add(Me.CmdARBK06)
        Me.PaneltextARBK.Controls.Add(Me.TextARBK08)
        Me.PaneltextARBK.Controls.Add(Me.CmdARBK05)
        Me.PaneltextARBK.Controls.Add(Me.CmdARBK04)
        Me.PaneltextARBK.Controls.Add(Me.TextARBK07)
        Me.PaneltextARBK.Controls.Add(Me.TextARBK06)
        Me.PaneltextARBK.Controls.Add(Me.TextARBK05)
        Me.PaneltextARBK.Controls.Add(Me.TextARBK04)
        Me.PaneltextARBK.Controls.Add(Me.TextARBK03)
        Me.PaneltextARBK.Controls.Add(Me.TextARBK02)
        Me.PaneltextARBK.Controls.Add(Me.TextARBK01)
        Me.PaneltextARBK.Controls.Add(Me.CmdARBK03)
        Me.PaneltextARBK.Controls.Add(Me.CmdARBK02)
        Me.PaneltextARBK.Controls.Add(Me.CmdARBK01)
        Me.PaneltextARBK.Controls.Add(Me.DgdARBK01)
        Me.PaneltextARBK.Name = "PaneltextARBK"
        '
        'TextARBK10
        '
        resources.ApplyResources(Me.TextARBK10, "TextARBK10")
        Me.TextARBK10.Name = "TextARBK10"
        '
        'TextARBK09
        '
        resources.ApplyResources(Me.TextARBK09, "TextARBK09")
        Me.TextARBK09.Name = "TextARBK09"
        '
        'CmdARBK06
        '
        resources.ApplyResources(Me.CmdARBK06, "CmdARBK06")
        Me.CmdARBK06.Name = "CmdARBK06"
        Me.CmdARBK06.UseVisualStyleBackColor = True
        '
        'TextARBK08
        '
        resources.ApplyResources(Me.TextARBK08, "TextARBK08")
        Me.TextARBK08.Name = "TextARBK08"
        '
        'CmdARBK05
        '
        resources.ApplyResources(Me.CmdARBK05, "CmdARBK05")
        Me.CmdARBK05.Name = "CmdARBK05"
        Me.CmdARBK05.UseVisualStyleBackColor = True
        '
        'CmdARBK04
        '
        resources.ApplyResources(Me.CmdARBK04, "CmdARBK04")
        Me.CmdARBK04.Name = "CmdARBK04"
        Me.CmdARBK04.UseVisualStyleBackColor = True
        '
        'TextARBK07
        '
        resources.ApplyResources(Me.TextARBK07, "TextARBK07")
        Me.TextARBK07.Name = "TextARBK07"
        '
        'TextARBK06
        '
        resources.ApplyResources(Me.TextARBK06, "TextARBK06")
        Me.TextARBK06.Name = "TextARBK06"
        '
        'TextARBK05
        '
        resources.ApplyResources(Me.TextARBK05, "TextARBK05")
        Me.TextARBK05.Name = "TextARBK05"
        '
        'TextARBK04
        '
        resources.ApplyResources(Me.TextARBK04, "TextARBK04")
        Me.TextARBK04.Name = "TextARBK04"
        '
        'TextARBK03
        '
        resources.ApplyResources(Me.TextARBK03, "TextARBK03")
        Me.TextARBK03.Name = "TextARBK03"
        '
        'TextARBK02
        '
        resources.ApplyResources(Me.TextARBK02, "TextARBK02")
        Me.TextARBK02.Name = "TextARBK02"
        '
        'TextARBK01
        '
        resources.ApplyResources(Me.TextARBK01, "TextARBK01")
        Me.TextARBK01.Name = "TextARBK01"
        '
        'CmdARBK03
        '
        resources.ApplyResources(Me.CmdARBK03, "CmdARBK03")
        Me.CmdARBK03.Name = "CmdARBK03"
        Me.CmdARBK03.UseVisualStyleBackColor = True
        '
        'CmdARBK02
        '
        resources.ApplyResources(Me.CmdARBK02, "CmdARBK02")
        Me.CmdARBK02.Name = "CmdARBK02"
        Me.CmdARBK02.UseVisualStyleBackColor = True
        '
        'CmdARBK01
        '
        resources.ApplyResources(Me.CmdARBK01, "CmdARBK01")
        Me.CmdARBK01.Name = "CmdARBK01"
        Me.CmdARBK01.UseVisualStyleBackColor = True
        '
        'DgdARBK01
        '
        Me.DgdARBK01.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DgdARBK01, "DgdARBK01")
        Me.DgdARBK01.Name = "DgdARBK01"
        Me.DgdARBK01.RowTemplate.Height = 24
        '
        'Paneltext13
        '
        resources.ApplyResources(Me.Paneltext13, "Paneltext13")
        Me.Paneltext13.Controls.Add(Me.CmdARBALL08)
        Me.Paneltext13.Controls.Add(Me.CmdARBALL07)
        Me.Paneltext13.Controls.Add(Me.CmdARBALL06)
        Me.Paneltext13.Controls.Add(Me.TextBoxARBALL02)
        Me.Paneltext13.Controls.Add(Me.ARPictureBoxARBALL01)
        Me.Paneltext13.Controls.Add(Me.CmdARBALL05)
        Me.Paneltext13.Controls.Add(Me.DgdARBALL02)
        Me.Paneltext13.Controls.Add(Me.CmdARBALL04)
        Me.Paneltext13.Controls.Add(Me.TextBoxARBALL01)
        Me.Paneltext13.Controls.Add(Me.CmdARBALL03)
        Me.Paneltext13.Controls.Add(Me.CmdARBALL02)
        Me.Paneltext13.Controls.Add(Me.CmdARBALL01)
        Me.Paneltext13.Controls.Add(Me.DgdARBALL01)
        Me.Paneltext13.Name = "Paneltext13"
        '
        'CmdARBALL08
        '
        resources.ApplyResources(Me.CmdARBALL08, "CmdARBALL08")
        Me.CmdARBALL08.Name = "CmdARBALL08"
        Me.CmdARBALL08.UseVisualStyleBackColor = True
        '
        'CmdARBALL07
        '
        resources.ApplyResources(Me.CmdARBALL07, "CmdARBALL07")
        Me.CmdARBALL07.Name = "CmdARBALL07"
        Me.CmdARBALL07.UseVisualStyleBackColor = True
        '
        'CmdARBALL06
        '
        resources.ApplyResources(Me.CmdARBALL06, "CmdARBALL06")
        Me.CmdARBALL06.Name = "CmdARBALL06"
        Me.CmdARBALL06.UseVisualStyleBackColor = True
        '
        'TextBoxARBALL02
        '
        resources.ApplyResources(Me.TextBoxARBALL02, "TextBoxARBALL02")
        Me.TextBoxARBALL02.Name = "TextBoxARBALL02"
        '
        'CmdARBALL05
        '
        resources.ApplyResources(Me.CmdARBALL05, "CmdARBALL05")
        Me.CmdARBALL05.Name = "CmdARBALL05"
        Me.CmdARBALL05.UseVisualStyleBackColor = True
        '
        'DgdARBALL02
        '
        Me.DgdARBALL02.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DgdARBALL02, "DgdARBALL02")
        Me.DgdARBALL02.Name = "DgdARBALL02"
        Me.DgdARBALL02.RowTemplate.Height = 24
        '
        'CmdARBALL04
        '
        resources.ApplyResources(Me.CmdARBALL04, "CmdARBALL04")
        Me.CmdARBALL04.Name = "CmdARBALL04"
        Me.CmdARBALL04.UseVisualStyleBackColor = True
        '
        'TextBoxARBALL01
        '
        resources.ApplyResources(Me.TextBoxARBALL01, "TextBoxARBALL01")
        Me.TextBoxARBALL01.Name = "TextBoxARBALL01"
        '
        'CmdARBALL03
        '
        resources.ApplyResources(Me.CmdARBALL03, "CmdARBALL03")
        Me.CmdARBALL03.Name = "CmdARBALL03"
        Me.CmdARBALL03.UseVisualStyleBackColor = True
        '
        'CmdARBALL02
        '
        resources.ApplyResources(Me.CmdARBALL02, "CmdARBALL02")
        Me.CmdARBALL02.Name = "CmdARBALL02"
        Me.CmdARBALL02.UseVisualStyleBackColor = True
        '
        'CmdARBALL01
        '
        resources.ApplyResources(Me.CmdARBALL01, "CmdARBALL01")
        Me.CmdARBALL01.Name = "CmdARBALL01"
        Me.CmdARBALL01.UseVisualStyleBackColor = True
        '
        'DgdARBALL01
        '
        Me.DgdARBALL01.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DgdARBALL01, "DgdARBALL01")
        Me.DgdARBALL01.Name = "DgdARBALL01"
        Me.DgdARBALL01.RowTemplate.Height = 24
        '
        'ARPictureBoxARBALL01
        '
        Me.ARPictureBoxARBALL01.Image = My.Resources.Resources.ARPictureBoxALL01
        resources.ApplyResources(Me.ARPictureBoxARBALL01, "ARPictureBoxARBALL01")
        Me.ARPictureBoxARBALL01.Name = "ARPictureBoxARBALL01"
        Me.ARPictureBoxARBALL01.TabStop = False
        '
        'ARPictureBoxARBK01
        '
        Me.ARPictureBoxARBK01.Image = My.Resources.Resources.ARPictureBoxARBK01
        resources.ApplyResources(Me.ARPictureBoxARBK01, "ARPictureBoxARBK01")
        Me.ARPictureBoxARBK01.Name = "ARPictureBoxARBK01"
        Me.ARPictureBoxARBK01.TabStop = False
        '
        'ARPictureBox1101
        '
        Me.ARPictureBox1101.Image = My.Resources.Resources.ARPictureBox1101
        resources.ApplyResources(Me.ARPictureBox1101, "ARPictureBox1101")
        Me.ARPictureBox1101.Name = "ARPictureBox1101"
        Me.ARPictureBox1101.TabStop = False
        '
        'ARPictureBox1001
        '
        Me.ARPictureBox1001.Image = My.Resources.Resources.ARPictureBox10011
        resources.ApplyResources(Me.ARPictureBox1001, "ARPictureBox1001")
        Me.ARPictureBox1001.Name = "ARPictureBox1001"
        Me.ARPictureBox1001.TabStop = False
        '
        'ARPictureBox901
        '
        Me.ARPictureBox901.Image = My.Resources.Resources.ARPictureBox901
        resources.ApplyResources(Me.ARPictureBox901, "ARPictureBox901")
        Me.ARPictureBox901.Name = "ARPictureBox901"
        Me.ARPictureBox901.TabStop = False
        '
        'ARPictureBox701
        '
        Me.ARPictureBox701.Image = My.Resources.Resources.ARPictureBox701
        resources.ApplyResources(Me.ARPictureBox701, "ARPictureBox701")
        Me.ARPictureBox701.Name = "ARPictureBox701"
        Me.ARPictureBox701.TabStop = False
        '
        'Pic1
        '
        resources.ApplyResources(Me.Pic1, "Pic1")
        Me.Pic1.Name = "Pic1"
        Me.Pic1.TabStop = False
        '
        'ARPictureBox101
        '
        Me.ARPictureBox101.Image = My.Resources.Resources.ARPictureBox1001
        resources.ApplyResources(Me.ARPictureBox101, "ARPictureBox101")
        Me.ARPictureBox101.Name = "ARPictureBox101"
        Me.ARPictureBox101.TabStop = False
        '
        'ExpAR
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.Paneltext13)
        Me.Controls.Add(Me.PaneltextARBK)
        Me.Controls.Add(Me.Paneltext11)
        Me.Controls.Add(Me.Paneltext10)
        Me.Controls.Add(Me.Paneltext9)
        Me.Controls.Add(Me.Paneltext7)
        Me.Controls.Add(Me.Pic1)
        Me.Controls.Add(Me.Paneltext6)
        Me.Controls.Add(Me.Paneltext5)
        Me.Controls.Add(Me.Paneltext4)
        Me.Controls.Add(Me.DGd3)
        Me.Controls.Add(Me.Paneltext3)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExpAR"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DGd3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Paneltext4.ResumeLayout(False)
        CType(Me.Dgd1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Paneltext5.ResumeLayout(False)
        Me.Paneltext7.ResumeLayout(False)
        Me.Paneltext7.PerformLayout()
        CType(Me.Dgd8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgd7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Paneltext9.ResumeLayout(False)
        Me.Paneltext9.PerformLayout()
        CType(Me.Dgd9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Paneltext10.ResumeLayout(False)
        Me.Paneltext10.PerformLayout()
        CType(Me.Dgd10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Paneltext11.ResumeLayout(False)
        Me.Paneltext11.PerformLayout()
        CType(Me.Dgd12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgd11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PaneltextARBK.ResumeLayout(False)
        Me.PaneltextARBK.PerformLayout()
        CType(Me.DgdARBK01, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Paneltext13.ResumeLayout(False)
        Me.Paneltext13.PerformLayout()
        CType(Me.DgdARBALL02, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgdARBALL01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARPictureBoxARBALL01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARPictureBoxARBK01, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARPictureBox1101, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARPictureBox1001, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARPictureBox901, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARPictureBox701, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARPictureBox101, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
