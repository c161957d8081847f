' Pages through the user table of a password-protected Access database and shows one screen of 15
' rows in the grid DGd1. CallUserListFile must run first, because it opens the shared connection
' and the recordset Rs1 that UserShowSmall later moves through. UserShowSmall picks a starting
' user name from PageBeginItem, steps the cursor forward one record per row, and calls
' FieldValueAdd before each row. It then copies the Txt0 to Txt16 boxes into a 17-element array
' for that row. Finally it adds the rows to the grid and records the first and last user names in
' PageBeginItem and PageEndItem for the next page.
Imports ADODB

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Seventeen text boxes, read in index order, are where each row's values are taken from after
    ''' FieldValueAdd runs; the arrays built below keep Txt0 at index 0 and Txt16 at index 16.
    ''' </summary>
    Dim Txt0 As System.Windows.Forms.TextBox : Dim Txt1 As System.Windows.Forms.TextBox : Dim Txt2 As System.Windows.Forms.TextBox : Dim Txt3 As System.Windows.Forms.TextBox : Dim Txt4 As System.Windows.Forms.TextBox : Dim Txt5 As System.Windows.Forms.TextBox
    Dim Txt6 As System.Windows.Forms.TextBox : Dim Txt7 As System.Windows.Forms.TextBox : Dim Txt8 As System.Windows.Forms.TextBox : Dim Txt9 As System.Windows.Forms.TextBox : Dim Txt10 As System.Windows.Forms.TextBox : Dim Txt11 As System.Windows.Forms.TextBox
    Dim Txt12 As System.Windows.Forms.TextBox : Dim Txt13 As System.Windows.Forms.TextBox : Dim Txt14 As System.Windows.Forms.TextBox : Dim Txt15 As System.Windows.Forms.TextBox : Dim Txt16 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' PageBeginItem and PageEndItem hold the user names of the first and last rows on the current
    ''' page. BeginShow set to "Y" makes the next UserShowSmall start at the first record and ignore
    ''' PageBeginItem.
    ''' </summary>
    Private PageBeginItem As String : Private PageEndItem As String : Private BeginShow As String

    ''' <summary>
    ''' Opens the user list and leaves Rs1 positioned and open for UserShowSmall; Conn1, Rs1 and the
    ''' other targets here are shared with code outside this method.
    ''' </summary>
    Public Sub CallUserListFile()
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Mdb1 = AlldtaDir & "EXPALL.MDB;"
        SqlString1 = "USERLIST"
        ' The Jet 4.0 OLE DB provider is needed because the data source is an .MDB file. Mdb1
        ' already ends in a semicolon, so the password attribute follows it as a separate
        ' connection-string item.
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' A server-side keyset cursor opened with adCmdTableDirect on the bare table name supports
        ' Seek and the Index property used later, and optimistic locking lets the null-filling
        ' loop write back with Update.
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp1 = "Y" flags that Rs1 is now open.
        RsOp1 = "Y"
        DGd3dbsName = AlldtaDir & "EXPALL.MDB;"
    End Sub

    ''' <summary>
    ''' Fills DGd1 with one page of up to 15 users, starting at PageBeginItem or at the first
    ''' record, and updates PageBeginItem and PageEndItem.
    ''' </summary>
    Public Sub UserShowSmall()
        Dim i As Integer
        DGd1.Rows.Clear()
        DGd1.Visible = True
        ' Height scales with ScrRate: for example, ScrRate 0.1 gives 500 pixels, which the row
        ' heights below divide into 15.
        DGd1.Height = ScrRate * 5000
        ' The grid takes a third of the form width less a margin; for example, a 900-pixel-wide
        ' form gives 280.
        DGd1.Width = (Me.Width / 3) - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        DGd1.ColumnCount = 3
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False     '不新增資料列
        DGd1.AllowUserToDeleteRows = False   '不刪除資料列
        DGd1.Columns(0).Name = "使用者"
        DGd1.Columns(1).Name = "密  碼"
        DGd1.Columns(2).Name = "權限等級"
        ' Picks the page's first user. On the first show it is the first record. Otherwise it
        ' seeks the saved name and falls back to the first record when that name is no longer
        ' found.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("USERNAME").Value
            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("USERNAME").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("USERNAME").Value
            End If
        End If
        ' Replaces nulls in the current record only: wide-text fields become an empty string and
        ' every other type becomes 0. Each change is saved with Update at once.
        For i = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(i).Value) Then
                If Rs1.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs1.Fields(i).Value = ""
                Else
                    Rs1.Fields(i).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' Requery reloads the recordset after those writes, and that resets the cursor, so the
        ' page start has to be found again below.
        Rs1.Requery(-1)
        ' Seek works only on an indexed table-direct recordset, so the USERNAME index is selected
        ' before the lookup.
        Rs1.Index = "USERNAME"
        Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
        ' GG is "1" when the cursor is on a new record and "0" when it has run past the end and
        ' been moved back onto the last record.
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            ' If the saved name is not found, the cursor is stepped back from EOF so FieldValueAdd
            ' still has a current record to read.
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Snapshot of the text boxes for the first row; it must be taken before the cursor moves,
        ' because the next FieldValueAdd call overwrites the boxes.
        Dim B1(16) As String
        B1(0) = Txt0.Text : B1(1) = Txt1.Text : B1(2) = Txt2.Text : B1(3) = Txt3.Text : B1(4) = Txt4.Text : B1(5) = Txt5.Text : B1(6) = Txt6.Text
        B1(7) = Txt7.Text : B1(8) = Txt8.Text : B1(9) = Txt9.Text : B1(10) = Txt10.Text : B1(11) = Txt11.Text : B1(12) = Txt12.Text : B1(13) = Txt13.Text
        B1(14) = Txt14.Text : B1(15) = Txt15.Text : B1(16) = Txt16.Text
        ' Each following block repeats this pattern for one row: advance, refill through
        ' FieldValueAdd, then snapshot. With fewer than 15 records left, every extra row again
        ' uses the last record, with GG set to "0".
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B2(16) As String
        B2(0) = Txt0.Text : B2(1) = Txt1.Text : B2(2) = Txt2.Text : B2(3) = Txt3.Text : B2(4) = Txt4.Text : B2(5) = Txt5.Text : B2(6) = Txt6.Text
        B2(7) = Txt7.Text : B2(8) = Txt8.Text : B2(9) = Txt9.Text : B2(10) = Txt10.Text : B2(11) = Txt11.Text : B2(12) = Txt12.Text : B2(13) = Txt13.Text
        B2(14) = Txt14.Text : B2(15) = Txt15.Text : B2(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B3(16) As String
        B3(0) = Txt0.Text : B3(1) = Txt1.Text : B3(2) = Txt2.Text : B3(3) = Txt3.Text : B3(4) = Txt4.Text : B3(5) = Txt5.Text : B3(6) = Txt6.Text
        B3(7) = Txt7.Text : B3(8) = Txt8.Text : B3(9) = Txt9.Text : B3(10) = Txt10.Text : B3(11) = Txt11.Text : B3(12) = Txt12.Text : B3(13) = Txt13.Text
        B3(14) = Txt14.Text : B3(15) = Txt15.Text : B3(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B4(16) As String
        B4(0) = Txt0.Text : B4(1) = Txt1.Text : B4(2) = Txt2.Text : B4(3) = Txt3.Text : B4(4) = Txt4.Text : B4(5) = Txt5.Text : B4(6) = Txt6.Text
        B4(7) = Txt7.Text : B4(8) = Txt8.Text : B4(9) = Txt9.Text : B4(10) = Txt10.Text : B4(11) = Txt11.Text : B4(12) = Txt12.Text : B4(13) = Txt13.Text
        B4(14) = Txt14.Text : B4(15) = Txt15.Text : B4(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B5(16) As String
        B5(0) = Txt0.Text : B5(1) = Txt1.Text : B5(2) = Txt2.Text : B5(3) = Txt3.Text : B5(4) = Txt4.Text : B5(5) = Txt5.Text : B5(6) = Txt6.Text
        B5(7) = Txt7.Text : B5(8) = Txt8.Text : B5(9) = Txt9.Text : B5(10) = Txt10.Text : B5(11) = Txt11.Text : B5(12) = Txt12.Text : B5(13) = Txt13.Text
        B5(14) = Txt14.Text : B5(15) = Txt15.Text : B5(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B6(16) As String
        B6(0) = Txt0.Text : B6(1) = Txt1.Text : B6(2) = Txt2.Text : B6(3) = Txt3.Text : B6(4) = Txt4.Text : B6(5) = Txt5.Text : B6(6) = Txt6.Text
        B6(7) = Txt7.Text : B6(8) = Txt8.Text : B6(9) = Txt9.Text : B6(10) = Txt10.Text : B6(11) = Txt11.Text : B6(12) = Txt12.Text : B6(13) = Txt13.Text
        B6(14) = Txt14.Text : B6(15) = Txt15.Text : B6(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B7(16) As String
        B7(0) = Txt0.Text : B7(1) = Txt1.Text : B7(2) = Txt2.Text : B7(3) = Txt3.Text : B7(4) = Txt4.Text : B7(5) = Txt5.Text : B7(6) = Txt6.Text
        B7(7) = Txt7.Text : B7(8) = Txt8.Text : B7(9) = Txt9.Text : B7(10) = Txt10.Text : B7(11) = Txt11.Text : B7(12) = Txt12.Text : B7(13) = Txt13.Text
        B7(14) = Txt14.Text : B7(15) = Txt15.Text : B7(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B8(16) As String
        B8(0) = Txt0.Text : B8(1) = Txt1.Text : B8(2) = Txt2.Text : B8(3) = Txt3.Text : B8(4) = Txt4.Text : B8(5) = Txt5.Text : B8(6) = Txt6.Text
        B8(7) = Txt7.Text : B8(8) = Txt8.Text : B8(9) = Txt9.Text : B8(10) = Txt10.Text : B8(11) = Txt11.Text : B8(12) = Txt12.Text : B8(13) = Txt13.Text
        B8(14) = Txt14.Text : B8(15) = Txt15.Text : B8(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B9(16) As String
        B9(0) = Txt0.Text : B9(1) = Txt1.Text : B9(2) = Txt2.Text : B9(3) = Txt3.Text : B9(4) = Txt4.Text : B9(5) = Txt5.Text : B9(6) = Txt6.Text
        B9(7) = Txt7.Text : B9(8) = Txt8.Text : B9(9) = Txt9.Text : B9(10) = Txt10.Text : B9(11) = Txt11.Text : B9(12) = Txt12.Text : B9(13) = Txt13.Text
        B9(14) = Txt14.Text : B9(15) = Txt15.Text : B9(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B10(16) As String
        B10(0) = Txt0.Text : B10(1) = Txt1.Text : B10(2) = Txt2.Text : B10(3) = Txt3.Text : B10(4) = Txt4.Text : B10(5) = Txt5.Text : B10(6) = Txt6.Text
        B10(7) = Txt7.Text : B10(8) = Txt8.Text : B10(9) = Txt9.Text : B10(10) = Txt10.Text : B10(11) = Txt11.Text : B10(12) = Txt12.Text : B10(13) = Txt13.Text
        B10(14) = Txt14.Text : B10(15) = Txt15.Text : B10(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B11(16) As String
        B11(0) = Txt0.Text : B11(1) = Txt1.Text : B11(2) = Txt2.Text : B11(3) = Txt3.Text : B11(4) = Txt4.Text : B11(5) = Txt5.Text : B11(6) = Txt6.Text
        B11(7) = Txt7.Text : B11(8) = Txt8.Text : B11(9) = Txt9.Text : B11(10) = Txt10.Text : B11(11) = Txt11.Text : B11(12) = Txt12.Text : B11(13) = Txt13.Text
        B11(14) = Txt14.Text : B11(15) = Txt15.Text : B11(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B12(16) As String
        B12(0) = Txt0.Text : B12(1) = Txt1.Text : B12(2) = Txt2.Text : B12(3) = Txt3.Text : B12(4) = Txt4.Text : B12(5) = Txt5.Text : B12(6) = Txt6.Text
        B12(7) = Txt7.Text : B12(8) = Txt8.Text : B12(9) = Txt9.Text : B12(10) = Txt10.Text : B12(11) = Txt11.Text : B12(12) = Txt12.Text : B12(13) = Txt13.Text
        B12(14) = Txt14.Text : B12(15) = Txt15.Text : B12(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B13(16) As String
        B13(0) = Txt0.Text : B13(1) = Txt1.Text : B13(2) = Txt2.Text : B13(3) = Txt3.Text : B13(4) = Txt4.Text : B13(5) = Txt5.Text : B13(6) = Txt6.Text
        B13(7) = Txt7.Text : B13(8) = Txt8.Text : B13(9) = Txt9.Text : B13(10) = Txt10.Text : B13(11) = Txt11.Text : B13(12) = Txt12.Text : B13(13) = Txt13.Text
        B13(14) = Txt14.Text : B13(15) = Txt15.Text : B13(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim B14(16) As String
        B14(0) = Txt0.Text : B14(1) = Txt1.Text : B14(2) = Txt2.Text : B14(3) = Txt3.Text : B14(4) = Txt4.Text : B14(5) = Txt5.Text : B14(6) = Txt6.Text
        B14(7) = Txt7.Text : B14(8) = Txt8.Text : B14(9) = Txt9.Text : B14(10) = Txt10.Text : B14(11) = Txt11.Text : B14(12) = Txt12.Text : B14(13) = Txt13.Text
        B14(14) = Txt14.Text : B14(15) = Txt15.Text : B14(16) = Txt16.Text
        ' The fifteenth and last move also sets PageEndItem, so the next page can start from the
        ' last user shown.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("USERNAME").Value
        Else
            ' At EOF the cursor first steps back to the last record, because the user name must be
            ' read from a valid record before PageEndItem is set.
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("USERNAME").Value
            GG = "0"
            FieldValueAdd()
        End If
        Dim B15(16) As String
        B15(0) = Txt0.Text : B15(1) = Txt1.Text : B15(2) = Txt2.Text : B15(3) = Txt3.Text : B15(4) = Txt4.Text : B15(5) = Txt5.Text : B15(6) = Txt6.Text
        B15(7) = Txt7.Text : B15(8) = Txt8.Text : B15(9) = Txt9.Text : B15(10) = Txt10.Text : B15(11) = Txt11.Text : B15(12) = Txt12.Text : B15(13) = Txt13.Text
        B15(14) = Txt14.Text : B15(15) = Txt15.Text : B15(16) = Txt16.Text

        ' Rows are collected in cursor order, B1 to B15, so the grid lists users in USERNAME index
        ' order from the page start.
        Dim BList As New List(Of String())
        BList.Add(B1) : BList.Add(B2) : BList.Add(B3) : BList.Add(B4) : BList.Add(B5) : BList.Add(B6) : BList.Add(B7) : BList.Add(B8) : BList.Add(B9) : BList.Add(B10)
        BList.Add(B11) : BList.Add(B12) : BList.Add(B13) : BList.Add(B14) : BList.Add(B15)
        For Each A As String() In BList
            DGd1.Rows.Add(A)
        Next
        ' Each of the 15 rows gets an equal share of the grid height; for example, 500 / 15 =
        ' 33.33, which becomes 33 when assigned to the integer Height.
        Dim RG1 As DataGridViewRow = DGd1.Rows.Item(0)
        RG1.Height = DGd1.Height / 15
        Dim RG2 As DataGridViewRow = DGd1.Rows.Item(1)
        RG2.Height = DGd1.Height / 15
        Dim RG3 As DataGridViewRow = DGd1.Rows.Item(2)
        RG3.Height = DGd1.Height / 15
        Dim RG4 As DataGridViewRow = DGd1.Rows.Item(3)
        RG4.Height = DGd1.Height / 15
        Dim RG5 As DataGridViewRow = DGd1.Rows.Item(4)
        RG5.Height = DGd1.Height / 15
        Dim RG6 As DataGridViewRow = DGd1.Rows.Item(5)
        RG6.Height = DGd1.Height / 15
        Dim RG7 As DataGridViewRow = DGd1.Rows.Item(6)
        RG7.Height = DGd1.Height / 15
        Dim RG8 As DataGridViewRow = DGd1.Rows.Item(7)
        RG8.Height = DGd1.Height / 15
        Dim RG9 As DataGridViewRow = DGd1.Rows.Item(8)
        RG9.Height = DGd1.Height / 15
        Dim RG10 As DataGridViewRow = DGd1.Rows.Item(9)
        RG10.Height = DGd1.Height / 15
        Dim RG11 As DataGridViewRow = DGd1.Rows.Item(10)
        RG11.Height = DGd1.Height / 15
        Dim RG12 As DataGridViewRow = DGd1.Rows.Item(11)
        RG12.Height = DGd1.Height / 15
        Dim RG13 As DataGridViewRow = DGd1.Rows.Item(12)
        RG13.Height = DGd1.Height / 15
        Dim RG14 As DataGridViewRow = DGd1.Rows.Item(13)
        RG14.Height = DGd1.Height / 15
        Dim RG15 As DataGridViewRow = DGd1.Rows.Item(14)
        RG15.Height = DGd1.Height / 15
        ' Column widths are fitted to the loaded contents after the row heights are set.
        DGd1.AutoResizeColumns()
    End Sub
End Class
