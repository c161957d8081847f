' Fills a 17-column grid on FrmExpBom01 with 15 consecutive records of the ADO recordset Rs2,
' starting from the key held in PageBeginItem, and sets up the instruction labels and navigation
' buttons around it. Each row is the text of the boxes Txt0 to Txt16, read right after a
' FieldValueAdd call made with the cursor on that record. The fields BeginShow, PageBeginItem,
' PageEndItem and GG carry state across calls. Clicking a grid row puts its first cell into
' TxtNbr(0) and calls one of two seek routines, picked by TxtR1Show.
Imports ADODB
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole view. It hides other controls, lays out this screen, works out the start
    ''' key, reads 15 records into the grid and leaves PageEndItem on the record that follows them.
    ''' </summary>
    Public Sub A000ListItemShow()
        ControlHide()
        CmdReturn(0).Visible = True
        ' Positions scale by ScrRate vertically and ScrRate2 horizontally, so every layout value
        ' here is a base unit times a screen factor.
        CmdReturn(0).Top = ScrRate * 6000
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"

        For LblI = 0 To 2
            LblExp(LblI).Visible = True
            ' The three labels stack downward 300 base units apart, at 6000, 6300 and 6600 times
            ' ScrRate.
            LblExp(LblI).Top = ScrRate * 6000 + ScrRate * 300 * LblI
            LblExp(LblI).Left = ScrRate2 * 500
            LblExp(LblI).Height = ScrRate * 300
            LblExp(LblI).Width = ScrRate2 * 6000
        Next

        LblExp(0).Text = "1. 你要添加或修改那一筆資料的 BOM , 就將滑鼠移到那筆資料, 點一下 !!!! "
        LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
        LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "

        For CmdI = 0 To 2
            Cmd1(CmdI).Visible = True
            Cmd1(CmdI).Top = ScrRate * 700
            ' The buttons sit side by side, each 3200 wide, at left offsets 0, 3200 and 6400 times
            ' ScrRate2.
            Cmd1(CmdI).Left = ScrRate2 * 0 + ScrRate2 * CmdI * 3200
            Cmd1(CmdI).Height = ScrRate * 500
            Cmd1(CmdI).Width = ScrRate2 * 3200
        Next
        Cmd1(0).Text = "上一頁 [A000]"
        Cmd1(1).Text = "下一頁 [A000]"
        Cmd1(2).Text = "輸某一原廠編號搜尋"

        Me.Text = "   下面顯示的是 本廠 [A000] 檔 !!!"
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts right under the buttons, at (700 + 500) × ScrRate.
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns, one for each Txt box captured per row. Only the first four get header
        ' text.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "公司編號"
        DGd1.Columns(1).Name = "生產編號"
        DGd1.Columns(2).Name = "    成品品名"
        DGd1.Columns(3).Name = "供貨等級"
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

        ' On the first show, the page starts at the first record. Later calls reuse PageBeginItem,
        ' falling back to the first record if that key is no longer found.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("OURNBR").Value
            BeginShow = "N"
        Else
            Rs2.Requery()
            ' Seek uses whatever Index Rs2 holds at this moment. On repeat calls that is "OURNBR",
            ' set further down by the previous call.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            ' An adSeekFirstEQ seek with no match leaves Rs2 at EOF, which is the test here.
            If Rs2.EOF = False Then
                PageBeginItem = Rs2.Fields("OURNBR").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("OURNBR").Value
            End If
        End If

        Rs2.Requery()
        Rs2.Index = "OURNBR"
        ' From here on the cursor sits on the page's first record, found by its OURNBR key.
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)


        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            ' If the start key was not found, step back from EOF to a real record so FieldValueAdd
            ' has a current row.
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' Snapshot the boxes now, because the next FieldValueAdd call is followed by reading them
        ' again for the next row.
        Dim STG0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Every later row uses the same step. Move forward; if that runs past the end, move back
        ' to the last record and set GG to "0" instead of "1". Once the end is reached, each
        ' remaining row is built again from the last record, so the grid always gets 15 rows.
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                                 Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                              Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                              Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                            Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                            Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                            Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                            Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                            Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                            Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                            Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                            Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                            Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim STG14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text,
                               Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' A 16th read that goes into no row. Its OURNBR becomes PageEndItem. Example: a page
        ' showing records k to k+14 ends with PageEndItem set to record k+15's key. If fewer
        ' records remain, it is the last record's key, and the Txt boxes are left holding this
        ' extra read.
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs2.Fields("OURNBR").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("OURNBR").Value
            GG = "0"
            FieldValueAdd()
        End If


        ' Each element is pulled out as String() so that Rows.Add receives it as its ParamArray,
        ' giving one cell per string rather than a single cell holding the whole array.
        Dim STG As Object() = New Object() {STG0, STG1, STG2, STG3, STG4, STG5, STG6, STG7, STG8, STG9, STG10, STG11, STG12, STG13, STG14}
        For Each STGRow As String() In STG
            DGd1.Rows.Add(STGRow)
        Next

        Dim DGr0, DGr1, DGr2, DGr3, DGr4, DGr5, DGr6, DGr7, DGr8, DGr9, DGr10, DGr11, DGr12, DGr13, DGr14 As DataGridViewRow

        DGr0 = DGd1.Rows(0)
        ' The grid height is divided by 16 so the 15 rows plus the header fill the grid. Example:
        ' a 400-pixel grid gives 25-pixel rows, with the quotient rounded to an Integer when it is
        ' assigned.
        DGr0.Height = DGd1.Height / 16
        DGr1 = DGd1.Rows(1)
        DGr1.Height = DGd1.Height / 16
        DGr2 = DGd1.Rows(2)
        DGr2.Height = DGd1.Height / 16
        DGr3 = DGd1.Rows(3)
        DGr3.Height = DGd1.Height / 16
        DGr4 = DGd1.Rows(4)
        DGr4.Height = DGd1.Height / 16
        DGr5 = DGd1.Rows(5)
        DGr5.Height = DGd1.Height / 16
        DGr6 = DGd1.Rows(6)
        DGr6.Height = DGd1.Height / 16
        DGr7 = DGd1.Rows(7)
        DGr7.Height = DGd1.Height / 16
        DGr8 = DGd1.Rows(8)
        DGr8.Height = DGd1.Height / 16
        DGr9 = DGd1.Rows(9)
        DGr9.Height = DGd1.Height / 16
        DGr10 = DGd1.Rows(10)
        DGr10.Height = DGd1.Height / 16
        DGr11 = DGd1.Rows(11)
        DGr11.Height = DGd1.Height / 16
        DGr12 = DGd1.Rows(12)
        DGr12.Height = DGd1.Height / 16
        DGr13 = DGd1.Rows(13)
        DGr13.Height = DGd1.Height / 16
        DGr14 = DGd1.Rows(14)
        DGr14.Height = DGd1.Height / 16
        ' Column widths are fitted to the content after the rows are added, so the blank-named
        ' columns still size to their data.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    ''' <summary>
    ''' Takes column 0 of the clicked row as the item key. The grid always has rows after
    ''' A000ListItemShow, so CurrentRow points at one of the 15 rows.
    ''' </summary>
    Private Sub DGd1_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd1.MouseClick
        ' TxtR1Show picks the follow-up: "PARTS" goes to BomPartsItemSeek, and any other value
        ' goes to MatDesListItemSeek. Both first receive the same key in TxtNbr(0).
        If TxtR1Show = "PARTS" Then
            TxtNbr(0).Text = DGd1(0, DGd1.CurrentRow.Index).Value
            BomPartsItemSeek()
        Else
            TxtNbr(0).Text = DGd1(0, DGd1.CurrentRow.Index).Value
            MatDesListItemSeek()
        End If
    End Sub
End Class
