' Shows the records of the ADO recordset Rs2 as pages of 15 rows in the grid DGd2, in the order of
' its PINUMBER index, and lets the user page up, page down, search by key, or pick an invoice.
' Three pieces of state tie the procedures together. BgnItemRs2 holds the key of the first row on
' the page, EndItemRs2 the key of the 15th row, and BeginShowRs2 marks the first display. Every
' handler only changes BgnItemRs2 and then calls PiQtRcdShow to rebuild the screen. A grid click
' instead passes the chosen invoice on to PiQtRcdSeek through PINO. Rs2 must already be open and
' support Seek on an index named PINUMBER.
Imports system.IO
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the whole screen on each call. It lays out the controls, picks the page start from
    ''' BgnItemRs2, reads 15 consecutive records into the grid and stores the 15th key in
    ''' EndItemRs2.
    ''' </summary>
    Sub PiQtRcdShow()
        BtnVideo1.Visible = False
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        ' Vertical sizes and positions are multiplied by ScrRate and horizontal ones by ScrRate2,
        ' so the same layout constants scale with the screen; keep that pairing when adding
        ' controls.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 9600

        ' Only the P/I record panel is shown, and the other two panels on the form are hidden so
        ' they do not overlap it.
        PanelRs5Pi.Visible = False
        PanelRs1Pk.Visible = False
        PanelRs2Pirc.Visible = True
        PanelRs2Pirc.AutoScroll = True
        PanelRs2Pirc.AutoSize = True
        PanelRs2Pirc.Top = BtnMainPi.Top + BtnMainPi.Height + (ScrRate * 50)
        PanelRs2Pirc.Left = Me.Left
        ' Because the grid is cleared here, callers can redraw without clearing it first; without
        ' this, each call would append another 15 rows.
        DGd2.Rows.Clear()
        ' The two buttons, the search label, the search box and the hint label sit in one strip at
        ' the panel top. Each control's Left is the previous control's Left plus its Width, so
        ' widening one shifts all the controls after it.
        BtnRs2Up.Visible = True
        BtnRs2Up.Top = PanelRs2Pirc.Top
        BtnRs2Up.Left = PanelRs2Pirc.Left
        BtnRs2Up.Height = ScrRate * 250
        BtnRs2Up.Width = ScrRate2 * 800
        BtnRs2Up.Text = "上一頁 "
        BtnRs2Down.Visible = True
        BtnRs2Down.Top = PanelRs2Pirc.Top
        BtnRs2Down.Left = BtnRs2Up.Left + BtnRs2Up.Width
        BtnRs2Down.Height = ScrRate * 250
        BtnRs2Down.Width = ScrRate2 * 800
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
        LabelRs2Seek.Height = ScrRate * 250
        LabelRs2Seek.Width = ScrRate2 * 1500
        LabelRs2Seek.Text = "輸某一PI號碼搜尋->"

        TextRs2Seek.Visible = True
        TextRs2Seek.Top = PanelRs2Pirc.Top
        TextRs2Seek.Left = LabelRs2Seek.Left + LabelRs2Seek.Width
        TextRs2Seek.Width = ScrRate2 * 1500
        TextRs2Seek.Height = ScrRate * 250
        ' Clears the designer's placeholder text the first time the screen appears, so a later
        ' Enter does not search for the control's own name.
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
        LabelRs2Exp.Height = ScrRate * 250
        LabelRs2Exp.Width = ScrRate2 * 2500
        LabelRs2Exp.Text = "找到P/I後請在下面的訂單編號處點一下, 然後去選要做哪一批的裝箱單 !"

        DGd2.Visible = True
        ' The header and each data row are one sixteenth of this height, so 15 rows plus the
        ' header fill the grid; for example, a height of 480 gives 30 each.
        DGd2.Height = ScrRate * 4500
        DGd2.Width = Me.Width - 20
        DGd2.Top = BtnRs2Up.Top + BtnRs2Up.Height
        DGd2.Left = PanelRs2Pirc.Left + 10
        ' The 17 columns match the 17 values Txt0 to Txt16 copied into each row; only the first 14
        ' get header names here.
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
        DGd2.Columns(0).ReadOnly = True
        DGd2.Columns(1).ReadOnly = True
        DGd2.Columns(2).ReadOnly = True
        DGd2.Columns(3).ReadOnly = True
        DGd2.Columns(4).ReadOnly = True
        DGd2.Columns(5).ReadOnly = True
        DGd2.Columns(6).ReadOnly = True
        DGd2.Columns(7).ReadOnly = True
        DGd2.Columns(8).ReadOnly = True
        DGd2.Columns(9).ReadOnly = True
        DGd2.Columns(10).ReadOnly = True
        DGd2.Columns(11).ReadOnly = True
        DGd2.Columns(12).ReadOnly = True
        DGd2.Columns(13).ReadOnly = True
        DGd2.Columns(14).ReadOnly = True
        ' On the first display BeginShowRs2 is "Y", so the page starts at the first record and the
        ' flag becomes "N". Later calls start at the stored key BgnItemRs2 and fall back to the
        ' first record when that seek runs past the end.
        If BeginShowRs2 = "Y" Then
            Rs2.MoveFirst()
            BgnItemRs2 = Rs2.Fields("PINUMBER").Value
            BeginShowRs2 = "N"
        Else
            Rs2.Seek(BgnItemRs2)
            If Not Rs2.EOF Then
                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' Requery reloads the records and drops the current position, so the index is set again
        ' and BgnItemRs2, captured before the reload, is sought once more.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(BgnItemRs2)
        ' Each of the 15 steps below follows the same pattern. GG is "1" when the cursor is on a
        ' record; when MoveNext has run past the end, the cursor steps back to the last record and
        ' GG is "0". FieldValueAdd is then called, and the texts of Txt0 to Txt16 are copied into
        ' the row array.
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Once the end is reached, every later MoveNext hits EOF and MovePrevious returns to the
        ' same last record. So with only 3 records left, rows 4 to 15 all repeat the last record
        ' with GG "0".
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        ' The 15th key goes into EndItemRs2, and the Down button starts the next page there, so
        ' the last row of one page is the first row of the next. On a short final page this is the
        ' last record's key.
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
            EndItemRs2 = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            EndItemRs2 = Rs2.Fields("PINUMBER").Value
            GG = "0"
            FieldValueAdd()
        End If
        Dim row15 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Rows are added in order from row1 to row15, so grid row index n holds the (n+1)th record
        ' read.
        Dim rows As Object() = New Object() {row1, row2, row3, row4, row5, row6, row7, row8, row9, row10, row11, row12, row13, row14, row15}
        For Each rowArray As String() In rows
            DGd2.Rows.Add(rowArray)
        Next
        ' The loop above adds exactly 15 rows, so indexes 0 to 14 are valid; this count must match
        ' the number of arrays added.
        Dim r0 As DataGridViewRow = DGd2.Rows(0)
        r0.Height = (DGd2.Height) / 16
        Dim r1 As DataGridViewRow = DGd2.Rows(1)
        r1.Height = (DGd2.Height) / 16
        Dim r2 As DataGridViewRow = DGd2.Rows(2)
        r2.Height = (DGd2.Height) / 16
        Dim r3 As DataGridViewRow = DGd2.Rows(3)
        r3.Height = (DGd2.Height) / 16
        Dim r4 As DataGridViewRow = DGd2.Rows(4)
        r4.Height = (DGd2.Height) / 16
        Dim r5 As DataGridViewRow = DGd2.Rows(5)
        r5.Height = (DGd2.Height) / 16
        Dim r6 As DataGridViewRow = DGd2.Rows(6)
        r6.Height = (DGd2.Height) / 16
        Dim r7 As DataGridViewRow = DGd2.Rows(7)
        r7.Height = (DGd2.Height) / 16
        Dim r8 As DataGridViewRow = DGd2.Rows(8)
        r8.Height = (DGd2.Height) / 16
        Dim r9 As DataGridViewRow = DGd2.Rows(9)
        r9.Height = (DGd2.Height) / 16
        Dim r10 As DataGridViewRow = DGd2.Rows(10)
        r10.Height = (DGd2.Height) / 16
        Dim r11 As DataGridViewRow = DGd2.Rows(11)
        r11.Height = (DGd2.Height) / 16
        Dim r12 As DataGridViewRow = DGd2.Rows(12)
        r12.Height = (DGd2.Height) / 16
        Dim r13 As DataGridViewRow = DGd2.Rows(13)
        r13.Height = (DGd2.Height) / 16
        Dim r14 As DataGridViewRow = DGd2.Rows(14)
        r14.Height = (DGd2.Height) / 16

        ' Column widths are fitted after all rows are in, so both header text and cell values are
        ' measured.
        DGd2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
    ''' <summary>
    ''' Moves the page start back by up to 15 records from the current first key. For example, a
    ''' page starting at the 10th record steps back nine times to the 1st record. The tenth
    ''' MovePrevious hits BOF, MoveNext returns to the 1st record, and the page begins there.
    ''' </summary>
    Private Sub BtnRs2Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs2Up.Click
        Rs2.Seek(BgnItemRs2)
        If Not Rs2.EOF Then
            DD = 1
            Do While DD <= 15
                Rs2.MovePrevious()
                If Not Rs2.BOF Then
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                    DD = DD + 1
                Else
                    Rs2.MoveNext()
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                    DD = 16
                    Exit Do
                End If
            Loop
        Else
            ' When the current first key can no longer be found, the start is left as it was and
            ' the same page is drawn again.
            MsgBox("NOT FOUND, NOT CHANGE !")
            BgnItemRs2 = BgnItemRs2
        End If
        DGd2.Rows.Clear()

        PiQtRcdShow()
    End Sub
    ''' <summary>
    ''' Starts the next page at EndItemRs2, the key of the current 15th row, and leaves the start
    ''' unchanged if that key is not found. On the final page EndItemRs2 is the last record, so
    ''' pressing Down again shows a page that begins at the last record. PiQtRcdShow clears the grid
    ''' itself.
    ''' </summary>
    Private Sub BtnRs2Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs2Down.Click
        Rs2.Seek(EndItemRs2)
        If Not Rs2.EOF Then
            BgnItemRs2 = EndItemRs2
        Else
            BgnItemRs2 = BgnItemRs2
        End If

        PiQtRcdShow()
    End Sub
    ''' <summary>
    ''' Enter or PageDown searches only when the box is not blank. It tries three seeks in turn: an
    ''' exact match, then the record after the nearest key at or before the text, then the nearest
    ''' record before the key at or after the text. The first that succeeds becomes BgnItemRs2.
    ''' </summary>
    Private Sub TextRs2Seek_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TextRs2Seek.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
            If Not Trim(TextRs2Seek.Text) = "" Then
                ' Every seek attempt starts from a freshly reloaded recordset with the PINUMBER
                ' index set again, since a failed seek leaves the cursor at EOF.
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                Rs2.Seek(Trim(TextRs2Seek.Text), ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                Else
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    ' adSeekBeforeEQ lands on the key equal to or just before the text, and
                    ' MoveNext then takes the following record as the page start. If that runs
                    ' past the end, message [2] is shown and the start stays unchanged.
                    Rs2.Seek(Trim(TextRs2Seek.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                    If Not Rs2.EOF = True Then
                        Rs2.MoveNext()
                        If Not Rs2.EOF Then
                            BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                        Else
                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                            BgnItemRs2 = BgnItemRs2
                        End If
                    Else
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        ' If that also fails, seek to the key equal to or just after the text,
                        ' then step back to the nearest preceding invoice. If nothing precedes
                        ' it, step forward again and start the page at that first invoice.
                        Rs2.Seek(Trim(TextRs2Seek.Text), ADODB.SeekEnum.adSeekAfterEQ)
                        If Not Rs2.EOF = True Then
                            Rs2.MovePrevious()
                            If Not Rs2.BOF Then
                                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                            Else
                                Rs2.MoveNext()
                                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                            End If
                        Else
                            ' Neither fallback seek placed the cursor, so BgnItemRs2 keeps its
                            ' previous value.
                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                        End If
                    End If
                End If
                ' The page is redrawn after every non-blank search, including those that showed a
                ' not-found message; in that case the previous start is drawn again.
                PiQtRcdShow()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Takes the order number from column 0 of the clicked row, puts it in the search box and in
    ''' PINO, and looks it up in Rs2. A blank cell does nothing.
    ''' </summary>
    Private Sub DGd2_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DGd2.MouseClick
        If DGd2.CurrentRow Is Nothing Then Exit Sub
        TextRs2Seek.Text = DGd2(0, DGd2.CurrentRow.Index).Value
        If Trim(TextRs2Seek.Text) = "" Then
        Else
            ' The grid is emptied before the lookup. When the key is found, the branches below
            ' either rebuild the grid through PiQtRcdShow or go on to PiQtRcdSeek.
            DGd2.Rows.Clear()
            PINO = Trim(TextRs2Seek.Text)
            Rs2.Seek(TextRs2Seek.Text)
            If Not Rs2.EOF Then
                ' For CaseType "ELLEVAN" the PUMRK check is skipped. Otherwise only invoices
                ' marked "P" go on to PiQtRcdSeek.
                If Not CaseType = "ELLEVAN" Then
                    ' An invoice whose PUMRK is not "P" gets a message, and the list is redrawn
                    ' starting at that invoice, so the clicked row becomes the first row.
                    If Not Trim(Rs2.Fields("PUMRK").Value) = "P" Then
                        MsgBox("此張 P/I 還沒下單 !!")
                        BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                        PiQtRcdShow()
                    Else
                        PiQtRcdSeek()
                    End If
                Else
                    PiQtRcdSeek()
                End If
            End If
        End If
    End Sub
End Class
