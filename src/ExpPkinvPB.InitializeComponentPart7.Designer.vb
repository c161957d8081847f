Partial Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text315 As System.Windows.Forms.TextBox
    Friend WithEvents Text314 As System.Windows.Forms.TextBox
    Friend WithEvents Text313 As System.Windows.Forms.TextBox
    Friend WithEvents Text312 As System.Windows.Forms.TextBox
    Friend WithEvents Text311 As System.Windows.Forms.TextBox
    Friend WithEvents Text310 As System.Windows.Forms.TextBox
    Friend WithEvents Text39 As System.Windows.Forms.TextBox
    Friend WithEvents Text38 As System.Windows.Forms.TextBox
    Friend WithEvents Text37 As System.Windows.Forms.TextBox
    Friend WithEvents Text36 As System.Windows.Forms.TextBox
    Friend WithEvents Text35 As System.Windows.Forms.TextBox
    Friend WithEvents Text34 As System.Windows.Forms.TextBox
    Friend WithEvents Text33 As System.Windows.Forms.TextBox
    Friend WithEvents Text32 As System.Windows.Forms.TextBox
    Friend WithEvents Text31 As System.Windows.Forms.TextBox
    Friend WithEvents Text30 As System.Windows.Forms.TextBox
    Friend WithEvents Text250 As System.Windows.Forms.TextBox
    Friend WithEvents Text249 As System.Windows.Forms.TextBox
    Friend WithEvents Text248 As System.Windows.Forms.TextBox
    Friend WithEvents Text247 As System.Windows.Forms.TextBox
    Friend WithEvents Text232 As System.Windows.Forms.TextBox
    Friend WithEvents Text246 As System.Windows.Forms.TextBox
    Friend WithEvents Text245 As System.Windows.Forms.TextBox
    Friend WithEvents Text244 As System.Windows.Forms.TextBox
    Friend WithEvents Text243 As System.Windows.Forms.TextBox
    Friend WithEvents Text242 As System.Windows.Forms.TextBox
    Friend WithEvents Text241 As System.Windows.Forms.TextBox
    Friend WithEvents Text240 As System.Windows.Forms.TextBox
    Friend WithEvents Text239 As System.Windows.Forms.TextBox
    Friend WithEvents Text238 As System.Windows.Forms.TextBox
    Friend WithEvents Text237 As System.Windows.Forms.TextBox
    Friend WithEvents Text236 As System.Windows.Forms.TextBox
    Friend WithEvents Text235 As System.Windows.Forms.TextBox
    Friend WithEvents Text234 As System.Windows.Forms.TextBox
    Friend WithEvents Text233 As System.Windows.Forms.TextBox
    Friend WithEvents Text231 As System.Windows.Forms.TextBox
    Friend WithEvents Text230 As System.Windows.Forms.TextBox
    Friend WithEvents Text229 As System.Windows.Forms.TextBox
    Friend WithEvents Text228 As System.Windows.Forms.TextBox
    Friend WithEvents Text227 As System.Windows.Forms.TextBox
    Friend WithEvents Text226 As System.Windows.Forms.TextBox
    Friend WithEvents Text225 As System.Windows.Forms.TextBox
    Friend WithEvents Text224 As System.Windows.Forms.TextBox
    Friend WithEvents Text223 As System.Windows.Forms.TextBox
    Friend WithEvents Text222 As System.Windows.Forms.TextBox
    Friend WithEvents Text221 As System.Windows.Forms.TextBox
    Friend WithEvents Text220 As System.Windows.Forms.TextBox
    Friend WithEvents Text219 As System.Windows.Forms.TextBox
    Friend WithEvents Text218 As System.Windows.Forms.TextBox
    Friend WithEvents Text217 As System.Windows.Forms.TextBox
    Friend WithEvents Text216 As System.Windows.Forms.TextBox
    Friend WithEvents Text215 As System.Windows.Forms.TextBox
    Friend WithEvents Text214 As System.Windows.Forms.TextBox
    Friend WithEvents Text213 As System.Windows.Forms.TextBox
    Friend WithEvents Text212 As System.Windows.Forms.TextBox
    Friend WithEvents Text211 As System.Windows.Forms.TextBox
    Friend WithEvents Text210 As System.Windows.Forms.TextBox
    Friend WithEvents Text29 As System.Windows.Forms.TextBox
    Friend WithEvents Text28 As System.Windows.Forms.TextBox
    Friend WithEvents Text27 As System.Windows.Forms.TextBox
    Friend WithEvents Text26 As System.Windows.Forms.TextBox
    Friend WithEvents Text25 As System.Windows.Forms.TextBox
    Friend WithEvents Text24 As System.Windows.Forms.TextBox
    Friend WithEvents Text23 As System.Windows.Forms.TextBox
    Friend WithEvents Text22 As System.Windows.Forms.TextBox
    Friend WithEvents Text21 As System.Windows.Forms.TextBox
    Friend WithEvents Text20 As System.Windows.Forms.TextBox
    Friend WithEvents Text1110 As System.Windows.Forms.TextBox
    Friend WithEvents Text1109 As System.Windows.Forms.TextBox
    Friend WithEvents Text1108 As System.Windows.Forms.TextBox
    Friend WithEvents Text1107 As System.Windows.Forms.TextBox
    Friend WithEvents Text1106 As System.Windows.Forms.TextBox
    Friend WithEvents Text1105 As System.Windows.Forms.TextBox
    Friend WithEvents Text1104 As System.Windows.Forms.TextBox
    Friend WithEvents Text1103 As System.Windows.Forms.TextBox
    Friend WithEvents Text1102 As System.Windows.Forms.TextBox
    Friend WithEvents Text1101 As System.Windows.Forms.TextBox
    Friend WithEvents Text1100 As System.Windows.Forms.TextBox
    Friend WithEvents Text199 As System.Windows.Forms.TextBox
    Friend WithEvents Text198 As System.Windows.Forms.TextBox
    Friend WithEvents Text197 As System.Windows.Forms.TextBox
    Friend WithEvents Text196 As System.Windows.Forms.TextBox
    Friend WithEvents Text195 As System.Windows.Forms.TextBox
    Friend WithEvents Text194 As System.Windows.Forms.TextBox
    Friend WithEvents Text193 As System.Windows.Forms.TextBox
    Friend WithEvents Text192 As System.Windows.Forms.TextBox
    Friend WithEvents Text191 As System.Windows.Forms.TextBox
    Friend WithEvents Text190 As System.Windows.Forms.TextBox
    Friend WithEvents Text189 As System.Windows.Forms.TextBox
    Friend WithEvents Text188 As System.Windows.Forms.TextBox
    Friend WithEvents Text187 As System.Windows.Forms.TextBox
    Friend WithEvents Text186 As System.Windows.Forms.TextBox
    Friend WithEvents Text185 As System.Windows.Forms.TextBox
    Friend WithEvents Text184 As System.Windows.Forms.TextBox
    Friend WithEvents Text183 As System.Windows.Forms.TextBox
    Friend WithEvents Text182 As System.Windows.Forms.TextBox
    Friend WithEvents Text181 As System.Windows.Forms.TextBox
    Friend WithEvents Text180 As System.Windows.Forms.TextBox
    Friend WithEvents Text179 As System.Windows.Forms.TextBox
    Friend WithEvents Text178 As System.Windows.Forms.TextBox
    Friend WithEvents Text177 As System.Windows.Forms.TextBox
    Friend WithEvents Text176 As System.Windows.Forms.TextBox
    Friend WithEvents Text175 As System.Windows.Forms.TextBox
    Friend WithEvents Text174 As System.Windows.Forms.TextBox
    Friend WithEvents Text173 As System.Windows.Forms.TextBox
    Friend WithEvents Text172 As System.Windows.Forms.TextBox
    Friend WithEvents Text171 As System.Windows.Forms.TextBox
    Friend WithEvents Text170 As System.Windows.Forms.TextBox
    Friend WithEvents Text169 As System.Windows.Forms.TextBox
    Friend WithEvents Text168 As System.Windows.Forms.TextBox
    Friend WithEvents Text167 As System.Windows.Forms.TextBox
    Friend WithEvents Text166 As System.Windows.Forms.TextBox
    Friend WithEvents Text165 As System.Windows.Forms.TextBox
    Friend WithEvents Text164 As System.Windows.Forms.TextBox
    Friend WithEvents Text163 As System.Windows.Forms.TextBox
    Friend WithEvents Text162 As System.Windows.Forms.TextBox
    Friend WithEvents Text161 As System.Windows.Forms.TextBox
    Friend WithEvents Text160 As System.Windows.Forms.TextBox
    Friend WithEvents Text159 As System.Windows.Forms.TextBox
    Friend WithEvents Text158 As System.Windows.Forms.TextBox
    Friend WithEvents Text157 As System.Windows.Forms.TextBox
    Friend WithEvents Text156 As System.Windows.Forms.TextBox
    Friend WithEvents Text155 As System.Windows.Forms.TextBox
    Friend WithEvents Text154 As System.Windows.Forms.TextBox
    Friend WithEvents Text153 As System.Windows.Forms.TextBox
    Friend WithEvents Text152 As System.Windows.Forms.TextBox
    Friend WithEvents Text151 As System.Windows.Forms.TextBox
    Friend WithEvents Text150 As System.Windows.Forms.TextBox
    Friend WithEvents Text149 As System.Windows.Forms.TextBox
    Friend WithEvents Text148 As System.Windows.Forms.TextBox
    Friend WithEvents Text147 As System.Windows.Forms.TextBox
    Friend WithEvents Text146 As System.Windows.Forms.TextBox
    Friend WithEvents Text145 As System.Windows.Forms.TextBox
    Friend WithEvents Text144 As System.Windows.Forms.TextBox
    Friend WithEvents Text143 As System.Windows.Forms.TextBox
    Friend WithEvents Text142 As System.Windows.Forms.TextBox
    Friend WithEvents Text141 As System.Windows.Forms.TextBox
    Friend WithEvents Text140 As System.Windows.Forms.TextBox
    Friend WithEvents Text139 As System.Windows.Forms.TextBox
    Friend WithEvents Text138 As System.Windows.Forms.TextBox
    Friend WithEvents Text137 As System.Windows.Forms.TextBox
    Friend WithEvents Text136 As System.Windows.Forms.TextBox
    Friend WithEvents Text135 As System.Windows.Forms.TextBox
    Friend WithEvents Text134 As System.Windows.Forms.TextBox
    Friend WithEvents Text133 As System.Windows.Forms.TextBox
    Friend WithEvents Text132 As System.Windows.Forms.TextBox
    Friend WithEvents Text131 As System.Windows.Forms.TextBox
    Friend WithEvents Text130 As System.Windows.Forms.TextBox
    Friend WithEvents Text129 As System.Windows.Forms.TextBox
    Friend WithEvents Text128 As System.Windows.Forms.TextBox
    Friend WithEvents Text127 As System.Windows.Forms.TextBox
    Friend WithEvents Text126 As System.Windows.Forms.TextBox
    Friend WithEvents Text125 As System.Windows.Forms.TextBox
    Friend WithEvents Text124 As System.Windows.Forms.TextBox
    Friend WithEvents Text123 As System.Windows.Forms.TextBox
    Friend WithEvents Text122 As System.Windows.Forms.TextBox
    Friend WithEvents Text121 As System.Windows.Forms.TextBox
    Friend WithEvents Text120 As System.Windows.Forms.TextBox
    Friend WithEvents Text119 As System.Windows.Forms.TextBox
    Friend WithEvents Text118 As System.Windows.Forms.TextBox
    Friend WithEvents Text117 As System.Windows.Forms.TextBox
    Friend WithEvents Text116 As System.Windows.Forms.TextBox
    Friend WithEvents Text115 As System.Windows.Forms.TextBox
    Friend WithEvents Text114 As System.Windows.Forms.TextBox
    Friend WithEvents Text113 As System.Windows.Forms.TextBox
    Friend WithEvents Text112 As System.Windows.Forms.TextBox
    Friend WithEvents Text111 As System.Windows.Forms.TextBox
    Friend WithEvents Text110 As System.Windows.Forms.TextBox
    Friend WithEvents Text19 As System.Windows.Forms.TextBox
    Friend WithEvents Text18 As System.Windows.Forms.TextBox
    Friend WithEvents Text17 As System.Windows.Forms.TextBox
    Friend WithEvents Text16 As System.Windows.Forms.TextBox
    Friend WithEvents Text15 As System.Windows.Forms.TextBox
    Friend WithEvents Text14 As System.Windows.Forms.TextBox
    Friend WithEvents Text13 As System.Windows.Forms.TextBox
    Friend WithEvents Text12 As System.Windows.Forms.TextBox
    Friend WithEvents Text11 As System.Windows.Forms.TextBox
    Friend WithEvents Text10 As System.Windows.Forms.TextBox
    Friend WithEvents DGd9 As System.Windows.Forms.DataGridView
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label250 As System.Windows.Forms.Label
    Friend WithEvents Label249 As System.Windows.Forms.Label
    Friend WithEvents Label248 As System.Windows.Forms.Label
    Friend WithEvents Label247 As System.Windows.Forms.Label
    Friend WithEvents Label246 As System.Windows.Forms.Label
    Friend WithEvents Label245 As System.Windows.Forms.Label
    Friend WithEvents Label244 As System.Windows.Forms.Label
    Friend WithEvents Label243 As System.Windows.Forms.Label
    Friend WithEvents Label242 As System.Windows.Forms.Label
    Friend WithEvents Label241 As System.Windows.Forms.Label
    Friend WithEvents Label240 As System.Windows.Forms.Label
    Friend WithEvents Label239 As System.Windows.Forms.Label
    Friend WithEvents Label238 As System.Windows.Forms.Label
    Friend WithEvents Label237 As System.Windows.Forms.Label
    Friend WithEvents Label236 As System.Windows.Forms.Label
    Friend WithEvents Label235 As System.Windows.Forms.Label
    Friend WithEvents Label234 As System.Windows.Forms.Label
    Friend WithEvents Label233 As System.Windows.Forms.Label
    Friend WithEvents Label232 As System.Windows.Forms.Label
    Friend WithEvents Label231 As System.Windows.Forms.Label
    Friend WithEvents Label219 As System.Windows.Forms.Label
    Friend WithEvents Label230 As System.Windows.Forms.Label
    Friend WithEvents Label218 As System.Windows.Forms.Label
    Friend WithEvents Label217 As System.Windows.Forms.Label
    Friend WithEvents Label216 As System.Windows.Forms.Label
    Friend WithEvents Label215 As System.Windows.Forms.Label
    Friend WithEvents Label214 As System.Windows.Forms.Label
    Friend WithEvents Label213 As System.Windows.Forms.Label
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents Label211 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label1110 As System.Windows.Forms.Label
    Friend WithEvents Label1109 As System.Windows.Forms.Label
    Friend WithEvents Label1108 As System.Windows.Forms.Label
    Friend WithEvents Label1107 As System.Windows.Forms.Label
    Friend WithEvents Label1106 As System.Windows.Forms.Label
    Friend WithEvents Label1105 As System.Windows.Forms.Label
    Friend WithEvents Label1104 As System.Windows.Forms.Label
    Friend WithEvents Label1103 As System.Windows.Forms.Label
    Friend WithEvents Label1102 As System.Windows.Forms.Label
    Friend WithEvents Label1101 As System.Windows.Forms.Label
    Friend WithEvents Label1100 As System.Windows.Forms.Label
    Friend WithEvents Label199 As System.Windows.Forms.Label
    Friend WithEvents Label198 As System.Windows.Forms.Label
    Friend WithEvents Label197 As System.Windows.Forms.Label
    Friend WithEvents Label196 As System.Windows.Forms.Label
    Friend WithEvents Label195 As System.Windows.Forms.Label
    Friend WithEvents Label194 As System.Windows.Forms.Label
    Friend WithEvents Label193 As System.Windows.Forms.Label
    Friend WithEvents Label192 As System.Windows.Forms.Label
    Friend WithEvents Label191 As System.Windows.Forms.Label
    Friend WithEvents Label190 As System.Windows.Forms.Label
    Friend WithEvents Label189 As System.Windows.Forms.Label
    Friend WithEvents Label188 As System.Windows.Forms.Label
    Friend WithEvents Label187 As System.Windows.Forms.Label
    Friend WithEvents Label186 As System.Windows.Forms.Label
    Friend WithEvents Label185 As System.Windows.Forms.Label
    Friend WithEvents Label184 As System.Windows.Forms.Label
    Friend WithEvents Label183 As System.Windows.Forms.Label
    Friend WithEvents Label182 As System.Windows.Forms.Label
    Friend WithEvents Label181 As System.Windows.Forms.Label
    Friend WithEvents Label180 As System.Windows.Forms.Label
    Friend WithEvents Label179 As System.Windows.Forms.Label
    Friend WithEvents Label178 As System.Windows.Forms.Label
    Friend WithEvents Label177 As System.Windows.Forms.Label
    Friend WithEvents Label176 As System.Windows.Forms.Label
    Friend WithEvents Label175 As System.Windows.Forms.Label
    Friend WithEvents Label174 As System.Windows.Forms.Label
    Friend WithEvents Label173 As System.Windows.Forms.Label
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents Label171 As System.Windows.Forms.Label
    Friend WithEvents Label170 As System.Windows.Forms.Label
    Friend WithEvents Label169 As System.Windows.Forms.Label
    Friend WithEvents Label168 As System.Windows.Forms.Label
    Friend WithEvents Label167 As System.Windows.Forms.Label
    Friend WithEvents Label166 As System.Windows.Forms.Label
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents Label163 As System.Windows.Forms.Label
    Friend WithEvents Label162 As System.Windows.Forms.Label
    Friend WithEvents Label161 As System.Windows.Forms.Label
    Friend WithEvents Label160 As System.Windows.Forms.Label
    Friend WithEvents Label159 As System.Windows.Forms.Label
    Friend WithEvents Label158 As System.Windows.Forms.Label
    Friend WithEvents Label157 As System.Windows.Forms.Label
    Friend WithEvents Label156 As System.Windows.Forms.Label
    Friend WithEvents Label155 As System.Windows.Forms.Label
    Friend WithEvents Label154 As System.Windows.Forms.Label
    Friend WithEvents Label153 As System.Windows.Forms.Label
    Friend WithEvents Label152 As System.Windows.Forms.Label
    Friend WithEvents Label151 As System.Windows.Forms.Label
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label149 As System.Windows.Forms.Label
    Friend WithEvents Label148 As System.Windows.Forms.Label
    Friend WithEvents Label147 As System.Windows.Forms.Label
    Friend WithEvents Label146 As System.Windows.Forms.Label
    Friend WithEvents Label145 As System.Windows.Forms.Label
    Friend WithEvents Label144 As System.Windows.Forms.Label
    Friend WithEvents Label143 As System.Windows.Forms.Label
    Friend WithEvents Label142 As System.Windows.Forms.Label
    Friend WithEvents Label141 As System.Windows.Forms.Label
    Friend WithEvents Label140 As System.Windows.Forms.Label
    Friend WithEvents Label139 As System.Windows.Forms.Label
    Friend WithEvents Label138 As System.Windows.Forms.Label
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents Label136 As System.Windows.Forms.Label
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents Label133 As System.Windows.Forms.Label
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Label131 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label134 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents Label125 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents Label123 As System.Windows.Forms.Label
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents Label121 As System.Windows.Forms.Label
    Friend WithEvents Label120 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents CmdAray3 As System.Windows.Forms.Button
    Friend WithEvents CmdMore As System.Windows.Forms.Button
    Friend WithEvents Text730 As System.Windows.Forms.TextBox
    Friend WithEvents Text729 As System.Windows.Forms.TextBox
    Friend WithEvents Text728 As System.Windows.Forms.TextBox
    Friend WithEvents Text727 As System.Windows.Forms.TextBox
    Friend WithEvents Text726 As System.Windows.Forms.TextBox
    Friend WithEvents Text725 As System.Windows.Forms.TextBox
    Friend WithEvents Text724 As System.Windows.Forms.TextBox
    Friend WithEvents Text723 As System.Windows.Forms.TextBox
    Friend WithEvents Text722 As System.Windows.Forms.TextBox
    Friend WithEvents Text721 As System.Windows.Forms.TextBox
    Friend WithEvents DGd3 As System.Windows.Forms.DataGridView
    Public WithEvents FrameStdPk As System.Windows.Forms.GroupBox
    Public WithEvents FrameDelivery As System.Windows.Forms.GroupBox
    Public WithEvents CmdItemType As System.Windows.Forms.Button
    Public WithEvents CmdMea1 As System.Windows.Forms.Button
    Public WithEvents CmdMea0 As System.Windows.Forms.Button
    Public WithEvents FramDept As System.Windows.Forms.GroupBox
    Public WithEvents Cmd25 As System.Windows.Forms.Button
    Public WithEvents Cmd24 As System.Windows.Forms.Button
    Public WithEvents FramPage As System.Windows.Forms.GroupBox
    Public WithEvents FramOmk As System.Windows.Forms.GroupBox
    Public WithEvents FramSign As System.Windows.Forms.GroupBox
    Public WithEvents FramPrtKind As System.Windows.Forms.GroupBox
    Public WithEvents OptNoStd As System.Windows.Forms.RadioButton
    Public WithEvents OptStdPk As System.Windows.Forms.RadioButton
    Public WithEvents OptWhouse As System.Windows.Forms.RadioButton
    Public WithEvents OptFcty As System.Windows.Forms.RadioButton
    Public WithEvents OptDpt10 As System.Windows.Forms.RadioButton
    Public WithEvents OptDpt9 As System.Windows.Forms.RadioButton
    Public WithEvents OptDpt8 As System.Windows.Forms.RadioButton
    Public WithEvents OptDpt7 As System.Windows.Forms.RadioButton
    Public WithEvents OptDpt6 As System.Windows.Forms.RadioButton
    Public WithEvents OptDpt5 As System.Windows.Forms.RadioButton
    Public WithEvents OptDpt4 As System.Windows.Forms.RadioButton
    Public WithEvents OptDpt3 As System.Windows.Forms.RadioButton
    Public WithEvents OptDpt2 As System.Windows.Forms.RadioButton
    Public WithEvents OptDpt1 As System.Windows.Forms.RadioButton
    Public WithEvents OptDpt0 As System.Windows.Forms.RadioButton
    Public WithEvents OptPage2 As System.Windows.Forms.RadioButton
    Public WithEvents OptPage1 As System.Windows.Forms.RadioButton
    Public WithEvents OptPage0 As System.Windows.Forms.RadioButton
    Public WithEvents OptOmk2 As System.Windows.Forms.RadioButton
    Public WithEvents OptOmk1 As System.Windows.Forms.RadioButton
    Public WithEvents OptSign1 As System.Windows.Forms.RadioButton
    Public WithEvents OptSign0 As System.Windows.Forms.RadioButton
    Public WithEvents OptPrtKind2 As System.Windows.Forms.RadioButton
    Public WithEvents OptPrtKind1 As System.Windows.Forms.RadioButton
    Public WithEvents OptPrtKind0 As System.Windows.Forms.RadioButton

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Me.Text315.Margin = New System.Windows.Forms.Padding(0)
        Me.Text315.Name = "Text315"
        Me.Text315.Size = New System.Drawing.Size(59, 22)
        Me.Text315.TabIndex = 15974
        Me.Text315.Text = "TextBox1"
        Me.Text315.Visible = False
        Me.Text314.Location = New System.Drawing.Point(516, 434)
        Me.Text314.Margin = New System.Windows.Forms.Padding(0)
        Me.Text314.Name = "Text314"
        Me.Text314.Size = New System.Drawing.Size(59, 22)
        Me.Text314.TabIndex = 15973
        Me.Text314.Text = "TextBox1"
        Me.Text314.Visible = False
        Me.Text313.Location = New System.Drawing.Point(508, 426)
        Me.Text313.Margin = New System.Windows.Forms.Padding(0)
        Me.Text313.Name = "Text313"
        Me.Text313.Size = New System.Drawing.Size(59, 22)
        Me.Text313.TabIndex = 15972
        Me.Text313.Text = "TextBox1"
        Me.Text313.Visible = False
        Me.Text312.Location = New System.Drawing.Point(500, 418)
        Me.Text312.Margin = New System.Windows.Forms.Padding(0)
        Me.Text312.Name = "Text312"
        Me.Text312.Size = New System.Drawing.Size(59, 22)
        Me.Text312.TabIndex = 15971
        Me.Text312.Text = "TextBox1"
        Me.Text312.Visible = False
        Me.Text311.Location = New System.Drawing.Point(492, 410)
        Me.Text311.Margin = New System.Windows.Forms.Padding(0)
        Me.Text311.Name = "Text311"
        Me.Text311.Size = New System.Drawing.Size(59, 22)
        Me.Text311.TabIndex = 15970
        Me.Text311.Text = "TextBox1"
        Me.Text311.Visible = False
        Me.Text310.Location = New System.Drawing.Point(484, 402)
        Me.Text310.Margin = New System.Windows.Forms.Padding(0)
        Me.Text310.Name = "Text310"
        Me.Text310.Size = New System.Drawing.Size(59, 22)
        Me.Text310.TabIndex = 15969
        Me.Text310.Text = "TextBox1"
        Me.Text310.Visible = False
        Me.Text39.Location = New System.Drawing.Point(476, 394)
        Me.Text39.Margin = New System.Windows.Forms.Padding(0)
        Me.Text39.Name = "Text39"
        Me.Text39.Size = New System.Drawing.Size(59, 22)
        Me.Text39.TabIndex = 15968
        Me.Text39.Text = "TextBox1"
        Me.Text39.Visible = False
        Me.Text38.Location = New System.Drawing.Point(468, 386)
        Me.Text38.Margin = New System.Windows.Forms.Padding(0)
        Me.Text38.Name = "Text38"
        Me.Text38.Size = New System.Drawing.Size(59, 22)
        Me.Text38.TabIndex = 15967
        Me.Text38.Text = "TextBox1"
        Me.Text38.Visible = False
        Me.Text37.Location = New System.Drawing.Point(460, 378)
        Me.Text37.Margin = New System.Windows.Forms.Padding(0)
        Me.Text37.Name = "Text37"
        Me.Text37.Size = New System.Drawing.Size(59, 22)
        Me.Text37.TabIndex = 15966
        Me.Text37.Text = "TextBox1"
        Me.Text37.Visible = False
        Me.Text36.Location = New System.Drawing.Point(452, 370)
        Me.Text36.Margin = New System.Windows.Forms.Padding(0)
        Me.Text36.Name = "Text36"
        Me.Text36.Size = New System.Drawing.Size(59, 22)
        Me.Text36.TabIndex = 15965
        Me.Text36.Text = "TextBox1"
        Me.Text36.Visible = False
        Me.Text35.Location = New System.Drawing.Point(444, 362)
        Me.Text35.Margin = New System.Windows.Forms.Padding(0)
        Me.Text35.Name = "Text35"
        Me.Text35.Size = New System.Drawing.Size(59, 22)
        Me.Text35.TabIndex = 15964
        Me.Text35.Text = "TextBox1"
        Me.Text35.Visible = False
        Me.Text34.Location = New System.Drawing.Point(436, 354)
        Me.Text34.Margin = New System.Windows.Forms.Padding(0)
        Me.Text34.Name = "Text34"
        Me.Text34.Size = New System.Drawing.Size(59, 22)
        Me.Text34.TabIndex = 15963
        Me.Text34.Text = "TextBox1"
        Me.Text34.Visible = False
        Me.Text33.Location = New System.Drawing.Point(428, 346)
        Me.Text33.Margin = New System.Windows.Forms.Padding(0)
        Me.Text33.Name = "Text33"
        Me.Text33.Size = New System.Drawing.Size(59, 22)
        Me.Text33.TabIndex = 15962
        Me.Text33.Text = "TextBox1"
        Me.Text33.Visible = False
        Me.Text32.Location = New System.Drawing.Point(420, 338)
        Me.Text32.Margin = New System.Windows.Forms.Padding(0)
        Me.Text32.Name = "Text32"
        Me.Text32.Size = New System.Drawing.Size(59, 22)
        Me.Text32.TabIndex = 15961
        Me.Text32.Text = "TextBox1"
        Me.Text32.Visible = False
        Me.Text31.Location = New System.Drawing.Point(412, 330)
        Me.Text31.Margin = New System.Windows.Forms.Padding(0)
        Me.Text31.Name = "Text31"
        Me.Text31.Size = New System.Drawing.Size(59, 22)
        Me.Text31.TabIndex = 15960
        Me.Text31.Text = "TextBox1"
        Me.Text31.Visible = False
        Me.Text30.Location = New System.Drawing.Point(524, 191)
        Me.Text30.Margin = New System.Windows.Forms.Padding(0)
        Me.Text30.Name = "Text30"
        Me.Text30.Size = New System.Drawing.Size(59, 22)
        Me.Text30.TabIndex = 15959
        Me.Text30.Text = "Text30"
        Me.Text30.Visible = False
        Me.Text250.Location = New System.Drawing.Point(75, -9)
        Me.Text250.Margin = New System.Windows.Forms.Padding(0)
        Me.Text250.Name = "Text250"
        Me.Text250.Size = New System.Drawing.Size(60, 22)
        Me.Text250.TabIndex = 15958
        Me.Text250.Text = "TextBox1"
        Me.Text250.Visible = False
        Me.Text249.Location = New System.Drawing.Point(67, -17)
        Me.Text249.Margin = New System.Windows.Forms.Padding(0)
        Me.Text249.Name = "Text249"
        Me.Text249.Size = New System.Drawing.Size(60, 22)
        Me.Text249.TabIndex = 15957
        Me.Text249.Text = "TextBox1"
        Me.Text249.Visible = False
        Me.Text248.Location = New System.Drawing.Point(59, -25)
        Me.Text248.Margin = New System.Windows.Forms.Padding(0)
        Me.Text248.Name = "Text248"
        Me.Text248.Size = New System.Drawing.Size(60, 22)
        Me.Text248.TabIndex = 15956
        Me.Text248.Text = "TextBox1"
        Me.Text248.Visible = False
        Me.Text247.Location = New System.Drawing.Point(779, 698)
        Me.Text247.Margin = New System.Windows.Forms.Padding(0)
        Me.Text247.Name = "Text247"
        Me.Text247.Size = New System.Drawing.Size(60, 22)
        Me.Text247.TabIndex = 15955
        Me.Text247.Text = "TextBox1"
        Me.Text247.Visible = False
        Me.Text232.Location = New System.Drawing.Point(659, 578)
        Me.Text232.Margin = New System.Windows.Forms.Padding(0)
        Me.Text232.Name = "Text232"
        Me.Text232.Size = New System.Drawing.Size(60, 22)
        Me.Text232.TabIndex = 15940
        Me.Text232.Text = "TextBox1"
        Me.Text232.Visible = False
        Me.Text246.Location = New System.Drawing.Point(771, 690)
        Me.Text246.Margin = New System.Windows.Forms.Padding(0)
        Me.Text246.Name = "Text246"
        Me.Text246.Size = New System.Drawing.Size(60, 22)
        Me.Text246.TabIndex = 15954
        Me.Text246.Text = "TextBox1"
        Me.Text246.Visible = False
        Me.Text245.Location = New System.Drawing.Point(763, 682)
        Me.Text245.Margin = New System.Windows.Forms.Padding(0)
        Me.Text245.Name = "Text245"
        Me.Text245.Size = New System.Drawing.Size(60, 22)
        Me.Text245.TabIndex = 15953
        Me.Text245.Text = "TextBox1"
        Me.Text245.Visible = False
        Me.Text244.Location = New System.Drawing.Point(755, 674)
        Me.Text244.Margin = New System.Windows.Forms.Padding(0)
        Me.Text244.Name = "Text244"
        Me.Text244.Size = New System.Drawing.Size(60, 22)
        Me.Text244.TabIndex = 15952
        Me.Text244.Text = "TextBox1"
        Me.Text244.Visible = False
        Me.Text243.Location = New System.Drawing.Point(747, 666)
        Me.Text243.Margin = New System.Windows.Forms.Padding(0)
        Me.Text243.Name = "Text243"
        Me.Text243.Size = New System.Drawing.Size(60, 22)
        Me.Text243.TabIndex = 15951
        Me.Text243.Text = "TextBox1"
        Me.Text243.Visible = False
        Me.Text242.Location = New System.Drawing.Point(739, 658)
        Me.Text242.Margin = New System.Windows.Forms.Padding(0)
        Me.Text242.Name = "Text242"
        Me.Text242.Size = New System.Drawing.Size(60, 22)
        Me.Text242.TabIndex = 15950
        Me.Text242.Text = "TextBox1"
        Me.Text242.Visible = False
        Me.Text241.Location = New System.Drawing.Point(731, 650)
        Me.Text241.Margin = New System.Windows.Forms.Padding(0)
        Me.Text241.Name = "Text241"
        Me.Text241.Size = New System.Drawing.Size(60, 22)
        Me.Text241.TabIndex = 15949
        Me.Text241.Text = "TextBox1"
        Me.Text241.Visible = False
        Me.Text240.Location = New System.Drawing.Point(723, 642)
        Me.Text240.Margin = New System.Windows.Forms.Padding(0)
        Me.Text240.Name = "Text240"
        Me.Text240.Size = New System.Drawing.Size(60, 22)
        Me.Text240.TabIndex = 15948
        Me.Text240.Text = "TextBox1"
        Me.Text240.Visible = False
        Me.Text239.Location = New System.Drawing.Point(715, 634)
        Me.Text239.Margin = New System.Windows.Forms.Padding(0)
        Me.Text239.Name = "Text239"
        Me.Text239.Size = New System.Drawing.Size(60, 22)
        Me.Text239.TabIndex = 15947
        Me.Text239.Text = "TextBox1"
        Me.Text239.Visible = False
        Me.Text238.Location = New System.Drawing.Point(707, 626)
        Me.Text238.Margin = New System.Windows.Forms.Padding(0)
        Me.Text238.Name = "Text238"
        Me.Text238.Size = New System.Drawing.Size(60, 22)
        Me.Text238.TabIndex = 15946
        Me.Text238.Text = "TextBox1"
        Me.Text238.Visible = False
        Me.Text237.Location = New System.Drawing.Point(699, 618)
        Me.Text237.Margin = New System.Windows.Forms.Padding(0)
        Me.Text237.Name = "Text237"
        Me.Text237.Size = New System.Drawing.Size(60, 22)
        Me.Text237.TabIndex = 15945
        Me.Text237.Text = "TextBox1"
        Me.Text237.Visible = False
        Me.Text236.Location = New System.Drawing.Point(691, 610)
        Me.Text236.Margin = New System.Windows.Forms.Padding(0)
        Me.Text236.Name = "Text236"
        Me.Text236.Size = New System.Drawing.Size(60, 22)
        Me.Text236.TabIndex = 15944
        Me.Text236.Text = "TextBox1"
        Me.Text236.Visible = False
        Me.Text235.Location = New System.Drawing.Point(683, 602)
        Me.Text235.Margin = New System.Windows.Forms.Padding(0)
        Me.Text235.Name = "Text235"
        Me.Text235.Size = New System.Drawing.Size(60, 22)
        Me.Text235.TabIndex = 15943
        Me.Text235.Text = "TextBox1"
        Me.Text235.Visible = False
        Me.Text234.Location = New System.Drawing.Point(675, 594)
        Me.Text234.Margin = New System.Windows.Forms.Padding(0)
        Me.Text234.Name = "Text234"
        Me.Text234.Size = New System.Drawing.Size(60, 22)
        Me.Text234.TabIndex = 15942
        Me.Text234.Text = "TextBox1"
        Me.Text234.Visible = False
        Me.Text233.Location = New System.Drawing.Point(667, 586)
        Me.Text233.Margin = New System.Windows.Forms.Padding(0)
        Me.Text233.Name = "Text233"
        Me.Text233.Size = New System.Drawing.Size(60, 22)
        Me.Text233.TabIndex = 15941
        Me.Text233.Text = "TextBox1"
        Me.Text233.Visible = False
        Me.Text231.Location = New System.Drawing.Point(651, 570)
        Me.Text231.Margin = New System.Windows.Forms.Padding(0)
        Me.Text231.Name = "Text231"
        Me.Text231.Size = New System.Drawing.Size(60, 22)
        Me.Text231.TabIndex = 15939
        Me.Text231.Text = "TextBox1"
        Me.Text231.Visible = False
        Me.Text230.Location = New System.Drawing.Point(643, 562)
        Me.Text230.Margin = New System.Windows.Forms.Padding(0)
        Me.Text230.Name = "Text230"
        Me.Text230.Size = New System.Drawing.Size(60, 22)
        Me.Text230.TabIndex = 15938
        Me.Text230.Text = "TextBox1"
        Me.Text230.Visible = False
        Me.Text229.Location = New System.Drawing.Point(635, 554)
        Me.Text229.Margin = New System.Windows.Forms.Padding(0)
        Me.Text229.Name = "Text229"
        Me.Text229.Size = New System.Drawing.Size(60, 22)
        Me.Text229.TabIndex = 15937
        Me.Text229.Text = "TextBox1"
        Me.Text229.Visible = False
        Me.Text228.Location = New System.Drawing.Point(627, 546)
        Me.Text228.Margin = New System.Windows.Forms.Padding(0)
        Me.Text228.Name = "Text228"
        Me.Text228.Size = New System.Drawing.Size(60, 22)
        Me.Text228.TabIndex = 15936
        Me.Text228.Text = "TextBox1"
        Me.Text228.Visible = False
        Me.Text227.Location = New System.Drawing.Point(619, 538)
        Me.Text227.Margin = New System.Windows.Forms.Padding(0)
        Me.Text227.Name = "Text227"
        Me.Text227.Size = New System.Drawing.Size(60, 22)
        Me.Text227.TabIndex = 15935
        Me.Text227.Text = "TextBox1"
        Me.Text227.Visible = False
        Me.Text226.Location = New System.Drawing.Point(611, 530)
        Me.Text226.Margin = New System.Windows.Forms.Padding(0)
        Me.Text226.Name = "Text226"
        Me.Text226.Size = New System.Drawing.Size(60, 22)
        Me.Text226.TabIndex = 15934
        Me.Text226.Text = "TextBox1"
        Me.Text226.Visible = False
        Me.Text225.Location = New System.Drawing.Point(603, 522)
        Me.Text225.Margin = New System.Windows.Forms.Padding(0)
        Me.Text225.Name = "Text225"
        Me.Text225.Size = New System.Drawing.Size(60, 22)
        Me.Text225.TabIndex = 15933
        Me.Text225.Text = "TextBox1"
        Me.Text225.Visible = False
        Me.Text224.Location = New System.Drawing.Point(595, 514)
        Me.Text224.Margin = New System.Windows.Forms.Padding(0)
        Me.Text224.Name = "Text224"
        Me.Text224.Size = New System.Drawing.Size(60, 22)
        Me.Text224.TabIndex = 15932
        Me.Text224.Text = "TextBox1"
        Me.Text224.Visible = False
        Me.Text223.Location = New System.Drawing.Point(587, 506)
        Me.Text223.Margin = New System.Windows.Forms.Padding(0)
        Me.Text223.Name = "Text223"
        Me.Text223.Size = New System.Drawing.Size(60, 22)
        Me.Text223.TabIndex = 15931
        Me.Text223.Text = "TextBox1"
        Me.Text223.Visible = False
        Me.Text222.Location = New System.Drawing.Point(579, 498)
        Me.Text222.Margin = New System.Windows.Forms.Padding(0)
        Me.Text222.Name = "Text222"
        Me.Text222.Size = New System.Drawing.Size(60, 22)
        Me.Text222.TabIndex = 15930
        Me.Text222.Text = "TextBox1"
        Me.Text222.Visible = False
        Me.Text221.Location = New System.Drawing.Point(571, 490)
        Me.Text221.Margin = New System.Windows.Forms.Padding(0)
        Me.Text221.Name = "Text221"
        Me.Text221.Size = New System.Drawing.Size(60, 22)
        Me.Text221.TabIndex = 15929
        Me.Text221.Text = "TextBox1"
        Me.Text221.Visible = False
        Me.Text220.Location = New System.Drawing.Point(563, 482)
        Me.Text220.Margin = New System.Windows.Forms.Padding(0)
        Me.Text220.Name = "Text220"
        Me.Text220.Size = New System.Drawing.Size(60, 22)
        Me.Text220.TabIndex = 15928
        Me.Text220.Text = "TextBox1"
        Me.Text220.Visible = False
        Me.Text219.Location = New System.Drawing.Point(555, 474)
        Me.Text219.Margin = New System.Windows.Forms.Padding(0)
        Me.Text219.Name = "Text219"
        Me.Text219.Size = New System.Drawing.Size(60, 22)
        Me.Text219.TabIndex = 15927
        Me.Text219.Text = "TextBox1"
        Me.Text219.Visible = False
        Me.Text218.Location = New System.Drawing.Point(547, 466)
        Me.Text218.Margin = New System.Windows.Forms.Padding(0)
        Me.Text218.Name = "Text218"
        Me.Text218.Size = New System.Drawing.Size(60, 22)
        Me.Text218.TabIndex = 15926
        Me.Text218.Text = "TextBox1"
        Me.Text218.Visible = False
        Me.Text217.Location = New System.Drawing.Point(539, 458)
        Me.Text217.Margin = New System.Windows.Forms.Padding(0)
        Me.Text217.Name = "Text217"
        Me.Text217.Size = New System.Drawing.Size(60, 22)
        Me.Text217.TabIndex = 15925
        Me.Text217.Text = "TextBox1"
        Me.Text217.Visible = False
        Me.Text216.Location = New System.Drawing.Point(531, 450)
        Me.Text216.Margin = New System.Windows.Forms.Padding(0)
        Me.Text216.Name = "Text216"
        Me.Text216.Size = New System.Drawing.Size(60, 22)
        Me.Text216.TabIndex = 15924
        Me.Text216.Text = "TextBox1"
        Me.Text216.Visible = False
        Me.Text215.Location = New System.Drawing.Point(523, 442)
        Me.Text215.Margin = New System.Windows.Forms.Padding(0)
        Me.Text215.Name = "Text215"
        Me.Text215.Size = New System.Drawing.Size(60, 22)
        Me.Text215.TabIndex = 15923
        Me.Text215.Text = "TextBox1"
        Me.Text215.Visible = False
        Me.Text214.Location = New System.Drawing.Point(515, 434)
        Me.Text214.Margin = New System.Windows.Forms.Padding(0)
        Me.Text214.Name = "Text214"
        Me.Text214.Size = New System.Drawing.Size(60, 22)
        Me.Text214.TabIndex = 15922
        Me.Text214.Text = "TextBox1"
        Me.Text214.Visible = False
        Me.Text213.Location = New System.Drawing.Point(507, 426)
        Me.Text213.Margin = New System.Windows.Forms.Padding(0)
        Me.Text213.Name = "Text213"
        Me.Text213.Size = New System.Drawing.Size(60, 22)
        Me.Text213.TabIndex = 15921
        Me.Text213.Text = "TextBox1"
        Me.Text213.Visible = False
        Me.Text212.Location = New System.Drawing.Point(499, 418)
        Me.Text212.Margin = New System.Windows.Forms.Padding(0)
        Me.Text212.Name = "Text212"
        Me.Text212.Size = New System.Drawing.Size(60, 22)
        Me.Text212.TabIndex = 15920
        Me.Text212.Text = "TextBox1"
        Me.Text212.Visible = False
        Me.Text211.Location = New System.Drawing.Point(491, 410)
        Me.Text211.Margin = New System.Windows.Forms.Padding(0)
        Me.Text211.Name = "Text211"
        Me.Text211.Size = New System.Drawing.Size(60, 22)
        Me.Text211.TabIndex = 15919
        Me.Text211.Text = "TextBox1"
        Me.Text211.Visible = False
        Me.Text210.Location = New System.Drawing.Point(483, 402)
        Me.Text210.Margin = New System.Windows.Forms.Padding(0)
        Me.Text210.Name = "Text210"
        Me.Text210.Size = New System.Drawing.Size(60, 22)
        Me.Text210.TabIndex = 15918
        Me.Text210.Text = "TextBox1"
        Me.Text210.Visible = False
        Me.Text29.Location = New System.Drawing.Point(475, 394)
        Me.Text29.Margin = New System.Windows.Forms.Padding(0)
        Me.Text29.Name = "Text29"
        Me.Text29.Size = New System.Drawing.Size(60, 22)
        Me.Text29.TabIndex = 15917
        Me.Text29.Text = "TextBox1"
        Me.Text29.Visible = False
        Me.Text28.Location = New System.Drawing.Point(467, 386)
        Me.Text28.Margin = New System.Windows.Forms.Padding(0)
        Me.Text28.Name = "Text28"
        Me.Text28.Size = New System.Drawing.Size(60, 22)
        Me.Text28.TabIndex = 15916
        Me.Text28.Text = "TextBox1"
        Me.Text28.Visible = False
        Me.Text27.Location = New System.Drawing.Point(459, 378)
        Me.Text27.Margin = New System.Windows.Forms.Padding(0)
        Me.Text27.Name = "Text27"
        Me.Text27.Size = New System.Drawing.Size(60, 22)
        Me.Text27.TabIndex = 15915
        Me.Text27.Text = "TextBox1"
        Me.Text27.Visible = False
        Me.Text26.Location = New System.Drawing.Point(451, 370)
        Me.Text26.Margin = New System.Windows.Forms.Padding(0)
        Me.Text26.Name = "Text26"
        Me.Text26.Size = New System.Drawing.Size(60, 22)
        Me.Text26.TabIndex = 15914
        Me.Text26.Text = "TextBox1"
        Me.Text26.Visible = False
        Me.Text25.Location = New System.Drawing.Point(443, 362)
        Me.Text25.Margin = New System.Windows.Forms.Padding(0)
        Me.Text25.Name = "Text25"
        Me.Text25.Size = New System.Drawing.Size(60, 22)
        Me.Text25.TabIndex = 15913
        Me.Text25.Text = "TextBox1"
        Me.Text25.Visible = False
        Me.Text24.Location = New System.Drawing.Point(435, 354)
        Me.Text24.Margin = New System.Windows.Forms.Padding(0)
        Me.Text24.Name = "Text24"
        Me.Text24.Size = New System.Drawing.Size(60, 22)
        Me.Text24.TabIndex = 15912
        Me.Text24.Text = "TextBox1"
        Me.Text24.Visible = False
        Me.Text23.Location = New System.Drawing.Point(427, 346)
        Me.Text23.Margin = New System.Windows.Forms.Padding(0)
        Me.Text23.Name = "Text23"
        Me.Text23.Size = New System.Drawing.Size(60, 22)
        Me.Text23.TabIndex = 15911
        Me.Text23.Text = "TextBox1"
        Me.Text23.Visible = False
        Me.Text22.Location = New System.Drawing.Point(419, 338)
        Me.Text22.Margin = New System.Windows.Forms.Padding(0)
        Me.Text22.Name = "Text22"
        Me.Text22.Size = New System.Drawing.Size(60, 22)
        Me.Text22.TabIndex = 15910
        Me.Text22.Text = "TextBox1"
        Me.Text22.Visible = False
        Me.Text21.Location = New System.Drawing.Point(411, 330)
        Me.Text21.Margin = New System.Windows.Forms.Padding(0)
        Me.Text21.Name = "Text21"
        Me.Text21.Size = New System.Drawing.Size(60, 22)
        Me.Text21.TabIndex = 15909
        Me.Text21.Text = "TextBox1"
        Me.Text21.Visible = False
        Me.Text20.Location = New System.Drawing.Point(521, 170)
        Me.Text20.Margin = New System.Windows.Forms.Padding(0)
        Me.Text20.Name = "Text20"
        Me.Text20.Size = New System.Drawing.Size(60, 22)
        Me.Text20.TabIndex = 15908
        Me.Text20.Text = "Text20"
        Me.Text20.Visible = False
        Me.Text1110.Location = New System.Drawing.Point(555, 471)
        Me.Text1110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1110.Name = "Text1110"
        Me.Text1110.Size = New System.Drawing.Size(56, 22)
        Me.Text1110.TabIndex = 15907
        Me.Text1110.Text = "TextBox1"
        Me.Text1110.Visible = False
        Me.Text1109.Location = New System.Drawing.Point(547, 463)
        Me.Text1109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1109.Name = "Text1109"
        Me.Text1109.Size = New System.Drawing.Size(56, 22)
        Me.Text1109.TabIndex = 15906
        Me.Text1109.Text = "TextBox1"
        Me.Text1109.Visible = False
        Me.Text1108.Location = New System.Drawing.Point(539, 455)
        Me.Text1108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1108.Name = "Text1108"
        Me.Text1108.Size = New System.Drawing.Size(56, 22)
        Me.Text1108.TabIndex = 15905
        Me.Text1108.Text = "TextBox1"
        Me.Text1108.Visible = False
        Me.Text1107.Location = New System.Drawing.Point(531, 447)
        Me.Text1107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1107.Name = "Text1107"
        Me.Text1107.Size = New System.Drawing.Size(56, 22)
        Me.Text1107.TabIndex = 15904
        Me.Text1107.Text = "TextBox1"
        Me.Text1107.Visible = False
        Me.Text1106.Location = New System.Drawing.Point(523, 439)
        Me.Text1106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1106.Name = "Text1106"
        Me.Text1106.Size = New System.Drawing.Size(56, 22)
        Me.Text1106.TabIndex = 15903
        Me.Text1106.Text = "TextBox1"
        Me.Text1106.Visible = False
        Me.Text1105.Location = New System.Drawing.Point(515, 431)
        Me.Text1105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1105.Name = "Text1105"
        Me.Text1105.Size = New System.Drawing.Size(56, 22)
        Me.Text1105.TabIndex = 15902
        Me.Text1105.Text = "TextBox1"
        Me.Text1105.Visible = False
        Me.Text1104.Location = New System.Drawing.Point(507, 423)
        Me.Text1104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1104.Name = "Text1104"
        Me.Text1104.Size = New System.Drawing.Size(56, 22)
        Me.Text1104.TabIndex = 15901
        Me.Text1104.Text = "TextBox1"
        Me.Text1104.Visible = False
        Me.Text1103.Location = New System.Drawing.Point(499, 415)
        Me.Text1103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1103.Name = "Text1103"
        Me.Text1103.Size = New System.Drawing.Size(56, 22)
        Me.Text1103.TabIndex = 15900
        Me.Text1103.Text = "TextBox1"
        Me.Text1103.Visible = False
        Me.Text1102.Location = New System.Drawing.Point(491, 407)
        Me.Text1102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1102.Name = "Text1102"
        Me.Text1102.Size = New System.Drawing.Size(56, 22)
        Me.Text1102.TabIndex = 15899
        Me.Text1102.Text = "TextBox1"
        Me.Text1102.Visible = False
        Me.Text1101.Location = New System.Drawing.Point(483, 399)
        Me.Text1101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1101.Name = "Text1101"
        Me.Text1101.Size = New System.Drawing.Size(56, 22)
        Me.Text1101.TabIndex = 15898
        Me.Text1101.Text = "TextBox1"
        Me.Text1101.Visible = False
        Me.Text1100.Location = New System.Drawing.Point(475, 391)
        Me.Text1100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1100.Name = "Text1100"
        Me.Text1100.Size = New System.Drawing.Size(56, 22)
        Me.Text1100.TabIndex = 15897
        Me.Text1100.Text = "TextBox1"
        Me.Text1100.Visible = False
        Me.Text199.Location = New System.Drawing.Point(467, 383)
        Me.Text199.Margin = New System.Windows.Forms.Padding(0)
        Me.Text199.Name = "Text199"
        Me.Text199.Size = New System.Drawing.Size(56, 22)
        Me.Text199.TabIndex = 15896
        Me.Text199.Text = "TextBox1"
        Me.Text199.Visible = False
        Me.Text198.Location = New System.Drawing.Point(459, 375)
        Me.Text198.Margin = New System.Windows.Forms.Padding(0)
        Me.Text198.Name = "Text198"
        Me.Text198.Size = New System.Drawing.Size(56, 22)
        Me.Text198.TabIndex = 15895
        Me.Text198.Text = "TextBox1"
        Me.Text198.Visible = False
        Me.Text197.Location = New System.Drawing.Point(451, 367)
        Me.Text197.Margin = New System.Windows.Forms.Padding(0)
        Me.Text197.Name = "Text197"
        Me.Text197.Size = New System.Drawing.Size(56, 22)
        Me.Text197.TabIndex = 15894
        Me.Text197.Text = "TextBox1"
        Me.Text197.Visible = False
        Me.Text196.Location = New System.Drawing.Point(443, 359)
        Me.Text196.Margin = New System.Windows.Forms.Padding(0)
        Me.Text196.Name = "Text196"
        Me.Text196.Size = New System.Drawing.Size(56, 22)
        Me.Text196.TabIndex = 15893
        Me.Text196.Text = "TextBox1"
        Me.Text196.Visible = False
        Me.Text195.Location = New System.Drawing.Point(435, 351)
        Me.Text195.Margin = New System.Windows.Forms.Padding(0)
        Me.Text195.Name = "Text195"
        Me.Text195.Size = New System.Drawing.Size(56, 22)
        Me.Text195.TabIndex = 15892
        Me.Text195.Text = "TextBox1"
        Me.Text195.Visible = False
        Me.Text194.Location = New System.Drawing.Point(427, 343)
        Me.Text194.Margin = New System.Windows.Forms.Padding(0)
        Me.Text194.Name = "Text194"
        Me.Text194.Size = New System.Drawing.Size(56, 22)
        Me.Text194.TabIndex = 15891
        Me.Text194.Text = "TextBox1"
        Me.Text194.Visible = False
        Me.Text193.Location = New System.Drawing.Point(419, 335)
        Me.Text193.Margin = New System.Windows.Forms.Padding(0)
        Me.Text193.Name = "Text193"
        Me.Text193.Size = New System.Drawing.Size(56, 22)
        Me.Text193.TabIndex = 15890
        Me.Text193.Text = "TextBox1"
        Me.Text193.Visible = False
        Me.Text192.Location = New System.Drawing.Point(411, 327)
        Me.Text192.Margin = New System.Windows.Forms.Padding(0)
        Me.Text192.Name = "Text192"
        Me.Text192.Size = New System.Drawing.Size(56, 22)
        Me.Text192.TabIndex = 15889
        Me.Text192.Text = "TextBox1"
        Me.Text192.Visible = False
        Me.Text191.Location = New System.Drawing.Point(403, 319)
        Me.Text191.Margin = New System.Windows.Forms.Padding(0)
        Me.Text191.Name = "Text191"
        Me.Text191.Size = New System.Drawing.Size(56, 22)
        Me.Text191.TabIndex = 15888
        Me.Text191.Text = "TextBox1"
        Me.Text191.Visible = False
        Me.Text190.Location = New System.Drawing.Point(395, 311)
        Me.Text190.Margin = New System.Windows.Forms.Padding(0)
        Me.Text190.Name = "Text190"
        Me.Text190.Size = New System.Drawing.Size(56, 22)
        Me.Text190.TabIndex = 15887
        Me.Text190.Text = "TextBox1"
        Me.Text190.Visible = False
        Me.Text189.Location = New System.Drawing.Point(387, 303)
        Me.Text189.Margin = New System.Windows.Forms.Padding(0)
        Me.Text189.Name = "Text189"
        Me.Text189.Size = New System.Drawing.Size(56, 22)
        Me.Text189.TabIndex = 15886
        Me.Text189.Text = "TextBox1"
        Me.Text189.Visible = False
        Me.Text188.Location = New System.Drawing.Point(379, 295)
        Me.Text188.Margin = New System.Windows.Forms.Padding(0)
        Me.Text188.Name = "Text188"
        Me.Text188.Size = New System.Drawing.Size(56, 22)
        Me.Text188.TabIndex = 15885
        Me.Text188.Text = "TextBox1"
        Me.Text188.Visible = False
        Me.Text187.Location = New System.Drawing.Point(371, 287)
        Me.Text187.Margin = New System.Windows.Forms.Padding(0)
        Me.Text187.Name = "Text187"
        Me.Text187.Size = New System.Drawing.Size(56, 22)
        Me.Text187.TabIndex = 15884
        Me.Text187.Text = "TextBox1"
        Me.Text187.Visible = False
        Me.Text186.Location = New System.Drawing.Point(363, 279)
        Me.Text186.Margin = New System.Windows.Forms.Padding(0)
        Me.Text186.Name = "Text186"
        Me.Text186.Size = New System.Drawing.Size(56, 22)
        Me.Text186.TabIndex = 15883
        Me.Text186.Text = "TextBox1"
        Me.Text186.Visible = False
        Me.Text185.Location = New System.Drawing.Point(355, 271)
        Me.Text185.Margin = New System.Windows.Forms.Padding(0)
        Me.Text185.Name = "Text185"
        Me.Text185.Size = New System.Drawing.Size(56, 22)
        Me.Text185.TabIndex = 15882
        Me.Text185.Text = "TextBox1"
        Me.Text185.Visible = False
        Me.Text184.Location = New System.Drawing.Point(347, 263)
        Me.Text184.Margin = New System.Windows.Forms.Padding(0)
        Me.Text184.Name = "Text184"
        Me.Text184.Size = New System.Drawing.Size(56, 22)
        Me.Text184.TabIndex = 15881
        Me.Text184.Text = "TextBox1"
        Me.Text184.Visible = False
        Me.Text183.Location = New System.Drawing.Point(339, 255)
        Me.Text183.Margin = New System.Windows.Forms.Padding(0)
        Me.Text183.Name = "Text183"
        Me.Text183.Size = New System.Drawing.Size(56, 22)
        Me.Text183.TabIndex = 15880
        Me.Text183.Text = "TextBox1"
        Me.Text183.Visible = False
        Me.Text182.Location = New System.Drawing.Point(331, 247)
        Me.Text182.Margin = New System.Windows.Forms.Padding(0)
        Me.Text182.Name = "Text182"
        Me.Text182.Size = New System.Drawing.Size(56, 22)
        Me.Text182.TabIndex = 15879
        Me.Text182.Text = "TextBox1"
        Me.Text182.Visible = False
        Me.Text181.Location = New System.Drawing.Point(323, 239)
        Me.Text181.Margin = New System.Windows.Forms.Padding(0)
        Me.Text181.Name = "Text181"
        Me.Text181.Size = New System.Drawing.Size(56, 22)
        Me.Text181.TabIndex = 15878
        Me.Text181.Text = "TextBox1"
        Me.Text181.Visible = False
        Me.Text180.Location = New System.Drawing.Point(315, 231)
        Me.Text180.Margin = New System.Windows.Forms.Padding(0)
        Me.Text180.Name = "Text180"
        Me.Text180.Size = New System.Drawing.Size(56, 22)
        Me.Text180.TabIndex = 15877
        Me.Text180.Text = "TextBox1"
        Me.Text180.Visible = False
        Me.Text179.Location = New System.Drawing.Point(307, 223)
        Me.Text179.Margin = New System.Windows.Forms.Padding(0)
        Me.Text179.Name = "Text179"
        Me.Text179.Size = New System.Drawing.Size(56, 22)
        Me.Text179.TabIndex = 15876
        Me.Text179.Text = "TextBox1"
        Me.Text179.Visible = False
        Me.Text178.Location = New System.Drawing.Point(299, 215)
        Me.Text178.Margin = New System.Windows.Forms.Padding(0)
        Me.Text178.Name = "Text178"
        Me.Text178.Size = New System.Drawing.Size(56, 22)
        Me.Text178.TabIndex = 15875
        Me.Text178.Text = "TextBox1"
        Me.Text178.Visible = False
        Me.Text177.Location = New System.Drawing.Point(291, 207)
        Me.Text177.Margin = New System.Windows.Forms.Padding(0)
        Me.Text177.Name = "Text177"
        Me.Text177.Size = New System.Drawing.Size(56, 22)
        Me.Text177.TabIndex = 15874
        Me.Text177.Text = "TextBox1"
        Me.Text177.Visible = False
        Me.Text176.Location = New System.Drawing.Point(283, 199)
        Me.Text176.Margin = New System.Windows.Forms.Padding(0)
        Me.Text176.Name = "Text176"
        Me.Text176.Size = New System.Drawing.Size(56, 22)
        Me.Text176.TabIndex = 15873
        Me.Text176.Text = "TextBox1"
        Me.Text176.Visible = False
        Me.Text175.Location = New System.Drawing.Point(275, 191)
        Me.Text175.Margin = New System.Windows.Forms.Padding(0)
        Me.Text175.Name = "Text175"
        Me.Text175.Size = New System.Drawing.Size(56, 22)
        Me.Text175.TabIndex = 15872
        Me.Text175.Text = "TextBox1"
        Me.Text175.Visible = False
        Me.Text174.Location = New System.Drawing.Point(267, 183)
        Me.Text174.Margin = New System.Windows.Forms.Padding(0)
        Me.Text174.Name = "Text174"
        Me.Text174.Size = New System.Drawing.Size(56, 22)
        Me.Text174.TabIndex = 15871
        Me.Text174.Text = "TextBox1"
        Me.Text174.Visible = False
        Me.Text173.Location = New System.Drawing.Point(259, 175)
        Me.Text173.Margin = New System.Windows.Forms.Padding(0)
        Me.Text173.Name = "Text173"
        Me.Text173.Size = New System.Drawing.Size(56, 22)
        Me.Text173.TabIndex = 15870
        Me.Text173.Text = "TextBox1"
        Me.Text173.Visible = False
        Me.Text172.Location = New System.Drawing.Point(251, 167)
        Me.Text172.Margin = New System.Windows.Forms.Padding(0)
        Me.Text172.Name = "Text172"
        Me.Text172.Size = New System.Drawing.Size(56, 22)
        Me.Text172.TabIndex = 15869
        Me.Text172.Text = "TextBox1"
        Me.Text172.Visible = False
        Me.Text171.Location = New System.Drawing.Point(243, 159)
        Me.Text171.Margin = New System.Windows.Forms.Padding(0)
        Me.Text171.Name = "Text171"
        Me.Text171.Size = New System.Drawing.Size(56, 22)
        Me.Text171.TabIndex = 15868
        Me.Text171.Text = "TextBox1"
        Me.Text171.Visible = False
        Me.Text170.Location = New System.Drawing.Point(235, 151)
        Me.Text170.Margin = New System.Windows.Forms.Padding(0)
        Me.Text170.Name = "Text170"
        Me.Text170.Size = New System.Drawing.Size(56, 22)
        Me.Text170.TabIndex = 15867
        Me.Text170.Text = "TextBox1"
        Me.Text170.Visible = False
        Me.Text169.Location = New System.Drawing.Point(227, 143)
        Me.Text169.Margin = New System.Windows.Forms.Padding(0)
        Me.Text169.Name = "Text169"
        Me.Text169.Size = New System.Drawing.Size(56, 22)
        Me.Text169.TabIndex = 15866
        Me.Text169.Text = "TextBox1"
        Me.Text169.Visible = False
        Me.Text168.Location = New System.Drawing.Point(219, 135)
        Me.Text168.Margin = New System.Windows.Forms.Padding(0)
        Me.Text168.Name = "Text168"
        Me.Text168.Size = New System.Drawing.Size(56, 22)
        Me.Text168.TabIndex = 15865
        Me.Text168.Text = "TextBox1"
        Me.Text168.Visible = False
        Me.Text167.Location = New System.Drawing.Point(211, 127)
        Me.Text167.Margin = New System.Windows.Forms.Padding(0)
        Me.Text167.Name = "Text167"
        Me.Text167.Size = New System.Drawing.Size(56, 22)
        Me.Text167.TabIndex = 15864
        Me.Text167.Text = "TextBox1"
        Me.Text167.Visible = False
        Me.Text166.Location = New System.Drawing.Point(203, 119)
        Me.Text166.Margin = New System.Windows.Forms.Padding(0)
        Me.Text166.Name = "Text166"
        Me.Text166.Size = New System.Drawing.Size(56, 22)
        Me.Text166.TabIndex = 15863
        Me.Text166.Text = "TextBox1"
        Me.Text166.Visible = False
        Me.Text165.Location = New System.Drawing.Point(195, 111)
        Me.Text165.Margin = New System.Windows.Forms.Padding(0)
        Me.Text165.Name = "Text165"
        Me.Text165.Size = New System.Drawing.Size(56, 22)
        Me.Text165.TabIndex = 15862
        Me.Text165.Text = "TextBox1"
        Me.Text165.Visible = False
        Me.Text164.Location = New System.Drawing.Point(187, 103)
        Me.Text164.Margin = New System.Windows.Forms.Padding(0)
        Me.Text164.Name = "Text164"
        Me.Text164.Size = New System.Drawing.Size(56, 22)
        Me.Text164.TabIndex = 15861
        Me.Text164.Text = "TextBox1"
        Me.Text164.Visible = False
        Me.Text163.Location = New System.Drawing.Point(179, 95)
        Me.Text163.Margin = New System.Windows.Forms.Padding(0)
        Me.Text163.Name = "Text163"
        Me.Text163.Size = New System.Drawing.Size(56, 22)
        Me.Text163.TabIndex = 15860
        Me.Text163.Text = "TextBox1"
        Me.Text163.Visible = False
        Me.Text162.Location = New System.Drawing.Point(171, 87)
        Me.Text162.Margin = New System.Windows.Forms.Padding(0)
        Me.Text162.Name = "Text162"
        Me.Text162.Size = New System.Drawing.Size(56, 22)
        Me.Text162.TabIndex = 15859
        Me.Text162.Text = "TextBox1"
        Me.Text162.Visible = False
        Me.Text161.Location = New System.Drawing.Point(163, 79)
        Me.Text161.Margin = New System.Windows.Forms.Padding(0)
        Me.Text161.Name = "Text161"
        Me.Text161.Size = New System.Drawing.Size(56, 22)
        Me.Text161.TabIndex = 15858
        Me.Text161.Text = "TextBox1"
        Me.Text161.Visible = False
        Me.Text160.Location = New System.Drawing.Point(155, 71)
        Me.Text160.Margin = New System.Windows.Forms.Padding(0)
        Me.Text160.Name = "Text160"
        Me.Text160.Size = New System.Drawing.Size(56, 22)
        Me.Text160.TabIndex = 15857
        Me.Text160.Text = "TextBox1"
        Me.Text160.Visible = False
        Me.Text159.Location = New System.Drawing.Point(147, 63)
        Me.Text159.Margin = New System.Windows.Forms.Padding(0)
        Me.Text159.Name = "Text159"
        Me.Text159.Size = New System.Drawing.Size(56, 22)
        Me.Text159.TabIndex = 15856
        Me.Text159.Text = "TextBox1"
        Me.Text159.Visible = False
        Me.Text158.Location = New System.Drawing.Point(139, 55)
        Me.Text158.Margin = New System.Windows.Forms.Padding(0)
        Me.Text158.Name = "Text158"
        Me.Text158.Size = New System.Drawing.Size(56, 22)
        Me.Text158.TabIndex = 15855
        Me.Text158.Text = "TextBox1"
        Me.Text158.Visible = False
        Me.Text157.Location = New System.Drawing.Point(131, 47)
        Me.Text157.Margin = New System.Windows.Forms.Padding(0)
        Me.Text157.Name = "Text157"
        Me.Text157.Size = New System.Drawing.Size(56, 22)
        Me.Text157.TabIndex = 15854
        Me.Text157.Text = "TextBox1"
        Me.Text157.Visible = False
        Me.Text156.Location = New System.Drawing.Point(123, 39)
        Me.Text156.Margin = New System.Windows.Forms.Padding(0)
        Me.Text156.Name = "Text156"
        Me.Text156.Size = New System.Drawing.Size(56, 22)
        Me.Text156.TabIndex = 15853
        Me.Text156.Text = "TextBox1"
        Me.Text156.Visible = False
        Me.Text155.Location = New System.Drawing.Point(115, 31)
        Me.Text155.Margin = New System.Windows.Forms.Padding(0)
        Me.Text155.Name = "Text155"
        Me.Text155.Size = New System.Drawing.Size(56, 22)
        Me.Text155.TabIndex = 15852
        Me.Text155.Text = "TextBox1"
        Me.Text155.Visible = False
        Me.Text154.Location = New System.Drawing.Point(107, 23)
        Me.Text154.Margin = New System.Windows.Forms.Padding(0)
        Me.Text154.Name = "Text154"
        Me.Text154.Size = New System.Drawing.Size(56, 22)
        Me.Text154.TabIndex = 15851
        Me.Text154.Text = "TextBox1"
        Me.Text154.Visible = False
        Me.Text153.Location = New System.Drawing.Point(99, 15)
        Me.Text153.Margin = New System.Windows.Forms.Padding(0)
        Me.Text153.Name = "Text153"
        Me.Text153.Size = New System.Drawing.Size(56, 22)
        Me.Text153.TabIndex = 15850
        Me.Text153.Text = "TextBox1"
        Me.Text153.Visible = False
        Me.Text152.Location = New System.Drawing.Point(91, 7)
        Me.Text152.Margin = New System.Windows.Forms.Padding(0)
        Me.Text152.Name = "Text152"
        Me.Text152.Size = New System.Drawing.Size(56, 22)
        Me.Text152.TabIndex = 15849
        Me.Text152.Text = "TextBox1"
        Me.Text152.Visible = False
        Me.Text151.Location = New System.Drawing.Point(83, -1)
        Me.Text151.Margin = New System.Windows.Forms.Padding(0)
        Me.Text151.Name = "Text151"
        Me.Text151.Size = New System.Drawing.Size(56, 22)
        Me.Text151.TabIndex = 15848
        Me.Text151.Text = "TextBox1"
        Me.Text151.Visible = False
        Me.Text150.Location = New System.Drawing.Point(75, -9)
        Me.Text150.Margin = New System.Windows.Forms.Padding(0)
        Me.Text150.Name = "Text150"
        Me.Text150.Size = New System.Drawing.Size(56, 22)
        Me.Text150.TabIndex = 15847
        Me.Text150.Text = "TextBox1"
        Me.Text150.Visible = False
        Me.Text149.Location = New System.Drawing.Point(67, -17)
        Me.Text149.Margin = New System.Windows.Forms.Padding(0)
        Me.Text149.Name = "Text149"
        Me.Text149.Size = New System.Drawing.Size(56, 22)
        Me.Text149.TabIndex = 15846
        Me.Text149.Text = "TextBox1"
        Me.Text149.Visible = False
        Me.Text148.Location = New System.Drawing.Point(59, -25)
        Me.Text148.Margin = New System.Windows.Forms.Padding(0)
        Me.Text148.Name = "Text148"
        Me.Text148.Size = New System.Drawing.Size(56, 22)
        Me.Text148.TabIndex = 15845
        Me.Text148.Text = "TextBox1"
        Me.Text148.Visible = False
        Me.Text147.Location = New System.Drawing.Point(781, 698)
        Me.Text147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text147.Name = "Text147"
        Me.Text147.Size = New System.Drawing.Size(56, 22)
        Me.Text147.TabIndex = 15844
        Me.Text147.Text = "TextBox1"
        Me.Text147.Visible = False
        Me.Text146.Location = New System.Drawing.Point(773, 690)
        Me.Text146.Margin = New System.Windows.Forms.Padding(0)
        Me.Text146.Name = "Text146"
        Me.Text146.Size = New System.Drawing.Size(56, 22)
        Me.Text146.TabIndex = 15843
        Me.Text146.Text = "TextBox1"
        Me.Text146.Visible = False
        Me.Text145.Location = New System.Drawing.Point(765, 682)
        Me.Text145.Margin = New System.Windows.Forms.Padding(0)
        Me.Text145.Name = "Text145"
        Me.Text145.Size = New System.Drawing.Size(56, 22)
        Me.Text145.TabIndex = 15842
        Me.Text145.Text = "TextBox1"
        Me.Text145.Visible = False
        Me.Text144.Location = New System.Drawing.Point(757, 674)
        Me.Text144.Margin = New System.Windows.Forms.Padding(0)
        Me.Text144.Name = "Text144"
        Me.Text144.Size = New System.Drawing.Size(56, 22)
        Me.Text144.TabIndex = 15841
        Me.Text144.Text = "TextBox1"
        Me.Text144.Visible = False
        Me.Text143.Location = New System.Drawing.Point(749, 666)
        Me.Text143.Margin = New System.Windows.Forms.Padding(0)
        Me.Text143.Name = "Text143"
        Me.Text143.Size = New System.Drawing.Size(56, 22)
        Me.Text143.TabIndex = 15840
        Me.Text143.Text = "TextBox1"
        Me.Text143.Visible = False
        Me.Text142.Location = New System.Drawing.Point(741, 658)
        Me.Text142.Margin = New System.Windows.Forms.Padding(0)
        Me.Text142.Name = "Text142"
        Me.Text142.Size = New System.Drawing.Size(56, 22)
        Me.Text142.TabIndex = 15839
        Me.Text142.Text = "TextBox1"
        Me.Text142.Visible = False
        Me.Text141.Location = New System.Drawing.Point(733, 650)
        Me.Text141.Margin = New System.Windows.Forms.Padding(0)
        Me.Text141.Name = "Text141"
        Me.Text141.Size = New System.Drawing.Size(56, 22)
        Me.Text141.TabIndex = 15838
        Me.Text141.Text = "TextBox1"
        Me.Text141.Visible = False
        Me.Text140.Location = New System.Drawing.Point(725, 642)
        Me.Text140.Margin = New System.Windows.Forms.Padding(0)
        Me.Text140.Name = "Text140"
        Me.Text140.Size = New System.Drawing.Size(56, 22)
        Me.Text140.TabIndex = 15837
        Me.Text140.Text = "TextBox1"
        Me.Text140.Visible = False
        Me.Text139.Location = New System.Drawing.Point(717, 634)
        Me.Text139.Margin = New System.Windows.Forms.Padding(0)
        Me.Text139.Name = "Text139"
        Me.Text139.Size = New System.Drawing.Size(56, 22)
        Me.Text139.TabIndex = 15836
        Me.Text139.Text = "TextBox1"
        Me.Text139.Visible = False
        Me.Text138.Location = New System.Drawing.Point(709, 626)
        Me.Text138.Margin = New System.Windows.Forms.Padding(0)
        Me.Text138.Name = "Text138"
        Me.Text138.Size = New System.Drawing.Size(56, 22)
        Me.Text138.TabIndex = 15835
        Me.Text138.Text = "TextBox1"
        Me.Text138.Visible = False
        Me.Text137.Location = New System.Drawing.Point(701, 618)
        Me.Text137.Margin = New System.Windows.Forms.Padding(0)
        Me.Text137.Name = "Text137"
        Me.Text137.Size = New System.Drawing.Size(56, 22)
        Me.Text137.TabIndex = 15834
        Me.Text137.Text = "TextBox1"
        Me.Text137.Visible = False
        Me.Text136.Location = New System.Drawing.Point(693, 610)
        Me.Text136.Margin = New System.Windows.Forms.Padding(0)
        Me.Text136.Name = "Text136"
        Me.Text136.Size = New System.Drawing.Size(56, 22)
        Me.Text136.TabIndex = 15833
        Me.Text136.Text = "TextBox1"
        Me.Text136.Visible = False
        Me.Text135.Location = New System.Drawing.Point(685, 602)
        Me.Text135.Margin = New System.Windows.Forms.Padding(0)
        Me.Text135.Name = "Text135"
        Me.Text135.Size = New System.Drawing.Size(56, 22)
        Me.Text135.TabIndex = 15832
        Me.Text135.Text = "TextBox1"
        Me.Text135.Visible = False
        Me.Text134.Location = New System.Drawing.Point(677, 594)
        Me.Text134.Margin = New System.Windows.Forms.Padding(0)
        Me.Text134.Name = "Text134"
        Me.Text134.Size = New System.Drawing.Size(56, 22)
        Me.Text134.TabIndex = 15831
        Me.Text134.Text = "TextBox1"
        Me.Text134.Visible = False
        Me.Text133.Location = New System.Drawing.Point(669, 586)
        Me.Text133.Margin = New System.Windows.Forms.Padding(0)
        Me.Text133.Name = "Text133"
        Me.Text133.Size = New System.Drawing.Size(56, 22)
        Me.Text133.TabIndex = 15830
        Me.Text133.Text = "TextBox1"
        Me.Text133.Visible = False
        Me.Text132.Location = New System.Drawing.Point(661, 578)
        Me.Text132.Margin = New System.Windows.Forms.Padding(0)
        Me.Text132.Name = "Text132"
        Me.Text132.Size = New System.Drawing.Size(56, 22)
        Me.Text132.TabIndex = 15829
        Me.Text132.Text = "TextBox1"
        Me.Text132.Visible = False
        Me.Text131.Location = New System.Drawing.Point(653, 570)
        Me.Text131.Margin = New System.Windows.Forms.Padding(0)
        Me.Text131.Name = "Text131"
        Me.Text131.Size = New System.Drawing.Size(56, 22)
        Me.Text131.TabIndex = 15828
        Me.Text131.Text = "TextBox1"
        Me.Text131.Visible = False
        Me.Text130.Location = New System.Drawing.Point(645, 562)
        Me.Text130.Margin = New System.Windows.Forms.Padding(0)
        Me.Text130.Name = "Text130"
        Me.Text130.Size = New System.Drawing.Size(56, 22)
        Me.Text130.TabIndex = 15827
        Me.Text130.Text = "TextBox1"
        Me.Text130.Visible = False
        Me.Text129.Location = New System.Drawing.Point(637, 554)
        Me.Text129.Margin = New System.Windows.Forms.Padding(0)
        Me.Text129.Name = "Text129"
        Me.Text129.Size = New System.Drawing.Size(56, 22)
        Me.Text129.TabIndex = 15826
        Me.Text129.Text = "TextBox1"
        Me.Text129.Visible = False
        Me.Text128.Location = New System.Drawing.Point(629, 546)
        Me.Text128.Margin = New System.Windows.Forms.Padding(0)
        Me.Text128.Name = "Text128"
        Me.Text128.Size = New System.Drawing.Size(56, 22)
        Me.Text128.TabIndex = 15825
        Me.Text128.Text = "TextBox1"
        Me.Text128.Visible = False
        Me.Text127.Location = New System.Drawing.Point(621, 538)
        Me.Text127.Margin = New System.Windows.Forms.Padding(0)
        Me.Text127.Name = "Text127"
        Me.Text127.Size = New System.Drawing.Size(56, 22)
        Me.Text127.TabIndex = 15824
        Me.Text127.Text = "TextBox1"
        Me.Text127.Visible = False
        Me.Text126.Location = New System.Drawing.Point(613, 530)
        Me.Text126.Margin = New System.Windows.Forms.Padding(0)
        Me.Text126.Name = "Text126"
        Me.Text126.Size = New System.Drawing.Size(56, 22)
        Me.Text126.TabIndex = 15823
        Me.Text126.Text = "TextBox1"
        Me.Text126.Visible = False
        Me.Text125.Location = New System.Drawing.Point(605, 522)
        Me.Text125.Margin = New System.Windows.Forms.Padding(0)
        Me.Text125.Name = "Text125"
        Me.Text125.Size = New System.Drawing.Size(56, 22)
        Me.Text125.TabIndex = 15822
        Me.Text125.Text = "TextBox1"
        Me.Text125.Visible = False
        Me.Text124.Location = New System.Drawing.Point(597, 514)
        Me.Text124.Margin = New System.Windows.Forms.Padding(0)
        Me.Text124.Name = "Text124"
        Me.Text124.Size = New System.Drawing.Size(56, 22)
        Me.Text124.TabIndex = 15821
        Me.Text124.Text = "TextBox1"
        Me.Text124.Visible = False
        Me.Text123.Location = New System.Drawing.Point(589, 506)
        Me.Text123.Margin = New System.Windows.Forms.Padding(0)
        Me.Text123.Name = "Text123"
        Me.Text123.Size = New System.Drawing.Size(56, 22)
        Me.Text123.TabIndex = 15820
        Me.Text123.Text = "TextBox1"
        Me.Text123.Visible = False
        Me.Text122.Location = New System.Drawing.Point(581, 498)
        Me.Text122.Margin = New System.Windows.Forms.Padding(0)
        Me.Text122.Name = "Text122"
        Me.Text122.Size = New System.Drawing.Size(56, 22)
        Me.Text122.TabIndex = 15819
        Me.Text122.Text = "TextBox1"
        Me.Text122.Visible = False
        Me.Text121.Location = New System.Drawing.Point(573, 490)
        Me.Text121.Margin = New System.Windows.Forms.Padding(0)
        Me.Text121.Name = "Text121"
        Me.Text121.Size = New System.Drawing.Size(56, 22)
        Me.Text121.TabIndex = 15818
        Me.Text121.Text = "TextBox1"
        Me.Text121.Visible = False
        Me.Text120.Location = New System.Drawing.Point(565, 482)
        Me.Text120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text120.Name = "Text120"
        Me.Text120.Size = New System.Drawing.Size(56, 22)
        Me.Text120.TabIndex = 15817
        Me.Text120.Text = "TextBox1"
        Me.Text120.Visible = False
        Me.Text119.Location = New System.Drawing.Point(557, 474)
        Me.Text119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text119.Name = "Text119"
        Me.Text119.Size = New System.Drawing.Size(56, 22)
        Me.Text119.TabIndex = 15816
        Me.Text119.Text = "TextBox1"
        Me.Text119.Visible = False
        Me.Text118.Location = New System.Drawing.Point(549, 466)
        Me.Text118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text118.Name = "Text118"
        Me.Text118.Size = New System.Drawing.Size(56, 22)
        Me.Text118.TabIndex = 15815
        Me.Text118.Text = "TextBox1"
        Me.Text118.Visible = False
        Me.Text117.Location = New System.Drawing.Point(541, 458)
        Me.Text117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text117.Name = "Text117"
        Me.Text117.Size = New System.Drawing.Size(56, 22)
        Me.Text117.TabIndex = 15814
        Me.Text117.Text = "TextBox1"
        Me.Text117.Visible = False
        Me.Text116.Location = New System.Drawing.Point(533, 450)
        Me.Text116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text116.Name = "Text116"
        Me.Text116.Size = New System.Drawing.Size(56, 22)
        Me.Text116.TabIndex = 15813
        Me.Text116.Text = "TextBox1"
        Me.Text116.Visible = False
        Me.Text115.Location = New System.Drawing.Point(525, 442)
        Me.Text115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text115.Name = "Text115"
        Me.Text115.Size = New System.Drawing.Size(56, 22)
        Me.Text115.TabIndex = 15812
        Me.Text115.Text = "TextBox1"
        Me.Text115.Visible = False
        Me.Text114.Location = New System.Drawing.Point(517, 434)
        Me.Text114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text114.Name = "Text114"
        Me.Text114.Size = New System.Drawing.Size(56, 22)
        Me.Text114.TabIndex = 15811
        Me.Text114.Text = "TextBox1"
        Me.Text114.Visible = False
        Me.Text113.Location = New System.Drawing.Point(509, 426)
        Me.Text113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text113.Name = "Text113"
        Me.Text113.Size = New System.Drawing.Size(56, 22)
        Me.Text113.TabIndex = 15810
        Me.Text113.Text = "TextBox1"
        Me.Text113.Visible = False
        Me.Text112.Location = New System.Drawing.Point(501, 418)
        Me.Text112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text112.Name = "Text112"
        Me.Text112.Size = New System.Drawing.Size(56, 22)
        Me.Text112.TabIndex = 15809
        Me.Text112.Text = "TextBox1"
        Me.Text112.Visible = False
        Me.Text111.Location = New System.Drawing.Point(493, 410)
        Me.Text111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text111.Name = "Text111"
        Me.Text111.Size = New System.Drawing.Size(56, 22)
        Me.Text111.TabIndex = 15808
        Me.Text111.Text = "TextBox1"
        Me.Text111.Visible = False
        Me.Text110.Location = New System.Drawing.Point(485, 402)
        Me.Text110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text110.Name = "Text110"
        Me.Text110.Size = New System.Drawing.Size(56, 22)
        Me.Text110.TabIndex = 15807
        Me.Text110.Text = "TextBox1"
        Me.Text110.Visible = False
        Me.Text19.Location = New System.Drawing.Point(477, 394)
        Me.Text19.Margin = New System.Windows.Forms.Padding(0)
        Me.Text19.Name = "Text19"
        Me.Text19.Size = New System.Drawing.Size(56, 22)
        Me.Text19.TabIndex = 15806
        Me.Text19.Text = "TextBox1"
        Me.Text19.Visible = False
        Me.Text18.Location = New System.Drawing.Point(469, 386)
        Me.Text18.Margin = New System.Windows.Forms.Padding(0)
        Me.Text18.Name = "Text18"
        Me.Text18.Size = New System.Drawing.Size(56, 22)
        Me.Text18.TabIndex = 15805
        Me.Text18.Text = "TextBox1"
        Me.Text18.Visible = False
        Me.Text17.Location = New System.Drawing.Point(461, 378)
        Me.Text17.Margin = New System.Windows.Forms.Padding(0)
        Me.Text17.Name = "Text17"
        Me.Text17.Size = New System.Drawing.Size(56, 22)
        Me.Text17.TabIndex = 15804
        Me.Text17.Text = "TextBox1"
        Me.Text17.Visible = False
        Me.Text16.Location = New System.Drawing.Point(453, 370)
        Me.Text16.Margin = New System.Windows.Forms.Padding(0)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(56, 22)
        Me.Text16.TabIndex = 15803
        Me.Text16.Text = "TextBox1"
        Me.Text16.Visible = False
        Me.Text15.Location = New System.Drawing.Point(445, 362)
        Me.Text15.Margin = New System.Windows.Forms.Padding(0)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(56, 22)
        Me.Text15.TabIndex = 15802
        Me.Text15.Text = "TextBox1"
        Me.Text15.Visible = False
        Me.Text14.Location = New System.Drawing.Point(437, 354)
        Me.Text14.Margin = New System.Windows.Forms.Padding(0)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(56, 22)
        Me.Text14.TabIndex = 15801
        Me.Text14.Text = "TextBox1"
        Me.Text14.Visible = False
        Me.Text13.Location = New System.Drawing.Point(429, 346)
        Me.Text13.Margin = New System.Windows.Forms.Padding(0)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(56, 22)
        Me.Text13.TabIndex = 15800
        Me.Text13.Text = "TextBox1"
        Me.Text13.Visible = False
        Me.Text12.Location = New System.Drawing.Point(421, 338)
        Me.Text12.Margin = New System.Windows.Forms.Padding(0)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(56, 22)
        Me.Text12.TabIndex = 15799
        Me.Text12.Text = "TextBox1"
        Me.Text12.Visible = False
        Me.Text11.Location = New System.Drawing.Point(413, 330)
        Me.Text11.Margin = New System.Windows.Forms.Padding(0)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(56, 22)
        Me.Text11.TabIndex = 15798
        Me.Text11.Text = "TextBox1"
        Me.Text11.Visible = False
        Me.Text10.Location = New System.Drawing.Point(524, 148)
        Me.Text10.Margin = New System.Windows.Forms.Padding(0)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(56, 22)
        Me.Text10.TabIndex = 15797
        Me.Text10.Text = "Text10"
        Me.Text10.Visible = False
        Me.DGd9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd9.Location = New System.Drawing.Point(121, 425)
        Me.DGd9.Name = "DGd9"
        Me.DGd9.RowTemplate.Height = 24
        Me.DGd9.Size = New System.Drawing.Size(45, 47)
        Me.DGd9.TabIndex = 15796
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(68, 422)
        Me.DGd1.Margin = New System.Windows.Forms.Padding(0)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.ReadOnly = True
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(50, 50)
        Me.DGd1.TabIndex = 15795
        Me.DGd1.Visible = False
        Me.FrameStdPk.Controls.Add(Me.OptNoStd)
        Me.FrameStdPk.Controls.Add(Me.OptStdPk)
        Me.FrameStdPk.Location = New System.Drawing.Point(394, 533)
        Me.FrameStdPk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameStdPk.Name = "FrameStdPk"
        Me.FrameStdPk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameStdPk.Size = New System.Drawing.Size(109, 45)
        Me.FrameStdPk.TabIndex = 16622
        Me.FrameStdPk.TabStop = False
        Me.FrameStdPk.Text = "FrameStkPk"
        Me.FrameStdPk.Visible = False
        Me.FrameDelivery.Controls.Add(Me.OptWhouse)
        Me.FrameDelivery.Controls.Add(Me.OptFcty)
        Me.FrameDelivery.Location = New System.Drawing.Point(395, 478)
        Me.FrameDelivery.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameDelivery.Name = "FrameDelivery"
        Me.FrameDelivery.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameDelivery.Size = New System.Drawing.Size(100, 45)
        Me.FrameDelivery.TabIndex = 16621
        Me.FrameDelivery.TabStop = False
        Me.FrameDelivery.Text = "FrameDelivery"
        Me.CmdItemType.Location = New System.Drawing.Point(231, 391)
        Me.CmdItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdItemType.Name = "CmdItemType"
        Me.CmdItemType.Size = New System.Drawing.Size(75, 22)
        Me.CmdItemType.TabIndex = 16620
        Me.CmdItemType.Text = "CmdItemType"
        Me.CmdItemType.UseVisualStyleBackColor = True
        Me.CmdMea1.Location = New System.Drawing.Point(563, 479)
        Me.CmdMea1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea1.Name = "CmdMea1"
        Me.CmdMea1.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea1.TabIndex = 16619
        Me.CmdMea1.Text = "Button1"
        Me.CmdMea1.UseVisualStyleBackColor = True
        Me.CmdMea1.Visible = False
        Me.CmdMea0.Location = New System.Drawing.Point(224, 363)
        Me.CmdMea0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea0.Name = "CmdMea0"
        Me.CmdMea0.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea0.TabIndex = 16618
        Me.CmdMea0.Text = "CmdMea0"
        Me.CmdMea0.UseVisualStyleBackColor = True
        Me.CmdMea0.Visible = False
        Me.FramDept.Controls.Add(Me.OptDpt10)
        Me.FramDept.Controls.Add(Me.OptDpt9)
        Me.FramDept.Controls.Add(Me.OptDpt8)
        Me.FramDept.Controls.Add(Me.OptDpt7)
        Me.FramDept.Controls.Add(Me.OptDpt6)
        Me.FramDept.Controls.Add(Me.OptDpt5)
        Me.FramDept.Controls.Add(Me.OptDpt4)
        Me.FramDept.Controls.Add(Me.OptDpt3)
        Me.FramDept.Controls.Add(Me.OptDpt2)
        Me.FramDept.Controls.Add(Me.OptDpt1)
        Me.FramDept.Controls.Add(Me.OptDpt0)
        Me.FramDept.Location = New System.Drawing.Point(274, 475)
        Me.FramDept.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDept.Name = "FramDept"
        Me.FramDept.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDept.Size = New System.Drawing.Size(107, 66)
        Me.FramDept.TabIndex = 16616
        Me.FramDept.TabStop = False
        Me.FramDept.Text = "FramDept"
        Me.FramDept.Visible = False
        Me.Cmd25.Location = New System.Drawing.Point(448, 363)
        Me.Cmd25.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd25.Name = "Cmd25"
        Me.Cmd25.Size = New System.Drawing.Size(51, 20)
        Me.Cmd25.TabIndex = 16615
        Me.Cmd25.Text = "Button1"
        Me.Cmd25.UseVisualStyleBackColor = True
        Me.Cmd25.Visible = False
        Me.Cmd24.Location = New System.Drawing.Point(440, 355)
        Me.Cmd24.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd24.Name = "Cmd24"
        Me.Cmd24.Size = New System.Drawing.Size(51, 20)
        Me.Cmd24.TabIndex = 16614
        Me.Cmd24.Text = "Button1"
        Me.Cmd24.UseVisualStyleBackColor = True
        Me.Cmd24.Visible = False
        Me.FramPage.Controls.Add(Me.OptPage2)
        Me.FramPage.Controls.Add(Me.OptPage1)
        Me.FramPage.Controls.Add(Me.OptPage0)
        Me.FramPage.Location = New System.Drawing.Point(601, 250)
        Me.FramPage.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPage.Name = "FramPage"
        Me.FramPage.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPage.Size = New System.Drawing.Size(92, 45)
        Me.FramPage.TabIndex = 16599
        Me.FramPage.TabStop = False
        Me.FramPage.Text = "FramPage"
        Me.FramPage.Visible = False
        Me.FramOmk.Controls.Add(Me.OptOmk2)
        Me.FramOmk.Controls.Add(Me.OptOmk1)
        Me.FramOmk.Location = New System.Drawing.Point(601, 204)
        Me.FramOmk.Margin = New System.Windows.Forms.Padding(0)
        Me.FramOmk.Name = "FramOmk"
        Me.FramOmk.Padding = New System.Windows.Forms.Padding(0)
        Me.FramOmk.Size = New System.Drawing.Size(86, 46)
        Me.FramOmk.TabIndex = 16598
        Me.FramOmk.TabStop = False
        Me.FramOmk.Text = "FramOmk"
        Me.FramOmk.Visible = False
        Me.FramSign.Controls.Add(Me.OptSign1)
        Me.FramSign.Controls.Add(Me.OptSign0)
        Me.FramSign.Location = New System.Drawing.Point(604, 358)
        Me.FramSign.Margin = New System.Windows.Forms.Padding(0)
        Me.FramSign.Name = "FramSign"
        Me.FramSign.Padding = New System.Windows.Forms.Padding(0)
        Me.FramSign.Size = New System.Drawing.Size(97, 44)
        Me.FramSign.TabIndex = 16605
        Me.FramSign.TabStop = False
        Me.FramSign.Text = "FramSign"
        Me.FramSign.Visible = False
        Me.FramPrtKind.Controls.Add(Me.OptPrtKind2)
        Me.FramPrtKind.Controls.Add(Me.OptPrtKind1)
        Me.FramPrtKind.Controls.Add(Me.OptPrtKind0)
        Me.FramPrtKind.Location = New System.Drawing.Point(711, 306)
        Me.FramPrtKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPrtKind.Name = "FramPrtKind"
        Me.FramPrtKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPrtKind.Size = New System.Drawing.Size(95, 44)
        Me.FramPrtKind.TabIndex = 16604
        Me.FramPrtKind.TabStop = False
        Me.FramPrtKind.Text = "FramPrtKind"
        Me.FramPrtKind.Visible = False
    End Sub
End Class
