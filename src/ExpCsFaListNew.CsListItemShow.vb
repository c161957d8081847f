' Builds one page of a customer list in the grid DGd1. It first lays out the buttons and
' instruction labels for the screen mode in ProSinMdl01.Para2 (AM, CK, DL, CP or PR), then walks
' the ADO recordset Rs1 in SNME index order to fill fifteen rows. Paging state lives in form
' fields. BeginShow decides whether the page starts at the first record or at PageBeginItem, and
' the method leaves PageBeginItem and PageEndItem holding the SNME values where the page starts
' and ends. Each row is copied out of text boxes Txt0–Txt16 after FieldValueAdd runs, with
' ProSinMdl01.GG set to "1" for a fresh record or "0" once the recordset is exhausted. Every
' position and size is a base number times ProSinMdl01.ScrRate (vertical) or ScrRate2
' (horizontal).
Imports ADODB

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Sub CsListItemShow()
        ' ControlHide runs before any layout, and the grid's rows are cleared, so each call
        ' rebuilds the page instead of appending fifteen more rows to the last one.
        ControlHide()
        DGd1.Rows.Clear()
        ' The end button is shown for all five mode codes; with any other Para2 value it is left
        ' as ControlHide set it.
        If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "CK" Or ProSinMdl01.Para2 = "DL" Or ProSinMdl01.Para2 = "CP" Or _
            ProSinMdl01.Para2 = "PR" Then
            CmdReturn0.Visible = True
            ' At ScrRate and ScrRate2 of 1 this puts the button at top 5800, below the grid, which
            ' ends at 1200 + 4050 = 5250.
            CmdReturn0.Top = ProSinMdl01.ScrRate * 5800
            CmdReturn0.Left = Me.Left + ProSinMdl01.ScrRate2 * 8500
            CmdReturn0.Height = ProSinMdl01.ScrRate * 500
            CmdReturn0.Width = ProSinMdl01.ScrRate2 * 1100
            CmdReturn0.Text = "結束"
        End If
        ' Only print mode gets the print button, placed at 6400 beside the instruction labels.
        If ProSinMdl01.Para2 = "PR" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ProSinMdl01.ScrRate * 6400
            CmdPrtA.Left = Me.Left + ProSinMdl01.ScrRate2 * 7600
            CmdPrtA.Height = ProSinMdl01.ScrRate * 500
            CmdPrtA.Width = ProSinMdl01.ScrRate2 * 2000
            CmdPrtA.Text = "選好後點此印表"
        End If
        Dim I As Integer
        ' The labels are found by name, so they must be named LblExp0–LblExp2 and sit directly in
        ' the form's Controls; a name that is not there returns Nothing and the property set
        ' throws. At ScrRate 1 they stack at tops 6000, 6300 and 6600.
        For I = 0 To 2
            Me.Controls("LblExp" + CStr(I)).Visible = True
            Me.Controls("LblExp" + CStr(I)).Top = ProSinMdl01.ScrRate * 6000 + ProSinMdl01.ScrRate * 300 * I
            Me.Controls("LblExp" + CStr(I)).Left = Me.Left + ProSinMdl01.ScrRate2 * 500
            Me.Controls("LblExp" + CStr(I)).Height = ProSinMdl01.ScrRate * 300
            Me.Controls("LblExp" + CStr(I)).Width = ProSinMdl01.ScrRate2 * 8500
        Next
        If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "CK" Then
            LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
            If ProSinMdl01.Para = "CSLIST" Then ExpBrarorexA.HelpCode = "CsListItemShow"
            If ProSinMdl01.Para = "CSLIST" And ExpBrarorexA.HelpCode = "CsListItemShow" Then
                CmdHelp.Visible = True
                CmdHelp.Top = ProSinMdl01.ScrRate * 100
                ' Cmd12.Left is read as it stands at this point. The nav-button loop further down
                ' moves Cmd12 to Me.Left + 6400 scaled units, so moving this block after that loop
                ' changes where the help button lands.
                CmdHelp.Left = Cmd12.Left
                CmdHelp.Height = ProSinMdl01.ScrRate * 400
                ' 9600 / 6 * 2 = 3200 scaled units, the same width as one nav button.
                CmdHelp.Width = ProSinMdl01.ScrRate2 * 9600 / 6 * 2
                CmdHelp.Text = "您可以點此按鈕看操作說明"
            End If
        End If
        If ProSinMdl01.Para2 = "DL" Then
            LblExp0.Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        ' In print mode the third line points to the print button shown above rather than the end
        ' button.
        If ProSinMdl01.Para2 = "PR" Then
            LblExp0.Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"
        End If
        If ProSinMdl01.Para2 = "CP" Or ProSinMdl01.Para2 = "CP" Then
            LblExp0.Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' Cmd10–Cmd12 sit side by side, each 3200 wide, at left offsets I * 3200: 0, 3200 and 6400
        ' at ScrRate2 1.
        For I = 0 To 2
            Me.Controls("Cmd1" + CStr(I)).Visible = True
            Me.Controls("Cmd1" + CStr(I)).Top = ProSinMdl01.ScrRate * 700
            Me.Controls("Cmd1" + CStr(I)).Left = Me.Left + ProSinMdl01.ScrRate2 * 0 + ProSinMdl01.ScrRate2 * I * 3200
            Me.Controls("Cmd1" + CStr(I)).Height = ProSinMdl01.ScrRate * 500
            Me.Controls("Cmd1" + CStr(I)).Width = ProSinMdl01.ScrRate2 * 3200
        Next
        ' Only the captions are set here. The key names in them are text only.
        Cmd10.Text = "上一頁[PageUp] "
        Cmd11.Text = "下一頁[PageDown] "
        Cmd12.Text = "輸某一客戶簡名搜尋[F2]"

        DGd1.Visible = True
        DGd1.Height = ProSinMdl01.ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts directly under the nav buttons: 700 + 500 = 1200 at ScrRate 1.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the seventeen text boxes copied into each row. Only the first
        ' four get header names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "客戶簡名"
        DGd1.Columns(1).Name = "客戶全名"
        DGd1.Columns(2).Name = "所屬國家"
        DGd1.Columns(3).Name = "交貨條件"
        DGd1.Columns(4).Name = ""
        DGd1.Columns(5).Name = ""
        DGd1.Columns(6).Name = ""
        DGd1.Columns(7).Name = ""
        DGd1.Columns(8).Name = ""
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        ' On the first display the page starts at the first record, and BeginShow is cleared so
        ' later calls resume from PageBeginItem.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("SNME").Value
            BeginShow = "N"
        Else
            ' If the saved SNME is no longer found, Seek leaves EOF and the page restarts from the
            ' first record.
            Rs1.Seek(PageBeginItem)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("SNME").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("SNME").Value
            End If
        End If

        ' Only the record the cursor now sits on is touched. Null text fields (adVarWChar) become
        ' "", null fields of any other type become 0, and each change is written with Update.
        ' Other records on the page are left as they are.
        For I = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(I).Value) Then
                If Rs1.Fields(I).Type = DataTypeEnum.adVarWChar Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next

        ' Requery reloads Rs1 and loses the cursor position. The index is assigned again because
        ' the Seek that follows searches on the current index.
        Rs1.Requery()
        Rs1.Index = "SNME"

        ' In the normal case Seek finds the start record and GG is "1". Otherwise MovePrevious
        ' steps back from EOF to the last record and GG is "0".
        Rs1.Seek(PageBeginItem)
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        ' Each row is snapshotted from the text boxes right after FieldValueAdd, before the next
        ' call overwrites them. The array order must match grid columns 0–16.
        Dim row1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each following row repeats this step. If only 12 records remain from the page start,
        ' rows 1–12 get GG "1". For rows 13–15, MoveNext hits EOF each time, MovePrevious returns
        ' to the last record, and FieldValueAdd runs with GG "0".
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The fifteenth step also records PageEndItem. On EOF it is read after MovePrevious, so it
        ' holds the last record's SNME. With 12 records left, that is the twelfth record, not a
        ' fifteenth.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("SNME").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("SNME").Value
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim row15 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        ' All fifteen rows are added even when records ran out, so the grid always has exactly
        ' fifteen rows. The Rows(0)–Rows(14) lookups below depend on that.
        For Each r As String() In {row1, row2, row3, row4, row5, row6, row7, row8, row9, row10, row11, row12, row13, row14, row15}
            DGd1.Rows.Add(r)
        Next
        Dim dgr1, dgr2, dgr3, dgr4, dgr5, dgr6, dgr7, dgr8, dgr9, dgr10, dgr11, dgr12, dgr13, dgr14, dgr15 As System.Windows.Forms.DataGridViewRow
        dgr1 = DGd1.Rows(0)
        ' Each row gets one fifteenth of the grid height, so the page fills the grid. At ScrRate 1
        ' that is 4050 / 15 = 270; an uneven quotient is rounded when it is assigned to the
        ' Integer Height.
        dgr1.Height = (DGd1.Height) / 15
        dgr2 = DGd1.Rows(1)
        dgr2.Height = (DGd1.Height) / 15
        dgr3 = DGd1.Rows(2)
        dgr3.Height = (DGd1.Height) / 15
        dgr4 = DGd1.Rows(3)
        dgr4.Height = (DGd1.Height) / 15
        dgr5 = DGd1.Rows(4)
        dgr5.Height = (DGd1.Height) / 15
        dgr6 = DGd1.Rows(5)
        dgr6.Height = (DGd1.Height) / 15
        dgr7 = DGd1.Rows(6)
        dgr7.Height = (DGd1.Height) / 15
        dgr8 = DGd1.Rows(7)
        dgr8.Height = (DGd1.Height) / 15
        dgr9 = DGd1.Rows(8)
        dgr9.Height = (DGd1.Height) / 15
        dgr10 = DGd1.Rows(9)
        dgr10.Height = (DGd1.Height) / 15
        dgr11 = DGd1.Rows(10)
        dgr11.Height = (DGd1.Height) / 15
        dgr12 = DGd1.Rows(11)
        dgr12.Height = (DGd1.Height) / 15
        dgr13 = DGd1.Rows(12)
        dgr13.Height = (DGd1.Height) / 15
        dgr14 = DGd1.Rows(13)
        dgr14.Height = (DGd1.Height) / 15
        dgr15 = DGd1.Rows(14)
        dgr15.Height = (DGd1.Height) / 15
        ' Columns are sized after the rows exist, so widths fit the widest cell or header in each
        ' column. Run before the rows were added, this would size to the headers alone.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
