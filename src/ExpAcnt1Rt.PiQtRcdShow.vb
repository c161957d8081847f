' Lays out the form as a paged record picker and fills grid DGd1 with fifteen rows taken from
' recordset Rs2 in PINUMBER index order, starting at PageBeginItem. For each row, FieldValueAdd is
' run on the current record and the text of the seventeen Txt boxes is then copied into a row
' array, so those boxes carry the data from the recordset to the grid. After a call, PageBeginItem
' and PageEndItem mark the first and last PINUMBER of the page, and BeginShow is "N", so later
' calls resume from the stored start. Clicking a row copies its first cell into TxtNbr0 and,
' depending on TxtR1Show, clears the grid and may call LodQtRcdSeek.
Imports System
Imports System.Math
Imports System.data
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.drawing

Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A single As clause types all seventeen names as TextBox. Their Text values are read right
    ''' after each FieldValueAdd call to build one grid row, one box per column.
    ''' </summary>
    Dim Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9, Txt10, Txt11, Txt12, Txt13, Txt14, Txt15, Txt16 As TextBox
    ''' <summary>
    ''' PINUMBER of the last record read for the current page. PiQtRcdShow sets it after the
    ''' fifteenth read, or to the last record when the recordset ends first.
    ''' </summary>
    Private PageEndItem As String

    Public Sub PiQtRcdShow()


        ControlHide()
        ' Clearing first keeps repeated calls from stacking a new page under the old one.
        DGd1.Rows.Clear()

        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2, so the layout follows
        ' the screen factors held in those values.
        Me.Top = 0
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        'LblExp
        For J As Integer = 0 To 2
            ' The three labels stack 300 scaled units apart, at 6000, 6300 and 6600, level with
            ' and below the return button.
            Me.Controls("LblExp" & J).Visible = True
            Me.Controls("LblExp" & J).Top = ScrRate * 6000 + ScrRate * 300 * J
            Me.Controls("LblExp" & J).Left = ScrRate2 * 500
            Me.Controls("LblExp" & J).Height = ScrRate * 300
            Me.Controls("LblExp" & J).Width = ScrRate2 * 8500

        Next

        ' Only "PKAD" and "PKAM" set label text. Any other Para leaves the labels with whatever
        ' text they held before.
        If Para = "PKAD" Then
            LblExp0.Text = "1. 你要添加那一份裝箱單資料, 就將滑鼠移到那筆 P/I, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的裝箱單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "PKAM" Then
            LblExp0.Text = "1. 你要修改那一份裝箱單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的裝箱單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        For J As Integer = 0 To 2
            Me.Controls("Cmd1" & J).Visible = True
            Me.Controls("Cmd1" & J).Top = ScrRate * 700
            ' Each button is 3200 scaled units wide and offset by J*3200, so the three sit edge to
            ' edge at 0, 3200 and 6400.
            Me.Controls("Cmd1" & J).Left = ScrRate2 * 0 + ScrRate2 * J * 3200
            Me.Controls("Cmd1" & J).Height = ScrRate * 500
            Me.Controls("Cmd1" & J).Width = ScrRate2 * 3200

        Next

        Cmd10.Text = "上一頁 "
        Cmd11.Text = "下一頁 "
        Cmd12.Text = "輸某一訂單編號搜尋 "

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts just under the button row, at 700 + 500 = 1200 scaled units.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20

        ' Seventeen columns match the seventeen values in each row array. Only the first fourteen
        ' get names here; columns 14 to 16 keep default names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True

         DGd1.AllowUserToAddRows = False
         DGd1.AllowUserToDeleteRows = False


        ' Height/16 leaves room for the header plus fifteen rows of the same height, matching the
        ' row heights set after the rows are added.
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

        ' On the first show the page starts at the first record. Later shows check that the stored
        ' PageBeginItem can still be found and fall back to the first record when the seek ends at
        ' EOF.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            Rs2.Seek(PageBeginItem)

            If Rs2.EOF = False Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If

        ' Requery reloads the records, so the index is set again and the start record is sought
        ' afresh. The earlier seek only validated PageBeginItem.
        Rs2.Requery()

        Rs2.Index = "PINUMBER"

        Rs2.Seek(PageBeginItem)

        ' GG tells FieldValueAdd whether the cursor sits on a newly reached record ("1") or was
        ' stepped back from EOF ("0").
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            ' A failed seek leaves the cursor at EOF, so it steps back to the last record before
            ' reading.
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' The array copies the boxes' text now, because the next FieldValueAdd overwrites the
        ' boxes.
        Dim Row0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each further row repeats this pattern. Once EOF is hit, MovePrevious returns to the last
        ' record, so every later MoveNext hits EOF again and the remaining rows are filled in the
        ' "0" path from that same last record.
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim Row10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()

        End If

        Dim Row11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()

        End If

        Dim Row12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()

        End If

        Dim Row13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()

        End If

        Dim Row14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
            ' PINUMBER is read after FieldValueAdd, from the record the cursor is on at that
            ' point.
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            ' At EOF the page end is the last record of the recordset.
            PageEndItem = Rs2.Fields("PINUMBER").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' Row arrays are added in read order, so grid row 0 is the record at PageBeginItem.
        Dim rows() As Object = New Object() {Row0, Row1, Row2, Row3, Row4, Row5, Row6, Row7, Row8, Row9, Row10, Row11, Row12, Row13, Row14}

        For Each rowArray As String() In rows
            DGd1.Rows.Add(rowArray)
        Next

        Dim DGd10 As DataGridViewRow = DGd1.Rows(0)
        ' Example: a grid height of 405 gives 405/16 = 25.3125, which the Integer Height property
        ' receives as 25. The same value is applied to each of the fifteen rows.
        DGd10.Height = DGd1.Height / 16
        Dim DGd11 As DataGridViewRow = DGd1.Rows(1)
        DGd11.Height = DGd1.Height / 16
        Dim DGd12 As DataGridViewRow = DGd1.Rows(2)
        DGd12.Height = DGd1.Height / 16
        Dim DGd13 As DataGridViewRow = DGd1.Rows(3)
        DGd13.Height = DGd1.Height / 16
        Dim DGd14 As DataGridViewRow = DGd1.Rows(4)
        DGd14.Height = DGd1.Height / 16
        Dim DGd15 As DataGridViewRow = DGd1.Rows(5)
        DGd15.Height = DGd1.Height / 16
        Dim DGd16 As DataGridViewRow = DGd1.Rows(6)
        DGd16.Height = DGd1.Height / 16
        Dim DGd17 As DataGridViewRow = DGd1.Rows(7)
        DGd17.Height = DGd1.Height / 16
        Dim DGd18 As DataGridViewRow = DGd1.Rows(8)
        DGd18.Height = DGd1.Height / 16
        Dim DGd19 As DataGridViewRow = DGd1.Rows(9)
        DGd19.Height = DGd1.Height / 16
        Dim DGd110 As DataGridViewRow = DGd1.Rows(10)
        DGd110.Height = DGd1.Height / 16
        Dim DGd111 As DataGridViewRow = DGd1.Rows(11)
        DGd111.Height = DGd1.Height / 16
        Dim DGd112 As DataGridViewRow = DGd1.Rows(12)
        DGd112.Height = DGd1.Height / 16
        Dim DGd113 As DataGridViewRow = DGd1.Rows(13)
        DGd113.Height = DGd1.Height / 16
        Dim DGd114 As DataGridViewRow = DGd1.Rows(14)
        DGd114.Height = DGd1.Height / 16

        ' Column widths are sized to the longest cell text, including the header, after all rows
        ' are in.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)


    End Sub

    ''' <summary>
    ''' Column 0 holds the first Txt value of each row, which is taken as the key of the chosen
    ''' record.
    ''' </summary>
    Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        ' A click that selects no row leaves everything as it is.
        If DGd1.CurrentRow Is Nothing Then Exit Sub
        ' "ODQTRCD" is the only mode that goes on to load data here, by calling LodQtRcdSeek with
        ' TxtNbr0 filled. A blank key does nothing beyond setting TxtNbr0.
        If TxtR1Show = "ODQTRCD" Then

            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                LodQtRcdSeek()
            End If
        ElseIf TxtR1Show = "PKAM" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
            End If

        ElseIf TxtR1Show = "PKMEA" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
            End If
        End If

    End Sub

End Class
