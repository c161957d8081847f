' Fills the Dgd11 grid with one page of fifteen records from the Rs35 recordset, walking them in
' the order of its CODEARMO index. A page starts at the two-part key held in ARMOD.MADOPIMORETLE
' and PageBeginItem. On the first show (BeginShow "Y") both values come from the first record. On
' later shows the saved key is sought again, and the page falls back to the first record if that
' key is gone. FieldValueAdd11 is called once per slot, and the Txt0–Txt16 text boxes are copied
' into a string array right after each call. The fifteenth slot's key is left in PageEndItem, and
' the fifteen arrays become grid rows with fixed heights and content-sized columns.
Imports System.Reflection.Emit
Imports ADODB
Imports System.Math
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    'PageBeginItem 每次記錄單頁的起始點
    'PageEndItem 每次記錄跳下一頁的起始點
    'BeginShow 判斷是否第一次顯示分頁資料

    Public Sub Dgd11In()
        ' Rows.Clear must run before the fifteen Rows.Add calls below, because the row-height code
        ' addresses rows 0 to 14 by index and would otherwise resize the previous page's rows.
        Dgd11.Rows.Clear()

        ' The three buttons are made visible and relabelled on every call to this routine.
        Cmd1101.Visible = True
        Cmd1102.Visible = True
        Cmd1103.Visible = True

        Cmd1101.Text = "上一頁 "
        Cmd1102.Text = "下一頁 "
        Cmd1103.Text = "步驟1.搜尋 "

        Dgd11.Visible = True
        ' Seventeen columns match the seventeen Txt boxes copied per row; only columns 0 to 14 are
        ' named below, so columns 15 and 16 get no name.
        Dgd11.ColumnCount = 17
        Dgd11.ColumnHeadersVisible = True
        Dgd11.AllowUserToAddRows = False '設定停用或允許新增空白列
        Dgd11.AllowUserToDeleteRows = False '設定停用或允許刪除空白列
        ' The header takes one sixteenth of the grid height, so a 400-pixel grid gives 25; CInt
        ' rounds to the nearest integer, with ties to even.
        Dgd11.ColumnHeadersHeight = CInt(Dgd11.Height / 16)

        Dgd11.Columns(0).Name = "日期加序號"
        Dgd11.Columns(1).Name = "科目"
        Dgd11.Columns(2).Name = "科目名稱"
        Dgd11.Columns(3).Name = "工廠代碼"
        Dgd11.Columns(4).Name = "工廠名稱"
        Dgd11.Columns(5).Name = "原PI號碼"
        Dgd11.Columns(6).Name = "歸屬批次"
        Dgd11.Columns(7).Name = "金額或餘額"
        Dgd11.Columns(8).Name = "實際收款日"
        Dgd11.Columns(9).Name = "預計收款日"
        Dgd11.Columns(10).Name = "日期"
        Dgd11.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight '設定對齊---------
        Dgd11.Columns(11).Name = "單筆沖轉碼"
        Dgd11.Columns(12).Name = "單筆沖轉序"
        Dgd11.Columns(13).Name = "聯合沖轉碼"
        Dgd11.Columns(14).Name = "聯合沖轉序"

        ' On the first show the page starts at the first record in CODEARMO order, not at a saved
        ' key.
        If BeginShow = "Y" Then
            Rs35.Requery()
            Rs35.Index = "CODEARMO"
            ' The expression parses as EOF And (BOF = True), so it is true only for an empty
            ' recordset; the empty branch is left blank so that no field is read.
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MoveFirst()
                ' The CODE and ARDATEPOSINO pair is remembered because it is the two-value key
                ' that Seek uses on the CODEARMO index.
                ARMOD.MADOPIMORETLE = Rs35.Fields("CODE").Value
                PageBeginItem = Rs35.Fields("ARDATEPOSINO").Value
            End If
            ' After this, later calls resume from the saved key instead of restarting at the first
            ' record.
            BeginShow = "N"

        Else
            ' Requery reloads the rows so that recent changes are seen, and Index is set before
            ' Seek because Seek searches on the current index.
            Rs35.Requery()
            Rs35.Index = "CODEARMO"
            ' The values are passed in index-column order; with ADO's default seek option this
            ' looks for an exact match, and a miss leaves EOF true.
            Rs35.Seek(New Object() {ARMOD.MADOPIMORETLE, PageBeginItem})
            ' When the saved key is found, the key values are read back from the record itself.
            If Rs35.EOF = False Then
                ARMOD.MADOPIMORETLE = Rs35.Fields("CODE").Value
                PageBeginItem = Rs35.Fields("ARDATEPOSINO").Value

            Else
                ' When the saved key no longer exists, the page restarts at the first record of a
                ' non-empty recordset.
                If Rs35.EOF And Rs35.BOF = True Then
                Else
                    Rs35.MoveFirst()
                End If
                ARMOD.MADOPIMORETLE = Rs35.Fields("CODE").Value
                PageBeginItem = Rs35.Fields("ARDATEPOSINO").Value
            End If

        End If

        '第一筆資料
        Rs35.Requery()
        ' The page's starting record is located again after a fresh Requery and Seek, whichever
        ' branch above ran.
        Rs35.Index = "CODEARMO"
        Rs35.Seek(New Object() {ARMOD.MADOPIMORETLE, PageBeginItem})
        ' Slot 1 sets GG to "1" when the seek lands on a record; otherwise the cursor steps back
        ' from EOF onto the last record and GG is set to "0".
        If Rs35.EOF = False Then
            GG = "1"
            ' FieldValueAdd11 is called in both branches, so every slot yields a row even when the
            ' recordset has run out.
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        ' The seventeen Text values are snapshotted into a new array before moving on, because the
        ' same boxes are read again for every later slot.
        Dim Obj1 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第2筆資料
        If Rs35.EOF And Rs35.BOF = True Then
        Else
            ' Slots 2 to 15 repeat one step: MoveNext, and if that passes the end, MovePrevious
            ' returns to the last record and GG is set to "0". With three records from the start,
            ' slots 1 to 3 set GG to "1", and slots 4 to 15 each step to EOF, back to record 3,
            ' and set GG to "0"; the grid still gets fifteen rows.
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj2 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第3筆資料
        If Rs35.EOF And Rs35.BOF = True Then
        Else
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj3 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第4筆資料
        If Rs35.EOF And Rs35.BOF = True Then
        Else
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj4 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第5筆資料
        If Rs35.EOF And Rs35.BOF = True Then
        Else
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj5 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第6筆資料
        Rs35.MoveNext()
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj6 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第7筆資料
        Rs35.MoveNext()
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj7 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第8筆資料
        If Rs35.EOF And Rs35.BOF = True Then
        Else
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj8 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第9筆資料
        If Rs35.EOF And Rs35.BOF = True Then
        Else
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj9 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第10筆資料
        If Rs35.EOF And Rs35.BOF = True Then
        Else
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj10 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第11筆資料
        If Rs35.EOF And Rs35.BOF = True Then
        Else
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj11 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第12筆資料
        If Rs35.EOF And Rs35.BOF = True Then
        Else
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj12 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第13筆資料
        If Rs35.EOF And Rs35.BOF = True Then
        Else
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj13 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第14筆資料
        If Rs35.EOF And Rs35.BOF = True Then
        Else
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                Rs35.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj14 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        '第15筆資料

        If Rs35.EOF And Rs35.BOF = True Then
        Else
            Rs35.MoveNext()
        End If
        If Rs35.EOF = False Then
            GG = "1"
            FieldValueAdd11()
            ' When the fifteenth slot lands on a real record, PageEndItem takes that record's
            ' ARDATEPOSINO.
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                PageEndItem = Rs35.Fields("ARDATEPOSINO").Value
            End If

        Else
            If Rs35.EOF And Rs35.BOF = True Then
            Else
                ' When the fifteenth slot runs past the end, the cursor steps back and PageEndItem
                ' takes the last record's ARDATEPOSINO; with ten records from the start, this is
                ' the tenth record's key.
                Rs35.MovePrevious()
                PageEndItem = Rs35.Fields("ARDATEPOSINO").Value
            End If

            GG = "0"
            FieldValueAdd11()
        End If

        Dim Obj15 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteen row arrays are gathered in slot order; each element is a String array, which
        ' the For Each below relies on.
        Dim ObjTot11 As Object() = New Object() {Obj1, Obj2, Obj3, Obj4, Obj5, Obj6, Obj7, Obj8, Obj9, Obj10, Obj11, Obj12, Obj13, Obj14, Obj15}
        For Each Row As String() In ObjTot11
            ' Rows.Add takes a ParamArray of Object, and a String array is passed as that array
            ' itself, so its seventeen entries fill the seventeen columns in order.
            Dgd11.Rows.Add(Row)
        Next


        ' Rows 0 to 14 exist only because exactly fifteen rows were added after the Clear above.
        Dim r1 As DataGridViewRow
        Dim r2 As DataGridViewRow
        Dim r3 As DataGridViewRow
        Dim r4 As DataGridViewRow
        Dim r5 As DataGridViewRow
        Dim r6 As DataGridViewRow
        Dim r7 As DataGridViewRow
        Dim r8 As DataGridViewRow
        Dim r9 As DataGridViewRow
        Dim r10 As DataGridViewRow
        Dim r11 As DataGridViewRow
        Dim r12 As DataGridViewRow
        Dim r13 As DataGridViewRow
        Dim r14 As DataGridViewRow
        Dim r15 As DataGridViewRow

        r1 = Dgd11.Rows(0)
        ' Every row gets the same height, 50000 / 15 / 16 = 208.33 times ScrRate; with ScrRate 0.1
        ' this gives 20.83, which CInt rounds to 21.
        r1.Height = CInt(50000 / 15 * ScrRate / 16)
        r2 = Dgd11.Rows(1)
        r2.Height = CInt(50000 / 15 * ScrRate / 16)
        r3 = Dgd11.Rows(2)
        r3.Height = CInt(50000 / 15 * ScrRate / 16)
        r4 = Dgd11.Rows(3)
        r4.Height = CInt(50000 / 15 * ScrRate / 16)
        r5 = Dgd11.Rows(4)
        r5.Height = CInt(50000 / 15 * ScrRate / 16)
        r6 = Dgd11.Rows(5)
        r6.Height = CInt(50000 / 15 * ScrRate / 16)
        r7 = Dgd11.Rows(6)
        r7.Height = CInt(50000 / 15 * ScrRate / 16)
        r8 = Dgd11.Rows(7)
        r8.Height = CInt(50000 / 15 * ScrRate / 16)
        r9 = Dgd11.Rows(8)
        r9.Height = CInt(50000 / 15 * ScrRate / 16)
        r10 = Dgd11.Rows(9)
        r10.Height = CInt(50000 / 15 * ScrRate / 16)
        r11 = Dgd11.Rows(10)
        r11.Height = CInt(50000 / 15 * ScrRate / 16)
        r12 = Dgd11.Rows(11)
        r12.Height = CInt(50000 / 15 * ScrRate / 16)
        r13 = Dgd11.Rows(12)
        r13.Height = CInt(50000 / 15 * ScrRate / 16)
        r14 = Dgd11.Rows(13)
        r14.Height = CInt(50000 / 15 * ScrRate / 16)
        r15 = Dgd11.Rows(14)
        r15.Height = CInt(50000 / 15 * ScrRate / 16)

        ' Column widths are fitted to headers and all cell contents only after the rows exist, so
        ' they size to this page's values and change from page to page.
        Dgd11.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
