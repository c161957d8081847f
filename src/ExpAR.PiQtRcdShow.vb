' Chooses a screen layout on load from the PIQT mode string. In the ARAD mode it opens the
' PIRECORD table of a password-protected Jet database and shows it in Dgd1, fifteen records per
' page. CallPiQtRcdFile opens Conn2 and Rs2 and then calls PiQtRcdShow. PiQtRcdShow works out the
' page's first PINUMBER from BeginShow, ARAD and PageBeginItem, seeks to that record and walks
' forward, turning each record into a 17-value row through FieldValueAdd and the Txt0 to Txt16
' boxes. Rs2, Conn2, RsOp2, BeginShow, PageBeginItem, PageEndItem and GG are shared with other
' routines, so Rs2 must be open before PiQtRcdShow runs. Dgd3Refresh separately lays out DGd3 over
' bindingSource1 for editing factory discounts, fees and notes, with CmdDo as a caption button
' above it.
Imports ADODB
Imports System.DirectoryServices

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the form to the top-left corner and sizes it by ScrRate and ScrRate2, then fills the
    ''' area below a strip of height ScrRate * 400 with DGd3. With ScrRate 0.1, for example, the
    ''' form is 720 high, the strip is 40 and the grid is 600.
    ''' </summary>
    Public Sub Dgd3Refresh()

        ControlHide()
        Top = 0
        Left = 0
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600

        DGd3.Rows.Clear()
        DGd3.Visible = True
        ' Top was just set to 0, so the grid starts right under CmdDo, which sits at Top with
        ' height ScrRate * 400.
        DGd3.Top = Top + ScrRate * 400
        DGd3.Left = Left
        DGd3.Height = ScrRate * 6000
        DGd3.Width = Width - 20
        DGd3.ScrollBars = ScrollBars.Both
        Me.Text = "訂單工廠折扣附註修改"
        OneTwo = ""
        DGd3.Width = Width
        Paneltext5.Controls.Add(CmdDo)
        AddHandler CmdDo.Click, AddressOf CmdDo_Click
        CmdDo.Visible = True
        CmdDo.Top = Top
        CmdDo.ForeColor = Color.Red
        CmdDo.Left = DGd3.Left
        CmdDo.Height = ScrRate * 400
        ' This is read after DGd3.Width was reset to the full form width, so the button spans
        ' exactly the grid's width.
        CmdDo.Width = DGd3.Width
        CmdDo.Text = "請點選[工廠代碼]修改折扣,費用,附註 !  全部改好後在此點一下開始印表 !"
        Try

            ' Columns come from whatever bindingSource1 supplies, so the positional header renames
            ' below depend on that source's column order.
            DGd3.AutoGenerateColumns = True
            DGd3.DataSource = bindingSource1
            DGd3.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            DGd3.BorderStyle = BorderStyle.Fixed3D
            DGd3.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            DGd3.ColumnHeadersVisible = True
            DGd3.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            ' Widths are fitted here, before the captions change, so they match the generated
            ' header names rather than the captions set below.
            DGd3.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)


            ' Columns 0 to 34 are addressed by position, so the bound source must have at least 35
            ' columns. With fewer, the first missing index throws into the Catch below, leaving
            ' earlier headers renamed and later ones unchanged.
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

        Catch ex As Exception
            ' Any failure in the binding or header block ends here with only a message box. The
            ' form keeps the layout set above, and focus still moves to DGd3.
            MsgBox("WRONG")
        End Try

        DGd3.Focus()
    End Sub
    ''' <summary>
    ''' Called first by Dgd3Refresh so that the DGd3 layout is not covered by Paneltext3.
    ''' </summary>
    Public Sub ControlHide()
        Paneltext3.Visible = False
    End Sub
    Private Sub ExpAR_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The drawing surface g is taken from Pic1 once at load, before the mode dispatch, so it
        ' exists whichever panel set is built.
        g = Pic1.CreateGraphics()
        ' Puts the form in Alpha (single-byte alphanumeric) IME mode before any panel is built.
        ImeMode = Windows.Forms.ImeMode.Alpha


        ' Each recognised PIQT value builds its own panel set. Only ARAD opens the record file
        ' here, and any unmatched value just shows a message.
        If PIQT = "ARAD" Then

            Pan1()
            Pan2()
            BeginShow = "Y"
            CallPiQtRcdFile()

        ElseIf PIQT = "AR" Then
            Pan7()
        ElseIf PIQT = "ARJN" Then
            PAN9()
            ' KeyARDgd9IN is "FIRST" only while this DGD9In call runs and is cleared right after,
            ' so later DGD9In calls see an empty flag.
            ARMOD.KeyARDgd9IN = "FIRST"
            DGD9In()
            ARMOD.KeyARDgd9IN = ""

        ElseIf (PIQT = "ARSEARCH") Then
            PAN10()
        ElseIf PIQT = "BAL" Then
            PAN11()
        ElseIf PIQT = "BANK" Then
            PANARBK01()
        ElseIf (PIQT = "BALL") Then
            PANARBALL()
        Else
            MsgBox("EXPARLOAD無此情形")
        End If
    End Sub
    ''' <summary>
    ''' Opens PIRECORD through ADO and, if it has records, shows the first page. On an empty table
    ''' it closes everything and leaves only a return button.
    ''' </summary>
    Public Sub CallPiQtRcdFile()
        Call ExpTableStru.AdoPiRcFile()
        ' The trailing ";" closes the Data Source entry, because the password part of the
        ' connection string is appended straight after Mdb2.
        Mdb2 = OperDir + "PIRECORD.MDB;"
        SqlString2 = "PIRECORD"
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset

        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 _
                & " Jet OLEDB:Database Password=" & PSWD & ";")
        ' ADO's Index property and Seek work only with a server-side cursor on a table opened with
        ' adCmdTableDirect, which is why this is set before Open.
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        Rs2.Index = "PINUMBER"
        ' Opens the table itself as the source, with cursor type 1 (adOpenKeyset) and lock type 3
        ' (adLockOptimistic).
        Rs2.Open(SqlString2, Conn2, 1, 3, CommandTypeEnum.adCmdTableDirect)
        ' RsOp2 records whether Rs2 and Conn2 are open. It is set back to "N" when both are closed
        ' below.
        RsOp2 = "Y"
        TxtR1Show = "ODQTRCD"
        Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"
        ' The paging code calls MoveFirst and reads fields, so it only runs when there is at least
        ' one record. Otherwise both objects are closed first.
        If Rs2.RecordCount > 0 Then
            Call PiQtRcdShow()
        Else
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
            Dim CmdQuit As New System.Windows.Forms.Button()
            CmdQuit.Visible = True
            CmdQuit.Text = "結束"
            CmdQuit.Font = New System.Drawing.Font("細明體", FontRate * 9)
            CmdQuit.Top = Paneltext4.Top + 30
            ' Placed to the right of where Cmd10 and Cmd11 sit, offset from Paneltext4, as a
            ' button created at run time.
            CmdQuit.Left = Paneltext4.Left + Cmd10.Width + Cmd11.Width
            CmdQuit.Height = 40
            CmdQuit.Width = 240
            ' This replaces the caption set a few lines above, so the button shows this message.
            CmdQuit.Text = "訂單記錄檔目前沒有任何一筆資料 !! 無法做 !!! 請點此一下返回 !!"
            AddHandler CmdQuit.Click, AddressOf CmdEnd_Click
            ' Brought to the front so it is not hidden behind the panels already on the form.
            Me.Controls.Add(CmdQuit) : CmdQuit.BringToFront()
        End If


    End Sub
    ''' <summary>
    ''' Fills Dgd1 with one page of 15 rows starting at PageBeginItem. It leaves Rs2 on the record
    ''' behind the last row and PageEndItem set to that record's PINUMBER.
    ''' </summary>
    Public Sub PiQtRcdShow()
        Dim DgdRow As DataGridViewRow

        Dgd1.Rows.Clear()
        Cmd10.Visible = True
        Cmd11.Visible = True
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "

        Dgd1.Visible = True
        ' 17 columns match the 17 Txt values taken per row. Only columns 0 to 13 get names, so
        ' columns 14 to 16 show unnamed headers.
        Dgd1.ColumnCount = 17
        Dgd1.ColumnHeadersVisible = True
        Dgd1.AllowUserToAddRows = False
        Dgd1.AllowUserToDeleteRows = False

        ' The header and each of the 15 rows get a sixteenth of the grid height, so one page fills
        ' the grid. A 480-high grid gives 30 each.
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
        If BeginShow = "Y" Then
            If ARAD = "Y" Then
                Rs2.MoveFirst()
                ' PageBeginItem acts as a prefix here. "A12", for example, finds the first
                ' PINUMBER starting with A12 in index order, and the full number then replaces
                ' PageBeginItem.
                Rs2.Find("PINUMBER like '" & PageBeginItem & "*'", 0, SearchDirectionEnum.adSearchForward)
                ' A failed search falls back to the first record. When EOF and BOF are both true
                ' the recordset is empty, and PageBeginItem is kept unchanged.
                If Rs2.EOF Then
                    If Rs2.EOF And Rs2.BOF Then
                    Else
                        Rs2.MoveFirst()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                    End If

                Else
                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                End If
                ' Switching to "N" makes later calls take the paging branch, which starts from
                ' wherever Rs2 was left.
                BeginShow = "N"
            Else
                ' Without ARAD a first show always starts at the lowest PINUMBER, after refreshing
                ' the recordset.
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
                BeginShow = "N"
            End If
        Else
            'When BeginShow is "N"   PageBeginItem 是 由 cmd11 , cmd10 cmd13 控制的 
            If Rs2.EOF = False Then
                ' Reads the start from the record under the cursor. If the cursor sits past the
                ' end, the page starts at the first record instead.
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If

        ' The recordset is refreshed before seeking, and the index is set again right before Seek,
        ' which searches on the current index.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        ' Seek moves to the first record whose PINUMBER equals PageBeginItem. If none matches, EOF
        ' is set and the cursor is stepped back one record.
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            ' GG tells FieldValueAdd whether the cursor reached the intended record ("1") or was
            ' pushed back after passing the end ("0").
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If
        ' Txt0 to Txt16 are read right after FieldValueAdd into a fresh array, so the next
        ' FieldValueAdd call does not change this row's values.
        Dim TXTV0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, _
Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, _
Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        ' Each of the following 14 blocks repeats one step: move forward, and at EOF step back so
        ' the cursor stays on the last record. If a page starts at the 13th of 15 records, rows 0
        ' to 2 get records 13 to 15 with GG "1", and rows 3 to 14 all come from record 15 with GG
        ' "0".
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
            ' PageEndItem is the PINUMBER behind row 14, or of the last record when the table ends
            ' earlier. Rs2 is left there, so a following call in the "N" branch with no cursor
            ' move would start the next page on this same record.
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("PINUMBER").Value
            GG = "0"
            Call FieldValueAdd()
        End If
        ' The arrays are listed in the order the rows appear. There are always 15 of them, whether
        ' or not the table has 15 records left.
        Dim VDATA = New Object() {TXTV0, TXTV1, TXTV2, TXTV3, TXTV4, _
                 TXTV5, TXTV6, TXTV7, TXTV8, TXTV9, _
                 TXTV10, TXTV11, TXTV12, TXTV13, TXTV14}
        Dim RowValues As String()
        For Each RowValues In VDATA
            ' For Each over an Object array yields Object, so each element is cast back to a
            ' String array before it is added as a row.
            Dgd1.Rows.Add(CType(RowValues, String()))
        Next
        ' Rows 0 to 14 always exist, since exactly 15 rows were added above, so these fixed
        ' indexes cannot run past the grid.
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
        ' Widths are fitted after all rows are in, so they fit the contents of this page.
        Dgd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
End Class
