' Builds a fixed fifteen-row page of the grid Dgd8 from the shared recordset QuareTecMdl01.Rs14,
' and rebuilds it when a row of Dgd7 is clicked while Text1(1) holds a date. Rs14toDgd8 lays out
' the grid, keeps two values from the first record in MADOPIMORETLE and PageBeginItem, requeries
' Rs14 under the CODEARMO index, and then runs fifteen steps. Each step sets the shared flag GG,
' calls FieldValueAdd8, copies Txt0 through Txt16 into a string array and advances the cursor. The
' arrays become the grid rows, and the ARDATEPOSINO of the record under the cursor at the
' fifteenth step is kept in PageEndItem. The click handler calls Dgd7toRS14, Rs14toDgd8 and
' Dgd8toRs14 in that order, so the grid is rebuilt between the other two calls.
Imports System.Resources
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Core
Imports System.DirectoryServices
Imports System.ComponentModel
Imports System.Deployment.Application
Imports MeSage
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    '=================================================================================================
    Sub Rs14toDgd8()

        ' Fills Dgd8 with exactly fifteen rows read from QuareTecMdl01.Rs14, one per cursor step.
        ' When the records run out, the cursor is stepped back to the last record and GG is set to
        ' "0", so every remaining row is built from that last record. With an empty recordset all
        ' fifteen rows are still added.
        Dgd8.Enabled = True
        ' Old rows are cleared first so that the fifteen Rows.Add calls below replace the previous
        ' page instead of appending to it.
        Dgd8.Rows.Clear()

        ' These buttons are shown with captions for previous page, next page and exit, and each
        ' caption ends in a trailing space.
        Cmd81.Visible = True
        Cmd82.Visible = True
        Cmd83.Visible = True

        Cmd81.Text = "上一頁 "
        Cmd82.Text = "下一頁 "
        Cmd83.Text = "離開 "

        Dgd8.Visible = True
        ' There are seventeen columns, one for each of the text boxes Txt0 to Txt16 copied per
        ' row. Only columns 0 to 14 are named and made read-only below, so columns 15 and 16 have
        ' no header text and stay editable.
        Dgd8.ColumnCount = 17
        '第一列資料(Header)
        Dgd8.ColumnHeadersVisible = True
        Dgd8.AllowUserToAddRows = False
        Dgd8.AllowUserToDeleteRows = False
        ' The header takes a sixteenth of the grid height. For example, a grid 320 pixels high
        ' gives a 20 pixel header once the Double result is stored in the Integer property.
        Dgd8.ColumnHeadersHeight = Dgd8.Height / 16

        '修改第一列資料
        Dgd8.Columns(0).Name = "日期加序號"
        Dgd8.Columns(1).Name = "科目"
        Dgd8.Columns(2).Name = "科目名稱"
        Dgd8.Columns(3).Name = "客戶代碼"
        Dgd8.Columns(4).Name = "客戶名稱"
        Dgd8.Columns(5).Name = "原PI號碼"
        Dgd8.Columns(6).Name = "歸屬批次"
        Dgd8.Columns(7).Name = "金額或餘額"
        Dgd8.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd8.Columns(8).Name = "實際收款日"
        Dgd8.Columns(9).Name = "預計收款日"
        Dgd8.Columns(10).Name = "日期"
        Dgd8.Columns(11).Name = "單筆沖轉碼"
        Dgd8.Columns(12).Name = "單筆沖轉序"
        Dgd8.Columns(13).Name = "聯合沖轉碼"
        Dgd8.Columns(14).Name = "聯合沖轉序"
        Dgd8.Columns(0).ReadOnly = True
        Dgd8.Columns(1).ReadOnly = True
        Dgd8.Columns(2).ReadOnly = True
        Dgd8.Columns(3).ReadOnly = True
        Dgd8.Columns(4).ReadOnly = True
        Dgd8.Columns(5).ReadOnly = True
        Dgd8.Columns(6).ReadOnly = True
        Dgd8.Columns(7).ReadOnly = True
        Dgd8.Columns(8).ReadOnly = True
        Dgd8.Columns(9).ReadOnly = True
        Dgd8.Columns(10).ReadOnly = True
        Dgd8.Columns(11).ReadOnly = True
        Dgd8.Columns(12).ReadOnly = True
        Dgd8.Columns(13).ReadOnly = True
        Dgd8.Columns(14).ReadOnly = True

        ' CODE and ARDATEPOSINO are read before Requery and before the index is set, so they come
        ' from the recordset's order on entry, not from the CODEARMO order that the rows use.
        ' BeginShow is set here and is not read again in this method.
        QuareTecMdl01.Rs14.MoveFirst()
        MADOPIMORETLE = QuareTecMdl01.Rs14.Fields("CODE").Value
        PageBeginItem = QuareTecMdl01.Rs14.Fields("ARDATEPOSINO").Value
        BeginShow = "N"

        ' Requery re-runs the query so the page reflects the current data. Assigning Index then
        ' changes the record order, and the cursor is not moved explicitly afterwards, so the
        ' first row comes from wherever the cursor sits after that assignment.
        QuareTecMdl01.Rs14.Requery()
        QuareTecMdl01.Rs14.Index = "CODEARMO"

        ' Every step follows this pattern. When the cursor is on a record, GG is "1" and
        ' FieldValueAdd8 runs on that record. Once the cursor is past the end, it is moved back
        ' one place, GG becomes "0" and FieldValueAdd8 runs again. MovePrevious is skipped when
        ' EOF and BOF are both true, because there is then no record to return to.
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                QuareTecMdl01.Rs14.MovePrevious()
            End If

            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        ' The text box values are copied into a new array straight after FieldValueAdd8. Later
        ' steps overwrite the boxes, but they do not change the strings already captured here.
        Dim abc() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The cursor only advances when the recordset has records. For example, with three
        ' records, rows 1 to 3 come from records 1 to 3. At step 4, MoveNext reaches EOF,
        ' MovePrevious returns to record 3 and GG becomes "0". Each later step repeats this, so
        ' rows 4 to 15 are all built from record 3.
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                QuareTecMdl01.Rs14.MovePrevious()
            End If
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                QuareTecMdl01.Rs14.MovePrevious()
            End If
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                QuareTecMdl01.Rs14.MovePrevious()
            End If
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            QuareTecMdl01.Rs14.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                QuareTecMdl01.Rs14.MovePrevious()
            End If
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                QuareTecMdl01.Rs14.MovePrevious()
            End If
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                QuareTecMdl01.Rs14.MovePrevious()
            End If
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        QuareTecMdl01.Rs14.MoveNext()
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            QuareTecMdl01.Rs14.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc63() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                QuareTecMdl01.Rs14.MovePrevious()
            End If
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            QuareTecMdl01.Rs14.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                QuareTecMdl01.Rs14.MovePrevious()
            End If
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                QuareTecMdl01.Rs14.MovePrevious()
            End If
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc91() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                QuareTecMdl01.Rs14.MovePrevious()
            End If
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()
        End If
        Dim abc92() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then
        Else
            QuareTecMdl01.Rs14.MoveNext()
        End If
        ' The last step also sets PageEndItem. On the record branch it takes the key of the record
        ' just passed to FieldValueAdd8. The cursor is not advanced after this step, so the method
        ' leaves it on the fifteenth row's record.
        If QuareTecMdl01.Rs14.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd8()
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                PageEndItem = QuareTecMdl01.Rs14.Fields("ARDATEPOSINO").Value
            End If
        Else
            If QuareTecMdl01.Rs14.EOF = True And QuareTecMdl01.Rs14.BOF = True Then

            Else
                ' The cursor is moved back before ARDATEPOSINO is read, because field values
                ' cannot be read at the EOF position. Here PageEndItem becomes the key of the last
                ' record.
                QuareTecMdl01.Rs14.MovePrevious()
                PageEndItem = QuareTecMdl01.Rs14.Fields("ARDATEPOSINO").Value
            End If
            QuareTecMdl01.GG = "0"
            FieldValueAdd8()

        End If
        Dim abc10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The array names do not follow numeric order, for example abc0 is the third array and
        ' abc63 is the ninth. This list puts them in the order they were read, and that sets the
        ' row order in the grid.
        Dim myArray As Object() = {abc, abc1, abc0, abc2, abc3, abc4, abc5, abc6, abc63, abc7, abc8, abc9, abc91, abc92, abc10}

        ' Each String() is passed as the ParamArray of Rows.Add, so its seventeen elements fill
        ' the seventeen cells of one new row in column order.
        For Each array As String() In myArray
            Dgd8.Rows.Add(array)
        Next

        Dim xRange As DataGridViewRow

        xRange = Dgd8.Rows(0)
        ' The row height depends only on ScrRate, not on the grid's own height. 10000 / 3 / 16 is
        ' about 208.33 per unit of ScrRate, so a ScrRate of 0.1 gives 20.83, which is stored as 21
        ' in the Integer Height. Rows 0 to 14 always exist here because exactly fifteen arrays
        ' were added.
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(1)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(2)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(3)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(4)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(5)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(6)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(7)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(8)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(9)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(10)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(11)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(12)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(13)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        xRange = Dgd8.Rows(14)
        xRange.Height = (10000 / 3) * QuareTecMdl01.ScrRate / 16

        ' Columns are sized after the rows are filled, so each width fits both the header text and
        ' the widest cell on this page.
        Dgd8.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub
    '======================================================================================================
    Private Sub Dgd7_MouseClick(sender As Object, e As MouseEventArgs) Handles Dgd7.MouseClick
        ' Nothing happens when there is no current row. An empty first cell also does nothing:
        ' CStr of a missing value gives Nothing, and Nothing compares equal to "" in Visual Basic.
        If IsNothing(Dgd7.CurrentRow) Then
        ElseIf CStr(Dgd7.Item(0, Dgd7.CurrentRow.Index).Value) = "" Then

        ElseIf Text1(1).Text = "" Then
            ' The empty check comes before IsDate, so a blank date box gets this message instead
            ' of the format message.
            MsgBox("請先輸入日期")
        ElseIf IsDate(Text1(1).Text) Then
            ' These three calls run only when Text1(1) holds text that IsDate accepts. Rs14toDgd8
            ' rebuilds Dgd8 after Dgd7toRS14 returns, so Dgd8toRs14 works on the fifteen freshly
            ' built rows.
            Dgd7toRS14()
            Rs14toDgd8()
            Dgd8toRs14()
        Else
            ' Non-empty text that IsDate rejects only produces this message. None of the three
            ' calls run, so Dgd8 keeps its current rows.
            MsgBox("日期輸入格式不符")
        End If
    End Sub
    '=========================================================================================================
End Class
