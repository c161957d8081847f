' Builds the form's control arrays and single controls, sets up the form for the task in Para,
' closes whichever recordsets are flagged open, draws the BOM main menu, and saves one BOM part
' from its entry page. On load, FormBgn is "Y" for exactly one ControlHide call, which creates and
' wires the controls. FormBgn is then "N", so later calls such as the one in FormRenew only reset
' fonts and hide everything before a screen lays out the controls it needs. The RsOp flags are the
' shared state telling CloseRsConn which recordset and connection pairs are open. Text1_KeyDown
' moves between the entry boxes, and on PageDown it calls BomMatSaveItem before turning to page
' two or back to the parts list.
Option Strict Off
Option Explicit On
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates controls only when FormBgn is "Y". Every other call assumes they already exist and
    ''' only refonts and hides them, so it would hit Nothing if the first call had not run.
    ''' </summary>
    Public Sub ControlHide()
        Dim I As Integer

        ' FramGrade is created before the loop because each OptGrade is placed inside it at
        ' creation.
        If FormBgn = "Y" Then
            FramGrade = New System.Windows.Forms.GroupBox
            Me.Controls.Add(FramGrade)
            FramGrade.Text = ""
        End If
        FramGrade.Font = New Font("細明體", FontRate * 9)
        FramGrade.Visible = False

        ' One pass serves arrays of different sizes, each guarded by its own upper bound. Cmd0
        ' goes to 12, Cmd1 and LblExp to 15, LblNbr, TxtNbr and CmdReturn to 5, Label1 to 130,
        ' Text1 and Text4 to 150, OptGrade to 4 and TxtBomCopy to 2. Each array must be at least
        ' that large.
        For I = 0 To 150
            If I <= 12 Then
                If FormBgn = "Y" Then
                    Cmd0(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd0(I))
                    Cmd0(I).Text = ""
                    ' The Click handler is attached only when the button is created, so later hide
                    ' calls do not attach it a second time.
                    AddHandler Cmd0(I).Click, AddressOf Cmd0_Click
                End If
                Cmd0(I).Font = New Font("細明體", FontRate * 9)
                Cmd0(I).Font = New Font("細明體", FontRate * 9)
                Cmd0(I).Visible = False
                ' Every shown box gets TabIndex 0 here, so the later screens set the tab order or
                ' keys move the focus instead.
                Cmd0(I).TabIndex = 0
            End If
            If I <= 15 Then
                If FormBgn = "Y" Then
                    Cmd1(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(Cmd1(I))
                    Cmd1(I).Text = ""
                    AddHandler Cmd1(I).Click, AddressOf Cmd1_Click
                End If
                Cmd1(I).Font = New Font("細明體", FontRate * 9)
                Cmd1(I).Font = New Font("細明體", FontRate * 9)
                Cmd1(I).Visible = False
                Cmd1(I).TabIndex = 0
            End If
            If I <= 5 Then
                If FormBgn = "Y" Then
                    LblNbr(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblNbr(I))
                    LblNbr(I).Text = ""
                End If
                LblNbr(I).Font = New Font("細明體", FontRate * 9)
                LblNbr(I).Visible = False

                If FormBgn = "Y" Then
                    TxtNbr(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(TxtNbr(I))
                    TxtNbr(I).Text = ""
                    AddHandler TxtNbr(I).KeyDown, AddressOf TxtNbr_KeyDown
                End If
                TxtNbr(I).Font = New Font("細明體", FontRate * 9)
                TxtNbr(I).Font = New Font("細明體", FontRate * 9)
                TxtNbr(I).Visible = False
                TxtNbr(I).TabIndex = 0
            End If
            If I <= 15 Then
                If FormBgn = "Y" Then
                    LblExp(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(LblExp(I))
                    LblExp(I).Text = ""
                End If
                LblExp(I).ForeColor = Color.Blue
                LblExp(I).Font = New Font("細明體", FontRate * 9)
                LblExp(I).Font = New Font("細明體", FontRate * 9)
                LblExp(I).Visible = False
            End If

            If I <= 5 Then

                If FormBgn = "Y" Then
                    CmdReturn(I) = New System.Windows.Forms.Button
                    Me.Controls.Add(CmdReturn(I))
                    CmdReturn(I).Text = ""
                    AddHandler CmdReturn(I).Click, AddressOf CmdReturn_Click
                End If
                CmdReturn(I).Font = New Font("細明體", FontRate * 9)
                CmdReturn(I).Font = New Font("細明體", FontRate * 9)
                CmdReturn(I).Visible = False
            End If
            If I <= 130 Then
                If FormBgn = "Y" Then
                    Label1(I) = New System.Windows.Forms.Label
                    Me.Controls.Add(Label1(I))
                    Label1(I).Text = ""
                End If
                Label1(I).Font = New Font("細明體", FontRate * 9)
                Label1(I).Font = New Font("細明體", FontRate * 9)
                Label1(I).Visible = False
            End If
            If I <= 150 Then
                If FormBgn = "Y" Then
                    Text1(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text1(I))
                    Text1(I).Text = ""
                    ' Only Text1 gets key handling. Text4 boxes are created without a handler.
                    AddHandler Text1(I).KeyDown, AddressOf Text1_KeyDown
                End If
                Text1(I).Font = New Font("細明體", FontRate * 9)
                Text1(I).Font = New Font("細明體", FontRate * 9)
                Text1(I).Visible = False
                Text1(I).TabIndex = 0
                If FormBgn = "Y" Then
                    Text4(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(Text4(I))
                    Text4(I).Text = ""
                End If
                Text4(I).Font = New Font("細明體", FontRate * 9)
                Text4(I).Font = New Font("細明體", FontRate * 9)
                Text4(I).Visible = False
                Text4(I).TabIndex = 0
            End If
            If I <= 4 Then
                If FormBgn = "Y" Then
                    OptGrade(I) = New System.Windows.Forms.RadioButton
                    Me.Controls.Add(OptGrade(I))
                    ' Adding the radio button to FramGrade moves it out of the form's controls
                    ' into the group box. Its Top and Left in FormRenew are therefore measured
                    ' inside the frame.
                    FramGrade.Controls.Add(OptGrade(I))
                    OptGrade(I).Text = ""
                End If
                OptGrade(I).Font = New Font("細明體", FontRate * 9)
                OptGrade(I).Visible = False
            End If
            If I <= 2 Then
                If FormBgn = "Y" Then
                    TxtBomCopy(I) = New System.Windows.Forms.TextBox
                    Me.Controls.Add(TxtBomCopy(I))
                    TxtBomCopy(I).Text = ""
                    AddHandler TxtBomCopy(I).KeyDown, AddressOf TxtBomCopy_KeyDown
                End If
                TxtBomCopy(I).Font = New Font("細明體", FontRate * 9)
                TxtBomCopy(I).Font = New Font("細明體", FontRate * 9)
                TxtBomCopy(I).Visible = False
            End If
        Next I

        If FormBgn = "Y" Then
            CmdToMrp = New System.Windows.Forms.Button
            Me.Controls.Add(CmdToMrp)
            CmdToMrp.Text = ""
            AddHandler CmdToMrp.Click, AddressOf CmdToMrp_Click
        End If
        CmdToMrp.Font = New Font("細明體", FontRate * 9)
        CmdToMrp.Visible = False
        If FormBgn = "Y" Then
            CmdPrt = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrt)
            CmdPrt.Text = ""
            AddHandler CmdPrt.Click, AddressOf CmdPrt_Click
        End If
        CmdPrt.Font = New Font("細明體", FontRate * 9)
        CmdPrt.Visible = False

        If FormBgn = "Y" Then
            CmdPrtA = New System.Windows.Forms.Button
            Me.Controls.Add(CmdPrtA)
            CmdPrtA.Text = ""
            AddHandler CmdPrtA.Click, AddressOf CmdPrtA_Click
        End If
        CmdPrtA.Font = New Font("細明體", FontRate * 9)
        CmdPrtA.Visible = False
        If FormBgn = "Y" Then
            LabelItem = New System.Windows.Forms.Label
            Me.Controls.Add(LabelItem)
            LabelItem.Text = ""
        End If
        LabelItem.Font = New Font("細明體", FontRate * 9)
        LabelItem.Visible = False
        ' List1 and DGd1 are not created here, only refonted or hidden, so they must exist before
        ' the first call.
        List1.Font = New Font("細明體", FontRate * 9)
        List1.Visible = False
        If FormBgn = "Y" Then
            TxtGmakeNo = New System.Windows.Forms.TextBox
            Me.Controls.Add(TxtGmakeNo)
            TxtGmakeNo.Text = ""
            AddHandler TxtGmakeNo.KeyDown, AddressOf TxtGmakeNo_KeyDown
        End If
        TxtGmakeNo.Font = New Font("細明體", FontRate * 9)
        TxtGmakeNo.Visible = False

        If FormBgn = "Y" Then
            CmdChkMakeBom = New System.Windows.Forms.Button
            Me.Controls.Add(CmdChkMakeBom)
            CmdChkMakeBom.Text = ""
        End If
        CmdChkMakeBom.Font = New Font("細明體", FontRate * 9)
        CmdChkMakeBom.Font = New Font("細明體", FontRate * 9)
        CmdChkMakeBom.Visible = False

        DGd1.Visible = False

    End Sub

    Public Sub ControlHide2()


    End Sub

    Private Sub FrmExpBom01_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The drawing surface comes from Pic1 before any control is built.
        g = Pic1.CreateGraphics
        ' The "Y" flag is kept for this single call only, then cleared so every later ControlHide
        ' just hides.
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha

        ' Clearing the flags makes CloseRsConn treat these recordsets as closed until code that
        ' opens them sets "Y".
        RsOpOdst = ""
        RsOpQtst = ""
        RsOp1 = ""
        RsOp2 = ""
        RsOp3 = ""
        RsOp4 = ""
        RsOp5 = ""
        RsOp6 = ""
        RsOp7 = ""
        RsOp8 = ""
        RsOp9 = ""
        RsOp10 = ""
        CMBALL.Visible = False


        Me.Font = New Font("細明體", FontRate * 9)

        Me.Font = New Font("細明體", FontRate * 9)

        ' Sizes are given on a base of 9600 wide and 7200 high, scaled by ScrRate2 horizontally
        ' and ScrRate vertically.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        MTN = "N"

        TwOrCn = ""

        ' Every CaseType except "SELRELIA" gets RightGrade 1, which gives the copy button its
        ' caption in FormRenew.
        If CaseType <> "SELRELIA" Then RightGrade = 1

        ' "BOM" opens the recordsets through CallRs234 and shows the main menu. "BOMAMD" shows
        ' only a start and an end button. "BOMTREE" opens the recordsets with no menu. Setting
        ' RsOp1 and RsOp5 to "N" means CloseRsConn will skip Rs1 and Rs5.
        If Para = "BOM" Then
            Me.Text = "成品產品結構資料庫"
            Call CallRs234()
            RsOp1 = "N"
            RsOp5 = "N"
            Call FormRenew()
        End If
        If Para = "BOMAMD" Then
            Me.Text = "成品產品結構修正"
            CmdPrt.Visible = True
            CmdPrt.Top = ScrRate * 1000
            CmdPrt.Left = ScrRate2 * 0
            CmdPrt.Height = ScrRate * 600
            ' The two buttons are each 4800 wide, half of the 9600 base, so they fill one row side
            ' by side.
            CmdPrt.Width = ScrRate2 * 4800
            CmdPrt.Text = "點此一下開始做 !!"

            CmdReturn(0).Visible = True
            CmdReturn(0).Top = ScrRate * 1000
            CmdReturn(0).Left = ScrRate2 * 4800
            CmdReturn(0).Height = ScrRate * 600
            CmdReturn(0).Width = ScrRate2 * 4800
            CmdReturn(0).Text = "點此一下結束 !!"
        End If
        If Para = "BOMTREE" Then
            Call CallRs234()
            RsOp1 = "N"
            RsOp5 = "N"
        End If


    End Sub

    ''' <summary>
    ''' Each "Y" flag means that recordset and its connection are open. The recordset is closed
    ''' before its connection, and the flag is reset so a second call closes nothing twice.
    ''' </summary>
    Public Sub CloseRsConn()

        If RsOpOdst = "Y" Then
            RsOdst.Close()
            ConnOdst.Close()
            RsOpOdst = "N"
        End If
        If RsOpQtst = "Y" Then
            RsQtst.Close()
            ConnQtst.Close()
            RsOpQtst = "N"
        End If
        If RsOp1 = "Y" Then
            Rs1.Close()
            Conn1.Close()
            RsOp1 = ""
        End If
        If RsOp2 = "Y" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = ""
        End If
        If RsOp3 = "Y" Then
            Rs3.Close()
            Conn3.Close()
            RsOp3 = ""
        End If
        If RsOp4 = "Y" Then
            Rs4.Close()
            Conn4.Close()
            RsOp4 = ""
        End If
        If RsOp5 = "Y" Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = ""
        End If
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = ""
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = ""
        End If
        If RsOp8 = "Y" Then
            Rs8.Close()
            Conn8.Close()
            RsOp8 = ""
        End If
        If RsOp9 = "Y" Then
            Rs9.Close()
            Conn9.Close()
            RsOp9 = ""
        End If
        If RsOp10 = "Y" Then
            Rs10.Close()
            Conn10.Close()
            RsOp10 = ""
        End If
        If RsOp11 = "Y" Then
            Rs11.Close()
            Conn11.Close()
            RsOp11 = ""
        End If
        If RsOp12 = "Y" Then
            Rs12.Close()
            Conn12.Close()
            RsOp12 = "N"
        End If
        If RsOp15 = "Y" Then
            Rs15.Close()
            Conn15.Close()
            RsOp15 = ""
        End If
        If RsOp16 = "Y" Then
            Rs16.Close()
            Conn16.Close()
            RsOp16 = ""
        End If
        If RsOp17 = "Y" Then
            Rs17.Close()
            Conn17.Close()
            RsOp17 = ""
        End If
        If RsOp18 = "Y" Then
            Rs18.Close()
            Conn18.Close()
            RsOp18 = "N"
        End If

    End Sub

    Public Sub FormRenew()
        Dim I As Integer

        MTN = "N"
        ' FormBgn is "N" here, so this call only hides every control before the menu is drawn
        ' again.
        Call ControlHide()
        Me.Text = "成品產品結構資料庫"
        If Para = "BOM" Then
            For I = 0 To 9
                LblExp(I).Visible = True
                ' The ten instruction lines are stacked 400 apart from 1500. For example,
                ' LblExp(2) sits at ScrRate * 2300.
                LblExp(I).Top = ScrRate * 1500 + ScrRate * I * 400
                LblExp(I).Left = ScrRate2 * 200
                LblExp(I).Height = ScrRate * 400
                LblExp(I).Width = ScrRate2 * 9200
            Next I
            If SOFTTYPE = "EXP" Then
                LblExp(0).Text = "1. 一個產品在建結構檔之前, 要先在總資料庫先建好該成品的基本資料 ! 將改產品標示為組合品."
                LblExp(1).Text = "   輸入到本廠成品資料庫.  請到本廠檔資料庫系統去輸入 !!"
                LblExp(2).Text = ""
                LblExp(3).Text = "2. 此處您點選 [新增] 時, 是先將本廠成品檔調出來, 當你點選了某一個產品後, 才會到產品"
                LblExp(4).Text = "   結構檔去搜尋是否有此產品的結構檔. 以及要如何處理 !"
                LblExp(5).Text = ""
                LblExp(6).Text = "3. 此處您點選 [修改][刪除][查詢]或[印表] 時, 是直接到產品結構檔去搜尋及處理. 並不會影響到本廠檔 !"
                LblExp(7).Text = " "
                LblExp(8).Text = ""
                LblExp(9).Text = ""
            Else
                LblExp(0).Text = "1. 一個產品在建結構檔之前, 要先在本廠成品資料庫先建好該成品的基本資料 ! 要如何將成品資料"
                LblExp(1).Text = "   輸入到本廠成品資料庫.  請到本廠檔資料庫系統去輸入 !!"
                LblExp(2).Text = ""
                LblExp(3).Text = "2. 此處您點選 [新增] 時, 是先將本廠成品檔調出來, 當你點選了某一個產品後, 才會到產品"
                LblExp(4).Text = "   結構檔去搜尋是否有此產品的結構檔. 以及要如何處理 !"
                LblExp(5).Text = ""
                LblExp(6).Text = "3. 此處您點選 [修改][刪除][查詢]或[印表] 時, 是直接到產品結構檔去搜尋及處理. 並不會影響到本廠檔 !"
                LblExp(7).Text = " "
                LblExp(8).Text = ""
                LblExp(9).Text = ""
            End If

            For I = 0 To 7
                Cmd0(I).Font = New Font("細明體", FontRate * 9)
                Cmd0(I).Font = New Font("細明體", FontRate * 9)
                Cmd0(I).Visible = True
                Cmd0(I).Top = ScrRate * 0
                ' The eight buttons share the 9600 width, 1200 each. For example, Cmd0(3) starts
                ' at ScrRate2 * 3600.
                Cmd0(I).Left = ScrRate2 * I * 9600 / 8
                Cmd0(I).Height = ScrRate * 400
                Cmd0(I).Width = ScrRate2 * 9600 / 8
            Next I
            Cmd0(0).Text = "新增資料"
            Cmd0(1).Text = "修改資料"
            Cmd0(2).Text = "刪除資料"
            Cmd0(3).Text = "製程重整"
            Cmd0(4).Text = "資料印表"
            ' When RightGrade is not 1, the copy button stays visible but has no caption.
            If "1" = RightGrade Then Cmd0(5).Text = "資料複製" Else Cmd0(5).Text = ""
            Cmd0(6).Text = "結    束"
            Cmd0(7).Text = "轉 EXCEL"
            ' With SOFTTYPE "EXP", grade A is selected but the grade frame stays hidden, so there
            ' is no way to choose another grade.
            If SOFTTYPE = "EXP" Then
                OptGrade(0).Checked = True
            Else
                FramGrade.Visible = True
                FramGrade.Top = ScrRate * 500
                FramGrade.Left = 0
                FramGrade.Height = ScrRate * 600
                FramGrade.Width = ScrRate2 * 9600
                FramGrade.Text = "您要處理的是那一個等級的 BOM 結構檔, 請點選 ! [內定 A 級]"

                For I = 0 To 4
                    OptGrade(I).Visible = True
                    OptGrade(I).Top = ScrRate * 200
                    ' Each grade button is 1500 apart from 1000. For example, OptGrade(2) is at
                    ' ScrRate2 * 4000 inside the frame.
                    OptGrade(I).Left = ScrRate2 * 1000 + ScrRate2 * I * 1500
                    OptGrade(I).Height = ScrRate * 250
                    OptGrade(I).Width = ScrRate2 * 1000
                Next I
                OptGrade(0).Text = "A 級"
                OptGrade(1).Text = "B 級"
                OptGrade(2).Text = "C 級"
                OptGrade(3).Text = "D 級"
                OptGrade(4).Text = "E 級"
                OptGrade(0).Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keys in the entry boxes Text1 of a BOM part's material page: Up goes to the box before,
    ''' Down and Enter to the next shown box. PageDown (adding or changing a part) saves the page,
    ''' then turns to page two, or on page two returns to the product's parts list, as the screen's
    ''' instruction line says.
    ''' </summary>
    Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' IndexOf gives -1 when sender is not in Text1. In that case Up does nothing and Down or
        ' Enter moves to Text1(0) if it is shown.
        Dim Idx As Integer = Array.IndexOf(Text1, sender)
        If e.KeyCode = Keys.Up And Idx > 0 Then Text1(Idx - 1).Focus()
        If (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) And Idx < UBound(Text1) Then
            ' The focus moves only one step. If the next box is hidden or not created, the focus
            ' stays where it is.
            If Text1(Idx + 1) IsNot Nothing AndAlso Text1(Idx + 1).Visible Then Text1(Idx + 1).Focus()
        End If
        ' Moving between boxes works on every screen, but saving happens only on the BOM parts
        ' page.
        If Para <> "BOM" Or TxtR1Show <> "PARTS" Then Exit Sub
        If e.KeyCode = Keys.PageDown And (Para3 = "AD" Or Para3 = "AM") Then
            BomMatSaveItem()
            ' ScreenTurns "1" is page one. After saving page one the second page is filled. After
            ' saving page two the parts list is rebuilt from the start.
            If ScreenTurns = "1" Then
                ScreenTurns = "2"
                MatListAdd1()
            Else
                BeginShow = "Y"
                BomPartsItemShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves a BOM part: the material page into MAT1 (Rs4), page one Text1(0) to Text1(31) and on
    ''' page two the five factories Text1(41) to Text1(60), in the fields MatListAdd1 fills them
    ''' from; then the part's line in the product's parts list (Rs5) with its name code TxtNbr(2),
    ''' quantity TxtNbr(3) and process number TxtGmakeNo, added at the end when the part is new.
    ''' </summary>
    Sub BomMatSaveItem()
        ' Names are aligned with the Text1 indexes. Entries 32 to 40 are blank and never read,
        ' because only 0 to 31 and 41 to 60 are saved. On page two, each factory takes four boxes:
        ' for example, 41 to 44 are FCTY1, INSP1, COST1 and FANBR.
        Dim FldNme() As String = {"MATNBR", "OURNBR", "PUNIT", "PH", "SFCTY", "SCST", "SFN", "SCSTDLR", _
            "MATNME01", "MATNME02", "MATNME03", "MATNME04", "MATNME05", "MATNME06", "MATNME07", "MATNME08", _
            "MATNME09", "MATNME10", "MATNME11", "MATNME12", "MATNME13", "MATNME14", "MATNME15", "MATNME16", _
            "MATNME17", "MATNME18", "MATNME19", "MATNME20", "MATNME21", "MATNME22", "GMAKENBR", "MSTEP1", _
            "", "", "", "", "", "", "", "", "", _
            "FCTY1", "INSP1", "COST1", "FANBR", "FCTY2", "INSP2", "COST2", "FBNBR", "FCTY3", "INSP3", "COST3", "FCNBR", _
            "FCTY4", "INSP4", "COST4", "FDNBR", "FCTY5", "INSP5", "COST5", "FENBR"}
        Dim First As Integer = 0
        Dim Last As Integer = 31
        If ScreenTurns <> "1" Then First = 41 : Last = 60
        ' A blank part number stops the save before either recordset is touched.
        If Trim(Text1(0).Text) = "" Then
            MsgBox("分件編號不得空白 !!!")
            Exit Sub
        End If
        ' Requery first, so the Seek sees records added since the recordset was opened.
        Rs4.Requery()
        Rs4.Index = "MATNBR"
        Rs4.Seek(Text1(0).Text, ADODB.SeekEnum.adSeekFirstEQ)
        ' For a new part, every field gets a value by its type, so none is left Null. Text gets
        ' "", dates get a fixed default date, and all other types get 0.
        If Rs4.EOF Then
            Rs4.AddNew()
            For I As Integer = 0 To Rs4.Fields.Count - 1
                If Rs4.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs4.Fields(I).Value = ""
                ElseIf Rs4.Fields(I).Type = ADODB.DataTypeEnum.adDate Then
                    Rs4.Fields(I).Value = #12/30/1899#
                Else
                    Rs4.Fields(I).Value = 0
                End If
            Next
        End If
        For I As Integer = First To Last
            ' The five factories go to the Taiwan columns when the material is bought in Taiwan
            ' (TwOrCn "2"), as the material page reads them.
            Dim Fld As String = FldNme(I)
            ' For example, with TwOrCn "2", I = 43 writes TWCOST1 instead of COST1. Page one
            ' fields are never prefixed.
            If TwOrCn = "2" And I >= 41 Then Fld = "TW" & Fld
            ' The column type decides the conversion. Text is stored trimmed, and any other type
            ' goes through Val, so "12ab" stores 12 and "abc" stores 0.
            If Rs4.Fields(Fld).Type = ADODB.DataTypeEnum.adVarWChar Then
                Rs4.Fields(Fld).Value = Trim(Text1(I).Text)
            Else
                Rs4.Fields(Fld).Value = Val(Text1(I).Text)
            End If
        Next
        Rs4.Update()
        NewItem = "N"

        Rs5.Requery()
        Rs5.Index = "MATNBR"
        Rs5.Seek(Trim(Text1(0).Text), ADODB.SeekEnum.adSeekFirstEQ)
        ' A part not yet in the product's list is appended as a new line.
        If Rs5.EOF Then
            ' The line number is taken before AddNew, so a list with 12 lines gives the new part
            ' PNO 13.
            Dim NewPno As Double = Rs5.RecordCount + 1
            Rs5.AddNew()
            For I As Integer = 0 To Rs5.Fields.Count - 1
                If Rs5.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs5.Fields(I).Value = ""
                Else
                    Rs5.Fields(I).Value = 0
                End If
            Next
            Rs5.Fields("PNO").Value = NewPno
        End If
        ' These fields are written for both new and existing lines, so changing a part also
        ' refreshes its list line.
        Rs5.Fields("MATNBR").Value = Trim(Text1(0).Text)
        Rs5.Fields("MATGPN").Value = Trim(TxtGmakeNo.Text)
        Rs5.Fields("MATDES").Value = Trim(TxtNbr(2).Text)
        Rs5.Fields("AQ").Value = Val(TxtNbr(3).Text)
        ' These values are copied from the MAT1 record just updated, keeping the list line in step
        ' with the material page.
        For Each Fld As String In New String() {"CHKOK", "MODELSTATUS", "PH", "SCST", "SFCTY", "SCSTDLR"}
            Rs5.Fields(Fld).Value = Rs4.Fields(Fld).Value
        Next
        ' Builds the names MATNME01 to MATNME22 with two-digit numbers to copy all 22 name fields.
        For I As Integer = 1 To 22
            Rs5.Fields("MATNME" & Format(I, "00")).Value = Rs4.Fields("MATNME" & Format(I, "00")).Value
        Next
        Rs5.Update()
        ' Rs5 is left requeried and back on the PNO index, which the Seek above had switched to
        ' MATNBR.
        Rs5.Requery()
        Rs5.Index = "PNO"
    End Sub
End Class
