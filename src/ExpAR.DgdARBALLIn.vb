' Fills the receivables grid with one page of fifteen rows read in sequence from the shared
' recordset Rs18. The form fields MADOPIMORETLE and PageBeginItem hold the two-part key of the
' page's first record, and PageEndItem receives the key of its last. On the first show (BeginShow
' "Y") that key comes from the first record in index order; later calls seek the key already
' stored in those fields. For each row the cursor is positioned, GG is set, FieldValueAdd13 is
' called, and the texts of Txt0 to Txt16 are then copied into an array. Once the cursor runs past
' the last record it is stepped back to that record with GG "0", so the page still gets fifteen
' rows.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Public Sub DgdARBALLIn()
        ' Clearing comes first because rows are only appended further down and are then addressed
        ' as Rows(0) to Rows(14); rows left from the previous page would shift those indexes.
        DgdARBALL01.Rows.Clear()
        CmdARBALL01.Visible = True
        CmdARBALL02.Visible = True
        CmdARBALL03.Visible = True
        CmdARBALL01.Text = "上一頁 "
        CmdARBALL02.Text = "下一頁 "
        CmdARBALL03.Text = "步驟1.搜尋 "
        DgdARBALL01.Visible = True
        ' Seventeen columns match the seventeen values in each text-box snapshot, and Rows.Add
        ' throws if a row brings more values than the grid has columns. Columns 15 and 16 are left
        ' unnamed below.
        DgdARBALL01.ColumnCount = 17
        DgdARBALL01.ColumnHeadersVisible = True
        DgdARBALL01.AllowUserToAddRows = False '關閉SDG最下面# 
        DgdARBALL01.AllowUserToDeleteRows = False
        ' Height is an Integer, so the Double quotient is rounded on assignment; for example, a
        ' 1600-pixel grid gives a 100-pixel header.
        DgdARBALL01.ColumnHeadersHeight = DgdARBALL01.Height / 16 '壓寬列,不然會大於可視域
        DgdARBALL01.Columns(0).Name = "日期加序號"
        DgdARBALL01.Columns(1).Name = "科目"
        DgdARBALL01.Columns(2).Name = "科目名稱"
        DgdARBALL01.Columns(3).Name = "客戶代碼"
        DgdARBALL01.Columns(4).Name = "客戶名稱"
        DgdARBALL01.Columns(5).Name = "原PI號碼"
        DgdARBALL01.Columns(6).Name = "歸屬批次"
        DgdARBALL01.Columns(7).Name = "金額或餘額"
        DgdARBALL01.Columns(8).Name = "實際收款日"
        DgdARBALL01.Columns(9).Name = "預計收款日"
        DgdARBALL01.Columns(10).Name = "日期"
        ' Only the amount column is right-aligned; every other column keeps the default alignment.
        DgdARBALL01.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight '靠右對齊
        DgdARBALL01.Columns(11).Name = "單筆沖轉碼"
        DgdARBALL01.Columns(12).Name = "單筆沖轉序"
        DgdARBALL01.Columns(13).Name = "聯合沖轉碼"
        DgdARBALL01.Columns(14).Name = "聯合沖轉序"
        ' BeginShow works as a one-shot flag: "Y" anchors the page on the first record in index
        ' order and is then set to "N", so later calls keep the stored page start.
        If Me.BeginShow = "Y" Then
            Rs18.Requery()
            ' Seek and the MoveFirst ordering both depend on this index, so it is set again after
            ' every Requery before the cursor is used.
            Rs18.index = "CODEARMO"
            ' An empty recordset skips MoveFirst and the field reads.
            If Rs18.EOF And Rs18.BOF Then
            Else
                ' Under the CODEARMO index, MoveFirst lands on the record with the lowest key, and
                ' that key becomes the page start.
                Rs18.MoveFirst()
                MADOPIMORETLE = Rs18.Fields("CODE").Value
                PageBeginItem = Rs18.Fields("ARDATEPOSINO").Value
            End If
            Me.BeginShow = "N"
        Else
            Rs18.Requery()
            Rs18.index = "CODEARMO"
            ' The two-element array matches the two parts of the index, CODE then ARDATEPOSINO.
            ' adSeekFirstEQ stops on the first matching record, or leaves the cursor at EOF when
            ' nothing matches.
            Rs18.Seek(New Object() {MADOPIMORETLE, PageBeginItem}, ADODB.SeekEnum.adSeekFirstEQ) '令指標指向seek到的記錄
            If Not Rs18.EOF Then
                MADOPIMORETLE = Rs18.Fields("CODE").Value
                PageBeginItem = Rs18.Fields("ARDATEPOSINO").Value
            Else
                ' When the stored key is no longer found, the page falls back to the first record,
                ' and the key fields are then read from wherever the cursor stands.
                If Rs18.EOF And Rs18.BOF Then
                Else
                    Rs18.MoveFirst()
                End If
                MADOPIMORETLE = Rs18.Fields("CODE").Value
                PageBeginItem = Rs18.Fields("ARDATEPOSINO").Value
            End If
        End If
        ' Both branches above end here with a settled key. The recordset is refreshed and the same
        ' seek is run again, which puts the cursor on the page's first record for row one.
        Rs18.Requery()
        Rs18.index = "CODEARMO"
        Rs18.Seek(New Object() {MADOPIMORETLE, PageBeginItem}, ADODB.SeekEnum.adSeekFirstEQ) '令指標指向seek到的記錄
        ' GG "1" marks a cursor sitting on a real record. GG "0" marks a step that went past the
        ' end and was moved back onto the last record.
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                ' MovePrevious from EOF returns to the last record, so FieldValueAdd13 still has a
                ' current record to read unless the set is empty.
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        ' The snapshot must be taken right after FieldValueAdd13, because the next step runs it
        ' again against the same seventeen text boxes.
        Dim Txtebound_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            ' The emptiness check guards MoveNext, which raises an error on an empty recordset in
            ' ADO.
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                ' Example: if the page starts two records before the end, rows one to three come
                ' from real records with GG "1". From row four on, every MoveNext hits EOF and
                ' MovePrevious returns to the last record, so each remaining row is built with GG
                ' "0" from that same record.
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        Dim Txtebound1_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        ' Every step below repeats the same advance, fill and snapshot pattern; only the name of
        ' the receiving array changes.
        Dim Txtebound0_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        Dim Txtebound00_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        ' The array names carry no order of their own; row order comes solely from their position
        ' in LastData.
        Dim Txtebound999_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        Dim Txtebound990_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        Dim Txtebound009_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        ' Steps stay in strict sequence because each one moves the single shared cursor Rs18
        ' onward from where the previous step left it.
        Dim Txtebound099_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        Dim Txtebound089_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        Dim Txtebound098_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        Dim Txtebound088_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        ' This is the twelfth snapshot. Three more steps follow, the last of which also records
        ' where the page ends.
        Dim Txtebound0888_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        Dim Txtebound887_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        Dim Txtebound877_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        Dim Txtesec_ As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text,
Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text,
Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth step is the only one that sets PageEndItem.
        If Rs18.EOF And Rs18.BOF Then
        Else
            Rs18.MoveNext()
        End If
        If Not Rs18.EOF Then
            GG = "1"
            FieldValueAdd13()
            If Rs18.EOF And Rs18.BOF Then
            Else
                ' PageEndItem takes the ARDATEPOSINO of the record now under the cursor, which is
                ' the fifteenth record of the page.
                PageEndItem = Rs18.Fields("ARDATEPOSINO").Value '鎖定
            End If
        Else
            If Rs18.EOF And Rs18.BOF Then
            Else
                Rs18.MovePrevious()
                ' When the end was passed, PageEndItem takes the key of the last record in the
                ' set.
                PageEndItem = Rs18.Fields("ARDATEPOSINO").Value '鎖定
            End If
            GG = "0"
            FieldValueAdd13()
        End If
        ' The list order fixes the grid's row order: the first entry becomes Rows(0), matching the
        ' order the records were read.
        Dim LastData As Object() = {Txtebound_, Txtebound1_, Txtebound0_, Txtebound00_, Txtebound999_, Txtebound990_, Txtebound009_, Txtebound099_,
Txtebound089_, Txtebound098_, Txtebound088_, Txtebound0888_, Txtebound887_, Txtebound877_, Txtesec_}
        Dim s As String()
        For Each s In LastData
            ' Rows.Add takes a ParamArray of Object, and a String() passed there becomes the value
            ' list through array covariance, so each string fills one cell in column order.
            DgdARBALL01.Rows.Add(s)
        Next s
        Dim RowA As DataGridViewRow = DgdARBALL01.Rows(0)
        ' Every row gets the same height, scaled by ScrRate and rounded to an Integer; for
        ' example, a ScrRate of 0.48 gives 1600 / 16 = 100 pixels. The fixed Rows(0) to Rows(14)
        ' indexing relies on exactly fifteen rows having been added above.
        RowA.Height = 3333.3333333333335 * ScrRate / 16
        Dim Rowb As DataGridViewRow = DgdARBALL01.Rows(1)
        Rowb.Height = 3333.3333333333335 * ScrRate / 16
        Dim Rowc As DataGridViewRow = DgdARBALL01.Rows(2)
        Rowc.Height = 3333.3333333333335 * ScrRate / 16
        Dim RowD As DataGridViewRow = DgdARBALL01.Rows(3)
        RowD.Height = 3333.3333333333335 * ScrRate / 16
        Dim RowE As DataGridViewRow = DgdARBALL01.Rows(4)
        RowE.Height = 3333.3333333333335 * ScrRate / 16
        Dim Rowf As DataGridViewRow = DgdARBALL01.Rows(5)
        Rowf.Height = 3333.3333333333335 * ScrRate / 16
        Dim Rowg As DataGridViewRow = DgdARBALL01.Rows(6)
        Rowg.Height = 3333.3333333333335 * ScrRate / 16
        Dim Rowh As DataGridViewRow = DgdARBALL01.Rows(7)
        Rowh.Height = 3333.3333333333335 * ScrRate / 16
        Dim Rowi As DataGridViewRow = DgdARBALL01.Rows(8)
        Rowi.Height = 3333.3333333333335 * ScrRate / 16
        Dim Rowj As DataGridViewRow = DgdARBALL01.Rows(9)
        Rowj.Height = 3333.3333333333335 * ScrRate / 16
        Dim Rowk As DataGridViewRow = DgdARBALL01.Rows(10)
        Rowk.Height = 3333.3333333333335 * ScrRate / 16
        Dim RowaA As DataGridViewRow = DgdARBALL01.Rows(11)
        RowaA.Height = 3333.3333333333335 * ScrRate / 16
        Dim RowaB As DataGridViewRow = DgdARBALL01.Rows(12)
        RowaB.Height = 3333.3333333333335 * ScrRate / 16
        Dim RowaC As DataGridViewRow = DgdARBALL01.Rows(13)
        RowaC.Height = 3333.3333333333335 * ScrRate / 16
        Dim RowaD As DataGridViewRow = DgdARBALL01.Rows(14)
        RowaD.Height = 3333.3333333333335 * ScrRate / 16
        ' AllCells sizes each column to fit its header and every cell. It runs last so the widths
        ' reflect this page's contents.
        DgdARBALL01.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
