' Builds a paged listing of quote records from the ADO recordset RsQtst: a top row of buttons, a
' 17-column grid that always gets fifteen rows, and a small input box below it. The page start is
' kept in the shared pair StatuPageBeginItem/StatuBeginRecNo (the IndexField value plus ITMREC).
' On the first call, when BeginShow is "Y", it is taken from the first record instead. From there
' the method walks forward. For each record it calls FieldValueAdd and copies Txt0–Txt16 into one
' row array. It then stores the last shown record in StatuPageEndItem/StatuEndRecNo, and the
' cursor is left on it or at EOF.
Imports System.Data.OleDb
Imports ADODB
Imports System.Runtime.InteropServices
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call rebuilds the whole screen and reads from the saved start pair, so changing those
    ''' shared values before calling again shows a different page.
    ''' </summary>
    Sub LQtStatuItemShow()
        '-----------------主檔欄位顯示設定---------------------
        ControlHide()
        ' Clearing first makes the fifteen Rows.Add calls below produce exactly rows 0–14, which
        ' the height code indexes directly.
        DGd1.Rows.Clear() '清空舊數據

        TxtR1Show = "QTSTATU" '查詢檔
        Me.Top = 0
        ' ScrRate scales every Top and Height and ScrRate2 every Left and Width, so the layout
        ' keeps its proportions on any scale.
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9500

        Dim I As Double

        ' Each button is 2400 wide and placed at K*2400, so the four sit edge to edge, e.g. K=2
        ' gives Left 4800*ScrRate2.
        For K As Integer = 0 To 3 'command button Click index 0~3
            Me.Controls("Cmd1" & K).Visible = True
            Me.Controls("Cmd1" & K).Top = ScrRate * 0
            Me.Controls("Cmd1" & K).Left = ScrRate2 * 0 + ScrRate2 * K * 2400
            Me.Controls("Cmd1" & K).Height = ScrRate * 400
            Me.Controls("Cmd1" & K).Width = ScrRate2 * 2400
        Next K
        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "回報價畫面"
        Cmd13.Text = "排序[" & NowIndex & "]"

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts just below the button row.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20

        ' Seventeen columns match the seventeen text boxes copied into each row; only columns 0–12
        ' are named here, so 13–16 keep their default headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True

        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False

        ' Header and each of the fifteen rows get one sixteenth of the grid height, so together
        ' they fill it; a 400-high grid gives 25 each and 16×25 = 400.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16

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

        '-----------------主檔顯示內容第一筆---------------------
        If BeginShow = "Y" Then
            ' First display: the page starts at the first record and the start pair is taken from
            ' it, and BeginShow is cleared so later calls resume from the saved pair.
            With RsQtst
                .MoveFirst()
                StatuPageBeginItem = RsQtst.Fields(IndexField).Value
                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                BeginShow = "N"
            End With
        Else 'beginshow = "N"
            With RsQtst
                ' Seek lands on the first record whose index key equals the saved key, so with
                ' duplicate keys it may not be the exact saved record.
                .Seek(StatuPageBeginItem, SeekEnum.adSeekFirstEQ)
                If Not .EOF Then
                    ' Among duplicates, step forward until ITMREC matches; e.g. keys A/5, A/7, A/9
                    ' with saved A and 7: Seek hits A/5, one MoveNext reaches A/7 and the walk
                    ' stops.
                    If .Fields("ITMREC").Value <> StatuBeginRecNo Then
                        YBY = True
                        Do While YBY
                            If .Fields("ITMREC").Value = StatuBeginRecNo And .Fields(IndexField).Value = StatuPageBeginItem Then
                                StatuBeginRecNo = .Fields("ITMREC").Value
                                YBY = False
                                Exit Do
                            ' The key changed before the saved ITMREC was found, so the page
                            ' starts on the first record of the next key.
                            ElseIf .Fields(IndexField).Value <> StatuPageBeginItem Then
                                YBY = False
                                Exit Do
                            Else
                                .MoveNext()
                                ' Running off the end inside the walk steps back, so the page
                                ' starts on the last record rather than at EOF.
                                If .EOF Then
                                    .MovePrevious()
                                    Exit Do
                                End If
                            End If
                        Loop
                    End If
                Else
                    ' If the saved key no longer exists, fall back to the first record and reset
                    ' the start pair to it.
                    .MoveFirst()
                    StatuPageBeginItem = .Fields(IndexField).Value
                    StatuBeginRecNo = .Fields("ITMREC").Value
                End If
            End With
        End If

        ' Null fields of the current record are replaced in the stored data itself, not only on
        ' screen, so FieldValueAdd never sees DBNull for this record.
        For I = 0 To RsQtst.Fields.Count - 1
            If IsDBNull(RsQtst.Fields(I).Value) = True Then
                ' 202 is ADO's adVarWChar; every other type, including dates, gets 0.
                If RsQtst.Fields(I).Type = 202 Then '202=string
                    RsQtst.Fields(I).Value = ""
                Else
                    RsQtst.Fields(I).Value = 0
                End If
                ' Update is called once for each null field it fixes, saving the record
                ' immediately.
                RsQtst.Update()
            End If
        Next

        ' Each of the fifteen blocks follows this pattern: on a real record GG is "1"; past the
        ' end the cursor steps back to the last record and GG is "0", telling FieldValueAdd the
        ' record is a repeat.
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' The row is a snapshot of the text boxes right after FieldValueAdd, so the call must come
        ' before the array is built.
        Dim BBB() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                     Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Once data runs out, every later MoveNext hits EOF and steps back, so e.g. with three
        ' records left, rows 4–15 are all read from record 3 with GG "0".
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim CCC() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim DDD() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim EEE() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim FFF() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim GGG() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim HHH() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim III() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim JJJ() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim KKK() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim LLL() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim MMM() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim NNN() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim OOO() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim PPP() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                               Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' One more record is read only to learn whether the data ends on this page; the page end is
        ' the fifteenth record. If the data ends here, the cursor is left at EOF again.
        RsQtst.MoveNext()
        ' Whichever branch runs, the end pair names the fifteenth shown record, or the last record
        ' if the data ran out earlier.
        If RsQtst.EOF = True Then
            RsQtst.MovePrevious()
            GG = "0"
            FieldValueAdd()
            ' Like the start pair, the end is kept as key plus ITMREC so records with the same key
            ' can be told apart.
            StatuPageEndItem = RsQtst.Fields(IndexField).Value
            StatuEndRecNo = RsQtst.Fields("ITMREC").Value
            ' Moves back to EOF, so a caller checking RsQtst.EOF can tell that nothing follows
            ' this page.
            RsQtst.MoveNext()
        Else
            ' Steps back onto the fifteenth record, leaving the cursor on the last record shown.
            RsQtst.MovePrevious()
            GG = "1"
            FieldValueAdd()
            StatuPageEndItem = RsQtst.Fields(IndexField).Value
            StatuEndRecNo = RsQtst.Fields("ITMREC").Value
        End If


        ' The fifteen arrays in display order; each row is always filled, even when fewer records
        ' remain.
        Dim DG1() As Object = {BBB, CCC, DDD, EEE, FFF, GGG, HHH, III, JJJ, KKK, LLL, MMM, NNN, OOO, PPP}
        For Each Item As String() In DG1
            ' A String() is accepted as Rows.Add's Object() parameter array, so each of the
            ' seventeen strings fills one cell.
            DGd1.Rows.Add(Item)
        Next Item

        ' Populate each row with a height
        Dim row As DataGridViewRow = DGd1.Rows(0)
        ' Height/16 is a Double rounded into the Integer Height; this matches the header height
        ' set earlier.
        row.Height = DGd1.Height / 16
        Dim row1 As DataGridViewRow = DGd1.Rows(1)
        row1.Height = DGd1.Height / 16
        Dim row2 As DataGridViewRow = DGd1.Rows(2)
        row2.Height = DGd1.Height / 16
        Dim row3 As DataGridViewRow = DGd1.Rows(3)
        row3.Height = DGd1.Height / 16
        Dim row4 As DataGridViewRow = DGd1.Rows(4)
        row4.Height = DGd1.Height / 16
        Dim row5 As DataGridViewRow = DGd1.Rows(5)
        row5.Height = DGd1.Height / 16
        Dim row6 As DataGridViewRow = DGd1.Rows(6)
        row6.Height = DGd1.Height / 16
        Dim row7 As DataGridViewRow = DGd1.Rows(7)
        row7.Height = DGd1.Height / 16
        Dim row8 As DataGridViewRow = DGd1.Rows(8)
        row8.Height = DGd1.Height / 16
        Dim row9 As DataGridViewRow = DGd1.Rows(9)
        row9.Height = DGd1.Height / 16
        Dim row10 As DataGridViewRow = DGd1.Rows(10)
        row10.Height = DGd1.Height / 16
        Dim row11 As DataGridViewRow = DGd1.Rows(11)
        row11.Height = DGd1.Height / 16
        Dim row12 As DataGridViewRow = DGd1.Rows(12)
        row12.Height = DGd1.Height / 16
        Dim row13 As DataGridViewRow = DGd1.Rows(13)
        row13.Height = DGd1.Height / 16
        Dim row14 As DataGridViewRow = DGd1.Rows(14)
        row14.Height = DGd1.Height / 16
        ' Column widths are fitted after all rows exist so they account for every cell's text.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        Label111.Visible = True
        ' The prompt sits 300*ScrRate below the grid, with Text111 directly to its right at the
        ' same top and height.
        Label111.Top = DGd1.Bottom + ScrRate * 300
        Label111.Left = ScrRate2 * 300
        Label111.Height = ScrRate * 300
        Label111.Width = ScrRate2 * 5500
        Label111.Text = "報價記錄已調出如上, 你可於右邊的報價欄更改價錢 !!"
        Text111.Visible = True
        Text111.Top = Label111.Top
        Text111.Left = Label111.Left + Label111.Width
        Text111.Height = Label111.Height
        Text111.Width = ScrRate2 * 1100
        ' Input is capped at ten characters, and focus goes to it so the user can type at once.
        Text111.MaxLength = 10
        Text111.Focus()
    End Sub
End Class
