' Shows one page of fifteen records from the ADODB recordset Rs2 in the read-only grid DGd2, in
' PINUMBER key order, and lets the user page through them, search by key and pick a row.
' PiQtRcdShow lays out the controls and fills the grid starting at the key held in BgnItemRs2. It
' leaves the key just past the last shown row in EndItemRs2. The paging buttons and the search box
' only move BgnItemRs2 and call PiQtRcdShow again, so these two fields hold all the paging state.
' Clicking a row seeks its column-0 key and hands control to PiQtRcdSeek, subject to a PUMRK
' check. The button and row-click seeks rely on Rs2.Index already being "PINUMBER", which only
' PiQtRcdShow and the search handler set.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the record panel and refills DGd2 with fifteen rows read from Rs2, beginning at
    ''' BgnItemRs2. Heights and tops are design units times ScrRate, and widths and lefts are design
    ''' units times ScrRate2.
    ''' </summary>
    Sub PiQtRcdShow()
        BtnVideo1.Visible = False
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 9600
        PanelRs5Pi.Visible = False
        PanelRs1Pk.Visible = False
        '下面是 Rs2 的資料
        PanelRs2Pirc.Visible = True
        PanelRs2Pirc.AutoScroll = True
        PanelRs2Pirc.AutoSize = True
        ' The panel sits ScrRate*50 below BtnMainPi. The paging buttons, seek label, search box
        ' and hint label below all share its Top and are chained left to right, each Left being
        ' the previous control's Left plus Width.
        PanelRs2Pirc.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50
        PanelRs2Pirc.Left = Me.Left
        DGd2.Rows.Clear()
        BtnRs2Up.Visible = True
        BtnRs2Up.Top = PanelRs2Pirc.Top
        BtnRs2Up.Left = PanelRs2Pirc.Left
        BtnRs2Up.Height = ScrRate * 250
        BtnRs2Up.Width = ScrRate2 * 800
        BtnRs2Up.Text = "上一頁 "
        '按鈕順下去一頁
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
        ' Clears the box only when it still holds its own control name, so a key the user typed
        ' survives each redraw.
        If Trim(TextRs2Seek.Text) = "TextRs2Seek" Then TextRs2Seek.Text = ""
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
        DGd2.Height = ScrRate * 4500
        DGd2.Width = Me.Width - 20
        DGd2.Top = BtnRs2Up.Top + BtnRs2Up.Height
        DGd2.Left = PanelRs2Pirc.Left + 10
        ' One column for each of the seventeen Txt values that make up a row array below.
        DGd2.ColumnCount = 17
        DGd2.ColumnHeadersVisible = True
        '開始在這裡加上設定, 有數字卻不給輸入, 或有尚需按規定指令輸入 !!
        DGd2.AllowUserToAddRows = False '關掉增加新行
        DGd2.AllowUserToDeleteRows = False '關掉刪除行
        ' Header height and each row height set after filling are a sixteenth of the grid height,
        ' so the header plus fifteen rows fill it. With ScrRate 1, 4500/16 = 281.25 is stored as
        ' 281.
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


        ' Picks the start key. On the first show (BeginShowRs2 "Y") it takes the first record and
        ' clears the flag. Later it keeps BgnItemRs2 if that key is still found, else it falls
        ' back to the first record.
        If BeginShowRs2 = "Y" Then
            Rs2.movefirst()
            BgnItemRs2 = Rs2.Fields("PINUMBER").value
            BeginShowRs2 = "N"
        Else
            '如果有找到這一筆資料
            Rs2.seek(BgnItemRs2)
            If Not Rs2.eof Then
                BgnItemRs2 = Rs2.Fields("PINUMBER").value
            Else
                Rs2.movefirst()
                BgnItemRs2 = Rs2.Fields("PINUMBER").value
            End If
        End If
        ' After the requery the index is set again and the start key is sought. A miss leaves Rs2
        ' at EOF, so MovePrevious lands on the last record and that record is loaded with GG "0".
        Rs2.requery()
        Rs2.Index = "PINUMBER"
        Rs2.seek(BgnItemRs2)
        If Not Rs2.eof Then
            ' GG is "1" when the move landed on a record and "0" when it ran past the end and was
            ' stepped back to the last record. After each FieldValueAdd call the seventeen Txt
            ' texts are copied into the next row array.
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' Snapshot for row 1. The same move-next, load and snapshot step repeats for fifteen
        ' arrays. Once EOF is hit, each later step moves back to the last record and loads it with
        ' GG "0", so a short tail still yields fifteen rows.
        Dim Zall() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Zb() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Zc() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Ze() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Zi() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Zl() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Zo() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Zp() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Zq() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Zt() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Zv() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Zw() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Zx() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim zy() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim zz() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' A sixteenth record is loaded after the fifteen shown, and its key becomes EndItemRs2,
        ' the start of the next page. Starting at record 1 of 40, rows show records 1 to 15 and
        ' EndItemRs2 is record 16's key. Past the end of the data it is the last record's key.
        Rs2.moveNext()
        If Not Rs2.eof Then
            GG = "1"
            FieldValueAdd()
            EndItemRs2 = Rs2.Fields("PINUMBER").value
        Else
            Rs2.MovePrevious()
            EndItemRs2 = Rs2.Fields("PINUMBER").value
            GG = "0"
            FieldValueAdd()
        End If

        ' The array order is record order, and each element is a seventeen-string array that
        ' becomes one grid row.
        Dim ALL() As Object = {Zall, Zb, Zc, Ze, Zi, Zl, Zo, Zp, Zq, Zt, Zv, Zw, Zx, zy, zz}
        For Each S() As String In ALL
            DGd2.Rows.Add(S)
        Next
        ' Indexes 0 to 14 exist because exactly fifteen rows were just added.
        DGd2.Rows(0).Height = DGd2.Height / 16
        DGd2.Rows(1).Height = DGd2.Height / 16
        DGd2.Rows(2).Height = DGd2.Height / 16
        DGd2.Rows(3).Height = DGd2.Height / 16
        DGd2.Rows(4).Height = DGd2.Height / 16
        DGd2.Rows(5).Height = DGd2.Height / 16
        DGd2.Rows(6).Height = DGd2.Height / 16
        DGd2.Rows(7).Height = DGd2.Height / 16
        DGd2.Rows(8).Height = DGd2.Height / 16
        DGd2.Rows(9).Height = DGd2.Height / 16
        DGd2.Rows(10).Height = DGd2.Height / 16
        DGd2.Rows(11).Height = DGd2.Height / 16
        DGd2.Rows(12).Height = DGd2.Height / 16
        DGd2.Rows(13).Height = DGd2.Height / 16
        DGd2.Rows(14).Height = DGd2.Height / 16
        DGd2.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Moves the page start up to fifteen records back from BgnItemRs2, then redraws. A start at
    ''' record 20 moves to record 5. If BgnItemRs2 is not found, a message is shown and the page is
    ''' redrawn from the same start.
    ''' </summary>
    Private Sub BtnRs2Up_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnRs2Up.Click
        Rs2.seek(BgnItemRs2)
        If Not Rs2.eof Then
            DD = 1
            Do While DD <= 15
                Rs2.MovePrevious()
                If Not Rs2.bof Then
                    BgnItemRs2 = Rs2.Fields("PINUMBER").value
                    DD = DD + 1
                Else
                    ' Reached when MovePrevious passes the first record. Starting at record 8,
                    ' seven steps reach record 1, the eighth hits BOF, and moveNext returns to
                    ' record 1 to end the loop.
                    Rs2.moveNext()
                    BgnItemRs2 = Rs2.Fields("PINUMBER").value
                    DD = 16
                    Exit Do
                End If
            Loop
        Else
            MsgBox("NOT FOUND, NOT CHANGE !")
            BgnItemRs2 = BgnItemRs2
        End If
        DGd2.Rows.Clear()
        PiQtRcdShow()
    End Sub

    ''' <summary>
    ''' Starts the next page at EndItemRs2, the key PiQtRcdShow left after the last shown row. On
    ''' the last page that key is the last record's, so paging down shows a page that begins at that
    ''' record.
    ''' </summary>
    Private Sub BtnRs2Down_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnRs2Down.Click
        Rs2.seek(EndItemRs2)
        If Not Rs2.eof Then
            BgnItemRs2 = EndItemRs2
        Else
            BgnItemRs2 = BgnItemRs2
        End If
        PiQtRcdShow()
    End Sub

    ''' <summary>
    ''' Enter or PageDown with a non-blank key moves the page start to the typed key and then
    ''' redraws. The redraw happens even after a not-found message.
    ''' </summary>
    Private Sub TextRs2Seek_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextRs2Seek.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
            If Trim(TextRs2Seek.Text) <> "" Then
                Rs2.Requery()
                Rs2.Index = "PINUMBER"
                ' An exact hit starts the page at that key.
                Rs2.Seek(Trim(TextRs2Seek.Text))
                If Not Rs2.eof Then
                    BgnItemRs2 = Rs2.Fields("PINUMBER").value
                Else
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    ' With no exact hit, adSeekBeforeEQ finds the nearest key below the text, and
                    ' moveNext steps to the first key above it. With keys A100, A200 and A300, the
                    ' text A150 gives A200. A350 lands on A300, moveNext hits EOF, and message [2]
                    ' leaves BgnItemRs2 unchanged.
                    Rs2.Seek(Trim(TextRs2Seek.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                    If Not Rs2.eof Then
                        Rs2.moveNext()
                        If Not Rs2.eof Then
                            BgnItemRs2 = Rs2.Fields("PINUMBER").value
                        Else
                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                            BgnItemRs2 = BgnItemRs2
                        End If
                    Else
                        ' This is reached when no key lies at or below the text. It seeks the
                        ' first key at or above the text and steps back one. At BOF it steps
                        ' forward again and the page starts at that first key.
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Trim(TextRs2Seek.Text), ADODB.SeekEnum.adSeekAfterEQ)
                        If Not Rs2.eof Then
                            Rs2.MovePrevious()
                            If Not Rs2.bof Then
                                BgnItemRs2 = Rs2.Fields("PINUMBER").value
                            Else
                                Rs2.moveNext()
                                BgnItemRs2 = Rs2.Fields("PINUMBER").value
                            End If
                        Else
                            ' Reached when no key lies at, below or above the text, and BgnItemRs2
                            ' keeps its value.
                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                        End If
                    End If
                End If
                PiQtRcdShow()
            End If
        End If
    End Sub

    Private Sub DGd2_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd2.MouseClick
        If DGd2.CurrentRow Is Nothing Then Exit Sub
        ' Column 0 holds the Txt0 value captured for that row, used here as the PINUMBER key.
        TextRs2Seek.Text = DGd2.Item(0, DGd2.CurrentRow.Index).Value
        If Trim(TextRs2Seek.Text) <> "" Then
            DGd2.Rows.Clear()
            ' PINO keeps the trimmed key. The seek below relies on Rs2.Index still being
            ' "PINUMBER" from the last PiQtRcdShow call.
            PINO = Trim(TextRs2Seek.Text)
            Rs2.seek(TextRs2Seek.Text)
            If Not Rs2.eof Then
                ' Outside the ELLEVAN setup, an invoice must have PUMRK "P" before PiQtRcdSeek
                ' opens it. Otherwise the user is told it is not yet ordered, and the page is
                ' redrawn starting at that invoice.
                If CaseType <> "ELLEVAN" Then
                    If Trim(Rs2.Fields("PUMRK").value) <> "P" Then
                        MsgBox("此張 P/I 還沒下單 !!")
                        BgnItemRs2 = Rs2.Fields("PINUMBER").value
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
