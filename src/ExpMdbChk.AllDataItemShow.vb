' Builds a paged browsing screen over the ADO recordset RsAuto and lets the user enter a country,
' customer and factory code. AllDataItemShow lays out the form, then reads up to 15 consecutive
' records starting at the key in PageBeginItem under the current index. For each record it calls
' FieldValueAdd and copies Txt0–Txt16 into one grid row. It records PageEndItem and seeds the
' three entry boxes from OCNTY, OCSTM and OMFA. RsAuto must already be open with an index set, and
' BeginShow, PageBeginItem, GG and IndexField are shared with the rest of the class. Two handlers
' copy the trimmed box values back into those variables, and the click handler then runs
' AllCsCnFaItemSeek.
Imports ADODB

Partial Public Class ExpMdbChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Factory-code entry box, placed last on the bottom row. Its text is seeded from OMFA and read
    ''' back, trimmed, into OMFA by the handlers below. WithEvents lets other members handle its
    ''' events with a Handles clause.
    ''' </summary>
    Friend WithEvents TxtFcty As System.Windows.Forms.TextBox

    ''' <summary>
    ''' One field per grid column. Each row array captures their Text right after FieldValueAdd
    ''' returns, so whatever they hold at that moment becomes the 17 cells of that row.
    ''' </summary>
    Private Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9, Txt10, Txt11, Txt12, Txt13, Txt14, Txt15, Txt16 As TextBox

    ''' <summary>
    ''' Redraws the whole browse screen for one page of 15 rows. It can be called again to show
    ''' another page, because every call starts from a hidden, empty state.
    ''' </summary>
    Public Sub AllDataItemShow()

        ' Clearing the rows first keeps a repeated call from appending a second page below the
        ' first one's 15 rows.
        Call ControlHide()
        DGd1.Rows.Clear()
        ' Every position and size is a fixed base unit scaled by ScrRate (vertical) or ScrRate2
        ' (horizontal). For example, with ScrRate 0.1 the form height is 0.1 * 7200 = 720.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        CmdReturn0.Visible = True
        CmdReturn0.Top = Me.Top + ScrRate * 5700
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' Builds the names Cmd10 to Cmd13 and looks them up in the form's Controls collection, so
        ' buttons with exactly those names must sit directly on the form. Their lefts are 0, 2400,
        ' 4800 and 7200, giving 4 * 2400 = 9600 units, the full form width.
        For s = 0 To 3
            Controls("Cmd1" & s).Visible = True
            Controls("Cmd1" & s).Top = ScrRate * 700
            Controls("Cmd1" & s).Left = ScrRate2 * 0 + ScrRate2 * s * 2400
            Controls("Cmd1" & s).Height = ScrRate * 500
            Controls("Cmd1" & s).Width = ScrRate2 * 2400

        Next s
        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "

        ' The search and sort captions follow the active index: "NBR" means original-factory
        ' order, and any other index gets the company-number captions.
        If RsAuto.Index = "NBR" Then
            Cmd12.Text = "輸原廠編號搜尋"
            Cmd13.Text = "現在依原廠排序"
        Else
            Cmd12.Text = "輸公司編號搜尋"
            Cmd13.Text = "現在依公司排序"
        End If


        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts right under the button row, at 700 + 500 = 1200 scaled units, and
        ' extends 4050 units down.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' There are 17 columns, one per Txt field. Only the first six get header text, so the rest
        ' show blank headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The "[依此排序]" suffix marks the column whose index is currently active, either NBR or
        ' OURNBR.
        If RsAuto.Index = "NBR" Then DGd1.Columns(0).Name = "原廠編號[依此排序]" Else DGd1.Columns(0).Name = "原廠編號"
        If RsAuto.Index = "OURNBR" Then DGd1.Columns(1).Name = "公司編號[依此排序]" Else DGd1.Columns(1).Name = "公司編號"
        DGd1.Columns(2).Name = "廠牌"
        DGd1.Columns(3).Name = "型式 + 年份"
        DGd1.Columns(4).Name = "單位"
        DGd1.Columns(5).Name = "品    名"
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

        ' On the first display the page starts at the first record in index order. Later calls
        ' return to the saved PageBeginItem key.
        If BeginShow = "Y" Then
            RsAuto.MoveFirst()
            PageBeginItem = RsAuto(RsAuto.Index).Value
            BeginShow = "N"
        Else
            ' Seek looks up the saved key. If it lands on EOF, the page falls back to the first
            ' record, so PageBeginItem always ends up holding a real key from the recordset.
            RsAuto.Seek(PageBeginItem)
            If Not RsAuto.EOF Then
                PageBeginItem = RsAuto(RsAuto.Index).Value
            Else
                RsAuto.MoveFirst()
                PageBeginItem = RsAuto(RsAuto.Index).Value
            End If
        End If

        ' Walks every field of the current record. Where the null test is true, it writes a
        ' default value and saves the record with Update.
        For int As Integer = 0 To RsAuto.Fields.Count - 1
            If IsDBNull(RsAuto.Fields(int)) Then
                ' 202 is ADO's adVarWChar (variable-length Unicode text). Text fields of that type
                ' get an empty string, and every other type gets 0.
                If RsAuto.Fields(int).Type = 202 Then RsAuto.Fields(int).Value = "" Else RsAuto.Fields(int).Value = 0
                RsAuto.Update()
            End If
        Next
        ' After Requery the index is set to IndexField before seeking again, because Seek searches
        ' the current index. PageBeginItem was read under RsAuto.Index, so it only finds the same
        ' record when IndexField names that same key.
        RsAuto.Requery()
        RsAuto.Index = IndexField
        RsAuto.Seek(PageBeginItem)

        ' Row 1. GG "1" tells FieldValueAdd that the cursor is on a freshly reached record.
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            ' At EOF there is no current record, so the cursor steps back to the last one. GG "0"
            ' tells FieldValueAdd that this row is past the end.
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' Captures the 17 text values for row 1 before the cursor moves on, since FieldValueAdd
        ' refills the same Txt fields for the next row.
        Dim MdFgAddOn01() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                      Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                      Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Rows 2 to 15 repeat this pattern. Once the end has been passed, each further MoveNext
        ' hits EOF again from the last record, so every remaining row takes the GG "0" branch. For
        ' example, with 4 records left, rows 1–4 get GG "1" and rows 5–15 get GG "0".
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn02() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn03() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn04() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn05() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn06() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn07() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn08() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim MdFgAddOn09() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                    Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            RsAuto.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MdFgAddOn15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                                       Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                                       Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The 15th row also stores its key as PageEndItem. That is the 15th record's key, or the
        ' last record's key when fewer than 15 remain.
        RsAuto.MoveNext()
        If Not RsAuto.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = RsAuto(RsAuto.Index).Value
        Else
            RsAuto.MovePrevious()
            PageEndItem = RsAuto(RsAuto.Index).Value
            GG = "0"
            FieldValueAdd()
        End If

        ' The array holds the 15 row arrays in display order. Each element is a String() so the
        ' loop below can cast it back.
        Dim rows() As Object = {MdFgAddOn01, MdFgAddOn02, MdFgAddOn03, MdFgAddOn04, MdFgAddOn05, MdFgAddOn06, _
        MdFgAddOn07, MdFgAddOn08, MdFgAddOn09, MdFgAddOn10, MdFgAddOn11, MdFgAddOn12, MdFgAddOn13, MdFgAddOn14, MdFgAddOn15}

        For Each rowArray As String() In rows
            ' Rows.Add takes a parameter array, so the 17 strings fill cells 0 to 16 of the new
            ' row in order.
            DGd1.Rows.Add(rowArray)
        Next rowArray

        ' Each of the 15 rows gets an equal share of the grid height. For example, a 405-unit grid
        ' gives rows 27 units tall, and a non-integer quotient is rounded when assigned to the
        ' Integer Height.
        Dim NewRow As DataGridViewRow
        NewRow = DGd1.Rows(0)
        NewRow.Height = DGd1.Height / 15

        Dim NewRow1 As DataGridViewRow
        NewRow1 = DGd1.Rows(1)
        NewRow1.Height = DGd1.Height / 15

        Dim NewRow2 As DataGridViewRow
        NewRow2 = DGd1.Rows(2)
        NewRow2.Height = DGd1.Height / 15

        Dim NewRow3 As DataGridViewRow
        NewRow3 = DGd1.Rows(3)
        NewRow3.Height = DGd1.Height / 15

        Dim NewRow4 As DataGridViewRow
        NewRow4 = DGd1.Rows(4)
        NewRow4.Height = DGd1.Height / 15

        Dim NewRow5 As DataGridViewRow
        NewRow5 = DGd1.Rows(5)
        NewRow5.Height = DGd1.Height / 15

        Dim NewRow6 As DataGridViewRow
        NewRow6 = DGd1.Rows(6)
        NewRow6.Height = DGd1.Height / 15

        Dim NewRow7 As DataGridViewRow
        NewRow7 = DGd1.Rows(7)
        NewRow7.Height = DGd1.Height / 15

        Dim NewRow8 As DataGridViewRow
        NewRow8 = DGd1.Rows(8)
        NewRow8.Height = DGd1.Height / 15

        Dim NewRow9 As DataGridViewRow
        NewRow9 = DGd1.Rows(9)
        NewRow9.Height = DGd1.Height / 15

        Dim NewRow10 As DataGridViewRow
        NewRow10 = DGd1.Rows(10)
        NewRow10.Height = DGd1.Height / 15

        Dim NewRow11 As DataGridViewRow
        NewRow11 = DGd1.Rows(11)
        NewRow11.Height = DGd1.Height / 15

        Dim NewRow12 As DataGridViewRow
        NewRow12 = DGd1.Rows(12)
        NewRow12.Height = DGd1.Height / 15

        Dim NewRow13 As DataGridViewRow
        NewRow13 = DGd1.Rows(13)
        NewRow13.Height = DGd1.Height / 15

        Dim NewRow14 As DataGridViewRow
        NewRow14 = DGd1.Rows(14)
        NewRow14.Height = DGd1.Height / 15

        ' Column widths are sized to fit the widest cell, header included, after all 15 rows
        ' exist.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        ' The three instruction labels are stacked 300 units apart, at 5500, 5800 and 6100, and
        ' each is 8500 units wide.
        For t = 0 To 2
            Controls("LblExp" & t).Visible = True
            Controls("LblExp" & t).Top = Me.Top + ScrRate * 5500 + ScrRate * t * 300
            Controls("LblExp" & t).Left = Me.Left + ScrRate2 * 500
            Controls("LblExp" & t).Height = ScrRate * 265
            Controls("LblExp" & t).Width = ScrRate2 * 8500
        Next t

        LblExp0.Text = "1. 你要查詢那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
        LblExp1.Text = "2. 如果有輸 [客戶],[國家],[工廠] 就會去找細部資料, 這三個可隨需要變換 !"
        LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"

        ' The bottom row at 6400 holds three label and text-box pairs. The labels sit at 0, 3000
        ' and 6000, and the boxes at 1500, 4500 and 7200.
        Label20.Visible = True
        Label20.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Label20.Top = Me.Top + ScrRate * 6400
        Label20.Left = Me.Left + ScrRate2 * 0
        Label20.Height = ScrRate * 300
        Label20.Width = ScrRate2 * 1500
        Label20.Text = "請輸入國家代碼:"

        TxtCnty.Visible = True
        TxtCnty.Font = New System.Drawing.Font("細明體", FontRate * 9)
        TxtCnty.Top = Me.Top + ScrRate * 6400
        TxtCnty.Left = Me.Left + ScrRate2 * 1500
        TxtCnty.Height = ScrRate * 300
        TxtCnty.Width = ScrRate2 * 1200
        ' Seeding the box from OCNTY keeps the user's last country code across redisplays. The
        ' customer and factory boxes below work the same way.
        TxtCnty.Text = OCNTY

        Label21.Visible = True
        Label21.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Label21.Top = Me.Top + ScrRate * 6400
        Label21.Left = Me.Left + ScrRate2 * 3000
        Label21.Height = ScrRate * 300
        Label21.Width = ScrRate2 * 1500
        Label21.Text = "請輸入客戶簡名:"

        TxtCstm.Visible = True
        TxtCstm.Font = New System.Drawing.Font("細明體", FontRate * 9)
        TxtCstm.Top = Me.Top + ScrRate * 6400
        TxtCstm.Left = Me.Left + ScrRate2 * 4500
        TxtCstm.Height = ScrRate * 300
        TxtCstm.Width = ScrRate2 * 1200
        TxtCstm.Text = OCSTM

        Label22.Visible = True
        Label22.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Label22.Top = Me.Top + ScrRate * 6400
        Label22.Left = Me.Left + ScrRate2 * 6000
        Label22.Height = ScrRate * 300
        Label22.Width = ScrRate2 * 1200
        Label22.Text = "請輸入工廠代碼:"

        TxtFcty.Visible = True
        TxtFcty.Font = New System.Drawing.Font("細明體", FontRate * 9)
        TxtFcty.Top = Me.Top + ScrRate * 6400
        TxtFcty.Left = Me.Left + ScrRate2 * 7200
        TxtFcty.Height = ScrRate * 300
        TxtFcty.Width = ScrRate2 * 1200
        TxtFcty.Text = OMFA

    End Sub
    ''' <summary>
    ''' Copies the three entry boxes into OCNTY, OCSTM and OMFA when the pointer moves over an
    ''' indexed element, without starting a search.
    ''' </summary>
    Private Sub TxtR1_MouseMove_old(ByVal Index As Integer, ByVal Button As Integer, _
                ByVal Shift As Integer, ByVal X As Single, ByVal Y As Single)


        ' The chained Or tests accept exactly indexes 0 through 9. Any other index leaves the
        ' three variables untouched.
        If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 _
                Or Index = 6 Or Index = 7 Or Index = 8 Or Index = 9 Then
            ' Only the "ALLCSCNFA" mode copies the values. Trim removes leading and trailing
            ' spaces from what the user typed.
            If Para = "ALLCSCNFA" Then
                OCNTY = Trim(TxtCnty.Text)
                OCSTM = Trim(TxtCstm.Text)
                OMFA = Trim(TxtFcty.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' On a click, this stores the trimmed entry boxes and then runs the detail search, under the
    ''' same 0–9 index and Para conditions as the mouse-move handler.
    ''' </summary>
    Private Sub TxtR1_Click_old(ByVal Index As Integer)


        If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 _
                Or Index = 6 Or Index = 7 Or Index = 8 Or Index = 9 Then
            If Para = "ALLCSCNFA" Then
                OCNTY = Trim(TxtCnty.Text)
                OCSTM = Trim(TxtCstm.Text)
                OMFA = Trim(TxtFcty.Text)
                ' The search runs only after OCNTY, OCSTM and OMFA have been updated, so it uses
                ' the values just typed.
                Call AllCsCnFaItemSeek()
            End If
        End If
    End Sub

End Class
