' Shows P/I header records from the ADODB recordset Rs2 fifteen at a time in the grid DGd2, in
' PINUMBER index order, and lets the user page through them, search them and pick one. PiQtRcdShow
' lays out the controls and decides the start key BgnItemRs2. It then walks Rs2 forward, with
' FieldValueAdd filling Txt0–Txt16 for each record, copies those texts into grid rows and records
' EndItemRs2, the key just after the page. The Up and Down buttons and the search box only move
' BgnItemRs2 and then call PiQtRcdShow again, so BgnItemRs2, EndItemRs2, BeginShowRs2 and the Rs2
' cursor are state shared by every handler. Clicking a row checks the PUMRK field and either hands
' over to PiQtRcdSeek or redraws the page at that P/I.
Imports ADODB

Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call rebuilds the whole page from BgnItemRs2, which is why every handler calls it after
    ''' changing that key. Heights scale by ScrRate and widths by ScrRate2; for example, ScrRate 1
    ''' gives a form 8000 high.
    ''' </summary>
    Public Sub PiQtRcdShow()
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        Me.Height = CInt(ScrRate * 8000)
        Me.Width = CInt(ScrRate2 * 9600)

        PanelRs5Pi.Visible = False
        PanelRs1Pk.Visible = False

        PanelRs2Pirc.Visible = True
        PanelRs2Pirc.AutoScroll = True
        PanelRs2Pirc.AutoSize = True
        ' The panel sits just below BtnMainPi with a gap of ScrRate*50, and the toolbar row and
        ' grid below are positioned from the panel's Top.
        PanelRs2Pirc.Top = CInt(BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50)
        PanelRs2Pirc.Left = Me.Left

        ' Clearing first keeps rows from piling up, because every handler re-enters this method
        ' and each pass adds fifteen rows.
        DGd2.Rows.Clear()

        ' The two buttons, the seek label, the search box and the hint label form one row at the
        ' panel top. Each Left is the previous control's Left plus Width, so sizes must be set
        ' before the next position is read.
        BtnRs2Up.Visible = True
        BtnRs2Up.Top = PanelRs2Pirc.Top
        BtnRs2Up.Left = PanelRs2Pirc.Left
        BtnRs2Up.Height = CInt(ScrRate * 250)
        BtnRs2Up.Width = CInt(ScrRate2 * 800)
        BtnRs2Up.Text = "上一頁 "

        BtnRs2Down.Visible = True
        BtnRs2Down.Top = PanelRs2Pirc.Top
        BtnRs2Down.Left = BtnRs2Up.Left + BtnRs2Up.Width
        BtnRs2Down.Height = CInt(ScrRate * 250)
        BtnRs2Down.Width = CInt(ScrRate2 * 800)
        BtnRs2Down.Text = "下一頁 "

        LabelRs2Seek.Visible = True
        LabelRs2Seek.AutoEllipsis = True
        LabelRs2Seek.AutoSize = False
        LabelRs2Seek.TextAlign = ContentAlignment.MiddleRight
        LabelRs2Seek.BorderStyle = BorderStyle.FixedSingle
        LabelRs2Seek.BackColor = Color.White
        LabelRs2Seek.ForeColor = Color.Blue

        LabelRs2Seek.Top = PanelRs2Pirc.Top
        LabelRs2Seek.Left = BtnRs2Down.Left + BtnRs2Down.Width
        LabelRs2Seek.Height = CInt(ScrRate * 250)
        LabelRs2Seek.Width = CInt(ScrRate2 * 1500)
        LabelRs2Seek.Text = "輸某一PI號碼搜尋->"

        TextRs2Seek.Visible = True
        TextRs2Seek.Top = PanelRs2Pirc.Top
        TextRs2Seek.Left = LabelRs2Seek.Left + LabelRs2Seek.Width
        TextRs2Seek.Width = CInt(ScrRate2 * 1500)
        TextRs2Seek.Height = CInt(ScrRate * 250)

        ' Blanks the search box only while it still holds its own control name, so a P/I number
        ' the user typed survives every redraw.
        If Trim(TextRs2Seek.Text) = "TextRs2Seek" Then
            TextRs2Seek.Text = ""
        End If
        TextRs2Seek.MaxLength = 14

        LabelRs2Exp.Visible = True
        LabelRs2Exp.AutoEllipsis = True
        LabelRs2Exp.AutoSize = False
        LabelRs2Exp.TextAlign = ContentAlignment.MiddleLeft
        LabelRs2Exp.BorderStyle = BorderStyle.FixedSingle
        LabelRs2Exp.BackColor = Color.White
        LabelRs2Exp.ForeColor = Color.DeepPink

        LabelRs2Exp.Top = PanelRs2Pirc.Top
        LabelRs2Exp.Left = TextRs2Seek.Left + TextRs2Seek.Width
        LabelRs2Exp.Height = CInt(ScrRate * 250)
        LabelRs2Exp.Width = CInt(ScrRate2 * 2500)
        LabelRs2Exp.Text = "找到P/I後請在下面的訂單編號處點一下, 然後去選要做哪一批的裝箱單 !"

        '顯示 15 張 P/I 的單頭擋
        DGd2.Visible = True
        ' The grid height is split into 16 equal bands, one for the header and one for each of the
        ' 15 rows.
        DGd2.Height = CInt(ScrRate * 4500)
        DGd2.Width = Me.Width - 20
        DGd2.Top = BtnRs2Up.Top + BtnRs2Up.Height

        DGd2.Left = PanelRs2Pirc.Left + 10
        ' The 17 columns match the 17 Txt values copied into each row. Only columns 0 to 13 get
        ' header names, and column 0 holds the order number that DGd2_MouseClick reads back.
        DGd2.ColumnCount = 17
        DGd2.ColumnHeadersVisible = True
        DGd2.AllowUserToAddRows = False
        DGd2.AllowUserToDeleteRows = False

        DGd2.ColumnHeadersHeight = DGd2.Height / 16
        DGd2.Columns(0).Name = "訂單編號"
        DGd2.Columns(1).Name = "客戶訂單號"
        DGd2.Columns(2).Name = "發文日期"
        DGd2.Columns(3).Name = "客戶簡名"
        DGd2.Columns(4).Name = "國家代碼"
        DGd2.Columns(5).Name = "交貨條件"
        DGd2.Columns(6).Name = "幣別"
        DGd2.Columns(7).Name = "匯率"
        DGd2.Columns(8).Name = "利計"
        DGd2.Columns(9).Name = "小數"
        DGd2.Columns(10).Name = "下單"
        DGd2.Columns(11).Name = "客戶全名"
        DGd2.Columns(12).Name = "地址"
        DGd2.Columns(13).Name = "城市國家"

        ' Columns 0 through 14 are made read-only; columns 15 and 16 keep the grid's default.
        For i = 0 To 14
            DGd2.Columns(i).ReadOnly = True
        Next

        '設定單頭的 P/I 序號起始值
        If BeginShowRs2 = "Y" Then
            ' On the first showing (flag "Y") the page starts at the lowest PINUMBER. The flag
            ' then drops to "N" so later calls keep the key the handlers set.
            Rs2.MoveFirst()
            BgnItemRs2 = Rs2.Fields("PINUMBER").Value
            BeginShowRs2 = "N"
        Else
            ' Otherwise the stored key is checked. This Seek uses the Rs2.Index already set by a
            ' previous pass, and if the key is no longer there (EOF), the page falls back to the
            ' first record.
            Rs2.Seek(BgnItemRs2, SeekEnum.adSeekFirstEQ)

            '若還沒到 Rs2 的檔尾時
            If Not Rs2.EOF Then
                BgnItemRs2 = Rs2.Fields("PINUMBER").Value

            Else    '若已到 Rs2 檔尾時
                Rs2.MoveFirst()
                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
            End If
        End If
        '-------設定單頭的 P/I 序號起始值 ----------

        Rs2.Requery(-1)
        ' After the requery refreshes Rs2 from its source, the index is set again and the start
        ' key sought again, so the cursor is placed fresh before reading.
        Rs2.Index = "PINUMBER"
        Rs2.Seek(BgnItemRs2, SeekEnum.adSeekFirstEQ)
        ' GG tells FieldValueAdd whether the cursor is on the wanted record ("1") or was stepped
        ' back one record after EOF ("0").
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' Takes the values now held by Txt0–Txt16 for grid row 0. The next FieldValueAdd
        ' overwrites the text boxes, so each row has to be captured before the cursor moves.
        Dim PiRow0() As String
        PiRow0 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The same step repeats for rows 1 to 14: MoveNext, and at EOF MovePrevious goes back to
        ' the last record with GG "0". A short final page therefore still yields fifteen rows. For
        ' example, with 3 records left from the start key, rows 0–2 hold those records and rows
        ' 3–14 are built with the cursor still on the last one.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim PiRow1() As String
        PiRow1 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim PiRow2() As String
        PiRow2 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim PiRow3() As String
        PiRow3 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim PiRow4() As String
        PiRow4 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()  '若到檔尾, 就那筆內容為該 Item 內容為至檔尾
            GG = "0"
            FieldValueAdd()
        End If

        Dim PiRow5() As String
        PiRow5 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()  '若到檔尾, 就那筆內容為該 Item 內容為至檔尾
            GG = "0"
            FieldValueAdd()
        End If

        Dim PiRow6() As String
        PiRow6 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()  '若到檔尾, 就那筆內容為該 Item 內容為至檔尾
            GG = "0"
            FieldValueAdd()
        End If
        Dim PiRow7() As String
        PiRow7 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()  '若到檔尾, 就那筆內容為該 Item 內容為至檔尾
            GG = "0"
            FieldValueAdd()
        End If
        Dim PiRow8() As String
        PiRow8 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()  '若到檔尾, 就那筆內容為該 Item 內容為至檔尾
            GG = "0"
            FieldValueAdd()
        End If
        Dim PiRow9() As String
        PiRow9 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()  '若到檔尾, 就那筆內容為該 Item 內容為至檔尾
            GG = "0"
            FieldValueAdd()
        End If
        Dim PiRow10() As String
        PiRow10 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then          '至 Rs2 中第 12 筆
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()  '若到檔尾, 就那筆內容為該 Item 內容為至檔尾
            GG = "0"
            FieldValueAdd()
        End If
        Dim PiRow11() As String
        PiRow11 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()  '若到檔尾, 就那筆內容為該 Item 內容為至檔尾
            GG = "0"
            FieldValueAdd()
        End If
        Dim PiRow12() As String
        PiRow12 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()  '若到檔尾, 就那筆內容為該 Item 內容為至檔尾
            GG = "0"
            FieldValueAdd()
        End If
        Dim PiRow13() As String
        PiRow13 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()  '若到檔尾, 就那筆內容為該 Item 內容為至檔尾
            GG = "0"
            FieldValueAdd()
        End If
        Dim PiRow14() As String
        PiRow14 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                 Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, _
                 Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' This sixteenth step reads the record just after the page, and its key becomes
        ' EndItemRs2, the start of the next page for BtnRs2Down_Click. For example, a page showing
        ' records 1–15 sets EndItemRs2 to record 16's key. At EOF it is the last record's key, so
        ' Down from the final page reopens at that record.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
            EndItemRs2 = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()  '若到檔尾, 就那筆內容為該 Item 內容為至檔尾
            EndItemRs2 = Rs2.Fields("PINUMBER").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' The fifteen snapshots are gathered in display order, so row 0 is the start key.
        Dim PiRowAll() As Object
        PiRowAll = {PiRow0, PiRow1, PiRow2, PiRow3, PiRow4, PiRow5, PiRow6, PiRow7, PiRow8, _
                  PiRow9, PiRow10, PiRow11, PiRow12, PiRow13, PiRow14}

        For Each PiRow As String() In PiRowAll
            DGd2.Rows.Add(PiRow)
        Next

        ' Every row gets the same Height/16 as the header, so the fifteen rows and the header fill
        ' the grid. For example, a height of 4500 gives 281.25, which is stored as 281.
        With DGd2.Rows(0)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(1)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(2)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(3)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(4)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(5)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(6)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(7)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(8)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(9)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(10)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(11)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(12)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(13)
            .Height = DGd2.Height / 16
        End With

        With DGd2.Rows(14)
            .Height = DGd2.Height / 16
        End With
        ' Column widths are fitted only after all fifteen rows are in, so they cover the widest
        ' cell.
        DGd2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Moves the start key back by up to 15 records. For example, starting at record 20 the new
    ''' page starts at record 5. Starting at record 7, the seventh MovePrevious hits BOF, and the
    ''' page starts at record 1.
    ''' </summary>
    Private Sub BtnRs2Up_Click(sender As Object, e As EventArgs) Handles BtnRs2Up.Click
        Rs2.Seek(BgnItemRs2, SeekEnum.adSeekFirstEQ)

        '若搜到, 則往前退 15 張 P/I
        If Not Rs2.EOF Then
            DD = 1
            While DD <= 15
                Rs2.MovePrevious()

                '未到 Rs2 的檔頭時
                If Not Rs2.BOF Then
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                    DD = DD + 1
                Else
                    ' At BOF the cursor steps forward onto the first record and the loop ends, so
                    ' the key never points before the first record.
                    Rs2.MoveNext()
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                    DD = 16
                    Exit While
                End If

            End While

        Else

            ' If the current start key cannot be found, the user is told and the key is left as it
            ' was, so the same page is drawn again.
            MsgBox("NOT FOUND, NOT CHANGE !")
            BgnItemRs2 = BgnItemRs2

        End If
        ' PiQtRcdShow clears the rows again itself, at its start.
        DGd2.Rows.Clear()
        PiQtRcdShow()

    End Sub

    ''' <summary>
    ''' Moves forward a page by making EndItemRs2, the record after the last shown one, the new
    ''' start. If it cannot be found, the start key stays and the same page is redrawn.
    ''' </summary>
    Private Sub BtnRs2Down_Click(sender As Object, e As EventArgs) Handles BtnRs2Down.Click

        Rs2.Seek(EndItemRs2, SeekEnum.adSeekFirstEQ)

        '若找到
        If Not Rs2.EOF Then
            BgnItemRs2 = EndItemRs2
        Else
            '找不到時, 不動作
            BgnItemRs2 = BgnItemRs2
        End If
        PiQtRcdShow()
    End Sub

    Private Sub TextRs2Seek_KeyDown(sender As Object, e As KeyEventArgs) Handles TextRs2Seek.KeyDown
        ' Keys.Next is the Page Down key, so Enter or Page Down starts a search. Blank text does
        ' nothing.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Next Then
            If Trim(TextRs2Seek.Text) <> "" Then

                '先做完全符合搜尋
                Rs2.Requery(-1)
                ' The exact match is tried first, after a requery, so the search sees current
                ' data.
                Rs2.Index = "PINUMBER"
                Rs2.Seek(Trim(TextRs2Seek.Text), SeekEnum.adSeekFirstEQ)

                '搜到符合時
                If Not Rs2.EOF Then
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                Else
                    ' With no exact match, the before-or-equal seek lands on the largest key below
                    ' the text, and MoveNext then gives the first key above it. For example, with
                    ' keys A100 and A200, typing A150 lands on A100 and the page starts at A200.
                    Rs2.Requery(-1)
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(Trim(TextRs2Seek.Text), SeekEnum.adSeekBeforeEQ)  'BEFOREEQ 時, 是指定條件, 或指定條件的上一筆

                    If Not Rs2.EOF Then
                        Rs2.MoveNext() '再往下一筆
                        If Not Rs2.EOF Then

                            BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                        Else
                            ' No key lies above the typed text, so message [2] is shown and the
                            ' start key is kept.
                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                            BgnItemRs2 = BgnItemRs2
                        End If
                    Else
                        Rs2.Requery(-1)
                        Rs2.Index = "PINUMBER"
                        ' This seek runs only when the before-or-equal seek finds nothing. The
                        ' numbers [1] and [2] in the messages tell which branch failed. At BOF it
                        ' steps forward again and the page starts at that first key.
                        Rs2.Seek(Trim(TextRs2Seek.Text), SeekEnum.adSeekAfterEQ)  'AFTEREQ 時, 是指定條件, 或指定條件的下一筆
                        If Not Rs2.EOF Then
                            Rs2.MovePrevious() '再往上一筆
                            If Not Rs2.BOF Then

                                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                            Else
                                Rs2.MoveNext()
                                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                            End If
                        Else
                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                        End If
                    End If

                End If
                ' The redraw runs after every branch, including failed ones, and uses whatever
                ' BgnItemRs2 now holds.
                PiQtRcdShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order number in column 0 of the clicked row is copied into the search box and into PINO.
    ''' Clicks with no current row are ignored.
    ''' </summary>
    Private Sub DGd2_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd2.MouseClick
        If DGd2.CurrentRow Is Nothing Then Exit Sub
        TextRs2Seek.Text = DGd2.Item(0, DGd2.CurrentRow.Index).Value
        If Trim(TextRs2Seek.Text) <> "" Then
            DGd2.Rows.Clear()
            PINO = Trim(TextRs2Seek.Text)

            ' The grid is already cleared at this point. If this seek finds nothing, neither
            ' branch below runs.
            Rs2.Seek(TextRs2Seek.Text, SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                ' Only a P/I whose trimmed PUMRK is "P" goes on to PiQtRcdSeek.
                If Trim(Rs2.Fields("PUMRK").Value) = "P" Then '已下單者, 才可去做裝箱單
                    PiQtRcdSeek()
                Else
                    MsgBox("此張 P/I 還沒下單 !!")
                    ' A P/I not yet ordered is shown again at the top of a fresh page starting
                    ' from its own key.
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                    PiQtRcdShow()
                    Exit Sub
                End If
            End If
        End If
    End Sub

End Class
