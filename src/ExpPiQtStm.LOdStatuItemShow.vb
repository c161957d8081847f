' Fills one page of an order-status grid. It lays out four buttons and a 17-column grid, moves the
' RsOdst cursor to the page start, and builds fifteen rows from records read one after another.
' The page start is kept between calls in StatuPageBeginItem and StatuBeginRecNo (index key plus
' ITMREC), and the page end in StatuPageEndItem and StatuEndRecNo, so a later call can pick up
' from the same place. Each row is copied from Txt0–Txt16 after FieldValueAdd runs on the current
' record, and GG marks whether that record was new or a repeat. Setting BeginShow to "Y" before a
' call makes it restart from the first record; at the end, a label and a price box appear under
' the grid and the box takes focus.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' BeginShow = "Y" makes the next LOdStatuItemShow start at the first record, and the method
    ''' sets it back to "N". TxtR1Show is set to "ODSTATU" whenever this page is shown. Txt0 is the
    ''' first of the seventeen text boxes that are read to build each grid row.
    ''' </summary>
    Dim Txt0 As TextBox, BeginShow As String, TxtR1Show As String
    Sub LOdStatuItemShow()
        ControlHide()
        ' Clearing first leaves exactly the fifteen rows this call adds, so the fixed Rows.Item(0)
        ' to Rows.Item(14) lookups further down point at this page.
        DGd1.Rows.Clear()
        TxtR1Show = "ODSTATU"
        Dim L As Integer
        ' The controls are found by names built as "Cmd1" & L, so the form must have Cmd10 through
        ' Cmd13. A missing name returns Nothing, and setting Visible on it then throws.
        For L = 0 To 3
            Controls("Cmd1" & L).Visible = True
            Controls("Cmd1" & L).Top = 0 * ProSinMdl01.ScrRate
            ' Buttons sit side by side, 2400 scaled units apart. Cmd12 (L = 2) starts 4800 ×
            ' ScrRate2 from the form's left edge.
            Controls("Cmd1" & L).Left = 0 * ProSinMdl01.ScrRate2 + L * ProSinMdl01.ScrRate2 * 2400
            Controls("Cmd1" & L).Height = 400 * ProSinMdl01.ScrRate
            Controls("Cmd1" & L).Width = 2400 * ProSinMdl01.ScrRate2
        Next L

        ' The captions give page up, page down, a return to the quote screen, and a sort button
        ' whose label shows the current NowIndex in brackets.
        Cmd10.Text = "上一頁 PageUp" : Cmd11.Text = "下一頁 PageDown" : Cmd12.Text = "回報價畫面" : Cmd13.Text = "排序[" & ProSinMdl01.NowIndex & "]"
        DGd1.Visible = True
        DGd1.Height = 4050 * ProSinMdl01.ScrRate
        DGd1.Width = Width - 20
        ' The grid starts right under the button row and keeps a 20-unit margin on the left, so
        ' its width is the form width minus 20.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        ' Seventeen columns match the seventeen strings in each row array. Only columns 0 to 12
        ' get names here.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the fifteen rows get one sixteenth of the grid height, which
        ' together fill the grid. With ScrRate 1 the height is 4050, and 4050 / 16 = 253.125
        ' rounds to 253. Sixteen bands of 253 total 4048.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "公司編號" : DGd1.Columns(1).Name = "原廠編號" : DGd1.Columns(2).Name = "報單號"
        DGd1.Columns(3).Name = "筆號" : DGd1.Columns(4).Name = "報價日" : DGd1.Columns(5).Name = "數量"
        DGd1.Columns(6).Name = "單價" : DGd1.Columns(7).Name = "客戶" : DGd1.Columns(8).Name = "匯率"
        DGd1.Columns(9).Name = "國家" : DGd1.Columns(10).Name = "工廠" : DGd1.Columns(11).Name = "成本" : DGd1.Columns(12).Name = "品名"
        Dim I As Double
        If BeginShow = "Y" Then
            ' On a fresh start the first record becomes the page start, and its key and ITMREC are
            ' saved as the markers.
            RsOdst.MoveFirst()
            StatuPageBeginItem = RsOdst.Fields(ProSinMdl01.IndexField).Value
            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' Seek finds a record by the saved key. Several records can share a key, so ITMREC is
            ' used to pick the exact one.
            RsOdst.Seek(StatuPageBeginItem)
            If Not RsOdst.EOF Then
                If RsOdst.Fields("ITMREC").Value <> StatuBeginRecNo Then
                    YBY = True
                    ' Walks forward through records with the same key until the saved ITMREC comes
                    ' up. Say the key is K and the saved ITMREC is 57, while Seek stopped on a K
                    ' record with ITMREC 52. The loop steps ahead until ITMREC 57. If a different
                    ' key shows up first, the cursor stays on that record. If EOF comes first, the
                    ' cursor steps back to the last record.
                    Do While YBY = True

                        If RsOdst.Fields("ITMREC").Value = StatuBeginRecNo And RsOdst.Fields(ProSinMdl01.IndexField).Value = StatuPageBeginItem Then
                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            YBY = False
                            Exit Do
                        End If
                        If RsOdst.Fields(ProSinMdl01.IndexField).Value <> StatuPageBeginItem Then
                            YBY = False
                            Exit Do
                        End If
                        RsOdst.MoveNext()
                        If RsOdst.EOF Then
                            RsOdst.MovePrevious()
                            Exit Do
                        End If
                    Loop
                End If
            Else
                ' If Seek finds nothing, the page restarts from the first record and both start
                ' markers are reset.
                RsOdst.MoveFirst()
                StatuPageBeginItem = RsOdst.Fields(ProSinMdl01.IndexField).Value
                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
            End If
        End If

        ' Only the record under the cursor, which becomes row one, is checked here. Each DBNull
        ' field is set to an empty string when its Type is 202 and to 0 otherwise, and is then
        ' saved with Update.
        For I = 0 To RsOdst.Fields.Count - 1
            If IsDBNull(RsOdst.Fields(I).Value) Then
                If RsOdst.Fields(I).Type = 202 Then
                    RsOdst.Fields(I).Value = ""
                Else
                    RsOdst.Fields(I).Value = 0
                End If
                RsOdst.Update()
            End If
        Next

        ' When the cursor is past the end, it steps back so a record is still current. GG is "0"
        ' when the row repeats the last record and "1" when it comes from a new one.
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        ' The seventeen Text values are copied into AA1 now, so the FieldValueAdd calls that
        ' follow do not change this row.
        Dim AA1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Rows two to fifteen use the same step. After running off the end, each later MoveNext
        ' hits EOF again and steps back, so every remaining row repeats the last record. For
        ' example, with ten records left, rows eleven to fifteen are all built with GG "0" on
        ' record ten.
        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsOdst.MoveNext()
        If RsOdst.EOF = False Then
            ProSinMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim AA15() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' One more record is read only to learn whether the data ends on this page. The fifteenth
        ' record's key and ITMREC become the page-end markers, so the next page starts from the
        ' record after row fifteen. With no record left, the cursor is left at EOF.
        RsOdst.MoveNext()
        If RsOdst.EOF = True Then
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "0"
            FieldValueAdd()
            StatuPageEndItem = RsOdst.Fields(ProSinMdl01.IndexField).Value
            StatuEndRecNo = RsOdst.Fields("ITMREC").Value
            RsOdst.MoveNext()
        Else
            ' Stepping back undoes the look-ahead, so the cursor and the end markers sit on the
            ' record used for row fifteen.
            RsOdst.MovePrevious()
            ProSinMdl01.GG = "1"
            FieldValueAdd()
            StatuPageEndItem = RsOdst.Fields(ProSinMdl01.IndexField).Value
            StatuEndRecNo = RsOdst.Fields("ITMREC").Value
        End If
        ' AA is a jagged array whose fifteen elements are the row arrays in page order. Each row
        ' has seventeen strings, one for each grid column.
        Dim AA() As Object = {AA1, AA2, AA3, AA4, AA5, AA6, AA7, AA8, AA9, AA10, AA11, AA12, AA13, AA14, AA15}
        Dim T$()

        ' Each String() becomes one row, filled left to right. The first element, AA1, becomes row
        ' index 0.
        For Each T In AA
            DGd1.Rows.Add(T)
        Next

        ' Rows 0 to 14 always exist at this point because exactly fifteen were added after the
        ' Rows.Clear above.
        Dim dgrRow1 As DataGridViewRow = _
        DGd1.Rows.Item(0)
        dgrRow1.Height = DGd1.Height / 16

        Dim dgrRow2 As DataGridViewRow = _
        DGd1.Rows.Item(1)
        dgrRow2.Height = DGd1.Height / 16

        Dim dgrRow3 As DataGridViewRow = _
        DGd1.Rows.Item(2)
        dgrRow3.Height = DGd1.Height / 16

        Dim dgrRow4 As DataGridViewRow = _
        DGd1.Rows.Item(3)
        dgrRow4.Height = DGd1.Height / 16

        Dim dgrRow5 As DataGridViewRow = _
        DGd1.Rows.Item(4)
        dgrRow5.Height = DGd1.Height / 16

        Dim dgrRow6 As DataGridViewRow = _
        DGd1.Rows.Item(5)
        dgrRow6.Height = DGd1.Height / 16

        Dim dgrRow7 As DataGridViewRow = _
        DGd1.Rows.Item(6)
        dgrRow7.Height = DGd1.Height / 16

        Dim dgrRow8 As DataGridViewRow = _
        DGd1.Rows.Item(7)
        dgrRow8.Height = DGd1.Height / 16

        Dim dgrRow9 As DataGridViewRow = _
        DGd1.Rows.Item(8)
        dgrRow9.Height = DGd1.Height / 16

        Dim dgrRow10 As DataGridViewRow = _
        DGd1.Rows.Item(9)
        dgrRow10.Height = DGd1.Height / 16

        Dim dgrRow11 As DataGridViewRow = _
        DGd1.Rows.Item(10)
        dgrRow11.Height = DGd1.Height / 16

        Dim dgrRow12 As DataGridViewRow = _
        DGd1.Rows.Item(11)
        dgrRow12.Height = DGd1.Height / 16

        Dim dgrRow13 As DataGridViewRow = _
        DGd1.Rows.Item(12)
        dgrRow13.Height = DGd1.Height / 16

        Dim dgrRow14 As DataGridViewRow = _
        DGd1.Rows.Item(13)
        dgrRow14.Height = DGd1.Height / 16
        Dim dgrRow15 As DataGridViewRow = _
       DGd1.Rows.Item(14)
        dgrRow15.Height = DGd1.Height / 16
        ' Column widths are set after every row is added, so they fit all fifteen rows. Row
        ' heights are not affected.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        ' The label sits 300 scaled units below the grid. It tells the user the order records are
        ' shown above and that prices can be changed in the box to its right.
        Label111.Visible = True : Label111.Top = DGd1.Bottom + 300 * ProSinMdl01.ScrRate : Label111.Left = 200 * ProSinMdl01.ScrRate2 : Label111.Height = 300 * ProSinMdl01.ScrRate : Label111.Width = 5500 * ProSinMdl01.ScrRate2
        ' Text111 is placed right after the label's right edge, with the same top and height, so
        ' the two line up as one prompt and input.
        Label111.Text = "訂單記錄已調出如上, 你可於右邊的報價欄更改價錢 !!" : Text111.Visible = True : Text111.Top = Label111.Top : Text111.Left = Label111.Left + Label111.Width : Text111.Height = Label111.Height : Text111.Width = 1100 * ProSinMdl01.ScrRate2
        ' Entry in the price box is capped at ten characters.
        Text111.MaxLength = 10
        ' Focus moves to the price box so the user can type a new price without clicking.
        Text111.Focus()
    End Sub
End Class
