Partial Class ExpPiQtStmNew
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        FontDialog2 = New System.Windows.Forms.FontDialog
        PrintDialog1 = New System.Windows.Forms.PrintDialog
        CDialog1 = New System.Windows.Forms.ColorDialog
        Timer1 = New System.Windows.Forms.Timer(Me.components)
        SDialog1 = New System.Windows.Forms.SaveFileDialog
        HelpProvider1 = New System.Windows.Forms.HelpProvider
        Panel4 = New System.Windows.Forms.Panel
        Label449 = New System.Windows.Forms.Label
        Label448 = New System.Windows.Forms.Label
        Label447 = New System.Windows.Forms.Label
        Label446 = New System.Windows.Forms.Label
        Label445 = New System.Windows.Forms.Label
        Label444 = New System.Windows.Forms.Label
        Label443 = New System.Windows.Forms.Label
        Label442 = New System.Windows.Forms.Label
        Label441 = New System.Windows.Forms.Label
        Label4110 = New System.Windows.Forms.Label
        Label4109 = New System.Windows.Forms.Label
        Label4108 = New System.Windows.Forms.Label
        Label4107 = New System.Windows.Forms.Label
        Label4106 = New System.Windows.Forms.Label
        Label4105 = New System.Windows.Forms.Label
        Label4104 = New System.Windows.Forms.Label
        Label4103 = New System.Windows.Forms.Label
        Label4102 = New System.Windows.Forms.Label
        Label4101 = New System.Windows.Forms.Label
        Label4100 = New System.Windows.Forms.Label
        Label499 = New System.Windows.Forms.Label
        Label498 = New System.Windows.Forms.Label
        Label497 = New System.Windows.Forms.Label
        Label496 = New System.Windows.Forms.Label
        Label495 = New System.Windows.Forms.Label
        Label494 = New System.Windows.Forms.Label
        Label493 = New System.Windows.Forms.Label
        Label492 = New System.Windows.Forms.Label
        Label491 = New System.Windows.Forms.Label
        Label490 = New System.Windows.Forms.Label
        Label489 = New System.Windows.Forms.Label
        Label488 = New System.Windows.Forms.Label
        Label487 = New System.Windows.Forms.Label
        Label486 = New System.Windows.Forms.Label
        Label485 = New System.Windows.Forms.Label
        Label484 = New System.Windows.Forms.Label
        Label483 = New System.Windows.Forms.Label
        Label482 = New System.Windows.Forms.Label
        Label481 = New System.Windows.Forms.Label
        Label480 = New System.Windows.Forms.Label
        Label479 = New System.Windows.Forms.Label
        Label478 = New System.Windows.Forms.Label
        Label477 = New System.Windows.Forms.Label
        Label476 = New System.Windows.Forms.Label
        Label475 = New System.Windows.Forms.Label
        Label474 = New System.Windows.Forms.Label
        Label473 = New System.Windows.Forms.Label
        Label472 = New System.Windows.Forms.Label
        Label471 = New System.Windows.Forms.Label
        Label470 = New System.Windows.Forms.Label
        Label469 = New System.Windows.Forms.Label
        Label468 = New System.Windows.Forms.Label
        Label467 = New System.Windows.Forms.Label
        Label466 = New System.Windows.Forms.Label
        Label465 = New System.Windows.Forms.Label
        Label464 = New System.Windows.Forms.Label
        Label463 = New System.Windows.Forms.Label
        Label462 = New System.Windows.Forms.Label
        Label461 = New System.Windows.Forms.Label
        Label460 = New System.Windows.Forms.Label
        Label459 = New System.Windows.Forms.Label
        Label458 = New System.Windows.Forms.Label
        Label457 = New System.Windows.Forms.Label
        Label456 = New System.Windows.Forms.Label
        Label455 = New System.Windows.Forms.Label
        Label454 = New System.Windows.Forms.Label
        Label453 = New System.Windows.Forms.Label
        Label452 = New System.Windows.Forms.Label
        Label451 = New System.Windows.Forms.Label
        Label450 = New System.Windows.Forms.Label
        Text4110 = New System.Windows.Forms.TextBox
        Text4109 = New System.Windows.Forms.TextBox
        Text4108 = New System.Windows.Forms.TextBox
        Text4107 = New System.Windows.Forms.TextBox
        Text4106 = New System.Windows.Forms.TextBox
        Text4105 = New System.Windows.Forms.TextBox
        Text4104 = New System.Windows.Forms.TextBox
        Text4103 = New System.Windows.Forms.TextBox
        Text4102 = New System.Windows.Forms.TextBox
        Text4101 = New System.Windows.Forms.TextBox
        Text4100 = New System.Windows.Forms.TextBox
        Text499 = New System.Windows.Forms.TextBox
        Text498 = New System.Windows.Forms.TextBox
        Text497 = New System.Windows.Forms.TextBox
        Text496 = New System.Windows.Forms.TextBox
        Text495 = New System.Windows.Forms.TextBox
        Text494 = New System.Windows.Forms.TextBox
        Text493 = New System.Windows.Forms.TextBox
        Text492 = New System.Windows.Forms.TextBox
        Text491 = New System.Windows.Forms.TextBox
        Text490 = New System.Windows.Forms.TextBox
        Text489 = New System.Windows.Forms.TextBox
        Text488 = New System.Windows.Forms.TextBox
        Text487 = New System.Windows.Forms.TextBox
        Text486 = New System.Windows.Forms.TextBox
        Text485 = New System.Windows.Forms.TextBox
        Text484 = New System.Windows.Forms.TextBox
        Text483 = New System.Windows.Forms.TextBox
        Text482 = New System.Windows.Forms.TextBox
        Text481 = New System.Windows.Forms.TextBox
        Text480 = New System.Windows.Forms.TextBox
        Text479 = New System.Windows.Forms.TextBox
        Text478 = New System.Windows.Forms.TextBox
        Text477 = New System.Windows.Forms.TextBox
        Text476 = New System.Windows.Forms.TextBox
        Text475 = New System.Windows.Forms.TextBox
        Text474 = New System.Windows.Forms.TextBox
        Text473 = New System.Windows.Forms.TextBox
        Text472 = New System.Windows.Forms.TextBox
        Text471 = New System.Windows.Forms.TextBox
        Text470 = New System.Windows.Forms.TextBox
        Text469 = New System.Windows.Forms.TextBox
        Text468 = New System.Windows.Forms.TextBox
        Text467 = New System.Windows.Forms.TextBox
        Text466 = New System.Windows.Forms.TextBox
        Text465 = New System.Windows.Forms.TextBox
        Text464 = New System.Windows.Forms.TextBox
        Text463 = New System.Windows.Forms.TextBox
        Text462 = New System.Windows.Forms.TextBox
        Text461 = New System.Windows.Forms.TextBox
        Text460 = New System.Windows.Forms.TextBox
        Text459 = New System.Windows.Forms.TextBox
        Text458 = New System.Windows.Forms.TextBox
        Text457 = New System.Windows.Forms.TextBox
        Text456 = New System.Windows.Forms.TextBox
        Text455 = New System.Windows.Forms.TextBox
        Text454 = New System.Windows.Forms.TextBox
        Text453 = New System.Windows.Forms.TextBox
        Text452 = New System.Windows.Forms.TextBox
        Text451 = New System.Windows.Forms.TextBox
        Text450 = New System.Windows.Forms.TextBox
        Text449 = New System.Windows.Forms.TextBox
        Text448 = New System.Windows.Forms.TextBox
        Text447 = New System.Windows.Forms.TextBox
        Text446 = New System.Windows.Forms.TextBox
        Text445 = New System.Windows.Forms.TextBox
        Text444 = New System.Windows.Forms.TextBox
        Text443 = New System.Windows.Forms.TextBox
        Text442 = New System.Windows.Forms.TextBox
        Text441 = New System.Windows.Forms.TextBox
        Text440 = New System.Windows.Forms.TextBox
        Text439 = New System.Windows.Forms.TextBox
        Text438 = New System.Windows.Forms.TextBox
        Text437 = New System.Windows.Forms.TextBox
        Text436 = New System.Windows.Forms.TextBox
        Text435 = New System.Windows.Forms.TextBox
        Text434 = New System.Windows.Forms.TextBox
        Text433 = New System.Windows.Forms.TextBox
        Text432 = New System.Windows.Forms.TextBox
        Text431 = New System.Windows.Forms.TextBox
        Text430 = New System.Windows.Forms.TextBox
        Text429 = New System.Windows.Forms.TextBox
        Text428 = New System.Windows.Forms.TextBox
        Text427 = New System.Windows.Forms.TextBox
        Text426 = New System.Windows.Forms.TextBox
        Text425 = New System.Windows.Forms.TextBox
        Text424 = New System.Windows.Forms.TextBox
        Text423 = New System.Windows.Forms.TextBox
        Text422 = New System.Windows.Forms.TextBox
        Text421 = New System.Windows.Forms.TextBox
        Text420 = New System.Windows.Forms.TextBox
        Text419 = New System.Windows.Forms.TextBox
        Text418 = New System.Windows.Forms.TextBox
        Text417 = New System.Windows.Forms.TextBox
        Text416 = New System.Windows.Forms.TextBox
        Text415 = New System.Windows.Forms.TextBox
        Text414 = New System.Windows.Forms.TextBox
        Text413 = New System.Windows.Forms.TextBox
        Text412 = New System.Windows.Forms.TextBox
        Text411 = New System.Windows.Forms.TextBox
        Text410 = New System.Windows.Forms.TextBox
        Text49 = New System.Windows.Forms.TextBox
        Text48 = New System.Windows.Forms.TextBox
        Text47 = New System.Windows.Forms.TextBox
        Text46 = New System.Windows.Forms.TextBox
        Text45 = New System.Windows.Forms.TextBox
        Text44 = New System.Windows.Forms.TextBox
        Text43 = New System.Windows.Forms.TextBox
        Text42 = New System.Windows.Forms.TextBox
        Text41 = New System.Windows.Forms.TextBox
        Label440 = New System.Windows.Forms.Label
        Label439 = New System.Windows.Forms.Label
        Label438 = New System.Windows.Forms.Label
        Label437 = New System.Windows.Forms.Label
        Label436 = New System.Windows.Forms.Label
        Label435 = New System.Windows.Forms.Label
        Label434 = New System.Windows.Forms.Label
        Label433 = New System.Windows.Forms.Label
        Label432 = New System.Windows.Forms.Label
        Label431 = New System.Windows.Forms.Label
        Label430 = New System.Windows.Forms.Label
        Label429 = New System.Windows.Forms.Label
        Label428 = New System.Windows.Forms.Label
        Label427 = New System.Windows.Forms.Label
        Label426 = New System.Windows.Forms.Label
        Label425 = New System.Windows.Forms.Label
        Label424 = New System.Windows.Forms.Label
        Label423 = New System.Windows.Forms.Label
        Label422 = New System.Windows.Forms.Label
        Label421 = New System.Windows.Forms.Label
        Label420 = New System.Windows.Forms.Label
        Label419 = New System.Windows.Forms.Label
        Label418 = New System.Windows.Forms.Label
        Label417 = New System.Windows.Forms.Label
        Label416 = New System.Windows.Forms.Label
        Label415 = New System.Windows.Forms.Label
        Label414 = New System.Windows.Forms.Label
        Label413 = New System.Windows.Forms.Label
        Label412 = New System.Windows.Forms.Label
        Label411 = New System.Windows.Forms.Label
        Label410 = New System.Windows.Forms.Label
        Label49 = New System.Windows.Forms.Label
        Label48 = New System.Windows.Forms.Label
        Label47 = New System.Windows.Forms.Label
        Label46 = New System.Windows.Forms.Label
        Label45 = New System.Windows.Forms.Label
        Label44 = New System.Windows.Forms.Label
        Label43 = New System.Windows.Forms.Label
        Label42 = New System.Windows.Forms.Label
        Label41 = New System.Windows.Forms.Label
        Text40 = New System.Windows.Forms.TextBox
        Label40 = New System.Windows.Forms.Label
        PanelPirc = New System.Windows.Forms.Panel
        Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Panel4
        '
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
        Me.Panel4.Location = New System.Drawing.Point(12, 537)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(233, 161)
        Me.Panel4.TabIndex = 15793
        Me.Panel4.Visible = False
        '
        'Label449
        '
        Me.Label449.AutoSize = True
        Me.Label449.Location = New System.Drawing.Point(0, 0)
        Me.Label449.Margin = New System.Windows.Forms.Padding(0)
        Me.Label449.Name = "Label449"
        Me.Label449.Size = New System.Drawing.Size(41, 12)
        Me.Label449.TabIndex = 221
        Me.Label449.Text = "Label1"
        '
        'Label448
        '
        Me.Label448.AutoSize = True
        Me.Label448.Location = New System.Drawing.Point(0, 0)
        Me.Label448.Margin = New System.Windows.Forms.Padding(0)
        Me.Label448.Name = "Label448"
        Me.Label448.Size = New System.Drawing.Size(41, 12)
        Me.Label448.TabIndex = 220
        Me.Label448.Text = "Label1"
        '
        'Label447
        '
        Me.Label447.AutoSize = True
        Me.Label447.Location = New System.Drawing.Point(0, 0)
        Me.Label447.Margin = New System.Windows.Forms.Padding(0)
        Me.Label447.Name = "Label447"
        Me.Label447.Size = New System.Drawing.Size(41, 12)
        Me.Label447.TabIndex = 219
        Me.Label447.Text = "Label1"
        '
        'Label446
        '
        Me.Label446.AutoSize = True
        Me.Label446.Location = New System.Drawing.Point(0, 0)
        Me.Label446.Margin = New System.Windows.Forms.Padding(0)
        Me.Label446.Name = "Label446"
        Me.Label446.Size = New System.Drawing.Size(41, 12)
        Me.Label446.TabIndex = 218
        Me.Label446.Text = "Label1"
        '
        'Label445
        '
        Me.Label445.AutoSize = True
        Me.Label445.Location = New System.Drawing.Point(128, 63)
        Me.Label445.Margin = New System.Windows.Forms.Padding(0)
        Me.Label445.Name = "Label445"
        Me.Label445.Size = New System.Drawing.Size(41, 12)
        Me.Label445.TabIndex = 217
        Me.Label445.Text = "Label1"
        '
        'Label444
        '
        Me.Label444.AutoSize = True
        Me.Label444.Location = New System.Drawing.Point(120, 55)
        Me.Label444.Margin = New System.Windows.Forms.Padding(0)
        Me.Label444.Name = "Label444"
        Me.Label444.Size = New System.Drawing.Size(41, 12)
        Me.Label444.TabIndex = 216
        Me.Label444.Text = "Label1"
        '
        'Label443
        '
        Me.Label443.AutoSize = True
        Me.Label443.Location = New System.Drawing.Point(112, 47)
        Me.Label443.Margin = New System.Windows.Forms.Padding(0)
        Me.Label443.Name = "Label443"
        Me.Label443.Size = New System.Drawing.Size(41, 12)
        Me.Label443.TabIndex = 215
        Me.Label443.Text = "Label1"
        '
        'Label442
        '
        Me.Label442.AutoSize = True
        Me.Label442.Location = New System.Drawing.Point(104, 39)
        Me.Label442.Margin = New System.Windows.Forms.Padding(0)
        Me.Label442.Name = "Label442"
        Me.Label442.Size = New System.Drawing.Size(41, 12)
        Me.Label442.TabIndex = 214
        Me.Label442.Text = "Label1"
        '
        'Label441
        '
        Me.Label441.AutoSize = True
        Me.Label441.Location = New System.Drawing.Point(96, 31)
        Me.Label441.Margin = New System.Windows.Forms.Padding(0)
        Me.Label441.Name = "Label441"
        Me.Label441.Size = New System.Drawing.Size(41, 12)
        Me.Label441.TabIndex = 213
        Me.Label441.Text = "Label1"
        '
        'Label4110
        '
        Me.Label4110.AutoSize = True
        Me.Label4110.Location = New System.Drawing.Point(0, 0)
        Me.Label4110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4110.Name = "Label4110"
        Me.Label4110.Size = New System.Drawing.Size(41, 12)
        Me.Label4110.TabIndex = 212
        Me.Label4110.Text = "Label1"
        '
        'Label4109
        '
        Me.Label4109.AutoSize = True
        Me.Label4109.Location = New System.Drawing.Point(0, 0)
        Me.Label4109.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4109.Name = "Label4109"
        Me.Label4109.Size = New System.Drawing.Size(41, 12)
        Me.Label4109.TabIndex = 211
        Me.Label4109.Text = "Label1"
        '
        'Label4108
        '
        Me.Label4108.AutoSize = True
        Me.Label4108.Location = New System.Drawing.Point(0, 0)
        Me.Label4108.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4108.Name = "Label4108"
        Me.Label4108.Size = New System.Drawing.Size(41, 12)
        Me.Label4108.TabIndex = 210
        Me.Label4108.Text = "Label1"
        '
        'Label4107
        '
        Me.Label4107.AutoSize = True
        Me.Label4107.Location = New System.Drawing.Point(0, 0)
        Me.Label4107.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4107.Name = "Label4107"
        Me.Label4107.Size = New System.Drawing.Size(41, 12)
        Me.Label4107.TabIndex = 209
        Me.Label4107.Text = "Label1"
        '
        'Label4106
        '
        Me.Label4106.AutoSize = True
        Me.Label4106.Location = New System.Drawing.Point(0, 0)
        Me.Label4106.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4106.Name = "Label4106"
        Me.Label4106.Size = New System.Drawing.Size(41, 12)
        Me.Label4106.TabIndex = 208
        Me.Label4106.Text = "Label1"
        '
        'Label4105
        '
        Me.Label4105.AutoSize = True
        Me.Label4105.Location = New System.Drawing.Point(0, 0)
        Me.Label4105.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4105.Name = "Label4105"
        Me.Label4105.Size = New System.Drawing.Size(41, 12)
        Me.Label4105.TabIndex = 207
        Me.Label4105.Text = "Label1"
        '
        'Label4104
        '
        Me.Label4104.AutoSize = True
        Me.Label4104.Location = New System.Drawing.Point(0, 0)
        Me.Label4104.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4104.Name = "Label4104"
        Me.Label4104.Size = New System.Drawing.Size(41, 12)
        Me.Label4104.TabIndex = 206
        Me.Label4104.Text = "Label1"
        '
        'Label4103
        '
        Me.Label4103.AutoSize = True
        Me.Label4103.Location = New System.Drawing.Point(0, 0)
        Me.Label4103.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4103.Name = "Label4103"
        Me.Label4103.Size = New System.Drawing.Size(41, 12)
        Me.Label4103.TabIndex = 205
        Me.Label4103.Text = "Label1"
        '
        'Label4102
        '
        Me.Label4102.AutoSize = True
        Me.Label4102.Location = New System.Drawing.Point(0, 0)
        Me.Label4102.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4102.Name = "Label4102"
        Me.Label4102.Size = New System.Drawing.Size(41, 12)
        Me.Label4102.TabIndex = 204
        Me.Label4102.Text = "Label1"
        '
        'Label4101
        '
        Me.Label4101.AutoSize = True
        Me.Label4101.Location = New System.Drawing.Point(0, 0)
        Me.Label4101.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4101.Name = "Label4101"
        Me.Label4101.Size = New System.Drawing.Size(41, 12)
        Me.Label4101.TabIndex = 203
        Me.Label4101.Text = "Label1"
        '
        'Label4100
        '
        Me.Label4100.AutoSize = True
        Me.Label4100.Location = New System.Drawing.Point(0, 0)
        Me.Label4100.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4100.Name = "Label4100"
        Me.Label4100.Size = New System.Drawing.Size(41, 12)
        Me.Label4100.TabIndex = 202
        Me.Label4100.Text = "Label1"
        '
        'Label499
        '
        Me.Label499.AutoSize = True
        Me.Label499.Location = New System.Drawing.Point(0, 0)
        Me.Label499.Margin = New System.Windows.Forms.Padding(0)
        Me.Label499.Name = "Label499"
        Me.Label499.Size = New System.Drawing.Size(41, 12)
        Me.Label499.TabIndex = 201
        Me.Label499.Text = "Label1"
        '
        'Label498
        '
        Me.Label498.AutoSize = True
        Me.Label498.Location = New System.Drawing.Point(0, 0)
        Me.Label498.Margin = New System.Windows.Forms.Padding(0)
        Me.Label498.Name = "Label498"
        Me.Label498.Size = New System.Drawing.Size(41, 12)
        Me.Label498.TabIndex = 200
        Me.Label498.Text = "Label1"
        '
        'Label497
        '
        Me.Label497.AutoSize = True
        Me.Label497.Location = New System.Drawing.Point(0, 0)
        Me.Label497.Margin = New System.Windows.Forms.Padding(0)
        Me.Label497.Name = "Label497"
        Me.Label497.Size = New System.Drawing.Size(41, 12)
        Me.Label497.TabIndex = 199
        Me.Label497.Text = "Label1"
        '
        'Label496
        '
        Me.Label496.AutoSize = True
        Me.Label496.Location = New System.Drawing.Point(0, 0)
        Me.Label496.Margin = New System.Windows.Forms.Padding(0)
        Me.Label496.Name = "Label496"
        Me.Label496.Size = New System.Drawing.Size(41, 12)
        Me.Label496.TabIndex = 198
        Me.Label496.Text = "Label1"
        '
        'Label495
        '
        Me.Label495.AutoSize = True
        Me.Label495.Location = New System.Drawing.Point(0, 0)
        Me.Label495.Margin = New System.Windows.Forms.Padding(0)
        Me.Label495.Name = "Label495"
        Me.Label495.Size = New System.Drawing.Size(41, 12)
        Me.Label495.TabIndex = 197
        Me.Label495.Text = "Label1"
        '
        'Label494
        '
        Me.Label494.AutoSize = True
        Me.Label494.Location = New System.Drawing.Point(0, 0)
        Me.Label494.Margin = New System.Windows.Forms.Padding(0)
        Me.Label494.Name = "Label494"
        Me.Label494.Size = New System.Drawing.Size(41, 12)
        Me.Label494.TabIndex = 196
        Me.Label494.Text = "Label1"
        '
        'Label493
        '
        Me.Label493.AutoSize = True
        Me.Label493.Location = New System.Drawing.Point(0, 0)
        Me.Label493.Margin = New System.Windows.Forms.Padding(0)
        Me.Label493.Name = "Label493"
        Me.Label493.Size = New System.Drawing.Size(41, 12)
        Me.Label493.TabIndex = 195
        Me.Label493.Text = "Label1"
        '
        'Label492
        '
        Me.Label492.AutoSize = True
        Me.Label492.Location = New System.Drawing.Point(0, 0)
        Me.Label492.Margin = New System.Windows.Forms.Padding(0)
        Me.Label492.Name = "Label492"
        Me.Label492.Size = New System.Drawing.Size(41, 12)
        Me.Label492.TabIndex = 194
        Me.Label492.Text = "Label1"
        '
        'Label491
        '
        Me.Label491.AutoSize = True
        Me.Label491.Location = New System.Drawing.Point(0, 0)
        Me.Label491.Margin = New System.Windows.Forms.Padding(0)
        Me.Label491.Name = "Label491"
        Me.Label491.Size = New System.Drawing.Size(41, 12)
        Me.Label491.TabIndex = 193
        Me.Label491.Text = "Label1"
        '
        'Label490
        '
        Me.Label490.AutoSize = True
        Me.Label490.Location = New System.Drawing.Point(0, 0)
        Me.Label490.Margin = New System.Windows.Forms.Padding(0)
        Me.Label490.Name = "Label490"
        Me.Label490.Size = New System.Drawing.Size(41, 12)
        Me.Label490.TabIndex = 192
        Me.Label490.Text = "Label1"
        '
        'Label489
        '
        Me.Label489.AutoSize = True
        Me.Label489.Location = New System.Drawing.Point(0, 0)
        Me.Label489.Margin = New System.Windows.Forms.Padding(0)
        Me.Label489.Name = "Label489"
        Me.Label489.Size = New System.Drawing.Size(41, 12)
        Me.Label489.TabIndex = 191
        Me.Label489.Text = "Label1"
        '
        'Label488
        '
        Me.Label488.AutoSize = True
        Me.Label488.Location = New System.Drawing.Point(0, 0)
        Me.Label488.Margin = New System.Windows.Forms.Padding(0)
        Me.Label488.Name = "Label488"
        Me.Label488.Size = New System.Drawing.Size(41, 12)
        Me.Label488.TabIndex = 190
        Me.Label488.Text = "Label1"
        '
        'Label487
        '
        Me.Label487.AutoSize = True
        Me.Label487.Location = New System.Drawing.Point(0, 0)
        Me.Label487.Margin = New System.Windows.Forms.Padding(0)
        Me.Label487.Name = "Label487"
        Me.Label487.Size = New System.Drawing.Size(41, 12)
        Me.Label487.TabIndex = 189
        Me.Label487.Text = "Label1"
        '
        'Label486
        '
        Me.Label486.AutoSize = True
        Me.Label486.Location = New System.Drawing.Point(0, 0)
        Me.Label486.Margin = New System.Windows.Forms.Padding(0)
        Me.Label486.Name = "Label486"
        Me.Label486.Size = New System.Drawing.Size(41, 12)
        Me.Label486.TabIndex = 188
        Me.Label486.Text = "Label1"
        '
        'Label485
        '
        Me.Label485.AutoSize = True
        Me.Label485.Location = New System.Drawing.Point(0, 0)
        Me.Label485.Margin = New System.Windows.Forms.Padding(0)
        Me.Label485.Name = "Label485"
        Me.Label485.Size = New System.Drawing.Size(41, 12)
        Me.Label485.TabIndex = 187
        Me.Label485.Text = "Label1"
        '
        'Label484
        '
        Me.Label484.AutoSize = True
        Me.Label484.Location = New System.Drawing.Point(0, 0)
        Me.Label484.Margin = New System.Windows.Forms.Padding(0)
        Me.Label484.Name = "Label484"
        Me.Label484.Size = New System.Drawing.Size(41, 12)
        Me.Label484.TabIndex = 186
        Me.Label484.Text = "Label1"
        '
        'Label483
        '
        Me.Label483.AutoSize = True
        Me.Label483.Location = New System.Drawing.Point(0, 0)
        Me.Label483.Margin = New System.Windows.Forms.Padding(0)
        Me.Label483.Name = "Label483"
        Me.Label483.Size = New System.Drawing.Size(41, 12)
        Me.Label483.TabIndex = 185
        Me.Label483.Text = "Label1"
        '
        'Label482
        '
        Me.Label482.AutoSize = True
        Me.Label482.Location = New System.Drawing.Point(0, 0)
        Me.Label482.Margin = New System.Windows.Forms.Padding(0)
        Me.Label482.Name = "Label482"
        Me.Label482.Size = New System.Drawing.Size(41, 12)
        Me.Label482.TabIndex = 184
        Me.Label482.Text = "Label1"
        '
        'Label481
        '
        Me.Label481.AutoSize = True
        Me.Label481.Location = New System.Drawing.Point(0, 0)
        Me.Label481.Margin = New System.Windows.Forms.Padding(0)
        Me.Label481.Name = "Label481"
        Me.Label481.Size = New System.Drawing.Size(41, 12)
        Me.Label481.TabIndex = 183
        Me.Label481.Text = "Label1"
        '
        'Label480
        '
        Me.Label480.AutoSize = True
        Me.Label480.Location = New System.Drawing.Point(0, 0)
        Me.Label480.Margin = New System.Windows.Forms.Padding(0)
        Me.Label480.Name = "Label480"
        Me.Label480.Size = New System.Drawing.Size(41, 12)
        Me.Label480.TabIndex = 182
        Me.Label480.Text = "Label1"
        '
        'Label479
        '
        Me.Label479.AutoSize = True
        Me.Label479.Location = New System.Drawing.Point(0, 0)
        Me.Label479.Margin = New System.Windows.Forms.Padding(0)
        Me.Label479.Name = "Label479"
        Me.Label479.Size = New System.Drawing.Size(41, 12)
        Me.Label479.TabIndex = 181
        Me.Label479.Text = "Label1"
        '
        'Label478
        '
        Me.Label478.AutoSize = True
        Me.Label478.Location = New System.Drawing.Point(0, 0)
        Me.Label478.Margin = New System.Windows.Forms.Padding(0)
        Me.Label478.Name = "Label478"
        Me.Label478.Size = New System.Drawing.Size(41, 12)
        Me.Label478.TabIndex = 180
        Me.Label478.Text = "Label1"
        '
        'Label477
        '
        Me.Label477.AutoSize = True
        Me.Label477.Location = New System.Drawing.Point(0, 0)
        Me.Label477.Margin = New System.Windows.Forms.Padding(0)
        Me.Label477.Name = "Label477"
        Me.Label477.Size = New System.Drawing.Size(41, 12)
        Me.Label477.TabIndex = 179
        Me.Label477.Text = "Label1"
        '
        'Label476
        '
        Me.Label476.AutoSize = True
        Me.Label476.Location = New System.Drawing.Point(0, 0)
        Me.Label476.Margin = New System.Windows.Forms.Padding(0)
        Me.Label476.Name = "Label476"
        Me.Label476.Size = New System.Drawing.Size(41, 12)
        Me.Label476.TabIndex = 178
        Me.Label476.Text = "Label1"
        '
        'Label475
        '
        Me.Label475.AutoSize = True
        Me.Label475.Location = New System.Drawing.Point(0, 0)
        Me.Label475.Margin = New System.Windows.Forms.Padding(0)
        Me.Label475.Name = "Label475"
        Me.Label475.Size = New System.Drawing.Size(41, 12)
        Me.Label475.TabIndex = 177
        Me.Label475.Text = "Label1"
        '
        'Label474
        '
        Me.Label474.AutoSize = True
        Me.Label474.Location = New System.Drawing.Point(0, 0)
        Me.Label474.Margin = New System.Windows.Forms.Padding(0)
        Me.Label474.Name = "Label474"
        Me.Label474.Size = New System.Drawing.Size(41, 12)
        Me.Label474.TabIndex = 176
        Me.Label474.Text = "Label1"
        '
        'Label473
        '
        Me.Label473.AutoSize = True
        Me.Label473.Location = New System.Drawing.Point(0, 0)
        Me.Label473.Margin = New System.Windows.Forms.Padding(0)
        Me.Label473.Name = "Label473"
        Me.Label473.Size = New System.Drawing.Size(41, 12)
        Me.Label473.TabIndex = 175
        Me.Label473.Text = "Label1"
        '
        'Label472
        '
        Me.Label472.AutoSize = True
        Me.Label472.Location = New System.Drawing.Point(0, 0)
        Me.Label472.Margin = New System.Windows.Forms.Padding(0)
        Me.Label472.Name = "Label472"
        Me.Label472.Size = New System.Drawing.Size(41, 12)
        Me.Label472.TabIndex = 174
        Me.Label472.Text = "Label1"
        '
        'Label471
        '
        Me.Label471.AutoSize = True
        Me.Label471.Location = New System.Drawing.Point(0, 0)
        Me.Label471.Margin = New System.Windows.Forms.Padding(0)
        Me.Label471.Name = "Label471"
        Me.Label471.Size = New System.Drawing.Size(41, 12)
        Me.Label471.TabIndex = 173
        Me.Label471.Text = "Label1"
        '
        'Label470
        '
        Me.Label470.AutoSize = True
        Me.Label470.Location = New System.Drawing.Point(0, 0)
        Me.Label470.Margin = New System.Windows.Forms.Padding(0)
        Me.Label470.Name = "Label470"
        Me.Label470.Size = New System.Drawing.Size(41, 12)
        Me.Label470.TabIndex = 172
        Me.Label470.Text = "Label1"
        '
        'Label469
        '
        Me.Label469.AutoSize = True
        Me.Label469.Location = New System.Drawing.Point(0, 0)
        Me.Label469.Margin = New System.Windows.Forms.Padding(0)
        Me.Label469.Name = "Label469"
        Me.Label469.Size = New System.Drawing.Size(41, 12)
        Me.Label469.TabIndex = 171
        Me.Label469.Text = "Label1"
        '
        'Label468
        '
        Me.Label468.AutoSize = True
        Me.Label468.Location = New System.Drawing.Point(0, 0)
        Me.Label468.Margin = New System.Windows.Forms.Padding(0)
        Me.Label468.Name = "Label468"
        Me.Label468.Size = New System.Drawing.Size(41, 12)
        Me.Label468.TabIndex = 170
        Me.Label468.Text = "Label1"
        '
        'Label467
        '
        Me.Label467.AutoSize = True
        Me.Label467.Location = New System.Drawing.Point(0, 0)
        Me.Label467.Margin = New System.Windows.Forms.Padding(0)
        Me.Label467.Name = "Label467"
        Me.Label467.Size = New System.Drawing.Size(41, 12)
        Me.Label467.TabIndex = 169
        Me.Label467.Text = "Label1"
        '
        'Label466
        '
        Me.Label466.AutoSize = True
        Me.Label466.Location = New System.Drawing.Point(0, 0)
        Me.Label466.Margin = New System.Windows.Forms.Padding(0)
        Me.Label466.Name = "Label466"
        Me.Label466.Size = New System.Drawing.Size(41, 12)
        Me.Label466.TabIndex = 168
        Me.Label466.Text = "Label1"
        '
        'Label465
        '
        Me.Label465.AutoSize = True
        Me.Label465.Location = New System.Drawing.Point(0, 0)
        Me.Label465.Margin = New System.Windows.Forms.Padding(0)
        Me.Label465.Name = "Label465"
        Me.Label465.Size = New System.Drawing.Size(41, 12)
        Me.Label465.TabIndex = 167
        Me.Label465.Text = "Label1"
        '
        'Label464
        '
        Me.Label464.AutoSize = True
        Me.Label464.Location = New System.Drawing.Point(0, 0)
        Me.Label464.Margin = New System.Windows.Forms.Padding(0)
        Me.Label464.Name = "Label464"
        Me.Label464.Size = New System.Drawing.Size(41, 12)
        Me.Label464.TabIndex = 166
        Me.Label464.Text = "Label1"
        '
        'Label463
        '
        Me.Label463.AutoSize = True
        Me.Label463.Location = New System.Drawing.Point(0, 0)
        Me.Label463.Margin = New System.Windows.Forms.Padding(0)
        Me.Label463.Name = "Label463"
        Me.Label463.Size = New System.Drawing.Size(41, 12)
        Me.Label463.TabIndex = 165
        Me.Label463.Text = "Label1"
        '
        'Label462
        '
        Me.Label462.AutoSize = True
        Me.Label462.Location = New System.Drawing.Point(0, 0)
        Me.Label462.Margin = New System.Windows.Forms.Padding(0)
        Me.Label462.Name = "Label462"
        Me.Label462.Size = New System.Drawing.Size(41, 12)
        Me.Label462.TabIndex = 164
        Me.Label462.Text = "Label1"
        '
        'Label461
        '
        Me.Label461.AutoSize = True
        Me.Label461.Location = New System.Drawing.Point(0, 0)
        Me.Label461.Margin = New System.Windows.Forms.Padding(0)
        Me.Label461.Name = "Label461"
        Me.Label461.Size = New System.Drawing.Size(41, 12)
        Me.Label461.TabIndex = 163
        Me.Label461.Text = "Label1"
        '
        'Label460
        '
        Me.Label460.AutoSize = True
        Me.Label460.Location = New System.Drawing.Point(0, 0)
        Me.Label460.Margin = New System.Windows.Forms.Padding(0)
        Me.Label460.Name = "Label460"
        Me.Label460.Size = New System.Drawing.Size(41, 12)
        Me.Label460.TabIndex = 162
        Me.Label460.Text = "Label1"
        '
        'Label459
        '
        Me.Label459.AutoSize = True
        Me.Label459.Location = New System.Drawing.Point(0, 0)
        Me.Label459.Margin = New System.Windows.Forms.Padding(0)
        Me.Label459.Name = "Label459"
        Me.Label459.Size = New System.Drawing.Size(41, 12)
        Me.Label459.TabIndex = 161
        Me.Label459.Text = "Label1"
        '
        'Label458
        '
        Me.Label458.AutoSize = True
        Me.Label458.Location = New System.Drawing.Point(0, 0)
        Me.Label458.Margin = New System.Windows.Forms.Padding(0)
        Me.Label458.Name = "Label458"
        Me.Label458.Size = New System.Drawing.Size(41, 12)
        Me.Label458.TabIndex = 160
        Me.Label458.Text = "Label1"
        '
        'Label457
        '
        Me.Label457.AutoSize = True
        Me.Label457.Location = New System.Drawing.Point(0, 0)
        Me.Label457.Margin = New System.Windows.Forms.Padding(0)
        Me.Label457.Name = "Label457"
        Me.Label457.Size = New System.Drawing.Size(41, 12)
        Me.Label457.TabIndex = 159
        Me.Label457.Text = "Label1"
        '
        'Label456
        '
        Me.Label456.AutoSize = True
        Me.Label456.Location = New System.Drawing.Point(0, 0)
        Me.Label456.Margin = New System.Windows.Forms.Padding(0)
        Me.Label456.Name = "Label456"
        Me.Label456.Size = New System.Drawing.Size(41, 12)
        Me.Label456.TabIndex = 158
        Me.Label456.Text = "Label1"
        '
        'Label455
        '
        Me.Label455.AutoSize = True
        Me.Label455.Location = New System.Drawing.Point(0, 0)
        Me.Label455.Margin = New System.Windows.Forms.Padding(0)
        Me.Label455.Name = "Label455"
        Me.Label455.Size = New System.Drawing.Size(41, 12)
        Me.Label455.TabIndex = 157
        Me.Label455.Text = "Label1"
        '
        'Label454
        '
        Me.Label454.AutoSize = True
        Me.Label454.Location = New System.Drawing.Point(0, 0)
        Me.Label454.Margin = New System.Windows.Forms.Padding(0)
        Me.Label454.Name = "Label454"
        Me.Label454.Size = New System.Drawing.Size(41, 12)
        Me.Label454.TabIndex = 156
        Me.Label454.Text = "Label1"
        '
        'Label453
        '
        Me.Label453.AutoSize = True
        Me.Label453.Location = New System.Drawing.Point(0, 0)
        Me.Label453.Margin = New System.Windows.Forms.Padding(0)
        Me.Label453.Name = "Label453"
        Me.Label453.Size = New System.Drawing.Size(41, 12)
        Me.Label453.TabIndex = 155
        Me.Label453.Text = "Label1"
        '
        'Label452
        '
        Me.Label452.AutoSize = True
        Me.Label452.Location = New System.Drawing.Point(0, 0)
        Me.Label452.Margin = New System.Windows.Forms.Padding(0)
        Me.Label452.Name = "Label452"
        Me.Label452.Size = New System.Drawing.Size(41, 12)
        Me.Label452.TabIndex = 154
        Me.Label452.Text = "Label1"
        '
        'Label451
        '
        Me.Label451.AutoSize = True
        Me.Label451.Location = New System.Drawing.Point(0, 0)
        Me.Label451.Margin = New System.Windows.Forms.Padding(0)
        Me.Label451.Name = "Label451"
        Me.Label451.Size = New System.Drawing.Size(41, 12)
        Me.Label451.TabIndex = 153
        Me.Label451.Text = "Label1"
        '
        'Label450
        '
        Me.Label450.AutoSize = True
        Me.Label450.Location = New System.Drawing.Point(0, 0)
        Me.Label450.Margin = New System.Windows.Forms.Padding(0)
        Me.Label450.Name = "Label450"
        Me.Label450.Size = New System.Drawing.Size(41, 12)
        Me.Label450.TabIndex = 152
        Me.Label450.Text = "Label1"
        '
        'Text4110
        '
        Me.Text4110.Location = New System.Drawing.Point(0, 0)
        Me.Text4110.Name = "Text4110"
        Me.Text4110.Size = New System.Drawing.Size(50, 22)
        Me.Text4110.TabIndex = 151
        Me.Text4110.Text = "TextBox1"
        '
        'Text4109
        '
        Me.Text4109.Location = New System.Drawing.Point(0, 0)
        Me.Text4109.Name = "Text4109"
        Me.Text4109.Size = New System.Drawing.Size(50, 22)
        Me.Text4109.TabIndex = 150
        Me.Text4109.Text = "TextBox1"
        '
        'Text4108
        '
        Me.Text4108.Location = New System.Drawing.Point(0, 0)
        Me.Text4108.Name = "Text4108"
        Me.Text4108.Size = New System.Drawing.Size(50, 22)
        Me.Text4108.TabIndex = 149
        Me.Text4108.Text = "TextBox1"
        '
        'Text4107
        '
        Me.Text4107.Location = New System.Drawing.Point(0, 0)
        Me.Text4107.Name = "Text4107"
        Me.Text4107.Size = New System.Drawing.Size(50, 22)
        Me.Text4107.TabIndex = 148
        Me.Text4107.Text = "TextBox1"
        '
        'Text4106
        '
        Me.Text4106.Location = New System.Drawing.Point(0, 0)
        Me.Text4106.Name = "Text4106"
        Me.Text4106.Size = New System.Drawing.Size(50, 22)
        Me.Text4106.TabIndex = 147
        Me.Text4106.Text = "TextBox1"
        '
        'Text4105
        '
        Me.Text4105.Location = New System.Drawing.Point(0, 0)
        Me.Text4105.Name = "Text4105"
        Me.Text4105.Size = New System.Drawing.Size(50, 22)
        Me.Text4105.TabIndex = 146
        Me.Text4105.Text = "TextBox1"
        '
        'Text4104
        '
        Me.Text4104.Location = New System.Drawing.Point(0, 0)
        Me.Text4104.Name = "Text4104"
        Me.Text4104.Size = New System.Drawing.Size(50, 22)
        Me.Text4104.TabIndex = 145
        Me.Text4104.Text = "TextBox1"
        '
        'Text4103
        '
        Me.Text4103.Location = New System.Drawing.Point(0, 0)
        Me.Text4103.Name = "Text4103"
        Me.Text4103.Size = New System.Drawing.Size(50, 22)
        Me.Text4103.TabIndex = 144
        Me.Text4103.Text = "TextBox1"
        '
        'Text4102
        '
        Me.Text4102.Location = New System.Drawing.Point(0, 0)
        Me.Text4102.Name = "Text4102"
        Me.Text4102.Size = New System.Drawing.Size(50, 22)
        Me.Text4102.TabIndex = 143
        Me.Text4102.Text = "TextBox1"
        '
        'Text4101
        '
        Me.Text4101.Location = New System.Drawing.Point(0, 0)
        Me.Text4101.Name = "Text4101"
        Me.Text4101.Size = New System.Drawing.Size(50, 22)
        Me.Text4101.TabIndex = 142
        Me.Text4101.Text = "TextBox1"
        '
        'Text4100
        '
        Me.Text4100.Location = New System.Drawing.Point(0, 0)
        Me.Text4100.Name = "Text4100"
        Me.Text4100.Size = New System.Drawing.Size(50, 22)
        Me.Text4100.TabIndex = 141
        Me.Text4100.Text = "TextBox1"
        '
        'Text499
        '
        Me.Text499.Location = New System.Drawing.Point(0, 0)
        Me.Text499.Name = "Text499"
        Me.Text499.Size = New System.Drawing.Size(50, 22)
        Me.Text499.TabIndex = 140
        Me.Text499.Text = "TextBox1"
        '
        'Text498
        '
        Me.Text498.Location = New System.Drawing.Point(0, 0)
        Me.Text498.Name = "Text498"
        Me.Text498.Size = New System.Drawing.Size(50, 22)
        Me.Text498.TabIndex = 139
        Me.Text498.Text = "TextBox1"
        '
        'Text497
        '
        Me.Text497.Location = New System.Drawing.Point(0, 0)
        Me.Text497.Name = "Text497"
        Me.Text497.Size = New System.Drawing.Size(50, 22)
        Me.Text497.TabIndex = 138
        Me.Text497.Text = "TextBox1"
        '
        'Text496
        '
        Me.Text496.Location = New System.Drawing.Point(0, 0)
        Me.Text496.Name = "Text496"
        Me.Text496.Size = New System.Drawing.Size(50, 22)
        Me.Text496.TabIndex = 137
        Me.Text496.Text = "TextBox1"
        '
        'Text495
        '
        Me.Text495.Location = New System.Drawing.Point(0, 0)
        Me.Text495.Name = "Text495"
        Me.Text495.Size = New System.Drawing.Size(50, 22)
        Me.Text495.TabIndex = 136
        Me.Text495.Text = "TextBox1"
        '
        'Text494
        '
        Me.Text494.Location = New System.Drawing.Point(0, 0)
        Me.Text494.Name = "Text494"
        Me.Text494.Size = New System.Drawing.Size(50, 22)
        Me.Text494.TabIndex = 135
        Me.Text494.Text = "TextBox1"
        '
        'Text493
        '
        Me.Text493.Location = New System.Drawing.Point(0, 0)
        Me.Text493.Name = "Text493"
        Me.Text493.Size = New System.Drawing.Size(50, 22)
        Me.Text493.TabIndex = 134
        Me.Text493.Text = "TextBox1"
        '
        'Text492
        '
        Me.Text492.Location = New System.Drawing.Point(0, 0)
        Me.Text492.Name = "Text492"
        Me.Text492.Size = New System.Drawing.Size(50, 22)
        Me.Text492.TabIndex = 133
        Me.Text492.Text = "TextBox1"
        '
        'Text491
        '
        Me.Text491.Location = New System.Drawing.Point(0, 0)
        Me.Text491.Name = "Text491"
        Me.Text491.Size = New System.Drawing.Size(50, 22)
        Me.Text491.TabIndex = 132
        Me.Text491.Text = "TextBox1"
        '
        'Text490
        '
        Me.Text490.Location = New System.Drawing.Point(0, 0)
        Me.Text490.Name = "Text490"
        Me.Text490.Size = New System.Drawing.Size(50, 22)
        Me.Text490.TabIndex = 131
        Me.Text490.Text = "TextBox1"
        '
        'Text489
        '
        Me.Text489.Location = New System.Drawing.Point(0, 0)
        Me.Text489.Name = "Text489"
        Me.Text489.Size = New System.Drawing.Size(50, 22)
        Me.Text489.TabIndex = 130
        Me.Text489.Text = "TextBox1"
        '
        'Text488
        '
        Me.Text488.Location = New System.Drawing.Point(0, 0)
        Me.Text488.Name = "Text488"
        Me.Text488.Size = New System.Drawing.Size(50, 22)
        Me.Text488.TabIndex = 129
        Me.Text488.Text = "TextBox1"
        '
        'Text487
        '
        Me.Text487.Location = New System.Drawing.Point(0, 0)
        Me.Text487.Name = "Text487"
        Me.Text487.Size = New System.Drawing.Size(50, 22)
        Me.Text487.TabIndex = 128
        Me.Text487.Text = "TextBox1"
        '
        'Text486
        '
        Me.Text486.Location = New System.Drawing.Point(0, 0)
        Me.Text486.Name = "Text486"
        Me.Text486.Size = New System.Drawing.Size(50, 22)
        Me.Text486.TabIndex = 127
        Me.Text486.Text = "TextBox1"
        '
        'Text485
        '
        Me.Text485.Location = New System.Drawing.Point(0, 0)
        Me.Text485.Name = "Text485"
        Me.Text485.Size = New System.Drawing.Size(50, 22)
        Me.Text485.TabIndex = 126
        Me.Text485.Text = "TextBox1"
        '
        'Text484
        '
        Me.Text484.Location = New System.Drawing.Point(0, 0)
        Me.Text484.Name = "Text484"
        Me.Text484.Size = New System.Drawing.Size(50, 22)
        Me.Text484.TabIndex = 125
        Me.Text484.Text = "TextBox1"
        '
        'Text483
        '
        Me.Text483.Location = New System.Drawing.Point(0, 0)
        Me.Text483.Name = "Text483"
        Me.Text483.Size = New System.Drawing.Size(50, 22)
        Me.Text483.TabIndex = 124
        Me.Text483.Text = "TextBox1"
        '
        'Text482
        '
        Me.Text482.Location = New System.Drawing.Point(0, 0)
        Me.Text482.Name = "Text482"
        Me.Text482.Size = New System.Drawing.Size(50, 22)
        Me.Text482.TabIndex = 123
        Me.Text482.Text = "TextBox1"
        '
        'Text481
        '
        Me.Text481.Location = New System.Drawing.Point(0, 0)
        Me.Text481.Name = "Text481"
        Me.Text481.Size = New System.Drawing.Size(50, 22)
        Me.Text481.TabIndex = 122
        Me.Text481.Text = "TextBox1"
        '
        'Text480
        '
        Me.Text480.Location = New System.Drawing.Point(0, 0)
        Me.Text480.Name = "Text480"
        Me.Text480.Size = New System.Drawing.Size(50, 22)
        Me.Text480.TabIndex = 121
        Me.Text480.Text = "TextBox1"
        '
        'Text479
        '
        Me.Text479.Location = New System.Drawing.Point(0, 0)
        Me.Text479.Name = "Text479"
        Me.Text479.Size = New System.Drawing.Size(50, 22)
        Me.Text479.TabIndex = 120
        Me.Text479.Text = "TextBox1"
        '
        'Text478
        '
        Me.Text478.Location = New System.Drawing.Point(0, 0)
        Me.Text478.Name = "Text478"
        Me.Text478.Size = New System.Drawing.Size(50, 22)
        Me.Text478.TabIndex = 119
        Me.Text478.Text = "TextBox1"
        '
        'Text477
        '
        Me.Text477.Location = New System.Drawing.Point(0, 0)
        Me.Text477.Name = "Text477"
        Me.Text477.Size = New System.Drawing.Size(50, 22)
        Me.Text477.TabIndex = 118
        Me.Text477.Text = "TextBox1"
        '
        'Text476
        '
        Me.Text476.Location = New System.Drawing.Point(0, 0)
        Me.Text476.Name = "Text476"
        Me.Text476.Size = New System.Drawing.Size(50, 22)
        Me.Text476.TabIndex = 117
        Me.Text476.Text = "TextBox1"
        '
        'Text475
        '
        Me.Text475.Location = New System.Drawing.Point(0, 0)
        Me.Text475.Name = "Text475"
        Me.Text475.Size = New System.Drawing.Size(50, 22)
        Me.Text475.TabIndex = 116
        Me.Text475.Text = "TextBox1"
        '
        'Text474
        '
        Me.Text474.Location = New System.Drawing.Point(0, 0)
        Me.Text474.Name = "Text474"
        Me.Text474.Size = New System.Drawing.Size(50, 22)
        Me.Text474.TabIndex = 115
        Me.Text474.Text = "TextBox1"
        '
        'Text473
        '
        Me.Text473.Location = New System.Drawing.Point(0, 0)
        Me.Text473.Name = "Text473"
        Me.Text473.Size = New System.Drawing.Size(50, 22)
        Me.Text473.TabIndex = 114
        Me.Text473.Text = "TextBox1"
        '
        'Text472
        '
        Me.Text472.Location = New System.Drawing.Point(0, 0)
        Me.Text472.Name = "Text472"
        Me.Text472.Size = New System.Drawing.Size(50, 22)
        Me.Text472.TabIndex = 113
        Me.Text472.Text = "TextBox1"
        '
        'Text471
        '
        Me.Text471.Location = New System.Drawing.Point(0, 0)
        Me.Text471.Name = "Text471"
        Me.Text471.Size = New System.Drawing.Size(50, 22)
        Me.Text471.TabIndex = 112
        Me.Text471.Text = "TextBox1"
        '
        'Text470
        '
        Me.Text470.Location = New System.Drawing.Point(0, 0)
        Me.Text470.Name = "Text470"
        Me.Text470.Size = New System.Drawing.Size(50, 22)
        Me.Text470.TabIndex = 111
        Me.Text470.Text = "TextBox1"
        '
        'Text469
        '
        Me.Text469.Location = New System.Drawing.Point(0, 0)
        Me.Text469.Name = "Text469"
        Me.Text469.Size = New System.Drawing.Size(50, 22)
        Me.Text469.TabIndex = 110
        Me.Text469.Text = "TextBox1"
        '
        'Text468
        '
        Me.Text468.Location = New System.Drawing.Point(0, 0)
        Me.Text468.Name = "Text468"
        Me.Text468.Size = New System.Drawing.Size(50, 22)
        Me.Text468.TabIndex = 109
        Me.Text468.Text = "TextBox1"
        '
        'Text467
        '
        Me.Text467.Location = New System.Drawing.Point(0, 0)
        Me.Text467.Name = "Text467"
        Me.Text467.Size = New System.Drawing.Size(50, 22)
        Me.Text467.TabIndex = 108
        Me.Text467.Text = "TextBox1"
        '
        'Text466
        '
        Me.Text466.Location = New System.Drawing.Point(0, 0)
        Me.Text466.Name = "Text466"
        Me.Text466.Size = New System.Drawing.Size(50, 22)
        Me.Text466.TabIndex = 107
        Me.Text466.Text = "TextBox1"
        '
        'Text465
        '
        Me.Text465.Location = New System.Drawing.Point(0, 0)
        Me.Text465.Name = "Text465"
        Me.Text465.Size = New System.Drawing.Size(50, 22)
        Me.Text465.TabIndex = 106
        Me.Text465.Text = "TextBox1"
        '
        'Text464
        '
        Me.Text464.Location = New System.Drawing.Point(0, 0)
        Me.Text464.Name = "Text464"
        Me.Text464.Size = New System.Drawing.Size(50, 22)
        Me.Text464.TabIndex = 105
        Me.Text464.Text = "TextBox1"
        '
        'Text463
        '
        Me.Text463.Location = New System.Drawing.Point(0, 0)
        Me.Text463.Name = "Text463"
        Me.Text463.Size = New System.Drawing.Size(50, 22)
        Me.Text463.TabIndex = 104
        Me.Text463.Text = "TextBox1"
        '
        'Text462
        '
        Me.Text462.Location = New System.Drawing.Point(0, 0)
        Me.Text462.Name = "Text462"
        Me.Text462.Size = New System.Drawing.Size(50, 22)
        Me.Text462.TabIndex = 103
        Me.Text462.Text = "TextBox1"
        '
        'Text461
        '
        Me.Text461.Location = New System.Drawing.Point(0, 0)
        Me.Text461.Name = "Text461"
        Me.Text461.Size = New System.Drawing.Size(50, 22)
        Me.Text461.TabIndex = 102
        Me.Text461.Text = "TextBox1"
        '
        'Text460
        '
        Me.Text460.Location = New System.Drawing.Point(0, 0)
        Me.Text460.Name = "Text460"
        Me.Text460.Size = New System.Drawing.Size(50, 22)
        Me.Text460.TabIndex = 101
        Me.Text460.Text = "TextBox1"
        '
        'Text459
        '
        Me.Text459.Location = New System.Drawing.Point(0, 0)
        Me.Text459.Name = "Text459"
        Me.Text459.Size = New System.Drawing.Size(50, 22)
        Me.Text459.TabIndex = 100
        Me.Text459.Text = "TextBox1"
        '
        'Text458
        '
        Me.Text458.Location = New System.Drawing.Point(0, 0)
        Me.Text458.Name = "Text458"
        Me.Text458.Size = New System.Drawing.Size(50, 22)
        Me.Text458.TabIndex = 99
        Me.Text458.Text = "TextBox1"
        '
        'Text457
        '
        Me.Text457.Location = New System.Drawing.Point(0, 0)
        Me.Text457.Name = "Text457"
        Me.Text457.Size = New System.Drawing.Size(50, 22)
        Me.Text457.TabIndex = 98
        Me.Text457.Text = "TextBox1"
        '
        'Text456
        '
        Me.Text456.Location = New System.Drawing.Point(0, 0)
        Me.Text456.Name = "Text456"
        Me.Text456.Size = New System.Drawing.Size(50, 22)
        Me.Text456.TabIndex = 97
        Me.Text456.Text = "TextBox1"
        '
        'Text455
        '
        Me.Text455.Location = New System.Drawing.Point(0, 0)
        Me.Text455.Name = "Text455"
        Me.Text455.Size = New System.Drawing.Size(50, 22)
        Me.Text455.TabIndex = 96
        Me.Text455.Text = "TextBox1"
        '
        'Text454
        '
        Me.Text454.Location = New System.Drawing.Point(0, 0)
        Me.Text454.Name = "Text454"
        Me.Text454.Size = New System.Drawing.Size(50, 22)
        Me.Text454.TabIndex = 95
        Me.Text454.Text = "TextBox1"
        '
        'Text453
        '
        Me.Text453.Location = New System.Drawing.Point(0, 0)
        Me.Text453.Name = "Text453"
        Me.Text453.Size = New System.Drawing.Size(50, 22)
        Me.Text453.TabIndex = 94
        Me.Text453.Text = "TextBox1"
        '
        'Text452
        '
        Me.Text452.Location = New System.Drawing.Point(0, 0)
        Me.Text452.Name = "Text452"
        Me.Text452.Size = New System.Drawing.Size(50, 22)
        Me.Text452.TabIndex = 93
        Me.Text452.Text = "TextBox1"
        '
        'Text451
        '
        Me.Text451.Location = New System.Drawing.Point(0, 0)
        Me.Text451.Name = "Text451"
        Me.Text451.Size = New System.Drawing.Size(50, 22)
        Me.Text451.TabIndex = 92
        Me.Text451.Text = "TextBox1"
        '
        'Text450
        '
        Me.Text450.Location = New System.Drawing.Point(0, 0)
        Me.Text450.Name = "Text450"
        Me.Text450.Size = New System.Drawing.Size(50, 22)
        Me.Text450.TabIndex = 91
        Me.Text450.Text = "TextBox1"
        '
        'Text449
        '
        Me.Text449.Location = New System.Drawing.Point(0, 0)
        Me.Text449.Name = "Text449"
        Me.Text449.Size = New System.Drawing.Size(50, 22)
        Me.Text449.TabIndex = 90
        Me.Text449.Text = "TextBox1"
        '
        'Text448
        '
        Me.Text448.Location = New System.Drawing.Point(0, 0)
        Me.Text448.Name = "Text448"
        Me.Text448.Size = New System.Drawing.Size(50, 22)
        Me.Text448.TabIndex = 89
        Me.Text448.Text = "TextBox1"
        '
        'Text447
        '
        Me.Text447.Location = New System.Drawing.Point(0, 0)
        Me.Text447.Name = "Text447"
        Me.Text447.Size = New System.Drawing.Size(50, 22)
        Me.Text447.TabIndex = 88
        Me.Text447.Text = "TextBox1"
        '
        'Text446
        '
        Me.Text446.Location = New System.Drawing.Point(0, 0)
        Me.Text446.Name = "Text446"
        Me.Text446.Size = New System.Drawing.Size(50, 22)
        Me.Text446.TabIndex = 87
        Me.Text446.Text = "TextBox1"
        '
        'Text445
        '
        Me.Text445.Location = New System.Drawing.Point(0, 0)
        Me.Text445.Name = "Text445"
        Me.Text445.Size = New System.Drawing.Size(50, 22)
        Me.Text445.TabIndex = 86
        Me.Text445.Text = "TextBox1"
        '
        'Text444
        '
        Me.Text444.Location = New System.Drawing.Point(0, 0)
        Me.Text444.Name = "Text444"
        Me.Text444.Size = New System.Drawing.Size(50, 22)
        Me.Text444.TabIndex = 85
        Me.Text444.Text = "TextBox1"
        '
        'Text443
        '
        Me.Text443.Location = New System.Drawing.Point(0, 0)
        Me.Text443.Name = "Text443"
        Me.Text443.Size = New System.Drawing.Size(50, 22)
        Me.Text443.TabIndex = 84
        Me.Text443.Text = "TextBox1"
        '
        'Text442
        '
        Me.Text442.Location = New System.Drawing.Point(0, 0)
        Me.Text442.Name = "Text442"
        Me.Text442.Size = New System.Drawing.Size(50, 22)
        Me.Text442.TabIndex = 83
        Me.Text442.Text = "TextBox1"
        '
        'Text441
        '
        Me.Text441.Location = New System.Drawing.Point(0, 0)
        Me.Text441.Name = "Text441"
        Me.Text441.Size = New System.Drawing.Size(50, 22)
        Me.Text441.TabIndex = 82
        Me.Text441.Text = "TextBox1"
        '
        'Text440
        '
        Me.Text440.Location = New System.Drawing.Point(0, 0)
        Me.Text440.Name = "Text440"
        Me.Text440.Size = New System.Drawing.Size(50, 22)
        Me.Text440.TabIndex = 81
        Me.Text440.Text = "TextBox1"
        '
        'Text439
        '
        Me.Text439.Location = New System.Drawing.Point(0, 0)
        Me.Text439.Name = "Text439"
        Me.Text439.Size = New System.Drawing.Size(50, 22)
        Me.Text439.TabIndex = 80
        Me.Text439.Text = "TextBox1"
        '
        'Text438
        '
        Me.Text438.Location = New System.Drawing.Point(0, 0)
        Me.Text438.Name = "Text438"
        Me.Text438.Size = New System.Drawing.Size(50, 22)
        Me.Text438.TabIndex = 79
        Me.Text438.Text = "TextBox1"
        '
        'Text437
        '
        Me.Text437.Location = New System.Drawing.Point(0, 0)
        Me.Text437.Name = "Text437"
        Me.Text437.Size = New System.Drawing.Size(50, 22)
        Me.Text437.TabIndex = 78
        Me.Text437.Text = "TextBox1"
        '
        'Text436
        '
        Me.Text436.Location = New System.Drawing.Point(0, 0)
        Me.Text436.Name = "Text436"
        Me.Text436.Size = New System.Drawing.Size(50, 22)
        Me.Text436.TabIndex = 77
        Me.Text436.Text = "TextBox1"
        '
        'Text435
        '
        Me.Text435.Location = New System.Drawing.Point(0, 0)
        Me.Text435.Name = "Text435"
        Me.Text435.Size = New System.Drawing.Size(50, 22)
        Me.Text435.TabIndex = 76
        Me.Text435.Text = "TextBox1"
        '
        'Text434
        '
        Me.Text434.Location = New System.Drawing.Point(0, 0)
        Me.Text434.Name = "Text434"
        Me.Text434.Size = New System.Drawing.Size(50, 22)
        Me.Text434.TabIndex = 75
        Me.Text434.Text = "TextBox1"
        '
        'Text433
        '
        Me.Text433.Location = New System.Drawing.Point(0, 0)
        Me.Text433.Name = "Text433"
        Me.Text433.Size = New System.Drawing.Size(50, 22)
        Me.Text433.TabIndex = 74
        Me.Text433.Text = "TextBox1"
        '
        'Text432
        '
        Me.Text432.Location = New System.Drawing.Point(0, 0)
        Me.Text432.Name = "Text432"
        Me.Text432.Size = New System.Drawing.Size(50, 22)
        Me.Text432.TabIndex = 73
        Me.Text432.Text = "TextBox1"
        '
        'Text431
        '
        Me.Text431.Location = New System.Drawing.Point(0, 0)
        Me.Text431.Name = "Text431"
        Me.Text431.Size = New System.Drawing.Size(50, 22)
        Me.Text431.TabIndex = 72
        Me.Text431.Text = "TextBox1"
        '
        'Text430
        '
        Me.Text430.Location = New System.Drawing.Point(0, 0)
        Me.Text430.Name = "Text430"
        Me.Text430.Size = New System.Drawing.Size(50, 22)
        Me.Text430.TabIndex = 71
        Me.Text430.Text = "TextBox1"
        '
        'Text429
        '
        Me.Text429.Location = New System.Drawing.Point(0, 0)
        Me.Text429.Name = "Text429"
        Me.Text429.Size = New System.Drawing.Size(50, 22)
        Me.Text429.TabIndex = 70
        Me.Text429.Text = "TextBox1"
        '
        'Text428
        '
        Me.Text428.Location = New System.Drawing.Point(136, 136)
        Me.Text428.Name = "Text428"
        Me.Text428.Size = New System.Drawing.Size(50, 22)
        Me.Text428.TabIndex = 69
        Me.Text428.Text = "TextBox1"
        '
        'Text427
        '
        Me.Text427.Location = New System.Drawing.Point(128, 128)
        Me.Text427.Name = "Text427"
        Me.Text427.Size = New System.Drawing.Size(50, 22)
        Me.Text427.TabIndex = 68
        Me.Text427.Text = "TextBox1"
        '
        'Text426
        '
        Me.Text426.Location = New System.Drawing.Point(120, 120)
        Me.Text426.Name = "Text426"
        Me.Text426.Size = New System.Drawing.Size(50, 22)
        Me.Text426.TabIndex = 67
        Me.Text426.Text = "TextBox1"
        '
        'Text425
        '
        Me.Text425.Location = New System.Drawing.Point(112, 112)
        Me.Text425.Name = "Text425"
        Me.Text425.Size = New System.Drawing.Size(50, 22)
        Me.Text425.TabIndex = 66
        Me.Text425.Text = "TextBox1"
        '
        'Text424
        '
        Me.Text424.Location = New System.Drawing.Point(104, 104)
        Me.Text424.Name = "Text424"
        Me.Text424.Size = New System.Drawing.Size(50, 22)
        Me.Text424.TabIndex = 65
        Me.Text424.Text = "TextBox1"
        '
        'Text423
        '
        Me.Text423.Location = New System.Drawing.Point(96, 96)
        Me.Text423.Name = "Text423"
        Me.Text423.Size = New System.Drawing.Size(50, 22)
        Me.Text423.TabIndex = 64
        Me.Text423.Text = "TextBox1"
        '
        'Text422
        '
        Me.Text422.Location = New System.Drawing.Point(88, 88)
        Me.Text422.Name = "Text422"
        Me.Text422.Size = New System.Drawing.Size(50, 22)
        Me.Text422.TabIndex = 63
        Me.Text422.Text = "TextBox1"
        '
        'Text421
        '
        Me.Text421.Location = New System.Drawing.Point(80, 80)
        Me.Text421.Name = "Text421"
        Me.Text421.Size = New System.Drawing.Size(50, 22)
        Me.Text421.TabIndex = 62
        Me.Text421.Text = "TextBox1"
        '
        'Text420
        '
        Me.Text420.Location = New System.Drawing.Point(72, 72)
        Me.Text420.Name = "Text420"
        Me.Text420.Size = New System.Drawing.Size(50, 22)
        Me.Text420.TabIndex = 61
        Me.Text420.Text = "TextBox1"
        '
        'Text419
        '
        Me.Text419.Location = New System.Drawing.Point(64, 64)
        Me.Text419.Name = "Text419"
        Me.Text419.Size = New System.Drawing.Size(50, 22)
        Me.Text419.TabIndex = 60
        Me.Text419.Text = "TextBox1"
        '
        'Text418
        '
        Me.Text418.Location = New System.Drawing.Point(56, 56)
        Me.Text418.Name = "Text418"
        Me.Text418.Size = New System.Drawing.Size(50, 22)
        Me.Text418.TabIndex = 59
        Me.Text418.Text = "TextBox1"
        '
        'Text417
        '
        Me.Text417.Location = New System.Drawing.Point(48, 48)
        Me.Text417.Name = "Text417"
        Me.Text417.Size = New System.Drawing.Size(50, 22)
        Me.Text417.TabIndex = 58
        Me.Text417.Text = "TextBox1"
        '
        'Text416
        '
        Me.Text416.Location = New System.Drawing.Point(40, 40)
        Me.Text416.Name = "Text416"
        Me.Text416.Size = New System.Drawing.Size(50, 22)
        Me.Text416.TabIndex = 57
        Me.Text416.Text = "TextBox1"
        '
        'Text415
        '
        Me.Text415.Location = New System.Drawing.Point(32, 32)
        Me.Text415.Name = "Text415"
        Me.Text415.Size = New System.Drawing.Size(50, 22)
        Me.Text415.TabIndex = 56
        Me.Text415.Text = "TextBox1"
        '
        'Text414
        '
        Me.Text414.Location = New System.Drawing.Point(24, 24)
        Me.Text414.Name = "Text414"
        Me.Text414.Size = New System.Drawing.Size(50, 22)
        Me.Text414.TabIndex = 55
        Me.Text414.Text = "TextBox1"
        '
        'Text413
        '
        Me.Text413.Location = New System.Drawing.Point(16, 16)
        Me.Text413.Name = "Text413"
        Me.Text413.Size = New System.Drawing.Size(50, 22)
        Me.Text413.TabIndex = 54
        Me.Text413.Text = "TextBox1"
        '
        'Text412
        '
        Me.Text412.Location = New System.Drawing.Point(8, 8)
        Me.Text412.Name = "Text412"
        Me.Text412.Size = New System.Drawing.Size(50, 22)
        Me.Text412.TabIndex = 53
        Me.Text412.Text = "TextBox1"
        '
        'Text411
        '
        Me.Text411.Location = New System.Drawing.Point(0, 0)
        Me.Text411.Name = "Text411"
        Me.Text411.Size = New System.Drawing.Size(50, 22)
        Me.Text411.TabIndex = 52
        Me.Text411.Text = "TextBox1"
        '
        'Text410
        '
        Me.Text410.Location = New System.Drawing.Point(147, 136)
        Me.Text410.Name = "Text410"
        Me.Text410.Size = New System.Drawing.Size(50, 22)
        Me.Text410.TabIndex = 51
        Me.Text410.Text = "TextBox1"
        '
        'Text49
        '
        Me.Text49.Location = New System.Drawing.Point(139, 128)
        Me.Text49.Name = "Text49"
        Me.Text49.Size = New System.Drawing.Size(50, 22)
        Me.Text49.TabIndex = 50
        Me.Text49.Text = "TextBox1"
        '
        'Text48
        '
        Me.Text48.Location = New System.Drawing.Point(131, 120)
        Me.Text48.Name = "Text48"
        Me.Text48.Size = New System.Drawing.Size(50, 22)
        Me.Text48.TabIndex = 49
        Me.Text48.Text = "TextBox1"
        '
        'Text47
        '
        Me.Text47.Location = New System.Drawing.Point(123, 112)
        Me.Text47.Name = "Text47"
        Me.Text47.Size = New System.Drawing.Size(50, 22)
        Me.Text47.TabIndex = 48
        Me.Text47.Text = "TextBox1"
        '
        'Text46
        '
        Me.Text46.Location = New System.Drawing.Point(115, 104)
        Me.Text46.Name = "Text46"
        Me.Text46.Size = New System.Drawing.Size(50, 22)
        Me.Text46.TabIndex = 47
        Me.Text46.Text = "TextBox1"
        '
        'Text45
        '
        Me.Text45.Location = New System.Drawing.Point(107, 96)
        Me.Text45.Name = "Text45"
        Me.Text45.Size = New System.Drawing.Size(50, 22)
        Me.Text45.TabIndex = 46
        Me.Text45.Text = "TextBox1"
        '
        'Text44
        '
        Me.Text44.Location = New System.Drawing.Point(99, 88)
        Me.Text44.Name = "Text44"
        Me.Text44.Size = New System.Drawing.Size(50, 22)
        Me.Text44.TabIndex = 45
        Me.Text44.Text = "TextBox1"
        '
        'Text43
        '
        Me.Text43.Location = New System.Drawing.Point(91, 80)
        Me.Text43.Name = "Text43"
        Me.Text43.Size = New System.Drawing.Size(50, 22)
        Me.Text43.TabIndex = 44
        Me.Text43.Text = "TextBox1"
        '
        'Text42
        '
        Me.Text42.Location = New System.Drawing.Point(83, 72)
        Me.Text42.Name = "Text42"
        Me.Text42.Size = New System.Drawing.Size(50, 22)
        Me.Text42.TabIndex = 43
        Me.Text42.Text = "TextBox1"
        '
        'Text41
        '
        Me.Text41.Location = New System.Drawing.Point(75, 64)
        Me.Text41.Name = "Text41"
        Me.Text41.Size = New System.Drawing.Size(50, 22)
        Me.Text41.TabIndex = 42
        Me.Text41.Text = "TextBox1"
        '
        'Label440
        '
        Me.Label440.AutoSize = True
        Me.Label440.Location = New System.Drawing.Point(0, 0)
        Me.Label440.Margin = New System.Windows.Forms.Padding(0)
        Me.Label440.Name = "Label440"
        Me.Label440.Size = New System.Drawing.Size(41, 12)
        Me.Label440.TabIndex = 41
        Me.Label440.Text = "Label1"
        '
        'Label439
        '
        Me.Label439.AutoSize = True
        Me.Label439.Location = New System.Drawing.Point(0, 0)
        Me.Label439.Margin = New System.Windows.Forms.Padding(0)
        Me.Label439.Name = "Label439"
        Me.Label439.Size = New System.Drawing.Size(41, 12)
        Me.Label439.TabIndex = 40
        Me.Label439.Text = "Label1"
        '
        'Label438
        '
        Me.Label438.AutoSize = True
        Me.Label438.Location = New System.Drawing.Point(0, 0)
        Me.Label438.Margin = New System.Windows.Forms.Padding(0)
        Me.Label438.Name = "Label438"
        Me.Label438.Size = New System.Drawing.Size(41, 12)
        Me.Label438.TabIndex = 39
        Me.Label438.Text = "Label1"
        '
        'Label437
        '
        Me.Label437.AutoSize = True
        Me.Label437.Location = New System.Drawing.Point(0, 0)
        Me.Label437.Margin = New System.Windows.Forms.Padding(0)
        Me.Label437.Name = "Label437"
        Me.Label437.Size = New System.Drawing.Size(41, 12)
        Me.Label437.TabIndex = 38
        Me.Label437.Text = "Label1"
        '
        'Label436
        '
        Me.Label436.AutoSize = True
        Me.Label436.Location = New System.Drawing.Point(0, 0)
        Me.Label436.Margin = New System.Windows.Forms.Padding(0)
        Me.Label436.Name = "Label436"
        Me.Label436.Size = New System.Drawing.Size(41, 12)
        Me.Label436.TabIndex = 37
        Me.Label436.Text = "Label1"
        '
        'Label435
        '
        Me.Label435.AutoSize = True
        Me.Label435.Location = New System.Drawing.Point(0, 0)
        Me.Label435.Margin = New System.Windows.Forms.Padding(0)
        Me.Label435.Name = "Label435"
        Me.Label435.Size = New System.Drawing.Size(41, 12)
        Me.Label435.TabIndex = 36
        Me.Label435.Text = "Label1"
        '
        'Label434
        '
        Me.Label434.AutoSize = True
        Me.Label434.Location = New System.Drawing.Point(0, 0)
        Me.Label434.Margin = New System.Windows.Forms.Padding(0)
        Me.Label434.Name = "Label434"
        Me.Label434.Size = New System.Drawing.Size(41, 12)
        Me.Label434.TabIndex = 35
        Me.Label434.Text = "Label1"
        '
        'Label433
        '
        Me.Label433.AutoSize = True
        Me.Label433.Location = New System.Drawing.Point(0, 0)
        Me.Label433.Margin = New System.Windows.Forms.Padding(0)
        Me.Label433.Name = "Label433"
        Me.Label433.Size = New System.Drawing.Size(41, 12)
        Me.Label433.TabIndex = 34
        Me.Label433.Text = "Label1"
        '
        'Label432
        '
        Me.Label432.AutoSize = True
        Me.Label432.Location = New System.Drawing.Point(0, 0)
        Me.Label432.Margin = New System.Windows.Forms.Padding(0)
        Me.Label432.Name = "Label432"
        Me.Label432.Size = New System.Drawing.Size(41, 12)
        Me.Label432.TabIndex = 33
        Me.Label432.Text = "Label1"
        '
        'Label431
        '
        Me.Label431.AutoSize = True
        Me.Label431.Location = New System.Drawing.Point(0, 0)
        Me.Label431.Margin = New System.Windows.Forms.Padding(0)
        Me.Label431.Name = "Label431"
        Me.Label431.Size = New System.Drawing.Size(41, 12)
        Me.Label431.TabIndex = 32
        Me.Label431.Text = "Label1"
        '
        'Label430
        '
        Me.Label430.AutoSize = True
        Me.Label430.Location = New System.Drawing.Point(0, 0)
        Me.Label430.Margin = New System.Windows.Forms.Padding(0)
        Me.Label430.Name = "Label430"
        Me.Label430.Size = New System.Drawing.Size(41, 12)
        Me.Label430.TabIndex = 31
        Me.Label430.Text = "Label1"
        '
        'Label429
        '
        Me.Label429.AutoSize = True
        Me.Label429.Location = New System.Drawing.Point(0, 0)
        Me.Label429.Margin = New System.Windows.Forms.Padding(0)
        Me.Label429.Name = "Label429"
        Me.Label429.Size = New System.Drawing.Size(41, 12)
        Me.Label429.TabIndex = 30
        Me.Label429.Text = "Label1"
        '
        'Label428
        '
        Me.Label428.AutoSize = True
        Me.Label428.Location = New System.Drawing.Point(136, 136)
        Me.Label428.Margin = New System.Windows.Forms.Padding(0)
        Me.Label428.Name = "Label428"
        Me.Label428.Size = New System.Drawing.Size(41, 12)
        Me.Label428.TabIndex = 29
        Me.Label428.Text = "Label1"
        '
        'Label427
        '
        Me.Label427.AutoSize = True
        Me.Label427.Location = New System.Drawing.Point(128, 128)
        Me.Label427.Margin = New System.Windows.Forms.Padding(0)
        Me.Label427.Name = "Label427"
        Me.Label427.Size = New System.Drawing.Size(41, 12)
        Me.Label427.TabIndex = 28
        Me.Label427.Text = "Label1"
        '
        'Label426
        '
        Me.Label426.AutoSize = True
        Me.Label426.Location = New System.Drawing.Point(120, 120)
        Me.Label426.Margin = New System.Windows.Forms.Padding(0)
        Me.Label426.Name = "Label426"
        Me.Label426.Size = New System.Drawing.Size(41, 12)
        Me.Label426.TabIndex = 27
        Me.Label426.Text = "Label1"
        '
        'Label425
        '
        Me.Label425.AutoSize = True
        Me.Label425.Location = New System.Drawing.Point(112, 112)
        Me.Label425.Margin = New System.Windows.Forms.Padding(0)
        Me.Label425.Name = "Label425"
        Me.Label425.Size = New System.Drawing.Size(41, 12)
        Me.Label425.TabIndex = 26
        Me.Label425.Text = "Label1"
        '
        'Label424
        '
        Me.Label424.AutoSize = True
        Me.Label424.Location = New System.Drawing.Point(104, 104)
        Me.Label424.Margin = New System.Windows.Forms.Padding(0)
        Me.Label424.Name = "Label424"
        Me.Label424.Size = New System.Drawing.Size(41, 12)
        Me.Label424.TabIndex = 25
        Me.Label424.Text = "Label1"
        '
        'Label423
        '
        Me.Label423.AutoSize = True
        Me.Label423.Location = New System.Drawing.Point(96, 96)
        Me.Label423.Margin = New System.Windows.Forms.Padding(0)
        Me.Label423.Name = "Label423"
        Me.Label423.Size = New System.Drawing.Size(41, 12)
        Me.Label423.TabIndex = 24
        Me.Label423.Text = "Label1"
        '
        'Label422
        '
        Me.Label422.AutoSize = True
        Me.Label422.Location = New System.Drawing.Point(88, 88)
        Me.Label422.Margin = New System.Windows.Forms.Padding(0)
        Me.Label422.Name = "Label422"
        Me.Label422.Size = New System.Drawing.Size(41, 12)
        Me.Label422.TabIndex = 23
        Me.Label422.Text = "Label1"
        '
        'Label421
        '
        Me.Label421.AutoSize = True
        Me.Label421.Location = New System.Drawing.Point(80, 80)
        Me.Label421.Margin = New System.Windows.Forms.Padding(0)
        Me.Label421.Name = "Label421"
        Me.Label421.Size = New System.Drawing.Size(41, 12)
        Me.Label421.TabIndex = 22
        Me.Label421.Text = "Label1"
        '
        'Label420
        '
        Me.Label420.AutoSize = True
        Me.Label420.Location = New System.Drawing.Point(72, 72)
        Me.Label420.Margin = New System.Windows.Forms.Padding(0)
        Me.Label420.Name = "Label420"
        Me.Label420.Size = New System.Drawing.Size(41, 12)
        Me.Label420.TabIndex = 21
        Me.Label420.Text = "Label1"
        '
        'Label419
        '
        Me.Label419.AutoSize = True
        Me.Label419.Location = New System.Drawing.Point(64, 64)
        Me.Label419.Margin = New System.Windows.Forms.Padding(0)
        Me.Label419.Name = "Label419"
        Me.Label419.Size = New System.Drawing.Size(41, 12)
        Me.Label419.TabIndex = 20
        Me.Label419.Text = "Label1"
        '
        'Label418
        '
        Me.Label418.AutoSize = True
        Me.Label418.Location = New System.Drawing.Point(56, 56)
        Me.Label418.Margin = New System.Windows.Forms.Padding(0)
        Me.Label418.Name = "Label418"
        Me.Label418.Size = New System.Drawing.Size(41, 12)
        Me.Label418.TabIndex = 19
        Me.Label418.Text = "Label1"
        '
        'Label417
        '
        Me.Label417.AutoSize = True
        Me.Label417.Location = New System.Drawing.Point(48, 48)
        Me.Label417.Margin = New System.Windows.Forms.Padding(0)
        Me.Label417.Name = "Label417"
        Me.Label417.Size = New System.Drawing.Size(41, 12)
        Me.Label417.TabIndex = 18
        Me.Label417.Text = "Label1"
        '
        'Label416
        '
        Me.Label416.AutoSize = True
        Me.Label416.Location = New System.Drawing.Point(40, 40)
        Me.Label416.Margin = New System.Windows.Forms.Padding(0)
        Me.Label416.Name = "Label416"
        Me.Label416.Size = New System.Drawing.Size(41, 12)
        Me.Label416.TabIndex = 17
        Me.Label416.Text = "Label1"
        '
        'Label415
        '
        Me.Label415.AutoSize = True
        Me.Label415.Location = New System.Drawing.Point(32, 32)
        Me.Label415.Margin = New System.Windows.Forms.Padding(0)
        Me.Label415.Name = "Label415"
        Me.Label415.Size = New System.Drawing.Size(41, 12)
        Me.Label415.TabIndex = 16
        Me.Label415.Text = "Label1"
        '
        'Label414
        '
        Me.Label414.AutoSize = True
        Me.Label414.Location = New System.Drawing.Point(24, 24)
        Me.Label414.Margin = New System.Windows.Forms.Padding(0)
        Me.Label414.Name = "Label414"
        Me.Label414.Size = New System.Drawing.Size(41, 12)
        Me.Label414.TabIndex = 15
        Me.Label414.Text = "Label1"
        '
        'Label413
        '
        Me.Label413.AutoSize = True
        Me.Label413.Location = New System.Drawing.Point(16, 16)
        Me.Label413.Margin = New System.Windows.Forms.Padding(0)
        Me.Label413.Name = "Label413"
        Me.Label413.Size = New System.Drawing.Size(41, 12)
        Me.Label413.TabIndex = 14
        Me.Label413.Text = "Label1"
        '
        'Label412
        '
        Me.Label412.AutoSize = True
        Me.Label412.Location = New System.Drawing.Point(8, 8)
        Me.Label412.Margin = New System.Windows.Forms.Padding(0)
        Me.Label412.Name = "Label412"
        Me.Label412.Size = New System.Drawing.Size(41, 12)
        Me.Label412.TabIndex = 13
        Me.Label412.Text = "Label1"
        '
        'Label411
        '
        Me.Label411.AutoSize = True
        Me.Label411.Location = New System.Drawing.Point(0, 0)
        Me.Label411.Margin = New System.Windows.Forms.Padding(0)
        Me.Label411.Name = "Label411"
        Me.Label411.Size = New System.Drawing.Size(41, 12)
        Me.Label411.TabIndex = 12
        Me.Label411.Text = "Label1"
        '
        'Label410
        '
        Me.Label410.AutoSize = True
        Me.Label410.Location = New System.Drawing.Point(152, 141)
        Me.Label410.Margin = New System.Windows.Forms.Padding(0)
        Me.Label410.Name = "Label410"
        Me.Label410.Size = New System.Drawing.Size(41, 12)
        Me.Label410.TabIndex = 11
        Me.Label410.Text = "Label1"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(144, 133)
        Me.Label49.Margin = New System.Windows.Forms.Padding(0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(41, 12)
        Me.Label49.TabIndex = 10
        Me.Label49.Text = "Label1"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(136, 125)
        Me.Label48.Margin = New System.Windows.Forms.Padding(0)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(41, 12)
        Me.Label48.TabIndex = 9
        Me.Label48.Text = "Label1"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(128, 117)
        Me.Label47.Margin = New System.Windows.Forms.Padding(0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(41, 12)
        Me.Label47.TabIndex = 8
        Me.Label47.Text = "Label1"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(120, 109)
        Me.Label46.Margin = New System.Windows.Forms.Padding(0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(41, 12)
        Me.Label46.TabIndex = 7
        Me.Label46.Text = "Label1"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(112, 101)
        Me.Label45.Margin = New System.Windows.Forms.Padding(0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(41, 12)
        Me.Label45.TabIndex = 6
        Me.Label45.Text = "Label1"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(104, 93)
        Me.Label44.Margin = New System.Windows.Forms.Padding(0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(41, 12)
        Me.Label44.TabIndex = 5
        Me.Label44.Text = "Label1"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(96, 85)
        Me.Label43.Margin = New System.Windows.Forms.Padding(0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(41, 12)
        Me.Label43.TabIndex = 4
        Me.Label43.Text = "Label1"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(88, 77)
        Me.Label42.Margin = New System.Windows.Forms.Padding(0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(41, 12)
        Me.Label42.TabIndex = 3
        Me.Label42.Text = "Label1"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(80, 69)
        Me.Label41.Margin = New System.Windows.Forms.Padding(0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(41, 12)
        Me.Label41.TabIndex = 2
        Me.Label41.Text = "Label1"
        '
        'Text40
        '
        Me.Text40.Location = New System.Drawing.Point(142, 26)
        Me.Text40.Name = "Text40"
        Me.Text40.Size = New System.Drawing.Size(50, 22)
        Me.Text40.TabIndex = 1
        Me.Text40.Text = "Text40"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(140, 11)
        Me.Label40.Margin = New System.Windows.Forms.Padding(0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(47, 12)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Label40"
        '
        'PanelPirc
        '
        Me.PanelPirc.Location = New System.Drawing.Point(466, 227)
        Me.PanelPirc.Name = "PanelPirc"
        Me.PanelPirc.Size = New System.Drawing.Size(316, 156)
        Me.PanelPirc.TabIndex = 15794
        Me.PanelPirc.Visible = False
        '
        'ExpPiQtStmNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(897, 701)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelPirc)
        Me.Controls.Add(Me.Panel4)
        Me.Font = New System.Drawing.Font("細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Name = "ExpPiQtStmNew"
        Me.Text = "ExpPiQtStmNew"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
