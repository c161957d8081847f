' Shows order records fifteen at a time in a grid and handles clicks on a row. PiQtRcdShow places
' every control using ScrRate for tops and heights and ScrRate2 for lefts and widths. It positions
' the recordset Rs2 at PageBeginItem on its PINUMBER index, then steps forward record by record.
' Before each row it calls FieldValueAdd, copies the Txt0 to Txt16 boxes into that row, and
' finally stores the last PINUMBER shown in PageEndItem. DGd1_MouseClick copies the first cell of
' the clicked row into TxtNbr(0) and, depending on TxtR1Show, clears the grid and may call
' LodQtRcdSeek.
Imports ADODB

Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects Rs2 to be open with at least one record, and expects BeginShow, PageBeginItem and
    ''' PRTFORM to be set before the call, since all of them are read without checks.
    ''' </summary>
    Sub PiQtRcdShow()
        ControlHide()
        ' Old rows are cleared first so that calling this again for another page replaces the list
        ' instead of appending fifteen more rows below it.
        DGd1.Rows.Clear()

        ' The form is 9600 by 7200 units, each scaled by its own axis factor; every position below
        ' uses these same units, so changing one factor shifts that whole axis together.
        Me.Top = 0
        Me.Left = (ScrRate2 * 50)
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        ' The return button sits in the bottom band at unit 6000, level with the first help line,
        ' toward the right edge of the 9600-unit form.
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 6000
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"

        ' Three help lines are stacked in 300-unit steps, with tops at 6000, 6300 and 6600 before
        ' scaling, under the grid, which ends at 5250.
        For X As Int32 = 0 To 2
            LblExp(X).Visible = True
            LblExp(X).Top = ScrRate * 6000 + ScrRate * 300 * X
            LblExp(X).Left = ScrRate2 * 500
            LblExp(X).Height = ScrRate * 300
            LblExp(X).Width = ScrRate2 * 8500
        Next

        ' Only the CAC and PAY values of PRTFORM set the help text, so for any other value the
        ' labels keep whatever text they held before.
        If PRTFORM = "CAC" Then
            LblExp(0).Text = "1. 你要計算那一批貨的貨款, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要的訂單, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !!"
        End If

        If PRTFORM = "PAY" Then
            LblExp(0).Text = "1. 你要入那一批貨的貨款, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要的訂單, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !!"
        End If

        ' The three paging buttons share a row at unit 700, with left edges at 0, 3200 and 6400
        ' and a width of 3200 each, so they sit edge to edge without overlapping.
        For X As Int32 = 0 To 2
            Cmd1(X).Visible = True
            Cmd1(X).Top = ScrRate * 700

            Cmd1(X).Left = ScrRate2 * 00 + ScrRate2 * X * 3200

            Cmd1(X).Height = ScrRate * 500
            Cmd1(X).Width = ScrRate2 * 3200
        Next

        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一訂單編號搜尋 "

        ' The grid's top is the button row's bottom: 700 + 500 = 1200 units. With a height of 4050
        ' it ends at 5250, clear of the help lines at 6000.
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Width - 20
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = Left + 20
        ' The 17 columns match the 17 text boxes copied into each row, so the arrays added below
        ' fill every cell. Only columns 0 to 13 are named here.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header takes one sixteenth of the grid height, and each of the 15 rows also gets one
        ' sixteenth, so together they fill the grid exactly; a 480-pixel grid gives 30 pixels
        ' each.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "訂單編號"
        DGd1.Columns(1).Name = "客戶訂單號"
        DGd1.Columns(2).Name = "發文日期"
        DGd1.Columns(3).Name = "客戶簡名"
        DGd1.Columns(4).Name = "國家代碼"
        DGd1.Columns(5).Name = "交貨條件"
        DGd1.Columns(6).Name = "幣別"
        DGd1.Columns(7).Name = "匯率"
        DGd1.Columns(8).Name = "利計"
        DGd1.Columns(9).Name = "小數"
        DGd1.Columns(10).Name = "下單"
        DGd1.Columns(11).Name = "客戶全名"
        DGd1.Columns(12).Name = "地址"
        DGd1.Columns(13).Name = "城市國家"

        ' On the first display the page starts at the first record, and BeginShow is switched to
        ' "N" so later calls reuse the saved start key instead.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            ' On later calls the saved start key is looked up again. If the lookup runs off the
            ' end, the page falls back to the first record rather than showing nothing.
            Rs2.Seek(PageBeginItem)
            If Not Rs2.EOF Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If

        ' Requery reloads Rs2 and moves its cursor, so the index is set and the start key is
        ' sought again afterwards to put the cursor back on the page's first record.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem)

        ' GG tells FieldValueAdd which branch was taken: "1" after a seek or move landed on a
        ' record, "0" after hitting the end and stepping back with MovePrevious.
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' The box contents are copied into a fresh array here because the same boxes are read
        ' again for every later row; each row must keep its own values.
        Dim Col0() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        ' This step repeats for each of the fifteen rows. Once the end is passed, every later
        ' MoveNext hits EOF and MovePrevious returns to the last record. For example, with 4
        ' records from the start key, rows 4 to 14 are all built from the last record with GG "0".
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col1() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col2() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col3() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col4() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col5() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col6() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col7() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col8() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col9() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col10() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col11() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col12() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col13() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Col14() As String = {Txt0.Text,
                    Txt1.Text,
                    Txt2.Text,
                    Txt3.Text,
                    Txt4.Text,
                    Txt5.Text,
                    Txt6.Text,
                    Txt7.Text,
                    Txt8.Text,
                    Txt9.Text,
                    Txt10.Text,
                    Txt11.Text,
                    Txt12.Text,
                    Txt13.Text,
                    Txt14.Text,
                    Txt15.Text,
                    Txt16.Text}

        ' The fifteenth step also records PageEndItem, the PINUMBER the page ends on. That is the
        ' fifteenth record, or the last record when fewer remain.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("PINUMBER").Value
            GG = "0"
            FieldValueAdd()
        End If

        'Add contents to rows
        Dim oArrCol() As Object = {Col0, Col1, Col2, Col3, Col4, Col5, Col6, Col7, Col8, Col9, Col10, Col11, Col12, Col13, Col14}
        ' Each 17-element array becomes one grid row in cursor order, so row 0 is the record at
        ' PageBeginItem.
        For Each oCol As String() In oArrCol
            DGd1.Rows.Add(oCol)
        Next oCol

        'here is where I specify the height of each row after the columns have been defined 
        Dim rowH0 As DataGridViewRow
        ' Each height comes from / and is a Double, which becomes a whole pixel count on
        ' assignment. A 400-pixel grid gives 25, and 4050 gives 253.125, stored as 253.
        rowH0 = DGd1.Rows(0)
        rowH0.Height = DGd1.Height / 16

        Dim rowH1 As DataGridViewRow
        rowH1 = DGd1.Rows(1)
        rowH1.Height = DGd1.Height / 16

        Dim rowH2 As DataGridViewRow
        rowH2 = DGd1.Rows(2)
        rowH2.Height = DGd1.Height / 16

        Dim rowH3 As DataGridViewRow
        rowH3 = DGd1.Rows(3)
        rowH3.Height = DGd1.Height / 16

        Dim rowH4 As DataGridViewRow
        rowH4 = DGd1.Rows(4)
        rowH4.Height = DGd1.Height / 16

        Dim rowH5 As DataGridViewRow
        rowH5 = DGd1.Rows(5)
        rowH5.Height = DGd1.Height / 16

        Dim rowH6 As DataGridViewRow
        rowH6 = DGd1.Rows(6)
        rowH6.Height = DGd1.Height / 16

        Dim rowH7 As DataGridViewRow
        rowH7 = DGd1.Rows(7)
        rowH7.Height = DGd1.Height / 16

        Dim rowH8 As DataGridViewRow
        rowH8 = DGd1.Rows(8)
        rowH8.Height = DGd1.Height / 16

        Dim rowH9 As DataGridViewRow
        rowH9 = DGd1.Rows(9)
        rowH9.Height = DGd1.Height / 16

        Dim rowH10 As DataGridViewRow
        rowH10 = DGd1.Rows(10)
        rowH10.Height = DGd1.Height / 16

        Dim rowH11 As DataGridViewRow
        rowH11 = DGd1.Rows(11)
        rowH11.Height = DGd1.Height / 16

        Dim rowH12 As DataGridViewRow
        rowH12 = DGd1.Rows(12)
        rowH12.Height = DGd1.Height / 16

        Dim rowH13 As DataGridViewRow
        rowH13 = DGd1.Rows(13)
        rowH13.Height = DGd1.Height / 16

        Dim rowH14 As DataGridViewRow
        rowH14 = DGd1.Rows(14)
        rowH14.Height = DGd1.Height / 16
        ' Widths are fitted only after all rows are added, so they cover every cell on the page as
        ' well as the header text.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Which branch runs depends on TxtR1Show. Each branch ends with Exit Sub, so at most one acts
    ''' per click, and any other mode value leaves the click without effect.
    ''' </summary>
    Private Sub DGd1_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd1.MouseClick

        If TxtR1Show = "ODQTRCD" Then
            ' Column 0 holds the order number, and the clicked row's value goes into TxtNbr(0),
            ' where the lookup that follows can use it.
            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value

            ' Trim makes a blank or space-only cell count as empty. In that case the grid is left
            ' as it is and nothing is loaded.
            If Trim(TxtNbr(0).Text) <> "" Then
                DGd1.Rows.Clear()
                ' The list is cleared before LodQtRcdSeek runs, and the chosen order number is
                ' already in TxtNbr(0) when it is called.
                LodQtRcdSeek()
            Else
                Exit Sub
            End If
            Exit Sub
        End If

        If TxtR1Show = "PKAM" Then
            ' A click that leaves no current row ends here before column 0 is read.
            If DGd1.CurrentRow Is Nothing Then Exit Sub
            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr(0).Text) <> "" Then
                ' In this mode the number is only placed in TxtNbr(0) and the grid cleared; no
                ' loading routine is called from here.
                DGd1.Rows.Clear()
            Else
                Exit Sub
            End If
            Exit Sub
        End If

        If TxtR1Show = "PKMEA" Then 'FOR PACKMEA PROGRAMING
            ' The same guard as the PKAM branch: without a current row there is no cell to copy.
            If DGd1.CurrentRow Is Nothing Then Exit Sub

            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value

            If Trim(TxtNbr(0).Text) <> "" Then
                ' As in the PKAM branch, only the grid is cleared; whatever uses TxtNbr(0) next
                ' happens outside this handler.
                DGd1.Rows.Clear()
            Else
                Exit Sub
            End If
            Exit Sub
        End If
    End Sub

End Class
