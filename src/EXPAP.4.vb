Imports ADODB
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Drawing.Printing
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Private Sub CMDAP01_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ExpTableStru.HaveMdb = "" : ExpTableStru.MTN = "N"
        OldPiDir = ProSinMdl01.DistDir : NewPiDir = ProSinMdl01.DistDir : ListChg = "1"
        ' PKNO is the batch text followed by the number text. For example, "A" and "123" give
        ' "A123", so the file is OPKDIR & "A123.MDB".
        ExpTableStru.PPINO = Trim(Text1(0).Text) : ExpTableStru.PKNO = Trim(Text1(1).Text) & Trim(Text1(0).Text)
        ExpTableStru.PINO = Trim(Text1(0).Text) : PageBeginItem = Trim(Text1(0).Text)
        ' Setup needs both a valid date in Text1(2) and a non-empty batch in Text1(1).
        If IsDate(Text1(2).Text) = True And Trim(Text1(1).Text) <> "" Then '101.01.25
            APMOD.MAdoOdrAcntAPARDate = CType(Text1(2).Text, Date)
            ExpTableStru.DbsName = ProSinMdl01.OPKDIR & ExpTableStru.PKNO & ".MDB"
            ' Dir returns an empty string when the batch file is absent, and the handler then
            ' stops at the next line.
            If Trim(Dir(ExpTableStru.DbsName, FileAttribute.Normal)) = "" Then ExpTableStru.HaveMdb = "N" Else : ExpTableStru.HaveMdb = "Y"
            If ExpTableStru.HaveMdb = "N" Then MsgBox("該批檔案不存在，請查明!!") : Exit Sub
            ' Setup needs the Menu9(4) flag set to "Y" and an MAUT level of "3" or "4".
            If Trim(CType((ProSinMdl01.Menu9(4)), String)) = "Y" Then ''/PK3/POPMIX/080505
                If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then ''/PK3/POPMIX/080505

                    ' Para is set to NOCMB just before the check below, so this handler always
                    ' shows the plain title.
                    ProSinMdl01.Para = "NOCMB"
                    ExpTableStru.PRTFORM = "CAC"
                    If ExpTableStru.PRTFORM = "CAC" Then

                        If ProSinMdl01.Para = "CMB" Then
                            Me.Text = "應付帳款立帳計算 [多批裝箱單合併在一起算貨款] " '080509
                        Else
                            ProSinMdl01.Para = "NOCMB"
                            Me.Text = "應付帳款立帳計算"
                        End If
                        PanHide()
                        EXPALL.Visible = False
                        ' CallPiQtRcdFile opens Rs2 before LodQtRcdSeek runs.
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
    Private Sub CMDAP02_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' ARAD is "Y" only while CallPiQtRcdFile runs; it is cleared on both paths, including when
        ' Text1(3) is empty.
        ARMOD.ARAD = "Y"
        If Text1(3).Text = "" Then GoTo CMDAPEXIT
        PageBeginItem = Trim(Text1(3).Text)
        CallPiQtRcdFile()
CMDAPEXIT:
        ARMOD.ARAD = ""
    End Sub
    Private Sub Text1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim f As TextBox
        f = CType(sender, TextBox)
        ' Only note boxes above index 17 are resized. The clicked box widens to 700 and the one
        ' before it shrinks to 350.
        If f.TabIndex > 17 Then
            Text3(f.TabIndex).Width = 700
            Text3(f.TabIndex - 1).Width = 350
            Label3(f.TabIndex).Visible = True
            If f.TabIndex <= 22 Then
                ' For boxes 18 to 22 the labels sit 23 and 24 positions above the box index.
                Label3(f.TabIndex + 24).Visible = False
                Label3(f.TabIndex + 23).Visible = True
            End If
            ' Past box 22, boxes 17 to 22 get back their labels and the narrow width.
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
            ExpOdrToHistory.CHRTYPE = Trim(Text3(f.TabIndex).Text)
            ExpOdrToHistory.ChrChk()
            ' This length check runs on every key press in a note box, before any Enter, Down or
            ' Up navigation below.
            If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 75 Then
                MsgBox("你的附註條件行有超過 75 個字元的, 中文字是 2 個字元 !")
                ' The cut keeps the first 75 - CCHI/2 - 1 characters. For example, with CCHI 20
                ' and CENG 60 the total of 80 is over 75, so the box keeps 64 characters.
                Text3(f.TabIndex).Text = Mid(ExpOdrToHistory.CHRTYPE, 1, 75 - ExpOdrToHistory.CCHI / 2 - 1)
                Text3(f.TabIndex).Refresh()
            End If
        End If
        If e.KeyCode = Keys.Enter Then
            ' Enter and Down move on only below index 47. At 47 or more, Enter wraps to box 0 and
            ' Down stays on box 47.
            If f.TabIndex < 47 Then
                ' A box moves focus only when its name matches "Text" plus its TabIndex.
                If f.Name = "Text" + CStr(f.TabIndex) Then
                    If f.TabIndex > 16 Then '970318
                        Text3(f.TabIndex + 1).Width = 700 '
                        Text3(f.TabIndex).Width = 350
                        If f.TabIndex <= 22 Then
                            ' These offsets are one more than the click handler's because they
                            ' apply to the next box.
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
        If e.KeyCode = Keys.Up Then
            ' Up stops at box 0.
            If f.TabIndex > 0 Then
                If f.Name = "Text" + CStr(f.TabIndex) Then
                    Text3(f.TabIndex - 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If
    End Sub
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
        ' The headers assume the bound source gives at least 35 columns; fewer columns raise an
        ' error that is caught and reported.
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
            ' The headers of columns 5 and 6 read as one note: 75 characters per line, and 37 when
            ' written in Chinese.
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
    Private Sub ExpAP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g = Pic1.CreateGraphics
        Me.ImeMode = ImeMode.Alpha
        ' PIQT decides which panel set the form builds; any other value only shows a message.
        If ExpTableStru.PIQT = "APAD" Then '970109
            Pan1() : Pan2() : BeginShow = "Y" : CallPiQtRcdFile()
        ElseIf ExpTableStru.PIQT = "AP" Then
            Pan7()
        ElseIf ExpTableStru.PIQT = "APJN" Then
            PAN9()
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
    Sub CallPiQtRcdFile()
        ExpTableStru.AdoPiRcFile()
        ProSinMdl01.Mdb2 = ProSinMdl01.OperDir & "PIRECORD.MDB;"
        ProSinMdl01.SqlString2 = "PIRECORD"
        ProSinMdl01.Conn2 = New ADODB.Connection
        ProSinMdl01.Rs2 = New ADODB.Recordset
        ' Mdb2 already ends with ";", which separates Data Source from the password property.
        ProSinMdl01.Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & _
        ProSinMdl01.Mdb2 & _
        " Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";", "", "", ADODB.ConnectOptionEnum.adConnectUnspecified)
        ProSinMdl01.Rs2.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.Rs2.Index = "PINUMBER"
        ' Setting Rs2.Index needs a server-side cursor and the table-direct option 512
        ' (adCmdTableDirect), so these three settings must stay together.
        ProSinMdl01.Rs2.Open(ProSinMdl01.SqlString2, ProSinMdl01.Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, 512)
        ' RsOp2 records whether Rs2 and Conn2 are open; it is set back to "N" only when the table
        ' is empty and both are closed.
        ProSinMdl01.RsOp2 = "Y"
        TxtR1Show = "ODQTRCD" : ProSinMdl01.Para2 = "ODQTRCD" : ShowColum = 6 : BeginShow = "Y"
        If ProSinMdl01.Rs2.RecordCount > 0 Then
            PiQtRcdShow()
        Else
            ProSinMdl01.Rs2.Close() : ProSinMdl01.Conn2.Close() : ProSinMdl01.RsOp2 = "N"
            Dim BtnExit As New Button
            BtnExit.Visible = True : BtnExit.Text = "結束"
            BtnExit.Font = New Font("細明體", ProSinMdl01.FontRate * 9)
            BtnExit.Top = Paneltext4.Top + 30
            ' CMD10P and CMD11P must already exist here, because their widths place the button.
            BtnExit.Left = Paneltext4.Left + CMD10P.Width + CMD11P.Width '/pk3/OOO/03
            BtnExit.Height = 40 : BtnExit.Width = 240
            BtnExit.Text = "訂單記錄檔目前沒有任何一筆資料 !! 無法做 !!! 請點此一下返回 !!"
        End If

    End Sub
End Class
