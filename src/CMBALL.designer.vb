Partial Class CMBALL
    Inherits System.Windows.Forms.Form

    'Windows 窗體設計工具需要此程序。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.CmdUnDirectExpStm = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperA0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB00 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperA1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOPerA2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperA3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperA4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOPerB42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB44 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB45 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperA5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperA6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB60 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB61 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB62 = New System.Windows.Forms.ToolStripMenuItem()
        Me.產品成交記錄維修ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB64 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdOperB65 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaStm = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaStmA0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaStmA1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaStmA2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaStmA3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaStmA4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaStmA5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPu = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdMaPuA11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStm = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPrStmA12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdStk = New System.Windows.Forms.ToolStripMenuItem()
        Me.成品庫存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.成品庫存查詢ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.成品庫存入庫ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.成品庫存數量修正ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.物料庫存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.物料庫存查詢ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MRP訂耽物料入庫ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.非MRP物料入庫ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.庫存表直接核銷廢料改數量ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.庫存表實際庫存數量修正ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPkg = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPkgA0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPkgA1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdPay = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdStat = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdSysSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.SYSSET0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SYSSET1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SYSSET2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SYSSET3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CmdExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.BtnLeave = New System.Windows.Forms.Button()
        Me.BtnBack = New System.Windows.Forms.Button()
        Me.BtnGoHome = New System.Windows.Forms.Button()
        Me.BtnVm = New System.Windows.Forms.Button()
        Me.BtnLocal = New System.Windows.Forms.Button()
        Me.CmdTutor0 = New System.Windows.Forms.Button()
        Me.CmdDoBig = New System.Windows.Forms.Button()
        Me.CmdBig = New System.Windows.Forms.Button()
        Me.CmdCardBuy = New System.Windows.Forms.Button()
        Me.CmdTfrBuy = New System.Windows.Forms.Button()
        Me.CmdChgVer = New System.Windows.Forms.Button()
        Me.CmdExtend = New System.Windows.Forms.Button()
        Me.CmdChoDpt = New System.Windows.Forms.Button()
        Me.Text10 = New System.Windows.Forms.TextBox()
        Me.FramDpt = New System.Windows.Forms.GroupBox()
        Me.Option110 = New System.Windows.Forms.RadioButton()
        Me.Option19 = New System.Windows.Forms.RadioButton()
        Me.OPtion18 = New System.Windows.Forms.RadioButton()
        Me.Option17 = New System.Windows.Forms.RadioButton()
        Me.Option16 = New System.Windows.Forms.RadioButton()
        Me.Option15 = New System.Windows.Forms.RadioButton()
        Me.Option14 = New System.Windows.Forms.RadioButton()
        Me.Option13 = New System.Windows.Forms.RadioButton()
        Me.Option12 = New System.Windows.Forms.RadioButton()
        Me.Option11 = New System.Windows.Forms.RadioButton()
        Me.Option10 = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CmdNoteBook = New System.Windows.Forms.Button()
        Me.CmdNet = New System.Windows.Forms.Button()
        Me.CmdSin = New System.Windows.Forms.Button()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Text12 = New System.Windows.Forms.TextBox()
        Me.Text13 = New System.Windows.Forms.TextBox()
        Me.Text14 = New System.Windows.Forms.TextBox()
        Me.Text15 = New System.Windows.Forms.TextBox()
        Me.Text11 = New System.Windows.Forms.TextBox()
        Me.Text16 = New System.Windows.Forms.TextBox()
        Me.LblExp0 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.TextFlash = New System.Windows.Forms.TextBox()
        Me.MenuStrip1.SuspendLayout()
        Me.FramDpt.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdUnDirectExpStm, Me.CmdMaStm, Me.CmdMaPu, Me.CmdPrStm, Me.CmdStk, Me.CmdPkg, Me.CmdPay, Me.CmdStat, Me.CmdSysSet, Me.CmdExit})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(734, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'CmdUnDirectExpStm
        '
        Me.CmdUnDirectExpStm.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdOperA0, Me.CmdOperA1, Me.CmdOPerA2, Me.CmdOperA3, Me.CmdOperA4, Me.CmdOperA5, Me.CmdOperA6})
        Me.CmdUnDirectExpStm.Name = "CmdUnDirectExpStm"
        Me.CmdUnDirectExpStm.Size = New System.Drawing.Size(67, 20)
        Me.CmdUnDirectExpStm.Text = "間接外銷"
        '
        'CmdOperA0
        '
        Me.CmdOperA0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdOperB00, Me.CmdOperB01, Me.CmdOperB02, Me.CmdOperB03, Me.CmdOperB04, Me.CmdOperB05})
        Me.CmdOperA0.Name = "CmdOperA0"
        Me.CmdOperA0.Size = New System.Drawing.Size(130, 22)
        Me.CmdOperA0.Text = "報價系統 *"
        '
        'CmdOperB00
        '
        Me.CmdOperB00.Name = "CmdOperB00"
        Me.CmdOperB00.Size = New System.Drawing.Size(182, 22)
        Me.CmdOperB00.Text = "製作一份新的報價單"
        '
        'CmdOperB01
        '
        Me.CmdOperB01.Name = "CmdOperB01"
        Me.CmdOperB01.Size = New System.Drawing.Size(182, 22)
        Me.CmdOperB01.Text = "報價單資料修刪插印"
        '
        'CmdOperB02
        '
        Me.CmdOperB02.Name = "CmdOperB02"
        Me.CmdOperB02.Size = New System.Drawing.Size(182, 22)
        Me.CmdOperB02.Text = "報價單記錄查詢"
        '
        'CmdOperB03
        '
        Me.CmdOperB03.Name = "CmdOperB03"
        Me.CmdOperB03.Size = New System.Drawing.Size(182, 22)
        Me.CmdOperB03.Text = "報價記錄檔維修"
        '
        'CmdOperB04
        '
        Me.CmdOperB04.Name = "CmdOperB04"
        Me.CmdOperB04.Size = New System.Drawing.Size(182, 22)
        Me.CmdOperB04.Text = "報價單資料印表"
        '
        'CmdOperB05
        '
        Me.CmdOperB05.Name = "CmdOperB05"
        Me.CmdOperB05.Size = New System.Drawing.Size(182, 22)
        Me.CmdOperB05.Text = "報價單轉EXCEL檔"
        '
        'CmdOperA1
        '
        Me.CmdOperA1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdOperB10, Me.CmdOperB11, Me.CmdOperB12, Me.CmdOperB13, Me.CmdOperB14, Me.CmdOperB15, Me.CmdOperB16, Me.CmdOperB17})
        Me.CmdOperA1.Name = "CmdOperA1"
        Me.CmdOperA1.Size = New System.Drawing.Size(130, 22)
        Me.CmdOperA1.Text = "訂單系統 *"
        '
        'CmdOperB10
        '
        Me.CmdOperB10.Name = "CmdOperB10"
        Me.CmdOperB10.Size = New System.Drawing.Size(223, 22)
        Me.CmdOperB10.Text = "製作一份新的訂單"
        '
        'CmdOperB11
        '
        Me.CmdOperB11.Name = "CmdOperB11"
        Me.CmdOperB11.Size = New System.Drawing.Size(223, 22)
        Me.CmdOperB11.Text = "訂單資料修刪插印"
        '
        'CmdOperB12
        '
        Me.CmdOperB12.Name = "CmdOperB12"
        Me.CmdOperB12.Size = New System.Drawing.Size(223, 22)
        Me.CmdOperB12.Text = "訂單記錄查詢"
        '
        'CmdOperB13
        '
        Me.CmdOperB13.Name = "CmdOperB13"
        Me.CmdOperB13.Size = New System.Drawing.Size(223, 22)
        Me.CmdOperB13.Text = "訂單出貨狀況查詢"
        '
        'CmdOperB14
        '
        Me.CmdOperB14.Name = "CmdOperB14"
        Me.CmdOperB14.Size = New System.Drawing.Size(223, 22)
        Me.CmdOperB14.Text = "直接外銷訂單轉入本廠單"
        '
        'CmdOperB15
        '
        Me.CmdOperB15.Name = "CmdOperB15"
        Me.CmdOperB15.Size = New System.Drawing.Size(223, 22)
        Me.CmdOperB15.Text = "訂單ITEM灌入成交報價記錄"
        '
        'CmdOperB16
        '
        Me.CmdOperB16.Name = "CmdOperB16"
        Me.CmdOperB16.Size = New System.Drawing.Size(223, 22)
        Me.CmdOperB16.Text = "訂單檔維修"
        '
        'CmdOperB17
        '
        Me.CmdOperB17.Name = "CmdOperB17"
        Me.CmdOperB17.Size = New System.Drawing.Size(223, 22)
        Me.CmdOperB17.Text = "訂單記錄檔維修"
        '
        'CmdOPerA2
        '
        Me.CmdOPerA2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdOperB20, Me.CmdOperB21, Me.CmdOperB22, Me.CmdOperB23, Me.CmdOperB24, Me.CmdOperB25, Me.CmdOperB26, Me.CmdOperB27, Me.CmdOperB28})
        Me.CmdOPerA2.Name = "CmdOPerA2"
        Me.CmdOPerA2.Size = New System.Drawing.Size(130, 22)
        Me.CmdOPerA2.Text = "客戶系統 *"
        '
        'CmdOperB20
        '
        Me.CmdOperB20.Name = "CmdOperB20"
        Me.CmdOperB20.Size = New System.Drawing.Size(170, 22)
        Me.CmdOperB20.Text = "客戶名錄資料添加"
        '
        'CmdOperB21
        '
        Me.CmdOperB21.Name = "CmdOperB21"
        Me.CmdOperB21.Size = New System.Drawing.Size(170, 22)
        Me.CmdOperB21.Text = "客戶名錄資料修改"
        '
        'CmdOperB22
        '
        Me.CmdOperB22.Name = "CmdOperB22"
        Me.CmdOperB22.Size = New System.Drawing.Size(170, 22)
        Me.CmdOperB22.Text = "客戶名錄資料刪項"
        '
        'CmdOperB23
        '
        Me.CmdOperB23.Name = "CmdOperB23"
        Me.CmdOperB23.Size = New System.Drawing.Size(170, 22)
        Me.CmdOperB23.Text = "客戶名錄資料印表"
        '
        'CmdOperB24
        '
        Me.CmdOperB24.Name = "CmdOperB24"
        Me.CmdOperB24.Size = New System.Drawing.Size(170, 22)
        Me.CmdOperB24.Text = "客戶報價資料查詢"
        '
        'CmdOperB25
        '
        Me.CmdOperB25.Name = "CmdOperB25"
        Me.CmdOperB25.Size = New System.Drawing.Size(170, 22)
        Me.CmdOperB25.Text = "客戶報價資料修改"
        '
        'CmdOperB26
        '
        Me.CmdOperB26.Name = "CmdOperB26"
        Me.CmdOperB26.Size = New System.Drawing.Size(170, 22)
        Me.CmdOperB26.Text = "客戶報價資料刪項"
        '
        'CmdOperB27
        '
        Me.CmdOperB27.Name = "CmdOperB27"
        Me.CmdOperB27.Size = New System.Drawing.Size(170, 22)
        Me.CmdOperB27.Text = "客戶報價資料印表"
        '
        'CmdOperB28
        '
        Me.CmdOperB28.Name = "CmdOperB28"
        Me.CmdOperB28.Size = New System.Drawing.Size(170, 22)
        Me.CmdOperB28.Text = "客戶報價成交記錄"
        '
        'CmdOperA3
        '
        Me.CmdOperA3.Name = "CmdOperA3"
        Me.CmdOperA3.Size = New System.Drawing.Size(130, 22)
        Me.CmdOperA3.Text = "國家系統"
        '
        'CmdOperA4
        '
        Me.CmdOperA4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdOperB40, Me.CmdOperB41, Me.CmdOPerB42, Me.CmdOperB43, Me.CmdOperB44, Me.CmdOperB45})
        Me.CmdOperA4.Name = "CmdOperA4"
        Me.CmdOperA4.Size = New System.Drawing.Size(130, 22)
        Me.CmdOperA4.Text = "本廠總檔 *"
        '
        'CmdOperB40
        '
        Me.CmdOperB40.Name = "CmdOperB40"
        Me.CmdOperB40.Size = New System.Drawing.Size(134, 22)
        Me.CmdOperB40.Text = "資料添加"
        '
        'CmdOperB41
        '
        Me.CmdOperB41.Name = "CmdOperB41"
        Me.CmdOperB41.Size = New System.Drawing.Size(134, 22)
        Me.CmdOperB41.Text = "資料查詢"
        '
        'CmdOPerB42
        '
        Me.CmdOPerB42.Name = "CmdOPerB42"
        Me.CmdOPerB42.Size = New System.Drawing.Size(134, 22)
        Me.CmdOPerB42.Text = "資料修改"
        '
        'CmdOperB43
        '
        Me.CmdOperB43.Name = "CmdOperB43"
        Me.CmdOperB43.Size = New System.Drawing.Size(134, 22)
        Me.CmdOperB43.Text = "資料刪項"
        '
        'CmdOperB44
        '
        Me.CmdOperB44.Name = "CmdOperB44"
        Me.CmdOperB44.Size = New System.Drawing.Size(134, 22)
        Me.CmdOperB44.Text = "資料印表"
        '
        'CmdOperB45
        '
        Me.CmdOperB45.Name = "CmdOperB45"
        Me.CmdOperB45.Size = New System.Drawing.Size(134, 22)
        Me.CmdOperB45.Text = "本廠檔維修"
        '
        'CmdOperA5
        '
        Me.CmdOperA5.Name = "CmdOperA5"
        Me.CmdOperA5.Size = New System.Drawing.Size(130, 22)
        Me.CmdOperA5.Text = "外購總檔"
        '
        'CmdOperA6
        '
        Me.CmdOperA6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdOperB60, Me.CmdOperB61, Me.CmdOperB62, Me.產品成交記錄維修ToolStripMenuItem, Me.CmdOperB64, Me.CmdOperB65})
        Me.CmdOperA6.Name = "CmdOperA6"
        Me.CmdOperA6.Size = New System.Drawing.Size(130, 22)
        Me.CmdOperA6.Text = "歷史記錄*"
        '
        'CmdOperB60
        '
        Me.CmdOperB60.Name = "CmdOperB60"
        Me.CmdOperB60.Size = New System.Drawing.Size(194, 22)
        Me.CmdOperB60.Text = "產品報價記錄總覽"
        '
        'CmdOperB61
        '
        Me.CmdOperB61.Name = "CmdOperB61"
        Me.CmdOperB61.Size = New System.Drawing.Size(194, 22)
        Me.CmdOperB61.Text = "產品成交記錄總覽"
        '
        'CmdOperB62
        '
        Me.CmdOperB62.Name = "CmdOperB62"
        Me.CmdOperB62.Size = New System.Drawing.Size(194, 22)
        Me.CmdOperB62.Text = "產品報價記錄維修"
        '
        '產品成交記錄維修ToolStripMenuItem
        '
        Me.產品成交記錄維修ToolStripMenuItem.Name = "產品成交記錄維修ToolStripMenuItem"
        Me.產品成交記錄維修ToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.產品成交記錄維修ToolStripMenuItem.Text = "產品成交記錄維修"
        '
        'CmdOperB64
        '
        Me.CmdOperB64.Name = "CmdOperB64"
        Me.CmdOperB64.Size = New System.Drawing.Size(194, 22)
        Me.CmdOperB64.Text = "訂單匯入報價成交記錄"
        '
        'CmdOperB65
        '
        Me.CmdOperB65.Name = "CmdOperB65"
        Me.CmdOperB65.Size = New System.Drawing.Size(194, 22)
        Me.CmdOperB65.Text = "客戶國家訂單搜尋"
        '
        'CmdMaStm
        '
        Me.CmdMaStm.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdMaStmA0, Me.CmdMaStmA1, Me.CmdMaStmA2, Me.CmdMaStmA3, Me.CmdMaStmA4, Me.CmdMaStmA5})
        Me.CmdMaStm.Name = "CmdMaStm"
        Me.CmdMaStm.Size = New System.Drawing.Size(67, 20)
        Me.CmdMaStm.Text = "物料管理"
        '
        'CmdMaStmA0
        '
        Me.CmdMaStmA0.Name = "CmdMaStmA0"
        Me.CmdMaStmA0.Size = New System.Drawing.Size(199, 22)
        Me.CmdMaStmA0.Text = "本廠成品檔"
        '
        'CmdMaStmA1
        '
        Me.CmdMaStmA1.Name = "CmdMaStmA1"
        Me.CmdMaStmA1.Size = New System.Drawing.Size(199, 22)
        Me.CmdMaStmA1.Text = "產品結構總檔[BOM]"
        '
        'CmdMaStmA2
        '
        Me.CmdMaStmA2.Name = "CmdMaStmA2"
        Me.CmdMaStmA2.Size = New System.Drawing.Size(199, 22)
        Me.CmdMaStmA2.Text = "製程結構檔[MBOM]"
        '
        'CmdMaStmA3
        '
        Me.CmdMaStmA3.Name = "CmdMaStmA3"
        Me.CmdMaStmA3.Size = New System.Drawing.Size(199, 22)
        Me.CmdMaStmA3.Text = "物料總擋"
        '
        'CmdMaStmA4
        '
        Me.CmdMaStmA4.Name = "CmdMaStmA4"
        Me.CmdMaStmA4.Size = New System.Drawing.Size(199, 22)
        Me.CmdMaStmA4.Text = "物料安全庫存設定"
        '
        'CmdMaStmA5
        '
        Me.CmdMaStmA5.Name = "CmdMaStmA5"
        Me.CmdMaStmA5.Size = New System.Drawing.Size(199, 22)
        Me.CmdMaStmA5.Text = "成品, 製程 BOM 樹狀表"
        '
        'CmdMaPu
        '
        Me.CmdMaPu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdMaPuA0, Me.CmdMaPuA1, Me.CmdMaPuA2, Me.CmdMaPuA3, Me.CmdMaPuA4, Me.CmdMaPuA5, Me.CmdMaPuA6, Me.CmdMaPuA7, Me.CmdMaPuA8, Me.CmdMaPuA9, Me.CmdMaPuA10, Me.CmdMaPuA11})
        Me.CmdMaPu.Name = "CmdMaPu"
        Me.CmdMaPu.Size = New System.Drawing.Size(67, 20)
        Me.CmdMaPu.Text = "物料採購"
        '
        'CmdMaPuA0
        '
        Me.CmdMaPuA0.Name = "CmdMaPuA0"
        Me.CmdMaPuA0.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA0.Text = "外購物料工廠名址資料"
        '
        'CmdMaPuA1
        '
        Me.CmdMaPuA1.Name = "CmdMaPuA1"
        Me.CmdMaPuA1.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA1.Text = "MRP外購物料訂單印表"
        '
        'CmdMaPuA2
        '
        Me.CmdMaPuA2.Name = "CmdMaPuA2"
        Me.CmdMaPuA2.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA2.Text = "MRP外購物料訂單轉 EXCEL"
        '
        'CmdMaPuA3
        '
        Me.CmdMaPuA3.Name = "CmdMaPuA3"
        Me.CmdMaPuA3.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA3.Text = "非MRP外購物料訂單製作[預置物料]"
        '
        'CmdMaPuA4
        '
        Me.CmdMaPuA4.Name = "CmdMaPuA4"
        Me.CmdMaPuA4.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA4.Text = "非MRP外購物料訂單修刪"
        '
        'CmdMaPuA5
        '
        Me.CmdMaPuA5.Name = "CmdMaPuA5"
        Me.CmdMaPuA5.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA5.Text = "非MRP外購物料訂單展開"
        '
        'CmdMaPuA6
        '
        Me.CmdMaPuA6.Name = "CmdMaPuA6"
        Me.CmdMaPuA6.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA6.Text = "非MRP外購物料訂單印表"
        '
        'CmdMaPuA7
        '
        Me.CmdMaPuA7.Name = "CmdMaPuA7"
        Me.CmdMaPuA7.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA7.Text = "非MRP外購物料訂單轉 EXCEL"
        '
        'CmdMaPuA8
        '
        Me.CmdMaPuA8.Name = "CmdMaPuA8"
        Me.CmdMaPuA8.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA8.Text = "非MRP外購物料訂單結案"
        '
        'CmdMaPuA9
        '
        Me.CmdMaPuA9.Name = "CmdMaPuA9"
        Me.CmdMaPuA9.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA9.Text = "非MRP結案未入庫訂單變成未結案"
        '
        'CmdMaPuA10
        '
        Me.CmdMaPuA10.Name = "CmdMaPuA10"
        Me.CmdMaPuA10.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA10.Text = "非MRP已結案訂單改單價多交貨"
        '
        'CmdMaPuA11
        '
        Me.CmdMaPuA11.Name = "CmdMaPuA11"
        Me.CmdMaPuA11.Size = New System.Drawing.Size(265, 22)
        Me.CmdMaPuA11.Text = "MRP已結案訂單改單價多交貨"
        '
        'CmdPrStm
        '
        Me.CmdPrStm.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdPrStmA0, Me.CmdPrStmA1, Me.CmdPrStmA2, Me.CmdPrStmA3, Me.CmdPrStmA4, Me.CmdPrStmA5, Me.CmdPrStmA6, Me.CmdPrStmA7, Me.CmdPrStmA8, Me.CmdPrStmA9, Me.CmdPrStmA10, Me.CmdPrStmA11, Me.CmdPrStmA12})
        Me.CmdPrStm.Name = "CmdPrStm"
        Me.CmdPrStm.Size = New System.Drawing.Size(67, 20)
        Me.CmdPrStm.Text = "生產管理"
        '
        'CmdPrStmA0
        '
        Me.CmdPrStmA0.Name = "CmdPrStmA0"
        Me.CmdPrStmA0.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA0.Text = "訂單合併生產物料登記"
        '
        'CmdPrStmA1
        '
        Me.CmdPrStmA1.Name = "CmdPrStmA1"
        Me.CmdPrStmA1.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA1.Text = "MRP合併訂單物料計算[模擬]"
        '
        'CmdPrStmA2
        '
        Me.CmdPrStmA2.Name = "CmdPrStmA2"
        Me.CmdPrStmA2.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA2.Text = "MRP合併訂單物料計算[執行]"
        '
        'CmdPrStmA3
        '
        Me.CmdPrStmA3.Name = "CmdPrStmA3"
        Me.CmdPrStmA3.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA3.Text = "MRP合併單查詢修改印表"
        '
        'CmdPrStmA4
        '
        Me.CmdPrStmA4.Name = "CmdPrStmA4"
        Me.CmdPrStmA4.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA4.Text = "MRP合併訂單物料計算[結案]"
        '
        'CmdPrStmA5
        '
        Me.CmdPrStmA5.Name = "CmdPrStmA5"
        Me.CmdPrStmA5.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA5.Text = "已結案但從未生產MRP[重做]"
        '
        'CmdPrStmA6
        '
        Me.CmdPrStmA6.Name = "CmdPrStmA6"
        Me.CmdPrStmA6.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA6.Text = "MRP確定多訂的物料銷除"
        '
        'CmdPrStmA7
        '
        Me.CmdPrStmA7.Name = "CmdPrStmA7"
        Me.CmdPrStmA7.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA7.Text = "可上線生產成品計算[模擬]"
        '
        'CmdPrStmA8
        '
        Me.CmdPrStmA8.Name = "CmdPrStmA8"
        Me.CmdPrStmA8.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA8.Text = "可上線生產成品查詢 "
        '
        'CmdPrStmA9
        '
        Me.CmdPrStmA9.Name = "CmdPrStmA9"
        Me.CmdPrStmA9.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA9.Text = "可上線生產成品領料生產[結案]"
        '
        'CmdPrStmA10
        '
        Me.CmdPrStmA10.Name = "CmdPrStmA10"
        Me.CmdPrStmA10.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA10.Text = "領料生產及組裝明細"
        '
        'CmdPrStmA11
        '
        Me.CmdPrStmA11.Name = "CmdPrStmA11"
        Me.CmdPrStmA11.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA11.Text = "已結案之客戶訂單修改"
        '
        'CmdPrStmA12
        '
        Me.CmdPrStmA12.Name = "CmdPrStmA12"
        Me.CmdPrStmA12.Size = New System.Drawing.Size(238, 22)
        Me.CmdPrStmA12.Text = "客戶訂單修改後物料異動查印"
        '
        'CmdStk
        '
        Me.CmdStk.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.成品庫存ToolStripMenuItem, Me.物料庫存ToolStripMenuItem})
        Me.CmdStk.Name = "CmdStk"
        Me.CmdStk.Size = New System.Drawing.Size(67, 20)
        Me.CmdStk.Text = "庫存管理"
        '
        '成品庫存ToolStripMenuItem
        '
        Me.成品庫存ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.成品庫存查詢ToolStripMenuItem, Me.成品庫存入庫ToolStripMenuItem, Me.成品庫存數量修正ToolStripMenuItem})
        Me.成品庫存ToolStripMenuItem.Name = "成品庫存ToolStripMenuItem"
        Me.成品庫存ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.成品庫存ToolStripMenuItem.Text = "成品庫存"
        '
        '成品庫存查詢ToolStripMenuItem
        '
        Me.成品庫存查詢ToolStripMenuItem.Name = "成品庫存查詢ToolStripMenuItem"
        Me.成品庫存查詢ToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.成品庫存查詢ToolStripMenuItem.Text = "成品庫存查詢"
        '
        '成品庫存入庫ToolStripMenuItem
        '
        Me.成品庫存入庫ToolStripMenuItem.Name = "成品庫存入庫ToolStripMenuItem"
        Me.成品庫存入庫ToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.成品庫存入庫ToolStripMenuItem.Text = "成品庫存入庫"
        '
        '成品庫存數量修正ToolStripMenuItem
        '
        Me.成品庫存數量修正ToolStripMenuItem.Name = "成品庫存數量修正ToolStripMenuItem"
        Me.成品庫存數量修正ToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.成品庫存數量修正ToolStripMenuItem.Text = "成品庫存數量修正"
        '
        '物料庫存ToolStripMenuItem
        '
        Me.物料庫存ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.物料庫存查詢ToolStripMenuItem, Me.MRP訂耽物料入庫ToolStripMenuItem, Me.非MRP物料入庫ToolStripMenuItem, Me.庫存表直接核銷廢料改數量ToolStripMenuItem, Me.庫存表實際庫存數量修正ToolStripMenuItem})
        Me.物料庫存ToolStripMenuItem.Name = "物料庫存ToolStripMenuItem"
        Me.物料庫存ToolStripMenuItem.Size = New System.Drawing.Size(122, 22)
        Me.物料庫存ToolStripMenuItem.Text = "物料庫存"
        '
        '物料庫存查詢ToolStripMenuItem
        '
        Me.物料庫存查詢ToolStripMenuItem.Name = "物料庫存查詢ToolStripMenuItem"
        Me.物料庫存查詢ToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.物料庫存查詢ToolStripMenuItem.Text = "物料庫存查詢"
        '
        'MRP訂耽物料入庫ToolStripMenuItem
        '
        Me.MRP訂耽物料入庫ToolStripMenuItem.Name = "MRP訂耽物料入庫ToolStripMenuItem"
        Me.MRP訂耽物料入庫ToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.MRP訂耽物料入庫ToolStripMenuItem.Text = "MRP 訂耽物料入庫"
        '
        '非MRP物料入庫ToolStripMenuItem
        '
        Me.非MRP物料入庫ToolStripMenuItem.Name = "非MRP物料入庫ToolStripMenuItem"
        Me.非MRP物料入庫ToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.非MRP物料入庫ToolStripMenuItem.Text = "非MRP物料入庫"
        '
        '庫存表直接核銷廢料改數量ToolStripMenuItem
        '
        Me.庫存表直接核銷廢料改數量ToolStripMenuItem.Name = "庫存表直接核銷廢料改數量ToolStripMenuItem"
        Me.庫存表直接核銷廢料改數量ToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.庫存表直接核銷廢料改數量ToolStripMenuItem.Text = "庫存表直接核銷廢料改數量"
        '
        '庫存表實際庫存數量修正ToolStripMenuItem
        '
        Me.庫存表實際庫存數量修正ToolStripMenuItem.Name = "庫存表實際庫存數量修正ToolStripMenuItem"
        Me.庫存表實際庫存數量修正ToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.庫存表實際庫存數量修正ToolStripMenuItem.Text = "庫存表實際庫存數量修正"
        '
        'CmdPkg
        '
        Me.CmdPkg.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CmdPkgA0, Me.CmdPkgA1})
        Me.CmdPkg.Name = "CmdPkg"
        Me.CmdPkg.Size = New System.Drawing.Size(67, 20)
        Me.CmdPkg.Text = "裝箱出貨"
        '
        'CmdPkgA0
        '
        Me.CmdPkgA0.Name = "CmdPkgA0"
        Me.CmdPkgA0.Size = New System.Drawing.Size(187, 22)
        Me.CmdPkgA0.Text = "製作一份新裝箱單*"
        '
        'CmdPkgA1
        '
        Me.CmdPkgA1.Name = "CmdPkgA1"
        Me.CmdPkgA1.Size = New System.Drawing.Size(187, 22)
        Me.CmdPkgA1.Text = "裝箱單資料添修刪插*"
        '
        'CmdPay
        '
        Me.CmdPay.Name = "CmdPay"
        Me.CmdPay.Size = New System.Drawing.Size(67, 20)
        Me.CmdPay.Text = "收付管理"
        '
        'CmdStat
        '
        Me.CmdStat.Name = "CmdStat"
        Me.CmdStat.Size = New System.Drawing.Size(67, 20)
        Me.CmdStat.Text = "統計系統"
        '
        'CmdSysSet
        '
        Me.CmdSysSet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SYSSET0, Me.SYSSET1, Me.SYSSET2, Me.SYSSET3})
        Me.CmdSysSet.Name = "CmdSysSet"
        Me.CmdSysSet.Size = New System.Drawing.Size(67, 20)
        Me.CmdSysSet.Text = "系統設定"
        '
        'SYSSET0
        '
        Me.SYSSET0.Name = "SYSSET0"
        Me.SYSSET0.Size = New System.Drawing.Size(194, 22)
        Me.SYSSET0.Text = "使用者設定"
        '
        'SYSSET1
        '
        Me.SYSSET1.Name = "SYSSET1"
        Me.SYSSET1.Size = New System.Drawing.Size(194, 22)
        Me.SYSSET1.Text = "多幣別設定"
        '
        'SYSSET2
        '
        Me.SYSSET2.Name = "SYSSET2"
        Me.SYSSET2.Size = New System.Drawing.Size(194, 22)
        Me.SYSSET2.Text = "區域網路路徑設定"
        '
        'SYSSET3
        '
        Me.SYSSET3.Name = "SYSSET3"
        Me.SYSSET3.Size = New System.Drawing.Size(194, 22)
        Me.SYSSET3.Text = "區域網路圖片路徑設定"
        '
        'CmdExit
        '
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(43, 20)
        Me.CmdExit.Text = "結束"
        '
        'BtnLeave
        '
        Me.BtnLeave.Location = New System.Drawing.Point(52, 461)
        Me.BtnLeave.Name = "BtnLeave"
        Me.BtnLeave.Size = New System.Drawing.Size(84, 28)
        Me.BtnLeave.TabIndex = 298
        Me.BtnLeave.Text = "BtnLeave"
        Me.BtnLeave.UseVisualStyleBackColor = True
        Me.BtnLeave.Visible = False
        '
        'BtnBack
        '
        Me.BtnBack.Location = New System.Drawing.Point(157, 461)
        Me.BtnBack.Name = "BtnBack"
        Me.BtnBack.Size = New System.Drawing.Size(86, 24)
        Me.BtnBack.TabIndex = 297
        Me.BtnBack.Text = "BtnBack"
        Me.BtnBack.UseVisualStyleBackColor = True
        Me.BtnBack.Visible = False
        '
        'BtnGoHome
        '
        Me.BtnGoHome.Location = New System.Drawing.Point(489, 409)
        Me.BtnGoHome.Name = "BtnGoHome"
        Me.BtnGoHome.Size = New System.Drawing.Size(89, 30)
        Me.BtnGoHome.TabIndex = 296
        Me.BtnGoHome.Text = "BtnGoHome"
        Me.BtnGoHome.UseVisualStyleBackColor = True
        Me.BtnGoHome.Visible = False
        '
        'BtnVm
        '
        Me.BtnVm.Location = New System.Drawing.Point(469, 345)
        Me.BtnVm.Name = "BtnVm"
        Me.BtnVm.Size = New System.Drawing.Size(87, 25)
        Me.BtnVm.TabIndex = 295
        Me.BtnVm.Text = "BtnVm"
        Me.BtnVm.UseVisualStyleBackColor = True
        Me.BtnVm.Visible = False
        '
        'BtnLocal
        '
        Me.BtnLocal.Location = New System.Drawing.Point(466, 300)
        Me.BtnLocal.Name = "BtnLocal"
        Me.BtnLocal.Size = New System.Drawing.Size(90, 28)
        Me.BtnLocal.TabIndex = 294
        Me.BtnLocal.Text = "BtnLocal"
        Me.BtnLocal.UseVisualStyleBackColor = True
        Me.BtnLocal.Visible = False
        '
        'CmdTutor0
        '
        Me.CmdTutor0.Location = New System.Drawing.Point(60, 312)
        Me.CmdTutor0.Name = "CmdTutor0"
        Me.CmdTutor0.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor0.TabIndex = 293
        Me.CmdTutor0.TabStop = False
        Me.CmdTutor0.Text = "CmdTutor0"
        Me.CmdTutor0.UseVisualStyleBackColor = True
        Me.CmdTutor0.Visible = False
        '
        'CmdDoBig
        '
        Me.CmdDoBig.Location = New System.Drawing.Point(67, 356)
        Me.CmdDoBig.Name = "CmdDoBig"
        Me.CmdDoBig.Size = New System.Drawing.Size(69, 27)
        Me.CmdDoBig.TabIndex = 292
        Me.CmdDoBig.Text = "CmdDoBig"
        Me.CmdDoBig.UseVisualStyleBackColor = True
        Me.CmdDoBig.Visible = False
        '
        'CmdBig
        '
        Me.CmdBig.Location = New System.Drawing.Point(161, 384)
        Me.CmdBig.Name = "CmdBig"
        Me.CmdBig.Size = New System.Drawing.Size(66, 36)
        Me.CmdBig.TabIndex = 291
        Me.CmdBig.Text = "CmdBig"
        Me.CmdBig.UseVisualStyleBackColor = True
        Me.CmdBig.Visible = False
        '
        'CmdCardBuy
        '
        Me.CmdCardBuy.Location = New System.Drawing.Point(167, 312)
        Me.CmdCardBuy.Name = "CmdCardBuy"
        Me.CmdCardBuy.Size = New System.Drawing.Size(87, 30)
        Me.CmdCardBuy.TabIndex = 290
        Me.CmdCardBuy.Text = "CmdCardBuy"
        Me.CmdCardBuy.UseVisualStyleBackColor = True
        '
        'CmdTfrBuy
        '
        Me.CmdTfrBuy.Location = New System.Drawing.Point(168, 284)
        Me.CmdTfrBuy.Name = "CmdTfrBuy"
        Me.CmdTfrBuy.Size = New System.Drawing.Size(74, 32)
        Me.CmdTfrBuy.TabIndex = 289
        Me.CmdTfrBuy.Text = "CmdTfrBuy"
        Me.CmdTfrBuy.UseVisualStyleBackColor = True
        '
        'CmdChgVer
        '
        Me.CmdChgVer.Location = New System.Drawing.Point(155, 355)
        Me.CmdChgVer.Name = "CmdChgVer"
        Me.CmdChgVer.Size = New System.Drawing.Size(87, 31)
        Me.CmdChgVer.TabIndex = 288
        Me.CmdChgVer.Text = "CmdChgVer"
        Me.CmdChgVer.UseVisualStyleBackColor = True
        Me.CmdChgVer.Visible = False
        '
        'CmdExtend
        '
        Me.CmdExtend.Location = New System.Drawing.Point(489, 83)
        Me.CmdExtend.Name = "CmdExtend"
        Me.CmdExtend.Size = New System.Drawing.Size(86, 32)
        Me.CmdExtend.TabIndex = 287
        Me.CmdExtend.Text = "CmdExtend"
        Me.CmdExtend.UseVisualStyleBackColor = True
        Me.CmdExtend.Visible = False
        '
        'CmdChoDpt
        '
        Me.CmdChoDpt.Location = New System.Drawing.Point(412, 225)
        Me.CmdChoDpt.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoDpt.Name = "CmdChoDpt"
        Me.CmdChoDpt.Size = New System.Drawing.Size(88, 28)
        Me.CmdChoDpt.TabIndex = 286
        Me.CmdChoDpt.Text = "CmdChoDpt"
        Me.CmdChoDpt.UseVisualStyleBackColor = True
        Me.CmdChoDpt.Visible = False
        '
        'Text10
        '
        Me.Text10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text10.Location = New System.Drawing.Point(413, 183)
        Me.Text10.Margin = New System.Windows.Forms.Padding(0)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(71, 22)
        Me.Text10.TabIndex = 285
        Me.Text10.TabStop = False
        Me.Text10.Text = "Text10"
        Me.Text10.Visible = False
        '
        'FramDpt
        '
        Me.FramDpt.Controls.Add(Me.Option110)
        Me.FramDpt.Controls.Add(Me.Option19)
        Me.FramDpt.Controls.Add(Me.OPtion18)
        Me.FramDpt.Controls.Add(Me.Option17)
        Me.FramDpt.Controls.Add(Me.Option16)
        Me.FramDpt.Controls.Add(Me.Option15)
        Me.FramDpt.Controls.Add(Me.Option14)
        Me.FramDpt.Controls.Add(Me.Option13)
        Me.FramDpt.Controls.Add(Me.Option12)
        Me.FramDpt.Controls.Add(Me.Option11)
        Me.FramDpt.Controls.Add(Me.Option10)
        Me.FramDpt.Location = New System.Drawing.Point(157, 168)
        Me.FramDpt.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDpt.Name = "FramDpt"
        Me.FramDpt.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDpt.Size = New System.Drawing.Size(100, 77)
        Me.FramDpt.TabIndex = 284
        Me.FramDpt.TabStop = False
        Me.FramDpt.Text = "FramDpt"
        Me.FramDpt.Visible = False
        '
        'Option110
        '
        Me.Option110.AutoSize = True
        Me.Option110.Location = New System.Drawing.Point(3, 30)
        Me.Option110.Margin = New System.Windows.Forms.Padding(0)
        Me.Option110.Name = "Option110"
        Me.Option110.Size = New System.Drawing.Size(89, 16)
        Me.Option110.TabIndex = 10
        Me.Option110.TabStop = True
        Me.Option110.Text = "RadioButton1"
        Me.Option110.UseVisualStyleBackColor = True
        Me.Option110.Visible = False
        '
        'Option19
        '
        Me.Option19.AutoSize = True
        Me.Option19.Location = New System.Drawing.Point(0, 38)
        Me.Option19.Margin = New System.Windows.Forms.Padding(0)
        Me.Option19.Name = "Option19"
        Me.Option19.Size = New System.Drawing.Size(89, 16)
        Me.Option19.TabIndex = 9
        Me.Option19.TabStop = True
        Me.Option19.Text = "RadioButton1"
        Me.Option19.UseVisualStyleBackColor = True
        Me.Option19.Visible = False
        '
        'OPtion18
        '
        Me.OPtion18.AutoSize = True
        Me.OPtion18.Location = New System.Drawing.Point(3, 42)
        Me.OPtion18.Margin = New System.Windows.Forms.Padding(0)
        Me.OPtion18.Name = "OPtion18"
        Me.OPtion18.Size = New System.Drawing.Size(89, 16)
        Me.OPtion18.TabIndex = 8
        Me.OPtion18.TabStop = True
        Me.OPtion18.Text = "RadioButton1"
        Me.OPtion18.UseVisualStyleBackColor = True
        Me.OPtion18.Visible = False
        '
        'Option17
        '
        Me.Option17.AutoSize = True
        Me.Option17.Location = New System.Drawing.Point(3, 42)
        Me.Option17.Margin = New System.Windows.Forms.Padding(0)
        Me.Option17.Name = "Option17"
        Me.Option17.Size = New System.Drawing.Size(89, 16)
        Me.Option17.TabIndex = 7
        Me.Option17.TabStop = True
        Me.Option17.Text = "RadioButton1"
        Me.Option17.UseVisualStyleBackColor = True
        Me.Option17.Visible = False
        '
        'Option16
        '
        Me.Option16.AutoSize = True
        Me.Option16.Location = New System.Drawing.Point(35, 62)
        Me.Option16.Margin = New System.Windows.Forms.Padding(0)
        Me.Option16.Name = "Option16"
        Me.Option16.Size = New System.Drawing.Size(89, 16)
        Me.Option16.TabIndex = 6
        Me.Option16.TabStop = True
        Me.Option16.Text = "RadioButton1"
        Me.Option16.UseVisualStyleBackColor = True
        Me.Option16.Visible = False
        '
        'Option15
        '
        Me.Option15.AutoSize = True
        Me.Option15.Location = New System.Drawing.Point(27, 54)
        Me.Option15.Margin = New System.Windows.Forms.Padding(0)
        Me.Option15.Name = "Option15"
        Me.Option15.Size = New System.Drawing.Size(89, 16)
        Me.Option15.TabIndex = 5
        Me.Option15.TabStop = True
        Me.Option15.Text = "RadioButton1"
        Me.Option15.UseVisualStyleBackColor = True
        Me.Option15.Visible = False
        '
        'Option14
        '
        Me.Option14.AutoSize = True
        Me.Option14.Location = New System.Drawing.Point(19, 46)
        Me.Option14.Margin = New System.Windows.Forms.Padding(0)
        Me.Option14.Name = "Option14"
        Me.Option14.Size = New System.Drawing.Size(89, 16)
        Me.Option14.TabIndex = 4
        Me.Option14.TabStop = True
        Me.Option14.Text = "RadioButton1"
        Me.Option14.UseVisualStyleBackColor = True
        Me.Option14.Visible = False
        '
        'Option13
        '
        Me.Option13.AutoSize = True
        Me.Option13.Location = New System.Drawing.Point(11, 38)
        Me.Option13.Margin = New System.Windows.Forms.Padding(0)
        Me.Option13.Name = "Option13"
        Me.Option13.Size = New System.Drawing.Size(89, 16)
        Me.Option13.TabIndex = 3
        Me.Option13.TabStop = True
        Me.Option13.Text = "RadioButton1"
        Me.Option13.UseVisualStyleBackColor = True
        Me.Option13.Visible = False
        '
        'Option12
        '
        Me.Option12.AutoSize = True
        Me.Option12.Location = New System.Drawing.Point(3, 30)
        Me.Option12.Margin = New System.Windows.Forms.Padding(0)
        Me.Option12.Name = "Option12"
        Me.Option12.Size = New System.Drawing.Size(89, 16)
        Me.Option12.TabIndex = 2
        Me.Option12.TabStop = True
        Me.Option12.Text = "RadioButton1"
        Me.Option12.UseVisualStyleBackColor = True
        Me.Option12.Visible = False
        '
        'Option11
        '
        Me.Option11.AutoSize = True
        Me.Option11.Location = New System.Drawing.Point(4, 44)
        Me.Option11.Margin = New System.Windows.Forms.Padding(0)
        Me.Option11.Name = "Option11"
        Me.Option11.Size = New System.Drawing.Size(89, 16)
        Me.Option11.TabIndex = 1
        Me.Option11.TabStop = True
        Me.Option11.Text = "RadioButton1"
        Me.Option11.UseVisualStyleBackColor = True
        Me.Option11.Visible = False
        '
        'Option10
        '
        Me.Option10.AutoSize = True
        Me.Option10.Location = New System.Drawing.Point(32, 12)
        Me.Option10.Margin = New System.Windows.Forms.Padding(0)
        Me.Option10.Name = "Option10"
        Me.Option10.Size = New System.Drawing.Size(67, 16)
        Me.Option10.TabIndex = 0
        Me.Option10.TabStop = True
        Me.Option10.Text = "Option10"
        Me.Option10.UseVisualStyleBackColor = True
        Me.Option10.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(418, 149)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 12)
        Me.Label10.TabIndex = 283
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'CmdNoteBook
        '
        Me.CmdNoteBook.Location = New System.Drawing.Point(479, 44)
        Me.CmdNoteBook.Name = "CmdNoteBook"
        Me.CmdNoteBook.Size = New System.Drawing.Size(113, 33)
        Me.CmdNoteBook.TabIndex = 282
        Me.CmdNoteBook.Text = "CmdNoteBook"
        Me.CmdNoteBook.UseVisualStyleBackColor = True
        Me.CmdNoteBook.Visible = False
        '
        'CmdNet
        '
        Me.CmdNet.Location = New System.Drawing.Point(392, 43)
        Me.CmdNet.Name = "CmdNet"
        Me.CmdNet.Size = New System.Drawing.Size(77, 34)
        Me.CmdNet.TabIndex = 281
        Me.CmdNet.Text = "CmdNet"
        Me.CmdNet.UseVisualStyleBackColor = True
        Me.CmdNet.Visible = False
        '
        'CmdSin
        '
        Me.CmdSin.Location = New System.Drawing.Point(396, 83)
        Me.CmdSin.Name = "CmdSin"
        Me.CmdSin.Size = New System.Drawing.Size(73, 31)
        Me.CmdSin.TabIndex = 280
        Me.CmdSin.TabStop = False
        Me.CmdSin.Text = "CmdSin"
        Me.CmdSin.UseVisualStyleBackColor = True
        Me.CmdSin.Visible = False
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(349, 324)
        Me.Label110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(37, 12)
        Me.Label110.TabIndex = 299
        Me.Label110.Text = "Label1"
        Me.Label110.Visible = False
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(357, 332)
        Me.Label111.Margin = New System.Windows.Forms.Padding(0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(37, 12)
        Me.Label111.TabIndex = 300
        Me.Label111.Text = "Label2"
        Me.Label111.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(365, 340)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 12)
        Me.Label3.TabIndex = 301
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(373, 348)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 12)
        Me.Label4.TabIndex = 302
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(381, 356)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 12)
        Me.Label5.TabIndex = 303
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(389, 364)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 12)
        Me.Label6.TabIndex = 304
        Me.Label6.Text = "Label6"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(397, 372)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 12)
        Me.Label7.TabIndex = 305
        Me.Label7.Text = "Label7"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(405, 380)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(37, 12)
        Me.Label8.TabIndex = 306
        Me.Label8.Text = "Label8"
        Me.Label8.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(413, 388)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 12)
        Me.Label9.TabIndex = 307
        Me.Label9.Text = "Label9"
        Me.Label9.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(346, 324)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(43, 12)
        Me.Label11.TabIndex = 308
        Me.Label11.Text = "Label11"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(354, 332)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 12)
        Me.Label12.TabIndex = 309
        Me.Label12.Text = "Label12"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(362, 340)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 12)
        Me.Label13.TabIndex = 310
        Me.Label13.Text = "Label13"
        Me.Label13.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(370, 348)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(43, 12)
        Me.Label14.TabIndex = 311
        Me.Label14.Text = "Label14"
        Me.Label14.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(378, 356)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(43, 12)
        Me.Label15.TabIndex = 312
        Me.Label15.Text = "Label15"
        Me.Label15.Visible = False
        '
        'Text12
        '
        Me.Text12.Location = New System.Drawing.Point(332, 319)
        Me.Text12.Margin = New System.Windows.Forms.Padding(0)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(71, 22)
        Me.Text12.TabIndex = 313
        Me.Text12.TabStop = False
        Me.Text12.Text = "TextBox1"
        Me.Text12.Visible = False
        '
        'Text13
        '
        Me.Text13.Location = New System.Drawing.Point(340, 327)
        Me.Text13.Margin = New System.Windows.Forms.Padding(0)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(71, 22)
        Me.Text13.TabIndex = 314
        Me.Text13.TabStop = False
        Me.Text13.Text = "TextBox2"
        Me.Text13.Visible = False
        '
        'Text14
        '
        Me.Text14.Location = New System.Drawing.Point(348, 335)
        Me.Text14.Margin = New System.Windows.Forms.Padding(0)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(71, 22)
        Me.Text14.TabIndex = 315
        Me.Text14.TabStop = False
        Me.Text14.Text = "TextBox3"
        Me.Text14.Visible = False
        '
        'Text15
        '
        Me.Text15.Location = New System.Drawing.Point(356, 343)
        Me.Text15.Margin = New System.Windows.Forms.Padding(0)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(71, 22)
        Me.Text15.TabIndex = 316
        Me.Text15.TabStop = False
        Me.Text15.Text = "TextBox4"
        Me.Text15.Visible = False
        '
        'Text11
        '
        Me.Text11.Location = New System.Drawing.Point(364, 351)
        Me.Text11.Margin = New System.Windows.Forms.Padding(0)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(71, 22)
        Me.Text11.TabIndex = 317
        Me.Text11.TabStop = False
        Me.Text11.Text = "TextBox5"
        Me.Text11.Visible = False
        '
        'Text16
        '
        Me.Text16.Location = New System.Drawing.Point(372, 359)
        Me.Text16.Margin = New System.Windows.Forms.Padding(0)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(71, 22)
        Me.Text16.TabIndex = 318
        Me.Text16.TabStop = False
        Me.Text16.Text = "TextBox6"
        Me.Text16.Visible = False
        '
        'LblExp0
        '
        Me.LblExp0.AutoSize = True
        Me.LblExp0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblExp0.Location = New System.Drawing.Point(572, 294)
        Me.LblExp0.Name = "LblExp0"
        Me.LblExp0.Size = New System.Drawing.Size(48, 14)
        Me.LblExp0.TabIndex = 319
        Me.LblExp0.Text = "LblExp0"
        Me.LblExp0.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(386, 364)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(43, 12)
        Me.Label16.TabIndex = 320
        Me.Label16.Text = "Label16"
        Me.Label16.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(394, 372)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, 12)
        Me.Label17.TabIndex = 321
        Me.Label17.Text = "Label17"
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(402, 380)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 12)
        Me.Label18.TabIndex = 322
        Me.Label18.Text = "Label18"
        Me.Label18.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(410, 388)
        Me.Label19.Margin = New System.Windows.Forms.Padding(0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(43, 12)
        Me.Label19.TabIndex = 323
        Me.Label19.Text = "Label19"
        Me.Label19.Visible = False
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(418, 396)
        Me.Label120.Margin = New System.Windows.Forms.Padding(0)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(43, 12)
        Me.Label120.TabIndex = 324
        Me.Label120.Text = "Label20"
        Me.Label120.Visible = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(421, 396)
        Me.Label113.Margin = New System.Windows.Forms.Padding(0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(37, 12)
        Me.Label113.TabIndex = 325
        Me.Label113.Text = "Label1"
        Me.Label113.Visible = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(429, 404)
        Me.Label114.Margin = New System.Windows.Forms.Padding(0)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(37, 12)
        Me.Label114.TabIndex = 326
        Me.Label114.Text = "Label1"
        Me.Label114.Visible = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(437, 412)
        Me.Label115.Margin = New System.Windows.Forms.Padding(0)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(37, 12)
        Me.Label115.TabIndex = 327
        Me.Label115.Text = "Label1"
        Me.Label115.Visible = False
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(445, 420)
        Me.Label116.Margin = New System.Windows.Forms.Padding(0)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(37, 12)
        Me.Label116.TabIndex = 328
        Me.Label116.Text = "Label1"
        Me.Label116.Visible = False
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(453, 428)
        Me.Label117.Margin = New System.Windows.Forms.Padding(0)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(37, 12)
        Me.Label117.TabIndex = 329
        Me.Label117.Text = "Label1"
        Me.Label117.Visible = False
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(461, 436)
        Me.Label119.Margin = New System.Windows.Forms.Padding(0)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(37, 12)
        Me.Label119.TabIndex = 330
        Me.Label119.Text = "Label1"
        Me.Label119.Visible = False
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(469, 444)
        Me.Label118.Margin = New System.Windows.Forms.Padding(0)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(37, 12)
        Me.Label118.TabIndex = 331
        Me.Label118.Text = "Label1"
        Me.Label118.Visible = False
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(477, 452)
        Me.Label112.Margin = New System.Windows.Forms.Padding(0)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(37, 12)
        Me.Label112.TabIndex = 332
        Me.Label112.Text = "Label1"
        Me.Label112.Visible = False
        '
        'TextFlash
        '
        Me.TextFlash.Location = New System.Drawing.Point(489, 139)
        Me.TextFlash.Name = "TextFlash"
        Me.TextFlash.Size = New System.Drawing.Size(63, 22)
        Me.TextFlash.TabIndex = 333
        Me.TextFlash.Text = "TextFlash"
        Me.TextFlash.Visible = False
        '
        'CMBALL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 661)
        Me.Controls.Add(Me.TextFlash)
        Me.Controls.Add(Me.Label112)
        Me.Controls.Add(Me.Label118)
        Me.Controls.Add(Me.Label119)
        Me.Controls.Add(Me.Label117)
        Me.Controls.Add(Me.Label116)
        Me.Controls.Add(Me.Label115)
        Me.Controls.Add(Me.Label114)
        Me.Controls.Add(Me.Label113)
        Me.Controls.Add(Me.Label120)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.LblExp0)
        Me.Controls.Add(Me.Text16)
        Me.Controls.Add(Me.Text11)
        Me.Controls.Add(Me.Text15)
        Me.Controls.Add(Me.Text14)
        Me.Controls.Add(Me.Text13)
        Me.Controls.Add(Me.Text12)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label111)
        Me.Controls.Add(Me.Label110)
        Me.Controls.Add(Me.BtnLeave)
        Me.Controls.Add(Me.BtnBack)
        Me.Controls.Add(Me.BtnGoHome)
        Me.Controls.Add(Me.BtnVm)
        Me.Controls.Add(Me.BtnLocal)
        Me.Controls.Add(Me.CmdTutor0)
        Me.Controls.Add(Me.CmdDoBig)
        Me.Controls.Add(Me.CmdBig)
        Me.Controls.Add(Me.CmdCardBuy)
        Me.Controls.Add(Me.CmdTfrBuy)
        Me.Controls.Add(Me.CmdChgVer)
        Me.Controls.Add(Me.CmdExtend)
        Me.Controls.Add(Me.CmdChoDpt)
        Me.Controls.Add(Me.Text10)
        Me.Controls.Add(Me.FramDpt)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CmdNoteBook)
        Me.Controls.Add(Me.CmdNet)
        Me.Controls.Add(Me.CmdSin)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "CMBALL"
        Me.Text = "MFAALL"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.FramDpt.ResumeLayout(False)
        Me.FramDpt.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
