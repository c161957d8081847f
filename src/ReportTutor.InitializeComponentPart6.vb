Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

    '警告: 次のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Me.Text448.TabIndex = 89
        Me.Text448.Text = "TextBox1"
        Me.Text447.Location = New System.Drawing.Point(0, 0)
        Me.Text447.Name = "Text447"
        Me.Text447.Size = New System.Drawing.Size(50, 22)
        Me.Text447.TabIndex = 88
        Me.Text447.Text = "TextBox1"
        Me.Text446.Location = New System.Drawing.Point(0, 0)
        Me.Text446.Name = "Text446"
        Me.Text446.Size = New System.Drawing.Size(50, 22)
        Me.Text446.TabIndex = 87
        Me.Text446.Text = "TextBox1"
        Me.Text445.Location = New System.Drawing.Point(0, 0)
        Me.Text445.Name = "Text445"
        Me.Text445.Size = New System.Drawing.Size(50, 22)
        Me.Text445.TabIndex = 86
        Me.Text445.Text = "TextBox1"
        Me.Text444.Location = New System.Drawing.Point(0, 0)
        Me.Text444.Name = "Text444"
        Me.Text444.Size = New System.Drawing.Size(50, 22)
        Me.Text444.TabIndex = 85
        Me.Text444.Text = "TextBox1"
        Me.Text443.Location = New System.Drawing.Point(0, 0)
        Me.Text443.Name = "Text443"
        Me.Text443.Size = New System.Drawing.Size(50, 22)
        Me.Text443.TabIndex = 84
        Me.Text443.Text = "TextBox1"
        Me.Text442.Location = New System.Drawing.Point(0, 0)
        Me.Text442.Name = "Text442"
        Me.Text442.Size = New System.Drawing.Size(50, 22)
        Me.Text442.TabIndex = 83
        Me.Text442.Text = "TextBox1"
        Me.Text441.Location = New System.Drawing.Point(0, 0)
        Me.Text441.Name = "Text441"
        Me.Text441.Size = New System.Drawing.Size(50, 22)
        Me.Text441.TabIndex = 82
        Me.Text441.Text = "TextBox1"
        Me.Text440.Location = New System.Drawing.Point(0, 0)
        Me.Text440.Name = "Text440"
        Me.Text440.Size = New System.Drawing.Size(50, 22)
        Me.Text440.TabIndex = 81
        Me.Text440.Text = "TextBox1"
        Me.Text439.Location = New System.Drawing.Point(0, 0)
        Me.Text439.Name = "Text439"
        Me.Text439.Size = New System.Drawing.Size(50, 22)
        Me.Text439.TabIndex = 80
        Me.Text439.Text = "TextBox1"
        Me.Text438.Location = New System.Drawing.Point(0, 0)
        Me.Text438.Name = "Text438"
        Me.Text438.Size = New System.Drawing.Size(50, 22)
        Me.Text438.TabIndex = 79
        Me.Text438.Text = "TextBox1"
        Me.Text437.Location = New System.Drawing.Point(0, 0)
        Me.Text437.Name = "Text437"
        Me.Text437.Size = New System.Drawing.Size(50, 22)
        Me.Text437.TabIndex = 78
        Me.Text437.Text = "TextBox1"
        Me.Text436.Location = New System.Drawing.Point(0, 0)
        Me.Text436.Name = "Text436"
        Me.Text436.Size = New System.Drawing.Size(50, 22)
        Me.Text436.TabIndex = 77
        Me.Text436.Text = "TextBox1"
        Me.Text435.Location = New System.Drawing.Point(0, 0)
        Me.Text435.Name = "Text435"
        Me.Text435.Size = New System.Drawing.Size(50, 22)
        Me.Text435.TabIndex = 76
        Me.Text435.Text = "TextBox1"
        Me.Text434.Location = New System.Drawing.Point(0, 0)
        Me.Text434.Name = "Text434"
        Me.Text434.Size = New System.Drawing.Size(50, 22)
        Me.Text434.TabIndex = 75
        Me.Text434.Text = "TextBox1"
        Me.Text433.Location = New System.Drawing.Point(0, 0)
        Me.Text433.Name = "Text433"
        Me.Text433.Size = New System.Drawing.Size(50, 22)
        Me.Text433.TabIndex = 74
        Me.Text433.Text = "TextBox1"
        Me.Text432.Location = New System.Drawing.Point(0, 0)
        Me.Text432.Name = "Text432"
        Me.Text432.Size = New System.Drawing.Size(50, 22)
        Me.Text432.TabIndex = 73
        Me.Text432.Text = "TextBox1"
        Me.Text431.Location = New System.Drawing.Point(0, 0)
        Me.Text431.Name = "Text431"
        Me.Text431.Size = New System.Drawing.Size(50, 22)
        Me.Text431.TabIndex = 72
        Me.Text431.Text = "TextBox1"
        Me.Text430.Location = New System.Drawing.Point(0, 0)
        Me.Text430.Name = "Text430"
        Me.Text430.Size = New System.Drawing.Size(50, 22)
        Me.Text430.TabIndex = 71
        Me.Text430.Text = "TextBox1"
        Me.Text429.Location = New System.Drawing.Point(0, 0)
        Me.Text429.Name = "Text429"
        Me.Text429.Size = New System.Drawing.Size(50, 22)
        Me.Text429.TabIndex = 70
        Me.Text429.Text = "TextBox1"
        Me.Text428.Location = New System.Drawing.Point(136, 136)
        Me.Text428.Name = "Text428"
        Me.Text428.Size = New System.Drawing.Size(50, 22)
        Me.Text428.TabIndex = 69
        Me.Text428.Text = "TextBox1"
        Me.Text427.Location = New System.Drawing.Point(128, 128)
        Me.Text427.Name = "Text427"
        Me.Text427.Size = New System.Drawing.Size(50, 22)
        Me.Text427.TabIndex = 68
        Me.Text427.Text = "TextBox1"
        Me.Text426.Location = New System.Drawing.Point(120, 120)
        Me.Text426.Name = "Text426"
        Me.Text426.Size = New System.Drawing.Size(50, 22)
        Me.Text426.TabIndex = 67
        Me.Text426.Text = "TextBox1"
        Me.Text425.Location = New System.Drawing.Point(112, 112)
        Me.Text425.Name = "Text425"
        Me.Text425.Size = New System.Drawing.Size(50, 22)
        Me.Text425.TabIndex = 66
        Me.Text425.Text = "TextBox1"
        Me.Text424.Location = New System.Drawing.Point(104, 104)
        Me.Text424.Name = "Text424"
        Me.Text424.Size = New System.Drawing.Size(50, 22)
        Me.Text424.TabIndex = 65
        Me.Text424.Text = "TextBox1"
        Me.Text423.Location = New System.Drawing.Point(96, 96)
        Me.Text423.Name = "Text423"
        Me.Text423.Size = New System.Drawing.Size(50, 22)
        Me.Text423.TabIndex = 64
        Me.Text423.Text = "TextBox1"
        Me.Text422.Location = New System.Drawing.Point(88, 88)
        Me.Text422.Name = "Text422"
        Me.Text422.Size = New System.Drawing.Size(50, 22)
        Me.Text422.TabIndex = 63
        Me.Text422.Text = "TextBox1"
        Me.Text421.Location = New System.Drawing.Point(80, 80)
        Me.Text421.Name = "Text421"
        Me.Text421.Size = New System.Drawing.Size(50, 22)
        Me.Text421.TabIndex = 62
        Me.Text421.Text = "TextBox1"
        Me.Text420.Location = New System.Drawing.Point(72, 72)
        Me.Text420.Name = "Text420"
        Me.Text420.Size = New System.Drawing.Size(50, 22)
        Me.Text420.TabIndex = 61
        Me.Text420.Text = "TextBox1"
        Me.Text419.Location = New System.Drawing.Point(64, 64)
        Me.Text419.Name = "Text419"
        Me.Text419.Size = New System.Drawing.Size(50, 22)
        Me.Text419.TabIndex = 60
        Me.Text419.Text = "TextBox1"
        Me.Text418.Location = New System.Drawing.Point(56, 56)
        Me.Text418.Name = "Text418"
        Me.Text418.Size = New System.Drawing.Size(50, 22)
        Me.Text418.TabIndex = 59
        Me.Text418.Text = "TextBox1"
        Me.Text417.Location = New System.Drawing.Point(48, 48)
        Me.Text417.Name = "Text417"
        Me.Text417.Size = New System.Drawing.Size(50, 22)
        Me.Text417.TabIndex = 58
        Me.Text417.Text = "TextBox1"
        Me.Text416.Location = New System.Drawing.Point(40, 40)
        Me.Text416.Name = "Text416"
        Me.Text416.Size = New System.Drawing.Size(50, 22)
        Me.Text416.TabIndex = 57
        Me.Text416.Text = "TextBox1"
        Me.Text415.Location = New System.Drawing.Point(32, 32)
        Me.Text415.Name = "Text415"
        Me.Text415.Size = New System.Drawing.Size(50, 22)
        Me.Text415.TabIndex = 56
        Me.Text415.Text = "TextBox1"
        Me.Text414.Location = New System.Drawing.Point(24, 24)
        Me.Text414.Name = "Text414"
        Me.Text414.Size = New System.Drawing.Size(50, 22)
        Me.Text414.TabIndex = 55
        Me.Text414.Text = "TextBox1"
        Me.Text413.Location = New System.Drawing.Point(16, 16)
        Me.Text413.Name = "Text413"
        Me.Text413.Size = New System.Drawing.Size(50, 22)
        Me.Text413.TabIndex = 54
        Me.Text413.Text = "TextBox1"
        Me.Text412.Location = New System.Drawing.Point(8, 8)
        Me.Text412.Name = "Text412"
        Me.Text412.Size = New System.Drawing.Size(50, 22)
        Me.Text412.TabIndex = 53
        Me.Text412.Text = "TextBox1"
        Me.Text411.Location = New System.Drawing.Point(0, 0)
        Me.Text411.Name = "Text411"
        Me.Text411.Size = New System.Drawing.Size(50, 22)
        Me.Text411.TabIndex = 52
        Me.Text411.Text = "TextBox1"
        Me.Text410.Location = New System.Drawing.Point(147, 136)
        Me.Text410.Name = "Text410"
        Me.Text410.Size = New System.Drawing.Size(50, 22)
        Me.Text410.TabIndex = 51
        Me.Text410.Text = "TextBox1"
        Me.Text49.Location = New System.Drawing.Point(139, 128)
        Me.Text49.Name = "Text49"
        Me.Text49.Size = New System.Drawing.Size(50, 22)
        Me.Text49.TabIndex = 50
        Me.Text49.Text = "TextBox1"
        Me.Text48.Location = New System.Drawing.Point(131, 120)
        Me.Text48.Name = "Text48"
        Me.Text48.Size = New System.Drawing.Size(50, 22)
        Me.Text48.TabIndex = 49
        Me.Text48.Text = "TextBox1"
        Me.Text47.Location = New System.Drawing.Point(123, 112)
        Me.Text47.Name = "Text47"
        Me.Text47.Size = New System.Drawing.Size(50, 22)
        Me.Text47.TabIndex = 48
        Me.Text47.Text = "TextBox1"
        Me.Text46.Location = New System.Drawing.Point(115, 104)
        Me.Text46.Name = "Text46"
        Me.Text46.Size = New System.Drawing.Size(50, 22)
        Me.Text46.TabIndex = 47
        Me.Text46.Text = "TextBox1"
        Me.Text45.Location = New System.Drawing.Point(107, 96)
        Me.Text45.Name = "Text45"
        Me.Text45.Size = New System.Drawing.Size(50, 22)
        Me.Text45.TabIndex = 46
        Me.Text45.Text = "TextBox1"
        Me.Text44.Location = New System.Drawing.Point(99, 88)
        Me.Text44.Name = "Text44"
        Me.Text44.Size = New System.Drawing.Size(50, 22)
        Me.Text44.TabIndex = 45
        Me.Text44.Text = "TextBox1"
        Me.Text43.Location = New System.Drawing.Point(91, 80)
        Me.Text43.Name = "Text43"
        Me.Text43.Size = New System.Drawing.Size(50, 22)
        Me.Text43.TabIndex = 44
        Me.Text43.Text = "TextBox1"
        Me.Text42.Location = New System.Drawing.Point(83, 72)
        Me.Text42.Name = "Text42"
        Me.Text42.Size = New System.Drawing.Size(50, 22)
        Me.Text42.TabIndex = 43
        Me.Text42.Text = "TextBox1"
        Me.Text41.Location = New System.Drawing.Point(75, 64)
        Me.Text41.Name = "Text41"
        Me.Text41.Size = New System.Drawing.Size(50, 22)
        Me.Text41.TabIndex = 42
        Me.Text41.Text = "TextBox1"
        Me.Label440.AutoSize = True
        Me.Label440.Location = New System.Drawing.Point(0, 0)
        Me.Label440.Margin = New System.Windows.Forms.Padding(0)
        Me.Label440.Name = "Label440"
        Me.Label440.Size = New System.Drawing.Size(37, 12)
        Me.Label440.TabIndex = 41
        Me.Label440.Text = "Label1"
        Me.Label439.AutoSize = True
        Me.Label439.Location = New System.Drawing.Point(0, 0)
        Me.Label439.Margin = New System.Windows.Forms.Padding(0)
        Me.Label439.Name = "Label439"
        Me.Label439.Size = New System.Drawing.Size(37, 12)
        Me.Label439.TabIndex = 40
        Me.Label439.Text = "Label1"
        Me.Label438.AutoSize = True
        Me.Label438.Location = New System.Drawing.Point(0, 0)
        Me.Label438.Margin = New System.Windows.Forms.Padding(0)
        Me.Label438.Name = "Label438"
        Me.Label438.Size = New System.Drawing.Size(37, 12)
        Me.Label438.TabIndex = 39
        Me.Label438.Text = "Label1"
        Me.Label437.AutoSize = True
        Me.Label437.Location = New System.Drawing.Point(0, 0)
        Me.Label437.Margin = New System.Windows.Forms.Padding(0)
        Me.Label437.Name = "Label437"
        Me.Label437.Size = New System.Drawing.Size(37, 12)
        Me.Label437.TabIndex = 38
        Me.Label437.Text = "Label1"
        Me.Label436.AutoSize = True
        Me.Label436.Location = New System.Drawing.Point(0, 0)
        Me.Label436.Margin = New System.Windows.Forms.Padding(0)
        Me.Label436.Name = "Label436"
        Me.Label436.Size = New System.Drawing.Size(37, 12)
        Me.Label436.TabIndex = 37
        Me.Label436.Text = "Label1"
        Me.Label435.AutoSize = True
        Me.Label435.Location = New System.Drawing.Point(0, 0)
        Me.Label435.Margin = New System.Windows.Forms.Padding(0)
        Me.Label435.Name = "Label435"
        Me.Label435.Size = New System.Drawing.Size(37, 12)
        Me.Label435.TabIndex = 36
        Me.Label435.Text = "Label1"
        Me.Label434.AutoSize = True
        Me.Label434.Location = New System.Drawing.Point(0, 0)
        Me.Label434.Margin = New System.Windows.Forms.Padding(0)
        Me.Label434.Name = "Label434"
        Me.Label434.Size = New System.Drawing.Size(37, 12)
        Me.Label434.TabIndex = 35
        Me.Label434.Text = "Label1"
        Me.Label433.AutoSize = True
        Me.Label433.Location = New System.Drawing.Point(0, 0)
        Me.Label433.Margin = New System.Windows.Forms.Padding(0)
        Me.Label433.Name = "Label433"
        Me.Label433.Size = New System.Drawing.Size(37, 12)
        Me.Label433.TabIndex = 34
        Me.Label433.Text = "Label1"
        Me.Label432.AutoSize = True
        Me.Label432.Location = New System.Drawing.Point(0, 0)
        Me.Label432.Margin = New System.Windows.Forms.Padding(0)
        Me.Label432.Name = "Label432"
        Me.Label432.Size = New System.Drawing.Size(37, 12)
        Me.Label432.TabIndex = 33
        Me.Label432.Text = "Label1"
        Me.Panel4.AutoSize = True
        Me.Panel4.Controls.Add(Me.Label449)
        Me.Panel4.Controls.Add(Me.Label448)
        Me.Panel4.Controls.Add(Me.Label447)
        Me.Panel4.Controls.Add(Me.Label446)
        Me.Panel4.Controls.Add(Me.Label445)
        Me.Panel4.Controls.Add(Me.Label444)
        Me.Panel4.Controls.Add(Me.Label443)
        Me.Panel4.Controls.Add(Me.Label442)
        Me.Panel4.Controls.Add(Me.Label441)
        Me.Panel4.Controls.Add(Me.Label4110)
        Me.Panel4.Controls.Add(Me.Label4109)
        Me.Panel4.Controls.Add(Me.Label4108)
        Me.Panel4.Controls.Add(Me.Label4107)
        Me.Panel4.Controls.Add(Me.Label4106)
        Me.Panel4.Controls.Add(Me.Label4105)
        Me.Panel4.Controls.Add(Me.Label4104)
        Me.Panel4.Controls.Add(Me.Label4103)
        Me.Panel4.Controls.Add(Me.Label4102)
        Me.Panel4.Controls.Add(Me.Label4101)
        Me.Panel4.Controls.Add(Me.Label4100)
        Me.Panel4.Controls.Add(Me.Label499)
        Me.Panel4.Controls.Add(Me.Label498)
        Me.Panel4.Controls.Add(Me.Label497)
        Me.Panel4.Controls.Add(Me.Label496)
        Me.Panel4.Controls.Add(Me.Label495)
        Me.Panel4.Controls.Add(Me.Label494)
        Me.Panel4.Controls.Add(Me.Label493)
        Me.Panel4.Controls.Add(Me.Label492)
        Me.Panel4.Controls.Add(Me.Label491)
        Me.Panel4.Controls.Add(Me.Label490)
        Me.Panel4.Controls.Add(Me.Label489)
        Me.Panel4.Controls.Add(Me.Label488)
        Me.Panel4.Controls.Add(Me.Label487)
        Me.Panel4.Controls.Add(Me.Label486)
        Me.Panel4.Controls.Add(Me.Label485)
        Me.Panel4.Controls.Add(Me.Label484)
        Me.Panel4.Controls.Add(Me.Label483)
        Me.Panel4.Controls.Add(Me.Label482)
        Me.Panel4.Controls.Add(Me.Label481)
        Me.Panel4.Controls.Add(Me.Label480)
        Me.Panel4.Controls.Add(Me.Label479)
        Me.Panel4.Controls.Add(Me.Label478)
        Me.Panel4.Controls.Add(Me.Label477)
        Me.Panel4.Controls.Add(Me.Label476)
        Me.Panel4.Controls.Add(Me.Label475)
        Me.Panel4.Controls.Add(Me.Label474)
        Me.Panel4.Controls.Add(Me.Label473)
        Me.Panel4.Controls.Add(Me.Label472)
        Me.Panel4.Controls.Add(Me.Label471)
        Me.Panel4.Controls.Add(Me.Label470)
        Me.Panel4.Controls.Add(Me.Label469)
        Me.Panel4.Controls.Add(Me.Label468)
        Me.Panel4.Controls.Add(Me.Label467)
        Me.Panel4.Controls.Add(Me.Label466)
        Me.Panel4.Controls.Add(Me.Label465)
        Me.Panel4.Controls.Add(Me.Label464)
        Me.Panel4.Controls.Add(Me.Label463)
        Me.Panel4.Controls.Add(Me.Label462)
        Me.Panel4.Controls.Add(Me.Label461)
        Me.Panel4.Controls.Add(Me.Label460)
        Me.Panel4.Controls.Add(Me.Label459)
        Me.Panel4.Controls.Add(Me.Label458)
        Me.Panel4.Controls.Add(Me.Label457)
        Me.Panel4.Controls.Add(Me.Label456)
        Me.Panel4.Controls.Add(Me.Label455)
        Me.Panel4.Controls.Add(Me.Label454)
        Me.Panel4.Controls.Add(Me.Label453)
        Me.Panel4.Controls.Add(Me.Label452)
        Me.Panel4.Controls.Add(Me.Label451)
        Me.Panel4.Controls.Add(Me.Label450)
        Me.Panel4.Controls.Add(Me.Text4110)
        Me.Panel4.Controls.Add(Me.Text4109)
        Me.Panel4.Controls.Add(Me.Text4108)
        Me.Panel4.Controls.Add(Me.Text4107)
        Me.Panel4.Controls.Add(Me.Text4106)
        Me.Panel4.Controls.Add(Me.Text4105)
        Me.Panel4.Controls.Add(Me.Text4104)
        Me.Panel4.Controls.Add(Me.Text4103)
        Me.Panel4.Controls.Add(Me.Text4102)
        Me.Panel4.Controls.Add(Me.Text4101)
        Me.Panel4.Controls.Add(Me.Text4100)
        Me.Panel4.Controls.Add(Me.Text499)
        Me.Panel4.Controls.Add(Me.Text498)
        Me.Panel4.Controls.Add(Me.Text497)
        Me.Panel4.Controls.Add(Me.Text496)
        Me.Panel4.Controls.Add(Me.Text495)
        Me.Panel4.Controls.Add(Me.Text494)
        Me.Panel4.Controls.Add(Me.Text493)
        Me.Panel4.Controls.Add(Me.Text492)
        Me.Panel4.Controls.Add(Me.Text491)
        Me.Panel4.Controls.Add(Me.Text490)
        Me.Panel4.Controls.Add(Me.Text489)
        Me.Panel4.Controls.Add(Me.Text488)
        Me.Panel4.Controls.Add(Me.Text487)
        Me.Panel4.Controls.Add(Me.Text486)
        Me.Panel4.Controls.Add(Me.Text485)
        Me.Panel4.Controls.Add(Me.Text484)
        Me.Panel4.Controls.Add(Me.Text483)
        Me.Panel4.Controls.Add(Me.Text482)
        Me.Panel4.Controls.Add(Me.Text481)
        Me.Panel4.Controls.Add(Me.Text480)
        Me.Panel4.Controls.Add(Me.Text479)
        Me.Panel4.Controls.Add(Me.Text478)
        Me.Panel4.Controls.Add(Me.Text477)
        Me.Panel4.Controls.Add(Me.Text476)
        Me.Panel4.Controls.Add(Me.Text475)
        Me.Panel4.Controls.Add(Me.Text474)
        Me.Panel4.Controls.Add(Me.Text473)
        Me.Panel4.Controls.Add(Me.Text472)
        Me.Panel4.Controls.Add(Me.Text471)
        Me.Panel4.Controls.Add(Me.Text470)
        Me.Panel4.Controls.Add(Me.Text469)
        Me.Panel4.Controls.Add(Me.Text468)
        Me.Panel4.Controls.Add(Me.Text467)
        Me.Panel4.Controls.Add(Me.Text466)
        Me.Panel4.Controls.Add(Me.Text465)
        Me.Panel4.Controls.Add(Me.Text464)
        Me.Panel4.Controls.Add(Me.Text463)
        Me.Panel4.Controls.Add(Me.Text462)
        Me.Panel4.Controls.Add(Me.Text461)
        Me.Panel4.Controls.Add(Me.Text460)
        Me.Panel4.Controls.Add(Me.Text459)
        Me.Panel4.Controls.Add(Me.Text458)
        Me.Panel4.Controls.Add(Me.Text457)
        Me.Panel4.Controls.Add(Me.Text456)
        Me.Panel4.Controls.Add(Me.Text455)
        Me.Panel4.Controls.Add(Me.Text454)
        Me.Panel4.Controls.Add(Me.Text453)
        Me.Panel4.Controls.Add(Me.Text452)
        Me.Panel4.Controls.Add(Me.Text451)
        Me.Panel4.Controls.Add(Me.Text450)
        Me.Panel4.Controls.Add(Me.Text449)
        Me.Panel4.Controls.Add(Me.Text448)
        Me.Panel4.Controls.Add(Me.Text447)
        Me.Panel4.Controls.Add(Me.Text446)
        Me.Panel4.Controls.Add(Me.Text445)
        Me.Panel4.Controls.Add(Me.Text444)
        Me.Panel4.Controls.Add(Me.Text443)
        Me.Panel4.Controls.Add(Me.Text442)
        Me.Panel4.Controls.Add(Me.Text441)
        Me.Panel4.Controls.Add(Me.Text440)
        Me.Panel4.Controls.Add(Me.Text439)
        Me.Panel4.Controls.Add(Me.Text438)
        Me.Panel4.Controls.Add(Me.Text437)
        Me.Panel4.Controls.Add(Me.Text436)
        Me.Panel4.Controls.Add(Me.Text435)
        Me.Panel4.Controls.Add(Me.Text434)
        Me.Panel4.Controls.Add(Me.Text433)
        Me.Panel4.Controls.Add(Me.Text432)
        Me.Panel4.Controls.Add(Me.Text431)
        Me.Panel4.Controls.Add(Me.Text430)
        Me.Panel4.Controls.Add(Me.Text429)
        Me.Panel4.Controls.Add(Me.Text428)
        Me.Panel4.Controls.Add(Me.Text427)
        Me.Panel4.Controls.Add(Me.Text426)
        Me.Panel4.Controls.Add(Me.Text425)
        Me.Panel4.Controls.Add(Me.Text424)
        Me.Panel4.Controls.Add(Me.Text423)
        Me.Panel4.Controls.Add(Me.Text422)
        Me.Panel4.Controls.Add(Me.Text421)
        Me.Panel4.Controls.Add(Me.Text420)
        Me.Panel4.Controls.Add(Me.Text419)
        Me.Panel4.Controls.Add(Me.Text418)
        Me.Panel4.Controls.Add(Me.Text417)
        Me.Panel4.Controls.Add(Me.Text416)
        Me.Panel4.Controls.Add(Me.Text415)
        Me.Panel4.Controls.Add(Me.Text414)
        Me.Panel4.Controls.Add(Me.Text413)
        Me.Panel4.Controls.Add(Me.Text412)
        Me.Panel4.Controls.Add(Me.Text411)
        Me.Panel4.Controls.Add(Me.Text410)
        Me.Panel4.Controls.Add(Me.Text49)
        Me.Panel4.Controls.Add(Me.Text48)
        Me.Panel4.Controls.Add(Me.Text47)
        Me.Panel4.Controls.Add(Me.Text46)
        Me.Panel4.Controls.Add(Me.Text45)
        Me.Panel4.Controls.Add(Me.Text44)
        Me.Panel4.Controls.Add(Me.Text43)
        Me.Panel4.Controls.Add(Me.Text42)
        Me.Panel4.Controls.Add(Me.Text41)
        Me.Panel4.Controls.Add(Me.Label440)
        Me.Panel4.Controls.Add(Me.Label439)
        Me.Panel4.Controls.Add(Me.Label438)
        Me.Panel4.Controls.Add(Me.Label437)
        Me.Panel4.Controls.Add(Me.Label436)
        Me.Panel4.Controls.Add(Me.Label435)
        Me.Panel4.Controls.Add(Me.Label434)
        Me.Panel4.Controls.Add(Me.Label433)
        Me.Panel4.Controls.Add(Me.Label432)
        Me.Panel4.Controls.Add(Me.Label431)
        Me.Panel4.Controls.Add(Me.Label430)
        Me.Panel4.Controls.Add(Me.Label429)
        Me.Panel4.Controls.Add(Me.Label428)
        Me.Panel4.Controls.Add(Me.Label427)
        Me.Panel4.Controls.Add(Me.Label426)
        Me.Panel4.Controls.Add(Me.Label425)
        Me.Panel4.Controls.Add(Me.Label424)
        Me.Panel4.Controls.Add(Me.Label423)
        Me.Panel4.Controls.Add(Me.Label422)
        Me.Panel4.Controls.Add(Me.Label421)
        Me.Panel4.Controls.Add(Me.Label420)
        Me.Panel4.Controls.Add(Me.Label419)
        Me.Panel4.Controls.Add(Me.Label418)
        Me.Panel4.Controls.Add(Me.Label417)
        Me.Panel4.Controls.Add(Me.Label416)
        Me.Panel4.Controls.Add(Me.Label415)
        Me.Panel4.Controls.Add(Me.Label414)
        Me.Panel4.Controls.Add(Me.Label413)
        Me.Panel4.Controls.Add(Me.Label412)
        Me.Panel4.Controls.Add(Me.Label411)
        Me.Panel4.Controls.Add(Me.Label410)
        Me.Panel4.Controls.Add(Me.Label49)
        Me.Panel4.Controls.Add(Me.Label48)
        Me.Panel4.Controls.Add(Me.Label47)
        Me.Panel4.Controls.Add(Me.Label46)
        Me.Panel4.Controls.Add(Me.Label45)
        Me.Panel4.Controls.Add(Me.Label44)
        Me.Panel4.Controls.Add(Me.Label43)
        Me.Panel4.Controls.Add(Me.Label42)
        Me.Panel4.Controls.Add(Me.Label41)
        Me.Panel4.Controls.Add(Me.Text40)
        Me.Panel4.Controls.Add(Me.Label40)
        Me.Panel4.Location = New System.Drawing.Point(6, 562)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(233, 161)
        Me.Panel4.TabIndex = 17652
        Me.Panel4.Visible = False
        Me.Label449.AutoSize = True
        Me.Label449.Location = New System.Drawing.Point(0, 0)
        Me.Label449.Margin = New System.Windows.Forms.Padding(0)
        Me.Label449.Name = "Label449"
        Me.Label449.Size = New System.Drawing.Size(37, 12)
        Me.Label449.TabIndex = 221
        Me.Label449.Text = "Label1"
        Me.Label448.AutoSize = True
        Me.Label448.Location = New System.Drawing.Point(0, 0)
        Me.Label448.Margin = New System.Windows.Forms.Padding(0)
        Me.Label448.Name = "Label448"
        Me.Label448.Size = New System.Drawing.Size(37, 12)
        Me.Label448.TabIndex = 220
        Me.Label448.Text = "Label1"
        Me.Label447.AutoSize = True
        Me.Label447.Location = New System.Drawing.Point(0, 0)
        Me.Label447.Margin = New System.Windows.Forms.Padding(0)
        Me.Label447.Name = "Label447"
        Me.Label447.Size = New System.Drawing.Size(37, 12)
        Me.Label447.TabIndex = 219
        Me.Label447.Text = "Label1"
        Me.Label446.AutoSize = True
        Me.Label446.Location = New System.Drawing.Point(0, 0)
        Me.Label446.Margin = New System.Windows.Forms.Padding(0)
        Me.Label446.Name = "Label446"
        Me.Label446.Size = New System.Drawing.Size(37, 12)
        Me.Label446.TabIndex = 218
        Me.Label446.Text = "Label1"
        Me.Label445.AutoSize = True
        Me.Label445.Location = New System.Drawing.Point(128, 63)
        Me.Label445.Margin = New System.Windows.Forms.Padding(0)
        Me.Label445.Name = "Label445"
        Me.Label445.Size = New System.Drawing.Size(37, 12)
        Me.Label445.TabIndex = 217
        Me.Label445.Text = "Label1"
        Me.Label444.AutoSize = True
        Me.Label444.Location = New System.Drawing.Point(120, 55)
        Me.Label444.Margin = New System.Windows.Forms.Padding(0)
        Me.Label444.Name = "Label444"
        Me.Label444.Size = New System.Drawing.Size(37, 12)
        Me.Label444.TabIndex = 216
        Me.Label444.Text = "Label1"
        Me.Label443.AutoSize = True
        Me.Label443.Location = New System.Drawing.Point(112, 47)
        Me.Label443.Margin = New System.Windows.Forms.Padding(0)
        Me.Label443.Name = "Label443"
        Me.Label443.Size = New System.Drawing.Size(37, 12)
        Me.Label443.TabIndex = 215
        Me.Label443.Text = "Label1"
        Me.Label442.AutoSize = True
        Me.Label442.Location = New System.Drawing.Point(104, 39)
        Me.Label442.Margin = New System.Windows.Forms.Padding(0)
        Me.Label442.Name = "Label442"
        Me.Label442.Size = New System.Drawing.Size(37, 12)
        Me.Label442.TabIndex = 214
        Me.Label442.Text = "Label1"
        Me.Label441.AutoSize = True
        Me.Label441.Location = New System.Drawing.Point(96, 31)
        Me.Label441.Margin = New System.Windows.Forms.Padding(0)
        Me.Label441.Name = "Label441"
        Me.Label441.Size = New System.Drawing.Size(37, 12)
        Me.Label441.TabIndex = 213
        Me.Label441.Text = "Label1"
        Me.Label4110.AutoSize = True
        Me.Label4110.Location = New System.Drawing.Point(0, 0)
        Me.Label4110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4110.Name = "Label4110"
        Me.Label4110.Size = New System.Drawing.Size(37, 12)
        Me.Label4110.TabIndex = 212
        Me.Label4110.Text = "Label1"
        Me.Label4109.AutoSize = True
        Me.Label4109.Location = New System.Drawing.Point(0, 0)
        Me.Label4109.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4109.Name = "Label4109"
        Me.Label4109.Size = New System.Drawing.Size(37, 12)
        Me.Label4109.TabIndex = 211
        Me.Label4109.Text = "Label1"
        Me.Label4108.AutoSize = True
        Me.Label4108.Location = New System.Drawing.Point(0, 0)
        Me.Label4108.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4108.Name = "Label4108"
        Me.Label4108.Size = New System.Drawing.Size(37, 12)
        Me.Label4108.TabIndex = 210
        Me.Label4108.Text = "Label1"
        Me.Label4107.AutoSize = True
        Me.Label4107.Location = New System.Drawing.Point(0, 0)
        Me.Label4107.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4107.Name = "Label4107"
        Me.Label4107.Size = New System.Drawing.Size(37, 12)
        Me.Label4107.TabIndex = 209
        Me.Label4107.Text = "Label1"
        Me.Label4106.AutoSize = True
        Me.Label4106.Location = New System.Drawing.Point(0, 0)
        Me.Label4106.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4106.Name = "Label4106"
        Me.Label4106.Size = New System.Drawing.Size(37, 12)
        Me.Label4106.TabIndex = 208
        Me.Label4106.Text = "Label1"
        Me.Label4105.AutoSize = True
        Me.Label4105.Location = New System.Drawing.Point(0, 0)
        Me.Label4105.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4105.Name = "Label4105"
        Me.Label4105.Size = New System.Drawing.Size(37, 12)
        Me.Label4105.TabIndex = 207
        Me.Label4105.Text = "Label1"
        Me.Label4104.AutoSize = True
        Me.Label4104.Location = New System.Drawing.Point(0, 0)
        Me.Label4104.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4104.Name = "Label4104"
        Me.Label4104.Size = New System.Drawing.Size(37, 12)
        Me.Label4104.TabIndex = 206
        Me.Label4104.Text = "Label1"
        Me.Label4103.AutoSize = True
        Me.Label4103.Location = New System.Drawing.Point(0, 0)
        Me.Label4103.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4103.Name = "Label4103"
        Me.Label4103.Size = New System.Drawing.Size(37, 12)
        Me.Label4103.TabIndex = 205
        Me.Label4103.Text = "Label1"
        Me.Label4102.AutoSize = True
        Me.Label4102.Location = New System.Drawing.Point(0, 0)
        Me.Label4102.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4102.Name = "Label4102"
        Me.Label4102.Size = New System.Drawing.Size(37, 12)
        Me.Label4102.TabIndex = 204
        Me.Label4102.Text = "Label1"
        Me.Label4101.AutoSize = True
        Me.Label4101.Location = New System.Drawing.Point(0, 0)
        Me.Label4101.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4101.Name = "Label4101"
        Me.Label4101.Size = New System.Drawing.Size(37, 12)
        Me.Label4101.TabIndex = 203
        Me.Label4101.Text = "Label1"
        Me.Label4100.AutoSize = True
        Me.Label4100.Location = New System.Drawing.Point(0, 0)
        Me.Label4100.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4100.Name = "Label4100"
        Me.Label4100.Size = New System.Drawing.Size(37, 12)
        Me.Label4100.TabIndex = 202
        Me.Label4100.Text = "Label1"
        Me.Label499.AutoSize = True
        Me.Label499.Location = New System.Drawing.Point(0, 0)
        Me.Label499.Margin = New System.Windows.Forms.Padding(0)
        Me.Label499.Name = "Label499"
        Me.Label499.Size = New System.Drawing.Size(37, 12)
        Me.Label499.TabIndex = 201
        Me.Label499.Text = "Label1"
        Me.Label498.AutoSize = True
        Me.Label498.Location = New System.Drawing.Point(0, 0)
        Me.Label498.Margin = New System.Windows.Forms.Padding(0)
        Me.Label498.Name = "Label498"
        Me.Label498.Size = New System.Drawing.Size(37, 12)
        Me.Label498.TabIndex = 200
        Me.Label498.Text = "Label1"
        Me.Label497.AutoSize = True
        Me.Label497.Location = New System.Drawing.Point(0, 0)
        Me.Label497.Margin = New System.Windows.Forms.Padding(0)
        Me.Label497.Name = "Label497"
        Me.Label497.Size = New System.Drawing.Size(37, 12)
        Me.Label497.TabIndex = 199
        Me.Label497.Text = "Label1"
        Me.Label496.AutoSize = True
        Me.Label496.Location = New System.Drawing.Point(0, 0)
        Me.Label496.Margin = New System.Windows.Forms.Padding(0)
        Me.Label496.Name = "Label496"
        Me.Label496.Size = New System.Drawing.Size(37, 12)
        Me.Label496.TabIndex = 198
        Me.Label496.Text = "Label1"
        Me.Label495.AutoSize = True
        Me.Label495.Location = New System.Drawing.Point(0, 0)
        Me.Label495.Margin = New System.Windows.Forms.Padding(0)
        Me.Label495.Name = "Label495"
        Me.Label495.Size = New System.Drawing.Size(37, 12)
        Me.Label495.TabIndex = 197
        Me.Label495.Text = "Label1"
        Me.Label494.AutoSize = True
        Me.Label494.Location = New System.Drawing.Point(0, 0)
        Me.Label494.Margin = New System.Windows.Forms.Padding(0)
        Me.Label494.Name = "Label494"
        Me.Label494.Size = New System.Drawing.Size(37, 12)
        Me.Label494.TabIndex = 196
        Me.Label494.Text = "Label1"
        Me.Label493.AutoSize = True
        Me.Label493.Location = New System.Drawing.Point(0, 0)
        Me.Label493.Margin = New System.Windows.Forms.Padding(0)
        Me.Label493.Name = "Label493"
        Me.Label493.Size = New System.Drawing.Size(37, 12)
        Me.Label493.TabIndex = 195
        Me.Label493.Text = "Label1"
        Me.Label492.AutoSize = True
        Me.Label492.Location = New System.Drawing.Point(0, 0)
        Me.Label492.Margin = New System.Windows.Forms.Padding(0)
        Me.Label492.Name = "Label492"
        Me.Label492.Size = New System.Drawing.Size(37, 12)
        Me.Label492.TabIndex = 194
        Me.Label492.Text = "Label1"
        Me.Label491.AutoSize = True
        Me.Label491.Location = New System.Drawing.Point(0, 0)
        Me.Label491.Margin = New System.Windows.Forms.Padding(0)
        Me.Label491.Name = "Label491"
        Me.Label491.Size = New System.Drawing.Size(37, 12)
        Me.Label491.TabIndex = 193
        Me.Label491.Text = "Label1"
        Me.Label490.AutoSize = True
        Me.Label490.Location = New System.Drawing.Point(0, 0)
        Me.Label490.Margin = New System.Windows.Forms.Padding(0)
        Me.Label490.Name = "Label490"
        Me.Label490.Size = New System.Drawing.Size(37, 12)
        Me.Label490.TabIndex = 192
        Me.Label490.Text = "Label1"
        Me.Label489.AutoSize = True
        Me.Label489.Location = New System.Drawing.Point(0, 0)
        Me.Label489.Margin = New System.Windows.Forms.Padding(0)
        Me.Label489.Name = "Label489"
        Me.Label489.Size = New System.Drawing.Size(37, 12)
        Me.Label489.TabIndex = 191
        Me.Label489.Text = "Label1"
        Me.Label488.AutoSize = True
        Me.Label488.Location = New System.Drawing.Point(0, 0)
        Me.Label488.Margin = New System.Windows.Forms.Padding(0)
        Me.Label488.Name = "Label488"
        Me.Label488.Size = New System.Drawing.Size(37, 12)
        Me.Label488.TabIndex = 190
        Me.Label488.Text = "Label1"
        Me.Label487.AutoSize = True
        Me.Label487.Location = New System.Drawing.Point(0, 0)
        Me.Label487.Margin = New System.Windows.Forms.Padding(0)
        Me.Label487.Name = "Label487"
        Me.Label487.Size = New System.Drawing.Size(37, 12)
        Me.Label487.TabIndex = 189
        Me.Label487.Text = "Label1"
        Me.Label486.AutoSize = True
        Me.Label486.Location = New System.Drawing.Point(0, 0)
        Me.Label486.Margin = New System.Windows.Forms.Padding(0)
        Me.Label486.Name = "Label486"
        Me.Label486.Size = New System.Drawing.Size(37, 12)
        Me.Label486.TabIndex = 188
        Me.Label486.Text = "Label1"
        Me.Label485.AutoSize = True
        Me.Label485.Location = New System.Drawing.Point(0, 0)
        Me.Label485.Margin = New System.Windows.Forms.Padding(0)
        Me.Label485.Name = "Label485"
        Me.Label485.Size = New System.Drawing.Size(37, 12)
        Me.Label485.TabIndex = 187
        Me.Label485.Text = "Label1"
        Me.Label484.AutoSize = True
        Me.Label484.Location = New System.Drawing.Point(0, 0)
        Me.Label484.Margin = New System.Windows.Forms.Padding(0)
        Me.Label484.Name = "Label484"
        Me.Label484.Size = New System.Drawing.Size(37, 12)
        Me.Label484.TabIndex = 186
        Me.Label484.Text = "Label1"
        Me.Label483.AutoSize = True
        Me.Label483.Location = New System.Drawing.Point(0, 0)
        Me.Label483.Margin = New System.Windows.Forms.Padding(0)
        Me.Label483.Name = "Label483"
        Me.Label483.Size = New System.Drawing.Size(37, 12)
        Me.Label483.TabIndex = 185
        Me.Label483.Text = "Label1"
        Me.Label482.AutoSize = True
        Me.Label482.Location = New System.Drawing.Point(0, 0)
        Me.Label482.Margin = New System.Windows.Forms.Padding(0)
        Me.Label482.Name = "Label482"
        Me.Label482.Size = New System.Drawing.Size(37, 12)
        Me.Label482.TabIndex = 184
        Me.Label482.Text = "Label1"
        Me.Label481.AutoSize = True
        Me.Label481.Location = New System.Drawing.Point(0, 0)
        Me.Label481.Margin = New System.Windows.Forms.Padding(0)
        Me.Label481.Name = "Label481"
        Me.Label481.Size = New System.Drawing.Size(37, 12)
        Me.Label481.TabIndex = 183
        Me.Label481.Text = "Label1"
        Me.Label480.AutoSize = True
        Me.Label480.Location = New System.Drawing.Point(0, 0)
        Me.Label480.Margin = New System.Windows.Forms.Padding(0)
        Me.Label480.Name = "Label480"
        Me.Label480.Size = New System.Drawing.Size(37, 12)
        Me.Label480.TabIndex = 182
        Me.Label480.Text = "Label1"
        Me.Label479.AutoSize = True
        Me.Label479.Location = New System.Drawing.Point(0, 0)
        Me.Label479.Margin = New System.Windows.Forms.Padding(0)
        Me.Label479.Name = "Label479"
        Me.Label479.Size = New System.Drawing.Size(37, 12)
        Me.Label479.TabIndex = 181
        Me.Label479.Text = "Label1"
        Me.Label478.AutoSize = True
        Me.Label478.Location = New System.Drawing.Point(0, 0)
        Me.Label478.Margin = New System.Windows.Forms.Padding(0)
        Me.Label478.Name = "Label478"
        Me.Label478.Size = New System.Drawing.Size(37, 12)
        Me.Label478.TabIndex = 180
        Me.Label478.Text = "Label1"
        Me.Label477.AutoSize = True
        Me.Label477.Location = New System.Drawing.Point(0, 0)
        Me.Label477.Margin = New System.Windows.Forms.Padding(0)
        Me.Label477.Name = "Label477"
        Me.Label477.Size = New System.Drawing.Size(37, 12)
        Me.Label477.TabIndex = 179
        Me.Label477.Text = "Label1"
        Me.Label476.AutoSize = True
        Me.Label476.Location = New System.Drawing.Point(0, 0)
        Me.Label476.Margin = New System.Windows.Forms.Padding(0)
        Me.Label476.Name = "Label476"
        Me.Label476.Size = New System.Drawing.Size(37, 12)
        Me.Label476.TabIndex = 178
        Me.Label476.Text = "Label1"
        Me.Label475.AutoSize = True
        Me.Label475.Location = New System.Drawing.Point(0, 0)
        Me.Label475.Margin = New System.Windows.Forms.Padding(0)
        Me.Label475.Name = "Label475"
        Me.Label475.Size = New System.Drawing.Size(37, 12)
        Me.Label475.TabIndex = 177
        Me.Label475.Text = "Label1"
        Me.Label474.AutoSize = True
        Me.Label474.Location = New System.Drawing.Point(0, 0)
        Me.Label474.Margin = New System.Windows.Forms.Padding(0)
        Me.Label474.Name = "Label474"
        Me.Label474.Size = New System.Drawing.Size(37, 12)
        Me.Label474.TabIndex = 176
        Me.Label474.Text = "Label1"
        Me.Label473.AutoSize = True
        Me.Label473.Location = New System.Drawing.Point(0, 0)
        Me.Label473.Margin = New System.Windows.Forms.Padding(0)
        Me.Label473.Name = "Label473"
        Me.Label473.Size = New System.Drawing.Size(37, 12)
        Me.Label473.TabIndex = 175
        Me.Label473.Text = "Label1"
        Me.Label472.AutoSize = True
        Me.Label472.Location = New System.Drawing.Point(0, 0)
        Me.Label472.Margin = New System.Windows.Forms.Padding(0)
        Me.Label472.Name = "Label472"
        Me.Label472.Size = New System.Drawing.Size(37, 12)
        Me.Label472.TabIndex = 174
        Me.Label472.Text = "Label1"
        Me.Label471.AutoSize = True
        Me.Label471.Location = New System.Drawing.Point(0, 0)
        Me.Label471.Margin = New System.Windows.Forms.Padding(0)
        Me.Label471.Name = "Label471"
        Me.Label471.Size = New System.Drawing.Size(37, 12)
        Me.Label471.TabIndex = 173
        Me.Label471.Text = "Label1"
        Me.Label470.AutoSize = True
        Me.Label470.Location = New System.Drawing.Point(0, 0)
        Me.Label470.Margin = New System.Windows.Forms.Padding(0)
        Me.Label470.Name = "Label470"
        Me.Label470.Size = New System.Drawing.Size(37, 12)
        Me.Label470.TabIndex = 172
        Me.Label470.Text = "Label1"
        Me.Label469.AutoSize = True
        Me.Label469.Location = New System.Drawing.Point(0, 0)
        Me.Label469.Margin = New System.Windows.Forms.Padding(0)
        Me.Label469.Name = "Label469"
        Me.Label469.Size = New System.Drawing.Size(37, 12)
        Me.Label469.TabIndex = 171
        Me.Label469.Text = "Label1"
        Me.Label468.AutoSize = True
        Me.Label468.Location = New System.Drawing.Point(0, 0)
        Me.Label468.Margin = New System.Windows.Forms.Padding(0)
        Me.Label468.Name = "Label468"
        Me.Label468.Size = New System.Drawing.Size(37, 12)
        Me.Label468.TabIndex = 170
        Me.Label468.Text = "Label1"
        Me.Label467.AutoSize = True
        Me.Label467.Location = New System.Drawing.Point(0, 0)
        Me.Label467.Margin = New System.Windows.Forms.Padding(0)
        Me.Label467.Name = "Label467"
        Me.Label467.Size = New System.Drawing.Size(37, 12)
        Me.Label467.TabIndex = 169
        Me.Label467.Text = "Label1"
        Me.Label466.AutoSize = True
        Me.Label466.Location = New System.Drawing.Point(0, 0)
        Me.Label466.Margin = New System.Windows.Forms.Padding(0)
        Me.Label466.Name = "Label466"
        Me.Label466.Size = New System.Drawing.Size(37, 12)
        Me.Label466.TabIndex = 168
        Me.Label466.Text = "Label1"
        Me.Label465.AutoSize = True
        Me.Label465.Location = New System.Drawing.Point(0, 0)
        Me.Label465.Margin = New System.Windows.Forms.Padding(0)
        Me.Label465.Name = "Label465"
        Me.Label465.Size = New System.Drawing.Size(37, 12)
        Me.Label465.TabIndex = 167
        Me.Label465.Text = "Label1"
        Me.Label464.AutoSize = True
        Me.Label464.Location = New System.Drawing.Point(0, 0)
        Me.Label464.Margin = New System.Windows.Forms.Padding(0)
        Me.Label464.Name = "Label464"
        Me.Label464.Size = New System.Drawing.Size(37, 12)
        Me.Label464.TabIndex = 166
        Me.Label464.Text = "Label1"
        Me.Label463.AutoSize = True
        Me.Label463.Location = New System.Drawing.Point(0, 0)
        Me.Label463.Margin = New System.Windows.Forms.Padding(0)
        Me.Label463.Name = "Label463"
        Me.Label463.Size = New System.Drawing.Size(37, 12)
        Me.Label463.TabIndex = 165
        Me.Label463.Text = "Label1"
        Me.Label462.AutoSize = True
        Me.Label462.Location = New System.Drawing.Point(0, 0)
        Me.Label462.Margin = New System.Windows.Forms.Padding(0)
        Me.Label462.Name = "Label462"
        Me.Label462.Size = New System.Drawing.Size(37, 12)
        Me.Label462.TabIndex = 164
        Me.Label462.Text = "Label1"
        Me.Label461.AutoSize = True
        Me.Label461.Location = New System.Drawing.Point(0, 0)
        Me.Label461.Margin = New System.Windows.Forms.Padding(0)
        Me.Label461.Name = "Label461"
        Me.Label461.Size = New System.Drawing.Size(37, 12)
        Me.Label461.TabIndex = 163
        Me.Label461.Text = "Label1"
        Me.Label460.AutoSize = True
        Me.Label460.Location = New System.Drawing.Point(0, 0)
        Me.Label460.Margin = New System.Windows.Forms.Padding(0)
        Me.Label460.Name = "Label460"
        Me.Label460.Size = New System.Drawing.Size(37, 12)
        Me.Label460.TabIndex = 162
        Me.Label460.Text = "Label1"
        Me.Label459.AutoSize = True
        Me.Label459.Location = New System.Drawing.Point(0, 0)
        Me.Label459.Margin = New System.Windows.Forms.Padding(0)
        Me.Label459.Name = "Label459"
        Me.Label459.Size = New System.Drawing.Size(37, 12)
        Me.Label459.TabIndex = 161
        Me.Label459.Text = "Label1"
        Me.Label458.AutoSize = True
        Me.Label458.Location = New System.Drawing.Point(0, 0)
        Me.Label458.Margin = New System.Windows.Forms.Padding(0)
        Me.Label458.Name = "Label458"
        Me.Label458.Size = New System.Drawing.Size(37, 12)
        Me.Label458.TabIndex = 160
        Me.Label458.Text = "Label1"
        Me.Label457.AutoSize = True
        Me.Label457.Location = New System.Drawing.Point(0, 0)
        Me.Label457.Margin = New System.Windows.Forms.Padding(0)
        Me.Label457.Name = "Label457"
        Me.Label457.Size = New System.Drawing.Size(37, 12)
        Me.Label457.TabIndex = 159
        Me.Label457.Text = "Label1"
        Me.Label456.AutoSize = True
        Me.Label456.Location = New System.Drawing.Point(0, 0)
        Me.Label456.Margin = New System.Windows.Forms.Padding(0)
        Me.Label456.Name = "Label456"
        Me.Label456.Size = New System.Drawing.Size(37, 12)
        Me.Label456.TabIndex = 158
        Me.Label456.Text = "Label1"
        Me.Label455.AutoSize = True
        Me.Label455.Location = New System.Drawing.Point(0, 0)
        Me.Label455.Margin = New System.Windows.Forms.Padding(0)
        Me.Label455.Name = "Label455"
        Me.Label455.Size = New System.Drawing.Size(37, 12)
        Me.Label455.TabIndex = 157
        Me.Label455.Text = "Label1"
        Me.Label454.AutoSize = True
        Me.Label454.Location = New System.Drawing.Point(0, 0)
        Me.Label454.Margin = New System.Windows.Forms.Padding(0)
        Me.Label454.Name = "Label454"
        Me.Label454.Size = New System.Drawing.Size(37, 12)
        Me.Label454.TabIndex = 156
        Me.Label454.Text = "Label1"
        Me.Label453.AutoSize = True
        Me.Label453.Location = New System.Drawing.Point(0, 0)
        Me.Label453.Margin = New System.Windows.Forms.Padding(0)
        Me.Label453.Name = "Label453"
        Me.Label453.Size = New System.Drawing.Size(37, 12)
        Me.Label453.TabIndex = 155
        Me.Label453.Text = "Label1"
        Me.Label452.AutoSize = True
        Me.Label452.Location = New System.Drawing.Point(0, 0)
        Me.Label452.Margin = New System.Windows.Forms.Padding(0)
        Me.Label452.Name = "Label452"
        Me.Label452.Size = New System.Drawing.Size(37, 12)
        Me.Label452.TabIndex = 154
        Me.Label452.Text = "Label1"
        Me.Label431.AutoSize = True
        Me.Label431.Location = New System.Drawing.Point(0, 0)
        Me.Label431.Margin = New System.Windows.Forms.Padding(0)
        Me.Label431.Name = "Label431"
        Me.Label431.Size = New System.Drawing.Size(37, 12)
        Me.Label431.TabIndex = 32
        Me.Label431.Text = "Label1"
        Me.Label430.AutoSize = True
        Me.Label430.Location = New System.Drawing.Point(0, 0)
        Me.Label430.Margin = New System.Windows.Forms.Padding(0)
        Me.Label430.Name = "Label430"
        Me.Label430.Size = New System.Drawing.Size(37, 12)
        Me.Label430.TabIndex = 31
        Me.Label430.Text = "Label1"
        Me.Label429.AutoSize = True
        Me.Label429.Location = New System.Drawing.Point(0, 0)
        Me.Label429.Margin = New System.Windows.Forms.Padding(0)
        Me.Label429.Name = "Label429"
        Me.Label429.Size = New System.Drawing.Size(37, 12)
        Me.Label429.TabIndex = 30
        Me.Label429.Text = "Label1"
        Me.Label428.AutoSize = True
        Me.Label428.Location = New System.Drawing.Point(136, 136)
        Me.Label428.Margin = New System.Windows.Forms.Padding(0)
        Me.Label428.Name = "Label428"
        Me.Label428.Size = New System.Drawing.Size(37, 12)
        Me.Label428.TabIndex = 29
        Me.Label428.Text = "Label1"
        Me.Label427.AutoSize = True
        Me.Label427.Location = New System.Drawing.Point(128, 128)
        Me.Label427.Margin = New System.Windows.Forms.Padding(0)
        Me.Label427.Name = "Label427"
        Me.Label427.Size = New System.Drawing.Size(37, 12)
        Me.Label427.TabIndex = 28
        Me.Label427.Text = "Label1"
        Me.Label426.AutoSize = True
        Me.Label426.Location = New System.Drawing.Point(120, 120)
        Me.Label426.Margin = New System.Windows.Forms.Padding(0)
        Me.Label426.Name = "Label426"
        Me.Label426.Size = New System.Drawing.Size(37, 12)
        Me.Label426.TabIndex = 27
        Me.Label426.Text = "Label1"
        Me.Label425.AutoSize = True
        Me.Label425.Location = New System.Drawing.Point(112, 112)
        Me.Label425.Margin = New System.Windows.Forms.Padding(0)
        Me.Label425.Name = "Label425"
        Me.Label425.Size = New System.Drawing.Size(37, 12)
        Me.Label425.TabIndex = 26
        Me.Label425.Text = "Label1"
        Me.Label424.AutoSize = True
        Me.Label424.Location = New System.Drawing.Point(104, 104)
        Me.Label424.Margin = New System.Windows.Forms.Padding(0)
        Me.Label424.Name = "Label424"
        Me.Label424.Size = New System.Drawing.Size(37, 12)
        Me.Label424.TabIndex = 25
        Me.Label424.Text = "Label1"
        Me.Label423.AutoSize = True
        Me.Label423.Location = New System.Drawing.Point(96, 96)
        Me.Label423.Margin = New System.Windows.Forms.Padding(0)
        Me.Label423.Name = "Label423"
        Me.Label423.Size = New System.Drawing.Size(37, 12)
        Me.Label423.TabIndex = 24
        Me.Label423.Text = "Label1"
        Me.Label422.AutoSize = True
        Me.Label422.Location = New System.Drawing.Point(88, 88)
        Me.Label422.Margin = New System.Windows.Forms.Padding(0)
        Me.Label422.Name = "Label422"
        Me.Label422.Size = New System.Drawing.Size(37, 12)
        Me.Label422.TabIndex = 23
        Me.Label422.Text = "Label1"
        Me.Label421.AutoSize = True
        Me.Label421.Location = New System.Drawing.Point(80, 80)
        Me.Label421.Margin = New System.Windows.Forms.Padding(0)
        Me.Label421.Name = "Label421"
        Me.Label421.Size = New System.Drawing.Size(37, 12)
        Me.Label421.TabIndex = 22
        Me.Label421.Text = "Label1"
        Me.Label420.AutoSize = True
        Me.Label420.Location = New System.Drawing.Point(72, 72)
        Me.Label420.Margin = New System.Windows.Forms.Padding(0)
        Me.Label420.Name = "Label420"
        Me.Label420.Size = New System.Drawing.Size(37, 12)
        Me.Label420.TabIndex = 21
        Me.Label420.Text = "Label1"
        Me.Label419.AutoSize = True
        Me.Label419.Location = New System.Drawing.Point(64, 64)
        Me.Label419.Margin = New System.Windows.Forms.Padding(0)
        Me.Label419.Name = "Label419"
        Me.Label419.Size = New System.Drawing.Size(37, 12)
        Me.Label419.TabIndex = 20
        Me.Label419.Text = "Label1"
        Me.Label418.AutoSize = True
        Me.Label418.Location = New System.Drawing.Point(56, 56)
        Me.Label418.Margin = New System.Windows.Forms.Padding(0)
        Me.Label418.Name = "Label418"
        Me.Label418.Size = New System.Drawing.Size(37, 12)
        Me.Label418.TabIndex = 19
        Me.Label418.Text = "Label1"
        Me.Label417.AutoSize = True
        Me.Label417.Location = New System.Drawing.Point(48, 48)
        Me.Label417.Margin = New System.Windows.Forms.Padding(0)
        Me.Label417.Name = "Label417"
        Me.Label417.Size = New System.Drawing.Size(37, 12)
        Me.Label417.TabIndex = 18
        Me.Label417.Text = "Label1"
        Me.Label416.AutoSize = True
        Me.Label416.Location = New System.Drawing.Point(40, 40)
        Me.Label416.Margin = New System.Windows.Forms.Padding(0)
        Me.Label416.Name = "Label416"
        Me.Label416.Size = New System.Drawing.Size(37, 12)
        Me.Label416.TabIndex = 17
        Me.Label416.Text = "Label1"
        Me.Label415.AutoSize = True
        Me.Label415.Location = New System.Drawing.Point(32, 32)
        Me.Label415.Margin = New System.Windows.Forms.Padding(0)
        Me.Label415.Name = "Label415"
        Me.Label415.Size = New System.Drawing.Size(37, 12)
        Me.Label415.TabIndex = 16
        Me.Label415.Text = "Label1"
        Me.Label414.AutoSize = True
        Me.Label414.Location = New System.Drawing.Point(24, 24)
        Me.Label414.Margin = New System.Windows.Forms.Padding(0)
        Me.Label414.Name = "Label414"
        Me.Label414.Size = New System.Drawing.Size(37, 12)
        Me.Label414.TabIndex = 15
        Me.Label414.Text = "Label1"
        Me.Label413.AutoSize = True
        Me.Label413.Location = New System.Drawing.Point(16, 16)
        Me.Label413.Margin = New System.Windows.Forms.Padding(0)
        Me.Label413.Name = "Label413"
        Me.Label413.Size = New System.Drawing.Size(37, 12)
        Me.Label413.TabIndex = 14
        Me.Label413.Text = "Label1"
        Me.Label412.AutoSize = True
        Me.Label412.Location = New System.Drawing.Point(8, 8)
        Me.Label412.Margin = New System.Windows.Forms.Padding(0)
        Me.Label412.Name = "Label412"
        Me.Label412.Size = New System.Drawing.Size(37, 12)
        Me.Label412.TabIndex = 13
        Me.Label412.Text = "Label1"
        Me.Label411.AutoSize = True
        Me.Label411.Location = New System.Drawing.Point(0, 0)
        Me.Label411.Margin = New System.Windows.Forms.Padding(0)
        Me.Label411.Name = "Label411"
        Me.Label411.Size = New System.Drawing.Size(37, 12)
        Me.Label411.TabIndex = 12
        Me.Label411.Text = "Label1"
        Me.Label410.AutoSize = True
        Me.Label410.Location = New System.Drawing.Point(152, 141)
        Me.Label410.Margin = New System.Windows.Forms.Padding(0)
        Me.Label410.Name = "Label410"
        Me.Label410.Size = New System.Drawing.Size(37, 12)
        Me.Label410.TabIndex = 11
        Me.Label410.Text = "Label1"
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(144, 133)
        Me.Label49.Margin = New System.Windows.Forms.Padding(0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(37, 12)
        Me.Label49.TabIndex = 10
        Me.Label49.Text = "Label1"
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(136, 125)
        Me.Label48.Margin = New System.Windows.Forms.Padding(0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(37, 12)
        Me.Label48.TabIndex = 9
        Me.Label48.Text = "Label1"
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(128, 117)
        Me.Label47.Margin = New System.Windows.Forms.Padding(0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(37, 12)
        Me.Label47.TabIndex = 8
        Me.Label47.Text = "Label1"
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(120, 109)
        Me.Label46.Margin = New System.Windows.Forms.Padding(0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(37, 12)
        Me.Label46.TabIndex = 7
        Me.Label46.Text = "Label1"
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(112, 101)
        Me.Label45.Margin = New System.Windows.Forms.Padding(0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(37, 12)
        Me.Label45.TabIndex = 6
        Me.Label45.Text = "Label1"
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(104, 93)
        Me.Label44.Margin = New System.Windows.Forms.Padding(0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(37, 12)
        Me.Label44.TabIndex = 5
        Me.Label44.Text = "Label1"
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(96, 85)
        Me.Label43.Margin = New System.Windows.Forms.Padding(0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(37, 12)
        Me.Label43.TabIndex = 4
        Me.Label43.Text = "Label1"
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(88, 77)
        Me.Label42.Margin = New System.Windows.Forms.Padding(0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(37, 12)
        Me.Label42.TabIndex = 3
        Me.Label42.Text = "Label1"
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(80, 69)
        Me.Label41.Margin = New System.Windows.Forms.Padding(0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(37, 12)
        Me.Label41.TabIndex = 2
        Me.Label41.Text = "Label1"
        Me.Text40.Location = New System.Drawing.Point(142, 26)
        Me.Text40.Name = "Text40"
        Me.Text40.Size = New System.Drawing.Size(50, 22)
        Me.Text40.TabIndex = 1
        Me.Text40.Text = "Text40"
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(140, 11)
        Me.Label40.Margin = New System.Windows.Forms.Padding(0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(43, 12)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Label40"
        Me.FDialog1.FileName = "OpenFileDialog1"
        Me.PDialog1.UseEXDialog = True
        Me.PicSignA.Image = Global.PELNEREX.My.Resources.Resources.PIQTSIGN
        Me.PicSignA.Location = New System.Drawing.Point(331, 498)
        Me.PicSignA.Name = "PicSignA"
        Me.PicSignA.Size = New System.Drawing.Size(52, 40)
        Me.PicSignA.TabIndex = 17672
        Me.PicSignA.TabStop = False
        Me.PicSignA.Visible = False
        Me.Text8106.Location = New System.Drawing.Point(401, 387)
        Me.Text8106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8106.Name = "Text8106"
        Me.Text8106.Size = New System.Drawing.Size(58, 22)
        Me.Text8106.TabIndex = 17651
        Me.Text8106.Text = "TextBox1"
        Me.Text8106.Visible = False
        Me.Text625.Location = New System.Drawing.Point(385, 371)
        Me.Text625.Margin = New System.Windows.Forms.Padding(0)
        Me.Text625.Name = "Text625"
        Me.Text625.Size = New System.Drawing.Size(58, 22)
        Me.Text625.TabIndex = 17649
        Me.Text625.Text = "TextBox1"
        Me.Text625.Visible = False
        Me.Text624.Location = New System.Drawing.Point(377, 363)
        Me.Text624.Margin = New System.Windows.Forms.Padding(0)
        Me.Text624.Name = "Text624"
        Me.Text624.Size = New System.Drawing.Size(58, 22)
        Me.Text624.TabIndex = 17648
        Me.Text624.Text = "TextBox1"
        Me.Text624.Visible = False
        Me.Text623.Location = New System.Drawing.Point(369, 355)
        Me.Text623.Margin = New System.Windows.Forms.Padding(0)
        Me.Text623.Name = "Text623"
        Me.Text623.Size = New System.Drawing.Size(58, 22)
        Me.Text623.TabIndex = 17647
        Me.Text623.Text = "TextBox1"
        Me.Text623.Visible = False
        Me.Text622.Location = New System.Drawing.Point(361, 347)
        Me.Text622.Margin = New System.Windows.Forms.Padding(0)
        Me.Text622.Name = "Text622"
        Me.Text622.Size = New System.Drawing.Size(58, 22)
        Me.Text622.TabIndex = 17646
        Me.Text622.Text = "TextBox1"
        Me.Text622.Visible = False
        Me.Text621.Location = New System.Drawing.Point(353, 339)
        Me.Text621.Margin = New System.Windows.Forms.Padding(0)
        Me.Text621.Name = "Text621"
        Me.Text621.Size = New System.Drawing.Size(58, 22)
        Me.Text621.TabIndex = 17645
        Me.Text621.Text = "TextBox1"
        Me.Text621.Visible = False
        Me.Text8105.Location = New System.Drawing.Point(393, 379)
        Me.Text8105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8105.Name = "Text8105"
        Me.Text8105.Size = New System.Drawing.Size(58, 22)
        Me.Text8105.TabIndex = 17650
        Me.Text8105.Text = "TextBox1"
        Me.Text8105.Visible = False
        Me.Text340.Location = New System.Drawing.Point(654, 642)
        Me.Text340.Margin = New System.Windows.Forms.Padding(0)
        Me.Text340.Name = "Text340"
        Me.Text340.Size = New System.Drawing.Size(59, 22)
        Me.Text340.TabIndex = 17103
        Me.Text340.Text = "TextBox1"
    End Sub

#End Region
End Class
