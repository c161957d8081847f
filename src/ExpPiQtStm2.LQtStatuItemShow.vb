' Builds one page of the quotation status grid from the ADO recordset RsQtst. It lays out the
' form, the four command buttons and the 17-column grid DGd1, then puts RsQtst at the start of the
' page. The start is either the first record (when BeginShow is "Y") or the record saved in
' StatuPageBeginItem and StatuBeginRecNo by an earlier call. Each of 15 rows calls FieldValueAdd
' on the current record and copies whatever Txt0 to Txt16 then hold. The last shown record is
' saved in StatuPageEndItem and StatuEndRecNo, and the entry box Text111 gets focus.
Imports ADODB

Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Message label shown below the grid; Text111 is placed to its right and copies its top and
    ''' height.
    ''' </summary>
    Friend WithEvents Label111 As System.Windows.Forms.Label


    '----QTSTATU
    Sub LQtStatuItemShow()
        '------------------
        Call ControlHide()
        ' Clearing first means the grid holds exactly the 15 rows added below, so the fixed
        ' indexes 0 to 14 used for row heights are valid.
        DGd1.Rows.Clear()
        TxtR1Show = "QTSTATU"   '時間參數

        Me.Top = 0
        ' Left grows by ScrRate2 * 50 on every call, while Top is reset to 0.
        Me.Left = Me.Left + (ScrRate2 * 50)
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9500

        ' Finds Cmd10 to Cmd13 by name and places them side by side; with ScrRate2 = 1 their left
        ' edges are 0, 2400, 4800 and 7200.
        For B = 0 To 3
            Me.Controls("Cmd1" & B).Visible = True
            Me.Controls("Cmd1" & B).Top = ScrRate * 0
            Me.Controls("Cmd1" & B).Left = (ScrRate2 * 0) + (ScrRate2 * B * 2400)
            Me.Controls("Cmd1" & B).Height = ScrRate * 400
            Me.Controls("Cmd1" & B).Width = ScrRate2 * 2400
        Next

        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "回報價畫面"
        ' The sort button shows the current value of NowIndex in brackets.
        Cmd13.Text = "排序[" & NowIndex & "]"
        '-----
        DGd1.Visible = True   'datagidview
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        ' The 17 columns match the 17 text box values copied for each row; only columns 0 to 12
        ' are named here.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the 15 data rows get one sixteenth of the grid height; with
        ' ScrRate = 1 that is 4050 / 16 = 253.125, stored as 253.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16  'txtR1 高度
        DGd1.Columns(0).Name = "公司編號"
        DGd1.Columns(1).Name = "原廠編號"
        DGd1.Columns(2).Name = "報單號"
        DGd1.Columns(3).Name = "筆號"
        DGd1.Columns(4).Name = "報價日"
        DGd1.Columns(5).Name = "數量"
        DGd1.Columns(6).Name = "單價"
        DGd1.Columns(7).Name = "客戶"
        DGd1.Columns(8).Name = "匯率"
        DGd1.Columns(9).Name = "國家"
        DGd1.Columns(10).Name = "工廠"
        DGd1.Columns(11).Name = "成本"
        DGd1.Columns(12).Name = "品名"
        '-----

        '-----分頁顯示
        If BeginShow = "Y" Then  '從頭
            ' A fresh start anchors the page on the first record: its IndexField value and its
            ' ITMREC are saved.
            RsQtst.MoveFirst()
            StatuPageBeginItem = RsQtst.Fields(IndexField).Value  '客戶公司編號
            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' Seek uses the recordset's current index and stops on the first record whose key
            ' equals StatuPageBeginItem, or leaves EOF true when no record has that key.
            RsQtst.Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)

            If RsQtst.EOF = False Then '有找到
                ' Several records can share one key, so when the first match is not the saved
                ' ITMREC the loop walks forward through that key to find it.
                If RsQtst.Fields("ITMREC").Value <> StatuBeginRecNo Then
                    YBY = True
                    ' If the key changes before the ITMREC is found, the loop stops on the first
                    ' record of the next key and the saved anchor stays as it was.
                    Do While YBY
                        If (RsQtst.Fields("ITMREC").Value = StatuBeginRecNo And RsQtst.Fields(IndexField).Value = StatuPageBeginItem) Then
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            YBY = False : Exit Do
                        ElseIf RsQtst.Fields(IndexField).Value <> StatuPageBeginItem Then
                            '客戶公司編號超過
                            YBY = False : Exit Do
                        Else
                            RsQtst.MoveNext()
                            ' Running past the end while still on the same key restarts the page
                            ' at the first record and resets the anchor to it.
                            If RsQtst.EOF Then
                                RsQtst.MoveFirst()
                                StatuPageBeginItem = RsQtst.Fields(IndexField).Value '客戶公司編號
                                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                                YBY = False : Exit Do
                            End If
                        End If
                    Loop
                End If

            Else   '---未找到, 轉至頭
                ' When the saved key is no longer present, the page restarts from the first record
                ' and the anchor is reset to it.
                RsQtst.MoveFirst()
                StatuPageBeginItem = RsQtst.Fields(IndexField).Value '客戶公司編號
                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                '
            End If
        End If

        '---
        For fld As Double = 0 To RsQtst.Fields.Count - 1
            ' Only the record under the cursor, the first of the page, is checked: null text
            ' fields (adVarWChar) become an empty string and other null fields become 0.
            If IsDBNull(RsQtst.Fields(fld).Value) Then
                If RsQtst.Fields(fld).Type = DataTypeEnum.adVarWChar Then
                    RsQtst.Fields(fld).Value = ""
                Else : RsQtst.Fields(fld).Value = 0
                End If
                ' Update writes each replacement back through the recordset, so this changes the
                ' stored data as well as what is shown.
                RsQtst.Update()
            End If
        Next

        '----
        If RsQtst.EOF = False Then        'txtR1  //  '算出開頭一筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        ' Copies the current texts into a new array, so this row keeps its values when the boxes
        ' are refilled for the next record.
        Dim dim0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '-------

        RsQtst.MoveNext()
        ' Example: with three records left from the page start, rows 0 to 2 show those records;
        ' from row 3 on each MoveNext hits EOF, MovePrevious goes back to the last record, and
        ' that record is passed to FieldValueAdd again with the flag "0".
        If RsQtst.EOF = False Then        'txtR1  //  '算出二筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出三筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出四筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出五筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出六筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出七筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出八筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出九筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出十筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出十一筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出十二筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出十三筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出十四筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then        'txtR1  //  '算出十五筆
            GG = "1" : FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
        End If

        Dim dim14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        ' The fifteenth step also saves the end anchor of the page.
        If RsQtst.EOF = True Then
            RsQtst.MovePrevious()
            GG = "0" : FieldValueAdd()
            ' At the end of the data the end anchor is the last record, the same one repeated in
            ' the trailing rows.
            StatuPageEndItem = RsQtst.Fields(IndexField).Value  '客戶公司編號
            StatuEndRecNo = RsQtst.Fields("ITMREC").Value
            ' After this MoveNext the cursor is past the end again, where it was when EOF was
            ' found.
            RsQtst.MoveNext()       '----還原的
        Else
            GG = "1" : FieldValueAdd()
            StatuPageEndItem = RsQtst.Fields(IndexField).Value  '客戶公司編號
            StatuEndRecNo = RsQtst.Fields("ITMREC").Value
        End If

        ' Each element is a 17-string array, which Rows.Add takes as the values of one row in
        ' column order.
        Dim dimA As Object() = {dim0, dim1, dim2, dim3, dim4, dim5, dim6, dim7, dim8, dim9, dim10, dim11, dim12, dim13, dim14}
        For Each dimx As String() In dimA   'dim
            DGd1.Rows.Add(dimx)
        Next

        '--- datagridview 行高
        Dim row0 As DataGridViewRow = DGd1.Rows(0)    '標題
        ' Rows 0 to 14 are the 15 data rows, each given the same height as the header.
        row0.Height = DGd1.Height / 16  'txtR1 高度

        Dim row1 As DataGridViewRow = DGd1.Rows(1)    '標題
        row1.Height = DGd1.Height / 16  'txtR1 高度

        Dim row2 As DataGridViewRow = DGd1.Rows(2)    '標題
        row2.Height = DGd1.Height / 16  'txtR1 高度

        Dim row3 As DataGridViewRow = DGd1.Rows(3)    '標題
        row3.Height = DGd1.Height / 16  'txtR1 高度

        Dim row4 As DataGridViewRow = DGd1.Rows(4)    '標題
        row4.Height = DGd1.Height / 16  'txtR1 高度

        Dim row5 As DataGridViewRow = DGd1.Rows(5)    '標題
        row5.Height = DGd1.Height / 16  'txtR1 高度

        Dim row6 As DataGridViewRow = DGd1.Rows(6)    '標題
        row6.Height = DGd1.Height / 16  'txtR1 高度

        Dim row7 As DataGridViewRow = DGd1.Rows(7)    '標題
        row7.Height = DGd1.Height / 16  'txtR1 高度

        Dim row8 As DataGridViewRow = DGd1.Rows(8)    '標題
        row8.Height = DGd1.Height / 16  'txtR1 高度

        Dim row9 As DataGridViewRow = DGd1.Rows(9)    '標題
        row9.Height = DGd1.Height / 16  'txtR1 高度

        Dim row10 As DataGridViewRow = DGd1.Rows(10)    '標題
        row10.Height = DGd1.Height / 16  'txtR1 高度

        Dim row11 As DataGridViewRow = DGd1.Rows(11)    '標題
        row11.Height = DGd1.Height / 16  'txtR1 高度

        Dim row12 As DataGridViewRow = DGd1.Rows(12)    '標題
        row12.Height = DGd1.Height / 16  'txtR1 高度

        Dim row13 As DataGridViewRow = DGd1.Rows(13)    '標題
        row13.Height = DGd1.Height / 16  'txtR1 高度

        Dim row14 As DataGridViewRow = DGd1.Rows(14)    '標題
        row14.Height = DGd1.Height / 16  'txtR1 高度

        ' Fits column widths to header and cell texts only after all rows exist, so every value
        ' counts toward the width.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        Label111.Visible = True
        ' The label sits ScrRate * 300 below the grid, and the entry box is placed directly to its
        ' right.
        Label111.Top = DGd1.Bottom + (ScrRate * 300)
        Label111.Left = (ScrRate2 * 300)
        Label111.Height = ScrRate * 300
        Label111.Width = ScrRate2 * 5500
        Label111.Text = "報價記錄已調出如上, 你可於右邊的報價欄更改價錢 !!"

        Text111.Visible = True
        Text111.Top = Label111.Top
        Text111.Left = Label111.Left + Label111.Width
        Text111.Height = Label111.Height
        Text111.Width = ScrRate2 * 1100
        ' The entry box takes at most 10 characters and gets focus, so the user can type a new
        ' price right away, as the label asks.
        Text111.MaxLength = 10
        Text111.Focus()
    End Sub

End Class
