' Drives the screens of the ExpAP form. On load it picks a panel by the ExpTableStru.PIQT mode
' string, and the batch button checks the inputs, the user's rights and the batch database before
' opening the order record table. CallPiQtRcdFile opens PIRECORD.MDB into the shared
' ProSinMdl01.Conn2/Rs2 and, when the table holds rows, calls PiQtRcdShow, which seeks
' PageBeginItem, fills Dgd1 with a 15-row page and sets PageEndItem. BeginShow, ARAD and
' PageBeginItem decide where that page starts, so they must be set before CallPiQtRcdFile runs.
' Other handlers move focus between the Text3/Label3 note boxes and resize them, and Dgd3Refresh
' lays out the DGd3 grid.
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Drawing.Printing
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the batch inputs, then opens the order record browser. PKNO is the Text1(1) prefix
    ''' followed by the Text1(0) number, so "A" and "123" give PKNO "A123" and the database OPKDIR
    ''' &amp; "A123.MDB". The date must parse, Text1(1) must not be empty, the file must exist,
    ''' Menu9(4) must be "Y" and MAUT must be "3" or "4". Each failure shows a message and stops
    ''' before any database is opened.
    ''' </summary>
    Private Sub CMDAP01_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ExpTableStru.HaveMdb = "" : ExpTableStru.MTN = "N"
        OldPiDir = ProSinMdl01.DistDir : NewPiDir = ProSinMdl01.DistDir : ListChg = "1"
        ExpTableStru.PPINO = Trim(Text1(0).Text) : ExpTableStru.PKNO = Trim(Text1(1).Text) & Trim(Text1(0).Text)
        ExpTableStru.PINO = Trim(Text1(0).Text) : PageBeginItem = Trim(Text1(0).Text)
        If IsDate(Text1(2).Text) = True And Trim(Text1(1).Text) <> "" Then '101.01.25
            APMOD.MAdoOdrAcntAPARDate = CType(Text1(2).Text, Date)
            ExpTableStru.DbsName = ProSinMdl01.OPKDIR & ExpTableStru.PKNO & ".MDB"
            ' Dir returns an empty string when no file matches, and that empty result is what
            ' marks the batch database as absent.
            If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then ExpTableStru.HaveMdb = "N" Else : ExpTableStru.HaveMdb = "Y"
            If ExpTableStru.HaveMdb = "N" Then MsgBox("該批檔案不存在，請查明!!") : Exit Sub
            If Trim(CType((ProSinMdl01.Menu9(4)), String)) = "Y" Then ''/PK3/POPMIX/080505
                If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then ''/PK3/POPMIX/080505

                    ProSinMdl01.Para = "NOCMB"
                    ExpTableStru.PRTFORM = "CAC"
                    If ExpTableStru.PRTFORM = "CAC" Then

                        If ProSinMdl01.Para = "CMB" Then
                            Me.Text = "應付帳款立帳計算 [多批裝箱單合併在一起算貨款] " '080509
                        Else
                            ProSinMdl01.Para = "NOCMB"
                            Me.Text = "應付帳款立帳計算"
                        End If
                        ' The order record table is opened and its first page shown before
                        ' LodQtRcdSeek runs, so Rs2 is already open at that call whenever the
                        ' table has rows.
                        PanHide()
                        EXPALL.Visible = False
                        CallPiQtRcdFile()
                        LodQtRcdSeek()
                    End If
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能") : GoTo EndP
            End If
        Else
            MsgBox("你所輸入的日期格式不符或批數沒填")
        End If
        Exit Sub
EndP:
    End Sub
    ''' <summary>
    ''' Jumps the order list to the first PINUMBER that starts with the text in Text1(3). ARMOD.ARAD
    ''' is "Y" only while CallPiQtRcdFile runs, and it is cleared on every path out, including an
    ''' empty Text1(3), which skips the reload.
    ''' </summary>
    Private Sub CMDAP02_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ARMOD.ARAD = "Y"
        If Text1(3).Text = "" Then GoTo CMDAPEXIT
        PageBeginItem = Trim(Text1(3).Text)
        CallPiQtRcdFile()
CMDAPEXIT:
        ARMOD.ARAD = ""
    End Sub
    ''' <summary>
    ''' Only boxes with TabIndex above 17 react: the clicked Text3 box is widened to 700 and the one
    ''' before it narrowed to 350. For TabIndex 18 to 22 the label pair is offset by 23 and 24, so a
    ''' click on 18 shows Label3(18) and Label3(41) and hides Label3(42). From 23 up, boxes 17 to 22
    ''' are all reset to width 350 with their labels shown.
    ''' </summary>
    Private Sub Text1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim f As TextBox
        f = CType(sender, TextBox)
        If f.TabIndex > 17 Then
            Text3(f.TabIndex).Width = 700
            Text3(f.TabIndex - 1).Width = 350
            Label3(f.TabIndex).Visible = True
            If f.TabIndex <= 22 Then
                Label3(f.TabIndex + 24).Visible = False
                Label3(f.TabIndex + 23).Visible = True
            End If
            If f.TabIndex > 22 Then
                Label3(17).Visible = True : Text3(17).Width = 350
                Label3(18).Visible = True : Text3(18).Width = 350
                Label3(19).Visible = True : Text3(19).Width = 350
                Label3(20).Visible = True : Text3(20).Width = 350
                Label3(21).Visible = True : Text3(21).Width = 350
                Label3(22).Visible = True : Text3(22).Width = 350
            End If '/000228
        End If
    End Sub
    Private Sub Text1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim f As TextBox
        f = CType(sender, TextBox)
        If f.TabIndex > 17 Then
            ' Runs on every key press in the note lines, before any navigation. ChrChk receives
            ' the box text through CHRTYPE and sets CCHI and CENG, whose sum must stay within 75.
            ExpOdrToHistory.CHRTYPE = Trim(Text3(f.TabIndex).Text)
            ExpOdrToHistory.ChrChk()
            If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 75 Then
                MsgBox("你的附註條件行有超過 75 個字元的, 中文字是 2 個字元 !")
                ' The text is cut to 75 minus half of CCHI minus 1 characters; with CCHI at 20
                ' that keeps the first 64 characters.
                Text3(f.TabIndex).Text = Mid(ExpOdrToHistory.CHRTYPE, 1, 75 - ExpOdrToHistory.CCHI / 2 - 1)
                Text3(f.TabIndex).Refresh()
            End If
        End If
        ' Enter moves to Text3(TabIndex + 1) only when the box is named "Text" followed by its
        ' TabIndex. Above 16 the next box is widened to 700 and this one narrowed to 350, so from
        ' TabIndex 18 Label3(43) is hidden and Label3(42) shown. At TabIndex 47 or more, Enter
        ' wraps to Text3(0).
        If e.KeyCode = Keys.Enter Then
            If f.TabIndex < 47 Then
                If f.Name = "Text" + CStr(f.TabIndex) Then
                    If f.TabIndex > 16 Then '970318
                        Text3(f.TabIndex + 1).Width = 700 '
                        Text3(f.TabIndex).Width = 350
                        If f.TabIndex <= 22 Then
                            Label3(f.TabIndex + 25).Visible = False
                            Label3(f.TabIndex + 24).Visible = True
                        End If
                    End If
                    Text3(f.TabIndex + 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If
        ' Down behaves like Enter except at the end, where from TabIndex 47 or more it stays on
        ' Text3(47).
        If e.KeyCode = Keys.Down Then
            If f.TabIndex < 47 Then
                If f.Name = "Text" + CStr(f.TabIndex) Then
                    If f.TabIndex > 16 Then
                        Text3(f.TabIndex + 1).Width = 700 '
                        Text3(f.TabIndex).Width = 350
                        If f.TabIndex <= 22 Then
                            Label3(f.TabIndex + 25).Visible = False
                            Label3(f.TabIndex + 24).Visible = True
                        End If
                    End If
                    Text3(f.TabIndex + 1).Focus()
                End If
            Else
                Text3(47).Focus()
            End If
        End If
        ' Up moves to the previous box under the same name check and stops at Text3(0).
        If e.KeyCode = Keys.Up Then
            If f.TabIndex > 0 Then
                If f.Name = "Text" + CStr(f.TabIndex) Then
                    Text3(f.TabIndex - 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sizes the form and DGd3 in ScrRate/ScrRate2 units: the form is 7200 by 9600 times the rates,
    ''' and the grid is 6000 high, starting 400 below the form top. It then binds DGd3 to
    ''' bindingSource1 with generated columns and stretches CmdDo across the top as the print
    ''' trigger.
    ''' </summary>
    Sub Dgd3Refresh() '970904
        ControlHide()
        Me.Top = 0 : Me.Left = 0 : Me.Height = ProSinMdl01.ScrRate * 7200
        Me.Width = ProSinMdl01.ScrRate2 * 9600
        DGd3.Rows.Clear()
        DGd3.Visible = True
        DGd3.Top = Me.Top + ProSinMdl01.ScrRate * 400
        DGd3.Left = Me.Left
        DGd3.Height = ProSinMdl01.ScrRate * 6000
        DGd3.Width = Me.Width - 20
        DGd3.ScrollBars = ScrollBars.Both
        Me.Text = "訂單工廠折扣附註修改" : ExpTableStru.OneTwo = ""
        DGd3.Width = Me.Width
        Paneltext5.Controls.Add(CmdDo)
        AddHandler CmdDo.Click, AddressOf CmdDo_Click
        CmdDo.Visible = True : CmdDo.Top = Me.Top
        CmdDo.ForeColor = Color.Red : CmdDo.Left = DGd3.Left
        CmdDo.Height = ProSinMdl01.ScrRate * 400 : CmdDo.Width = DGd3.Width
        CmdDo.Text = "請點選[工廠代碼]修改折扣,費用,附註 !  全部改好後在此點一下開始印表 !"
        ' Header renaming assumes bindingSource1 yields at least 35 columns. With fewer, the
        ' out-of-range index is caught and "WRONG" is shown, leaving the headers renamed up to the
        ' last existing column.
        Try
            DGd3.AutoGenerateColumns = True
            DGd3.DataSource = bindingSource1
            DGd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            DGd3.BorderStyle = BorderStyle.Fixed3D
            DGd3.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            DGd3.ColumnHeadersVisible = True
            DGd3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            DGd3.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            DGd3.Columns(0).HeaderText = "工廠代碼"
            DGd3.Columns(1).HeaderText = "點兩下選印"
            DGd3.Columns(2).HeaderText = "訂單別號"
            DGd3.Columns(3).HeaderText = "折扣%"
            DGd3.Columns(4).HeaderText = "金額折扣"
            DGd3.Columns(5).HeaderText = "附註每行75碼,中文"
            DGd3.Columns(6).HeaderText = "只能輸37個字"
            DGd3.Columns(7).HeaderText = "附註第 3 行 "
            DGd3.Columns(8).HeaderText = "附註第 4 行 "
            DGd3.Columns(9).HeaderText = "附註第 5 行 "
            DGd3.Columns(10).HeaderText = "附註第 6 行 "
            DGd3.Columns(11).HeaderText = "附註第 7 行 "
            DGd3.Columns(12).HeaderText = "附註第 8 行 "
            DGd3.Columns(13).HeaderText = "附註第 9 行 "
            DGd3.Columns(14).HeaderText = "附註第 10 行 "
            DGd3.Columns(15).HeaderText = "附註第 11 行 "
            DGd3.Columns(16).HeaderText = "附註第 12 行 "
            DGd3.Columns(17).HeaderText = "附註第 13 行 "
            DGd3.Columns(18).HeaderText = "附註第 14 行 "
            DGd3.Columns(19).HeaderText = "附註第 15 行 "
            DGd3.Columns(20).HeaderText = "附註第 16 行 "
            DGd3.Columns(21).HeaderText = "附註第 17 行 "
            DGd3.Columns(22).HeaderText = "附註第 18 行 "
            DGd3.Columns(23).HeaderText = "附註第 19 行 "
            DGd3.Columns(24).HeaderText = "附註第 20 行 "
            DGd3.Columns(25).HeaderText = "附註第 21 行 "
            DGd3.Columns(26).HeaderText = "附註第 22 行 "
            DGd3.Columns(27).HeaderText = "附註第 23 行 "
            DGd3.Columns(28).HeaderText = "附註第 24 行 "
            DGd3.Columns(29).HeaderText = "附註第 25 行 "
            DGd3.Columns(30).HeaderText = "附註第 26 行 "
            DGd3.Columns(31).HeaderText = "附註第 27 行 "
            DGd3.Columns(32).HeaderText = "附註第 28 行 "
            DGd3.Columns(33).HeaderText = "附註第 29 行 "
            DGd3.Columns(34).HeaderText = "附註第 30 行 "
        Catch Ex As Exception
            MsgBox("WRONG")
        End Try
        DGd3.Focus()
    End Sub
    Sub ControlHide()
        Paneltext3.Visible = False
    End Sub
    ''' <summary>
    ''' Chooses the screen by the ExpTableStru.PIQT mode string. Any value other than the seven
    ''' handled here shows a message and opens no panel.
    ''' </summary>
    Private Sub ExpAP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g = Pic1.CreateGraphics
        Me.ImeMode = ImeMode.Alpha
        If ExpTableStru.PIQT = "APAD" Then '970109
            ' APAD builds panels 1 and 2 and then shows the order record browser straight away.
            Pan1() : Pan2() : BeginShow = "Y" : CallPiQtRcdFile()
        ElseIf ExpTableStru.PIQT = "AP" Then
            Pan7()
        ElseIf ExpTableStru.PIQT = "APJN" Then
            PAN9()
            ' KeyARDgd9IN is "FIRST" only while DGD9In runs and is cleared right after.
            ARMOD.KeyARDgd9IN = "FIRST" : DGD9In()
            ARMOD.KeyARDgd9IN = ""
        ElseIf ExpTableStru.PIQT = "APSEARCH" Then
            PAN10()
        ElseIf ExpTableStru.PIQT = "APBAL" Then
            PAN11()
        ElseIf ExpTableStru.PIQT = "APBANK" Then '110.04.12
            PANARBK01()
        Else
            If ExpTableStru.PIQT = "APBALL" Then '110.09.15
                PANARBALL()
            Else
                MsgBox("EXPAPLOAD無此情形")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens PIRECORD.MDB from OperDir into the shared ProSinMdl01.Conn2/Rs2, using the Jet 4.0
    ''' provider with ProSinMdl01.PSWD as the database password. It also resets the paging state so
    ''' PiQtRcdShow starts a fresh page.
    ''' </summary>
    Sub CallPiQtRcdFile()
        ExpTableStru.AdoPiRcFile()
        ' The trailing semicolon in Mdb2 ends the Data Source entry, because the password part is
        ' appended without one.
        ProSinMdl01.Mdb2 = ProSinMdl01.OperDir & "PIRECORD.MDB;"
        ProSinMdl01.SqlString2 = "PIRECORD"
        ProSinMdl01.Conn2 = New ADODB.Connection
        ProSinMdl01.Rs2 = New ADODB.Recordset
        ProSinMdl01.Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
        ProSinMdl01.Mdb2 & _
        " Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";", "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)
        ' Index and Seek need a server-side cursor on a table opened directly. The value 512 is
        ' adCmdTableDirect, which opens the PIRECORD table by name rather than as a query.
        ProSinMdl01.Rs2.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.Rs2.Index = "PINUMBER"
        ProSinMdl01.Rs2.Open(ProSinMdl01.SqlString2, ProSinMdl01.Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        ' RsOp2 records whether Rs2 is left open: "Y" here, and "N" when the table is empty and
        ' everything is closed again.
        ProSinMdl01.RsOp2 = "Y"
        ' BeginShow "Y" makes PiQtRcdShow choose the starting record itself instead of taking the
        ' current row.
        TxtR1Show = "ODQTRCD" : ProSinMdl01.Para2 = "ODQTRCD" : ShowColum = 6 : BeginShow = "Y"
        If ProSinMdl01.Rs2.RecordCount > 0 Then
            PiQtRcdShow()
        Else
            ' With no rows there is nothing to page, so the connection is released. A button wired
            ' to CmdEnd_Click is then added in front of the form, to the right of the two paging
            ' buttons.
            ProSinMdl01.Rs2.Close() : ProSinMdl01.Conn2.Close() : ProSinMdl01.RsOp2 = "N"
            Dim BtnExit As New Button
            BtnExit.Visible = True : BtnExit.Text = "結束"
            BtnExit.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
            BtnExit.Top = Paneltext4.Top + 30
            BtnExit.Left = Paneltext4.Left + CMD10P.Width + CMD11P.Width '/pk3/OOO/03
            BtnExit.Height = 40 : BtnExit.Width = 240
            BtnExit.Text = "訂單記錄檔目前沒有任何一筆資料 !! 無法做 !!! 請點此一下返回 !!"
            AddHandler BtnExit.Click, AddressOf CmdEnd_Click
            Me.Controls.Add(BtnExit) : BtnExit.BringToFront()
        End If

    End Sub
    ''' <summary>
    ''' Fills Dgd1 with one page of 15 order records read through Rs2, starting at PageBeginItem,
    ''' and stores the key of the last row in PageEndItem. Rs2 must be open with the PINUMBER index,
    ''' as CallPiQtRcdFile leaves it.
    ''' </summary>
    Public Sub PiQtRcdShow()
        Dim DgdRow As DataGridViewRow

        Dgd1.Rows.Clear()
        CMD10P.Visible = True
        CMD11P.Visible = True
        CMD10P.Text = "上一頁 "
        CMD11P.Text = "下一頁 "

        Dgd1.Visible = True
        ' The 17 columns match the 17 text boxes Txt0 to Txt16 copied into each row; only the
        ' first 14 columns get names.
        Dgd1.ColumnCount = 17
        Dgd1.ColumnHeadersVisible = True
        Dgd1.AllowUserToAddRows = False
        Dgd1.AllowUserToDeleteRows = False

        ' The header and each of the 15 rows get a sixteenth of the grid height, so together they
        ' fill the grid.
        Dgd1.ColumnHeadersHeight = Dgd1.Height / 16
        Dgd1.Columns(0).Name = "訂單編號"

        Dgd1.Columns(1).Name = "客戶訂單號"
        Dgd1.Columns(2).Name = "發文日期"
        Dgd1.Columns(3).Name = "客戶簡名"
        Dgd1.Columns(4).Name = "國家代碼"

        Dgd1.Columns(5).Name = "交貨條件"
        Dgd1.Columns(6).Name = "幣別"
        Dgd1.Columns(7).Name = "匯率"
        Dgd1.Columns(8).Name = "利計"
        Dgd1.Columns(9).Name = "小數"

        Dgd1.Columns(10).Name = "下單"
        Dgd1.Columns(11).Name = "客戶全名"
        Dgd1.Columns(12).Name = "地址"
        Dgd1.Columns(13).Name = "城市國家"
        ' With ARAD "Y", the first PINUMBER that has PageBeginItem as a prefix (Like with *) is
        ' taken; if none is found and the table has rows, the first record is used instead.
        ' Otherwise the table is requeried and its first key taken. BeginShow becomes "N" either
        ' way, so later calls start from the current row.
        If BeginShow = "Y" Then
            If ARAD = "Y" Then
                Rs2.MoveFirst()
                Rs2.Find("PINUMBER like '" & PageBeginItem & "*'", 1, SearchDirectionEnum.adSearchForward)
                If Rs2.EOF Then
                    ' EOF and BOF together mean an empty recordset, so PageBeginItem keeps the
                    ' typed prefix.
                    If Rs2.EOF And Rs2.BOF Then
                    Else
                        Rs2.MoveFirst()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                    End If

                Else
                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                End If
                BeginShow = "N"
            Else
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
                BeginShow = "N"
            End If
        Else
            'When BeginShow is "N"   PageBeginItem 是 由 cmd11 , cmd10 cmd13 控制的 
            If Rs2.EOF = False Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If

        ' Requery refreshes the rows and drops the position, so the index is set again before Seek
        ' finds the first record equal to PageBeginItem.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' GG is "1" when the cursor sits on a record reached normally. It is "0" when the cursor
        ' ran past the end and was stepped back to the last record. It is set before each
        ' FieldValueAdd call.
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        ' Each row is a snapshot of Txt0 to Txt16 taken right after FieldValueAdd and before the
        ' next MoveNext, so row 0 holds the record found by Seek.
        Dim TXTV0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        ' The same step repeats for rows 1 to 14. Once past the end, every further MoveNext
        ' reaches EOF and MovePrevious returns to the last record, so the remaining rows are built
        ' on that record with GG "0". With records A, B, C and a start of A, rows 0 to 2 hold A, B
        ' and C, and rows 3 to 14 are built on C.
        Rs2.MoveNext()

        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If


        ' 以下為 第 1 W Paper
        Dim TXTV1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If


        ' 以下為 第 2 Paper
        Dim TXTV2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        ' 以下為 第 3  Paper
        Dim TXTV3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}
        Rs2.MoveNext()

        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        ' 以下為 第 4  Paper
        Dim TXTV4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}
        Rs2.MoveNext()

        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        '以下為 第 5  Paper
        Dim TXTV5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        '以下為 第 6  Paper
        Dim TXTV6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        '以下為第 7  Paper
        Dim TXTV7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}
        Rs2.MoveNext()

        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        '以下為第 8  Paper
        Dim TXTV8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        '以下為第 9  Paper
        Dim TXTV9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}
        Rs2.MoveNext()

        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        '以下為第 10 Paper
        Dim TXTV10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs2.MoveNext()

        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()

        End If
        '以下為第 11 Paper
        Dim TXTV11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        '以下為第 12 Paper
        Dim TXTV12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs2.MoveNext()


        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        '以下為第 13 Paper
        Dim TXTV13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If


        '以下為第 14 Paper
        Dim TXTV14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}
        Rs2.MoveNext()

        If Rs2.EOF = False Then
            GG = "1"
            Call FieldValueAdd()
            ' PageEndItem is the key under the cursor at row 14, which is the last record when the
            ' table ran out; in the example above it is C.
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("PINUMBER").Value
            GG = "0"
            Call FieldValueAdd()
        End If
        ' VDATA holds the 15 row arrays in page order, so rows are added from top to bottom.
        Dim VDATA = New Object() {TXTV0, TXTV1, TXTV2, TXTV3, TXTV4, _
                 TXTV5, TXTV6, TXTV7, TXTV8, TXTV9, _
                 TXTV10, TXTV11, TXTV12, TXTV13, TXTV14}
        Dim RowValues As String()
        For Each RowValues In VDATA
            Dgd1.Rows.Add(RowValues)
        Next
        ' Heights are set only after the rows exist, since Rows.Item needs rows already in the
        ' grid.
        DgdRow = Dgd1.Rows.Item(0)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(1)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(2)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(3)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(4)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(5)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(6)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(7)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(8)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(9)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(10)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(11)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(12)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(13)
        DgdRow.Height = Dgd1.Height / 16
        DgdRow = Dgd1.Rows.Item(14)
        DgdRow.Height = Dgd1.Height / 16
        ' Column widths are fitted to the content once all 15 rows are in.
        Dgd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
End Class
