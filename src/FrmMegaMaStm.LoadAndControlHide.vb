' Builds the form's controls at run time into arrays, hides them, sets up the screen for the mode
' held in Para, and handles keys and saving for the material entry boxes. ControlHide runs twice
' in two ways. With FormBgn "Y", which Load sets for one call, it creates each control and wires
' its handler. Later calls only reset font and visibility. The RsOpN flags record which recordset
' and connection pairs are open so that CloseRsConn closes just those. Text1_KeyDown drives paging
' through ScreenTurns and Para2, and it calls MatListSaveItem to write the boxes into Rs1 before
' the page changes.
Imports ADODB

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must first run once with FormBgn "Y", as Load does, because later calls use the array
    ''' elements without creating them.
    ''' </summary>
    Sub ControlHide()
        Dim I As Integer, IJ As Integer, K As Integer
        ' A single loop from 0 to 150 serves every array, and each group stops at its own bound.
        ' Cmd0 gets 13 buttons (0–12), Cmd1 and LblExp get 16, LblNbr and TxtNbr get 8, CmdReturn
        ' gets 6, Label1 gets 131, and Text1 and Text4 get 151.
        For I = 0 To 150
            'Command Buttom
            If I <= 12 Then
                ' Creation and AddHandler happen only on the first pass, so repeated calls never
                ' attach a second Click handler to the same button.
                If FormBgn = "Y" Then
                    Cmd0(I) = New Button()
                    Me.Controls.Add(Cmd0(I))
                    Cmd0(I).Text = ""
                    AddHandler Cmd0(I).Click, AddressOf Cmd0_Click
                End If
                ' The font size scales with FontRate. For example, FontRate 1.2 gives 10.8 points.
                Cmd0(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd0(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd0(I).Visible = False
                Cmd0(I).TabIndex = 0
            End If
            If I <= 15 Then
                If FormBgn = "Y" Then
                    Cmd1(I) = New Button()
                    Me.Controls.Add(Cmd1(I))
                    Cmd1(I).Text = ""
                    AddHandler Cmd1(I).Click, AddressOf Cmd1_Click
                End If
                Cmd1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Cmd1(I).Visible = False
                Cmd1(I).TabIndex = 0
            End If
            'LblNbr, TxtNbr, LblExp
            If I <= 7 Then
                If FormBgn = "Y" Then
                    LblNbr(I) = New Label()
                    Me.Controls.Add(LblNbr(I))
                    LblNbr(I).Text = ""
                End If
                LblNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblNbr(I).Visible = False
                If FormBgn = "Y" Then
                    TxtNbr(I) = New TextBox()
                    Me.Controls.Add(TxtNbr(I))
                    TxtNbr(I).Text = ""
                    AddHandler TxtNbr(I).KeyDown, AddressOf TxtNbr_KeyDown
                End If
                TxtNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                TxtNbr(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                TxtNbr(I).Visible = False
                TxtNbr(I).TabIndex = 0
            End If
            If I <= 15 Then
                If FormBgn = "Y" Then
                    LblExp(I) = New Label()
                    Me.Controls.Add(LblExp(I))
                    LblExp(I).Text = ""
                End If
                ' The blue colour is reapplied on every call, not only when the label is created.
                LblExp(I).ForeColor = Color.Blue
                LblExp(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblExp(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                LblExp(I).Visible = False
            End If
            If I <= 5 Then
                If FormBgn = "Y" Then
                    CmdReturn(I) = New Button()
                    Me.Controls.Add(CmdReturn(I))
                    CmdReturn(I).Text = ""
                    AddHandler CmdReturn(I).Click, AddressOf CmdReturn_Click
                End If
                CmdReturn(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                CmdReturn(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                CmdReturn(I).Visible = False
            End If
            'Label1
            If I <= 130 Then
                If FormBgn = "Y" Then
                    Label1(I) = New Label()
                    Me.Controls.Add(Label1(I))
                    Label1(I).Text = ""
                End If
                Label1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Label1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Label1(I).Visible = False
            End If
            'Text1
            If I <= 150 Then
                If FormBgn = "Y" Then
                    Text1(I) = New TextBox()
                    Me.Controls.Add(Text1(I))
                    Text1(I).Text = ""
                    AddHandler Text1(I).KeyDown, AddressOf Text1_KeyDown
                End If
                Text1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text1(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text1(I).Visible = False
                Text1(I).TabIndex = 0
                '--------------------------------------------Text4
                If FormBgn = "Y" Then
                    Text4(I) = New TextBox()
                    Me.Controls.Add(Text4(I))
                    Text4(I).Text = ""
                    AddHandler Text4(I).KeyDown, AddressOf Text4_KeyDown
                End If
                Text4(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text4(I).Font = New System.Drawing.Font("細明體", FontRate * 9)
                Text4(I).Visible = False
                Text4(I).TabIndex = 0
            End If
        Next

        ' After the loop, each single button follows the same create-once pattern. Here CmdPrt and
        ' CmdPrtA get Click handlers, while CmdPicShowClose, CmdDo, CmdSave and CmdEnd do not.
        If FormBgn = "Y" Then
            CmdPrt = New Button()
            Me.Controls.Add(CmdPrt)
            CmdPrt.Text = ""
            AddHandler CmdPrt.Click, AddressOf CmdPrt_Click
        End If
        CmdPrt.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrt.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrt.Visible = False

        'CmdPrtA
        '----------------------------------------------------------------------------------
        If FormBgn = "Y" Then
            CmdPrtA = New Button()
            Me.Controls.Add(CmdPrtA)
            CmdPrtA.Text = ""
            AddHandler CmdPrtA.Click, AddressOf CmdPrtA_Click
        End If
        CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtA.Visible = False
        'CmdPrtA
        '----------------------------------------------------------------------------------
        CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtA.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPrtA.Visible = False

        If FormBgn = "Y" Then
            CmdPicShowClose = New Button()
            Me.Controls.Add(CmdPicShowClose)
            CmdPicShowClose.Text = ""
        End If
        CmdPicShowClose.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPicShowClose.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdPicShowClose.Visible = False

        If FormBgn = "Y" Then
            CmdDo = New Button()
            Me.Controls.Add(CmdDo)
            CmdDo.Text = ""
        End If
        CmdDo.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdDo.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdDo.Visible = False
        '----------------------------------------------------------------------------------
        If FormBgn = "Y" Then
            CmdSave = New Button()
            Me.Controls.Add(CmdSave)
            CmdSave.Text = ""
        End If
        CmdSave.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdSave.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdSave.Visible = False
        '----------------------------------------------------------------------------------
        If FormBgn = "Y" Then
            CmdEnd = New Button()
            Me.Controls.Add(CmdEnd)
            CmdEnd.Text = ""
        End If
        CmdEnd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdEnd.Font = New System.Drawing.Font("細明體", FontRate * 9)
        CmdEnd.Visible = False

        ' ControlHide does not create DGd1; it only resets the grid's font and hides it.
        DGd1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        DGd1.Visible = False
    End Sub

    Sub ControlHide2()

    End Sub

    ''' <summary>
    ''' A flag of "Y" means that pair is open. Each recordset is closed before its connection, and
    ''' the flag is then cleared so a second call skips the pair.
    ''' </summary>
    Sub CloseRsConn()
        If RsOpAuto = "Y" Then
            RsAuto.Close()
            ConnAuto.Close()
            RsOpAuto = "N"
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
            ' Rs19 and Rs20 are closed together with Rs9 before Conn9 closes, and their flags are
            ' cleared too. In that case the RsOp19 and RsOp20 checks below find nothing to do.
            Rs9.Close() : Rs19.Close() : Rs20.Close()
            Conn9.Close()
            RsOp9 = "" : RsOp19 = "" : RsOp20 = ""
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
            RsOp12 = ""
        End If
        If RsOp13 = "Y" Then
            Rs13.Close()
            Conn13.Close()
            RsOp13 = ""
        End If
        If RsOp14 = "Y" Then
            Rs14.Close()
            Conn14.Close() : RsOp14 = ""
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
            RsOp18 = ""
        End If
        If RsOp19 = "Y" Then
            RsOp19 = ""
        End If
        If RsOp20 = "Y" Then
            RsOp20 = ""
        End If
        If RsOp21 = "Y" Then
            Rs21.Close()
            Conn21.Close()
            RsOp21 = ""
        End If
        If RsOp22 = "Y" Then
            Rs22.Close()
            Conn22.Close()
            RsOp22 = ""
        End If
        If RsOp23 = "Y" Then
            Rs23.Close()
            Conn23.Close()
            RsOp23 = ""
        End If
        If RsOp24 = "Y" Then
            Rs24.Close()
            Conn24.Close()
            RsOp24 = ""
        End If
        If RsOp25 = "Y" Then
            Rs25.Close()
            Conn25.Close()
            RsOp25 = ""
        End If
        If RsOp26 = "Y" Then
            Rs26.Close()
            Conn26.Close()
            RsOp26 = ""
        End If
        If RsOp27 = "Y" Then
            Rs27.Close()
            Conn27.Close()
            RsOp27 = ""
        End If
        If RsOp28 = "Y" Then
            Rs28.Close()
            Conn28.Close()
            RsOp28 = ""
        End If
        If RsOp29 = "Y" Then
            Rs29.Close()
            Conn29.Close()
            RsOp29 = ""
        End If
        If RsOp30 = "Y" Then
            Rs30.Close()
            Conn30.Close()
            RsOp30 = ""
        End If

    End Sub

    ''' <summary>
    ''' Creation happens here once, under FormBgn "Y". Resetting the flag to "N" means later
    ''' ControlHide calls only hide and refont the controls.
    ''' </summary>
    Private Sub FrmMegaMaStm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormBgn = "Y" : Call ControlHide() : FormBgn = "N"
        EXPALL.Visible = False
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        Me.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Me.Font = New System.Drawing.Font("細明體", FontRate * 9)
        ' Size comes from the scale factors. For example, ScrRate 0.1 gives a height of 720, and
        ' ScrRate2 0.1 gives a width of 960.
        Me.Top = CInt(ScrRate * 0) : Me.Left = CInt(ScrRate2 * 0) : Me.Height = CInt(ScrRate * 7200) : Me.Width = CInt(ScrRate2 * 9600)
        ' TwOrCn starts empty, so MatListSaveItem writes the factory boxes to the plain columns
        ' until TwOrCn becomes "2".
        MTN = "N" : TwOrCn = ""
        ' Each recognised Para sets the caption and loads through CallMatdesFile, then runs its
        ' own display step. OPENMODE only loads, and an unknown Para gets just the common setup
        ' above.
        If Para = "MATDES" Then
            Me.Text = "成品分件[物料]品名詞庫系統"
            Call CallMatdesFile() : FormRenew()
        End If
        If Para = "MATLIST" Then
            Me.Text = "成品分件[物料]資料庫"
            Call CallMatdesFile() : FormRenew()
        End If

        If Para = "MASTKP" Then
            Me.Text = "成品分件[物料]資料庫"
            Call CallMatdesFile() : Call MatStkPrtKind()
        End If

        If Para = "SFLPQSET" Then
            Me.Text = "成品分件[物料]安全庫存, 最低訂購量設定"
            ' BeginShow is set to "Y" before MatListItemShow, the same way the delete path in
            ' Text1_KeyDown does it.
            Call CallMatdesFile() : BeginShow = "Y" : MatListItemShow()
        End If

        If Para = "LPHQCHK" Then
            Me.Text = "成品分件[物料]安全庫存, 最低訂購量查証修正"
            Call CallMatdesFile() : BeginShow = "Y" : MatListItemShow()
        End If

        If Para = "REALSTK" Then
            Me.Text = "成品分件[物料]安全庫存, 最低訂購量查証修正"
            Call CallMatdesFile() : BeginShow = "Y" : MatListItemShow()
        End If

        If Para = "CHKMASTK" Then
            Me.Text = "成品分件[物料]各種數據查詢"
            Call CallMatdesFile() : BeginShow = "Y" : MatListItemShow()
        End If

        If Para = "STKSCRAP" Then
            Me.Text = "物料庫存總表核銷 [廢料][改數量] "
            Call CallMatdesFile() : BeginShow = "Y" : MatListItemShow()
        End If

        If Para = "OPENMODE" Then
            Call CallMatdesFile()
        End If
    End Sub

    ''' <summary>
    ''' Keys in the entry boxes Text1 of the material master (MATLIST): Up goes to the box before,
    ''' Down and Enter to the next shown box. PageDown saves the page and turns to page two, or on
    ''' page two saves and goes on to the next material (AD) or back to the list (AM); after a look
    ''' (CK) it turns the page or returns to the list; in DL it deletes the material shown, as the
    ''' screen's instruction line says, and F4 leaves the delete undone.
    ''' </summary>
    Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The position of the sender in Text1 gives the box index that navigation works from.
        Dim Idx As Integer = Array.IndexOf(Text1, sender)
        If e.KeyCode = Keys.Up And Idx > 0 Then Text1(Idx - 1).Focus()
        ' Focus moves only when the next box exists and is visible. For example, on Text1(40) with
        ' Text1(41) hidden, Down leaves the focus on box 40.
        If (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Enter) And Idx < UBound(Text1) Then
            If Text1(Idx + 1) IsNot Nothing AndAlso Text1(Idx + 1).Visible Then Text1(Idx + 1).Focus()
        End If
        ' Arrow and Enter movement works in every mode, but paging, saving and deleting happen
        ' only in MATLIST.
        If Para <> "MATLIST" Then Exit Sub
        If e.KeyCode = Keys.PageDown Then
            ' The save runs before the page changes, so the current page is written to Rs1 before
            ' MatListAdd1 refills the boxes.
            If Para2 = "AD" Or Para2 = "AM" Then MatListSaveItem()
            If Para2 = "AD" Or Para2 = "AM" Or Para2 = "CK" Then
                ' On page one, PageDown moves to page two. On page two, AD continues through
                ' MatNbrAdd, while AM and CK go through MatListItemShow.
                If ScreenTurns = "1" Then
                    ScreenTurns = "2"
                    MatListAdd1()
                ElseIf Para2 = "AD" Then
                    MatNbrAdd()
                Else
                    MatListItemShow()
                End If
            End If
            If Para2 = "DL" Then
                ' Delete acts on the current row of Rs1. Requery refreshes RecordCount, and a
                ' count of zero resets the form through FormRenew instead of showing a record.
                Rs1.Delete()
                Rs1.Update()
                Rs1.Requery()
                If Rs1.RecordCount = 0 Then
                    MsgBox("已經沒有資料了")
                    FormRenew()
                Else
                    BeginShow = "Y"
                    MatListItemShow()
                End If
            End If
        End If
        If e.KeyCode = Keys.F4 And Para2 = "DL" Then MatListItemShow()
    End Sub

    ''' <summary>
    ''' Saves the material entry boxes into MAT1 (Rs1): page one, Text1(0) to Text1(40), and page
    ''' two, the five factories Text1(41) to Text1(60) with Text1(61) and Text1(62), in the fields
    ''' MatListAdd1 fills them from. The material is found by its number (and the mould number
    ''' TxtGmkNbr when one is set) and added when new. Number fields take the box's value, 0 when
    ''' blank.
    ''' </summary>
    Sub MatListSaveItem()
        Dim FldNme() As String = {"MATNBR", "OURNBR", "PUNIT", "PH", "SFCTY", "SCST", "SFN", "SCSTDLR", _
            "MATNME01", "MATNME02", "MATNME03", "MATNME04", "MATNME05", "MATNME06", "MATNME07", "MATNME08", _
            "MATNME09", "MATNME10", "MATNME11", "MATNME12", "MATNME13", "MATNME14", "MATNME15", "MATNME16", _
            "MATNME17", "MATNME18", "MATNME19", "MATNME20", "MATNME21", "MATNME22", "STDPKQ", "IMPCNTY", _
            "GMAKENBR", "MSTEP1", "MKLOW1", "GHIG", "MANW", "MAGW", "CACTYPE", "CODE1TO3", "NOBUYMAT", _
            "FCTY1", "INSP1", "COST1", "FANBR", "FCTY2", "INSP2", "COST2", "FBNBR", "FCTY3", "INSP3", "COST3", "FCNBR", _
            "FCTY4", "INSP4", "COST4", "FDNBR", "FCTY5", "INSP5", "COST5", "FENBR", "ATTR", "MATCODE"}
        ' A page-one save stops at 40, so page-two fields are left untouched. Any other page
        ' writes through 62.
        Dim Last As Integer = 40
        If ScreenTurns <> "1" Then Last = 62
        ' The empty number is caught before Rs1 is requeried or searched, so nothing is added for
        ' it.
        If Trim(Text1(0).Text) = "" Then
            MsgBox("分件編號不得空白 !!!")
            Exit Sub
        End If
        ' Seek needs Index set first. MATGMKNO takes a two-value key made of the number and the
        ' mould number, while MATNBR takes the number alone.
        Rs1.Requery()
        If Trim(TxtGmkNbr) <> "" Then
            Rs1.Index = "MATGMKNO"
            Rs1.Seek(New Object() {Text1(0).Text, TxtGmkNbr}, SeekEnum.adSeekFirstEQ)
        Else
            Rs1.Index = "MATNBR"
            Rs1.Seek(Text1(0).Text, SeekEnum.adSeekFirstEQ)
        End If
        ' EOF after Seek means no match, so a new row is added. Each field is defaulted by type
        ' first: "" for adVarWChar, the 12/30/1899 literal for adDate, and 0 for the rest.
        If Rs1.EOF Then
            Rs1.AddNew()
            For I As Integer = 0 To Rs1.Fields.Count - 1
                If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(I).Value = ""
                ElseIf Rs1.Fields(I).Type = DataTypeEnum.adDate Then
                    Rs1.Fields(I).Value = #12/30/1899#
                Else
                    Rs1.Fields(I).Value = 0
                End If
            Next
        End If
        For I As Integer = 0 To Last
            ' The five factories go to the Taiwan columns when the material is marked as bought
            ' in Taiwan (TwOrCn "2"), as MatListAdd1 reads them.
            Dim Fld As String = FldNme(I)
            ' For example, I = 41 writes TWFCTY1 and I = 60 writes TWFENBR, while I = 61 stays
            ' ATTR.
            If TwOrCn = "2" And I >= 41 And I <= 60 Then Fld = "TW" & Fld
            ' The column type picks the conversion. Text columns take the trimmed text, and others
            ' take Val, which reads the leading number, so "12.5kg" stores 12.5.
            If Rs1.Fields(Fld).Type = DataTypeEnum.adVarWChar Then
                Rs1.Fields(Fld).Value = Trim(Text1(I).Text)
            Else
                Rs1.Fields(Fld).Value = Val(Text1(I).Text)
            End If
        Next
        ' One Update commits either the new row or the changes to the found row.
        Rs1.Update()
        NewItem = "N"
    End Sub
End Class
