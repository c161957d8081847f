' Handles the previous-page button of a grid that shows fifteen records of the recordset Rs14 at a
' time. The top grid row's date-serial, account and customer values find that record through the
' ACCT4 index. The cursor then steps back up to fifteen records, and fifteen records are read
' forward one at a time. For each record, FieldValueAdd10 is called with the shared flag GG set,
' and the text boxes Txt0 to Txt16 are copied into a string array, so the text boxes carry each
' record's values into its grid row. The key of the last record read goes into PageEndItem, and
' the fifteen arrays replace the grid's rows.
Imports ADODB
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    '上頁
    Private Sub Cmd1001_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Cmd1001.MouseClick
        ' With no rows there is no top record to start from, so the click does nothing.
        If Dgd10.Rows.Count = 0 Then
            Exit Sub
        End If
        ' These three cells form the seek key below. If any of them is blank, the current page is
        ' left as it is and a message is shown.
        If Dgd10.Rows(0).Cells(0).Value = "" Or _
            Dgd10.Rows(0).Cells(1).Value = "" Or _
            Dgd10.Rows(0).Cells(3).Value = "" Then
            MsgBox("無法找到上一頁")
            Exit Sub
        Else
            ' Requery re-runs the recordset's query so the seek sees current data. The index is
            ' assigned before Seek because Seek searches on whichever index is current.
            Rs14.Requery()
            Rs14.Index = "ACCT4"

            ' An empty recordset skips the seek. At the label its EOF is still true, so it ends
            ' with the not-found message instead of paging.
            If Rs14.BOF = True And Rs14.EOF = True Then
                GoTo Sub1001
            Else
                ' Key values go in the order account (cell 1), customer code (cell 3), date-serial
                ' (cell 0), which must match the key fields of the ACCT4 index. With adSeekFirstEQ
                ' the cursor lands on the first matching record, or on EOF when nothing matches.
                Rs14.Seek(New Object() {CStr(Dgd10.Rows(0).Cells(1).Value), CStr(Dgd10.Rows(0).Cells(3).Value), CStr(Dgd10.Rows(0).Cells(0).Value)}, SeekEnum.adSeekFirstEQ)
            End If
        End If
Sub1001:
        ' From the top row's record, the cursor walks backwards so it rests on the first record of
        ' the previous page.
        If Rs14.EOF = False Then
            ' DD starts at 1 and each successful step adds one, so the loop makes at most fifteen
            ' MovePrevious calls before DD exceeds 15.
            DD = 1
            Do While DD <= 15
                Rs14.MovePrevious()
                ' Reaching BOF means fewer than fifteen records come before the start. MoveNext
                ' returns to the first record, and DD is forced past the limit. Example: if the
                ' top row is the third record, two steps succeed (DD goes 1 to 3), the third
                ' reaches BOF, and the new page starts at the first record.
                If Rs14.BOF = False Then
                    DD = DD + 1
                Else
                    Rs14.MoveNext()
                    DD = 16
                    Exit Do
                End If
            Loop
        Else
            ' Execution stops here, so the grid keeps the current page.
            MsgBox("NOT FOUND, NOT CHANGE !")
            Exit Sub
        End If


        ' The grid is rebuilt from nothing: old rows are removed and the columns are set up again.
        ' The seventeen columns match the seventeen text boxes copied per row, though only columns
        ' 0 to 14 get header names here.
        Dgd10.Rows.Clear()
        Dgd10.Visible = True
        Dgd10.ColumnCount = 17
        Dgd10.ColumnHeadersVisible = True
        ' User adding and deleting are turned off, so the grid holds only the fifteen rows built
        ' below.
        Dgd10.AllowUserToAddRows = False
        Dgd10.AllowUserToDeleteRows = False
        ' The header takes a sixteenth of the grid's current height.
        Dgd10.ColumnHeadersHeight = Dgd10.Height / 16
        Dgd10.Columns(0).Name = "日期加序號"
        Dgd10.Columns(1).Name = "科目"
        Dgd10.Columns(2).Name = "科目名稱"
        Dgd10.Columns(3).Name = "客戶代碼"
        Dgd10.Columns(4).Name = "客戶名稱"
        Dgd10.Columns(5).Name = "原PI號碼"
        Dgd10.Columns(6).Name = "歸屬批次"
        Dgd10.Columns(7).Name = "金額或餘額"
        Dgd10.Columns(8).Name = "實際收款日"
        Dgd10.Columns(9).Name = "預計收款日"
        Dgd10.Columns(10).Name = "日期"
        ' The amount column is right-aligned so the numbers line up.
        Dgd10.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd10.Columns(11).Name = "單筆沖轉碼"
        Dgd10.Columns(12).Name = "單筆沖轉序"
        Dgd10.Columns(13).Name = "聯合沖轉碼"
        Dgd10.Columns(14).Name = "聯合沖轉序"
        ' OpenRS14 runs only when RsOp14 is not "Y". Otherwise the recordset is used at its
        ' current position.
        If RsOp14 = "Y" Then
        Else
            OpenRS14()
        End If
        ' This is the first of fifteen identical read steps. On a real record, GG is "1" before
        ' FieldValueAdd10 is called, and the text boxes are then read as this row's values. Past
        ' the end, the cursor first steps back onto the last record and GG is "0", so
        ' FieldValueAdd10 still runs once for every grid row.
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                ' MovePrevious brings the cursor from EOF back onto the last record before
                ' FieldValueAdd10 runs.
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        ' Each row gets its own 17-element array (indexes 0 to 16). The values are copied out of
        ' the text boxes before the next FieldValueAdd10 call changes them.
        Dim QQ(16) As String
        QQ(0) = Txt0.Text
        QQ(1) = Txt1.Text
        QQ(2) = Txt2.Text
        QQ(3) = Txt3.Text
        QQ(4) = Txt4.Text
        QQ(5) = Txt5.Text
        QQ(6) = Txt6.Text
        QQ(7) = Txt7.Text
        QQ(8) = Txt8.Text
        QQ(9) = Txt9.Text
        QQ(10) = Txt10.Text
        QQ(11) = Txt11.Text
        QQ(12) = Txt12.Text
        QQ(13) = Txt13.Text
        QQ(14) = Txt14.Text
        QQ(15) = Txt15.Text
        QQ(16) = Txt16.Text

        ' The cursor advances for the next row unless the recordset is empty. From the last record
        ' this reaches EOF, which the following check handles.
        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        ' Once the data runs out, each later step repeats the same cycle: MoveNext to EOF,
        ' MovePrevious back, GG set to "0".
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim QW(16) As String
        QW(0) = Txt0.Text
        QW(1) = Txt1.Text
        QW(2) = Txt2.Text
        QW(3) = Txt3.Text
        QW(4) = Txt4.Text
        QW(5) = Txt5.Text
        QW(6) = Txt6.Text
        QW(7) = Txt7.Text
        QW(8) = Txt8.Text
        QW(9) = Txt9.Text
        QW(10) = Txt10.Text
        QW(11) = Txt11.Text
        QW(12) = Txt12.Text
        QW(13) = Txt13.Text
        QW(14) = Txt14.Text
        QW(15) = Txt15.Text
        QW(16) = Txt16.Text

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        ' Later steps follow the same advance, read and copy sequence, each filling a new array.
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim EE(16) As String
        EE(0) = Txt0.Text
        EE(1) = Txt1.Text
        EE(2) = Txt2.Text
        EE(3) = Txt3.Text
        EE(4) = Txt4.Text
        EE(5) = Txt5.Text
        EE(6) = Txt6.Text
        EE(7) = Txt7.Text
        EE(8) = Txt8.Text
        EE(9) = Txt9.Text
        EE(10) = Txt10.Text
        EE(11) = Txt11.Text
        EE(12) = Txt12.Text
        EE(13) = Txt13.Text
        EE(14) = Txt14.Text
        EE(15) = Txt15.Text
        EE(16) = Txt16.Text

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim RR(16) As String
        RR(0) = Txt0.Text
        RR(1) = Txt1.Text
        RR(2) = Txt2.Text
        RR(3) = Txt3.Text
        RR(4) = Txt4.Text
        RR(5) = Txt5.Text
        RR(6) = Txt6.Text
        RR(7) = Txt7.Text
        RR(8) = Txt8.Text
        RR(9) = Txt9.Text
        RR(10) = Txt10.Text
        RR(11) = Txt11.Text
        RR(12) = Txt12.Text
        RR(13) = Txt13.Text
        RR(14) = Txt14.Text
        RR(15) = Txt15.Text
        RR(16) = Txt16.Text

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim PP(16) As String
        PP(0) = Txt0.Text
        PP(1) = Txt1.Text
        PP(2) = Txt2.Text
        PP(3) = Txt3.Text
        PP(4) = Txt4.Text
        PP(5) = Txt5.Text
        PP(6) = Txt6.Text
        PP(7) = Txt7.Text
        PP(8) = Txt8.Text
        PP(9) = Txt9.Text
        PP(10) = Txt10.Text
        PP(11) = Txt11.Text
        PP(12) = Txt12.Text
        PP(13) = Txt13.Text
        PP(14) = Txt14.Text
        PP(15) = Txt15.Text
        PP(16) = Txt16.Text


        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        ' The arrays' names carry no order. Their position in AusData99 below decides which grid
        ' row each becomes.
        Dim LL(16) As String
        LL(0) = Txt0.Text
        LL(1) = Txt1.Text
        LL(2) = Txt2.Text
        LL(3) = Txt3.Text
        LL(4) = Txt4.Text
        LL(5) = Txt5.Text
        LL(6) = Txt6.Text
        LL(7) = Txt7.Text
        LL(8) = Txt8.Text
        LL(9) = Txt9.Text
        LL(10) = Txt10.Text
        LL(11) = Txt11.Text
        LL(12) = Txt12.Text
        LL(13) = Txt13.Text
        LL(14) = Txt14.Text
        LL(15) = Txt15.Text
        LL(16) = Txt16.Text

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim HH(16) As String
        HH(0) = Txt0.Text
        HH(1) = Txt1.Text
        HH(2) = Txt2.Text
        HH(3) = Txt3.Text
        HH(4) = Txt4.Text
        HH(5) = Txt5.Text
        HH(6) = Txt6.Text
        HH(7) = Txt7.Text
        HH(8) = Txt8.Text
        HH(9) = Txt9.Text
        HH(10) = Txt10.Text
        HH(11) = Txt11.Text
        HH(12) = Txt12.Text
        HH(13) = Txt13.Text
        HH(14) = Txt14.Text
        HH(15) = Txt15.Text
        HH(16) = Txt16.Text


        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim JJ(16) As String
        JJ(0) = Txt0.Text
        JJ(1) = Txt1.Text
        JJ(2) = Txt2.Text
        JJ(3) = Txt3.Text
        JJ(4) = Txt4.Text
        JJ(5) = Txt5.Text
        JJ(6) = Txt6.Text
        JJ(7) = Txt7.Text
        JJ(8) = Txt8.Text
        JJ(9) = Txt9.Text
        JJ(10) = Txt10.Text
        JJ(11) = Txt11.Text
        JJ(12) = Txt12.Text
        JJ(13) = Txt13.Text
        JJ(14) = Txt14.Text
        JJ(15) = Txt15.Text
        JJ(16) = Txt16.Text

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim KK(16) As String
        KK(0) = Txt0.Text
        KK(1) = Txt1.Text
        KK(2) = Txt2.Text
        KK(3) = Txt3.Text
        KK(4) = Txt4.Text
        KK(5) = Txt5.Text
        KK(6) = Txt6.Text
        KK(7) = Txt7.Text
        KK(8) = Txt8.Text
        KK(9) = Txt9.Text
        KK(10) = Txt10.Text
        KK(11) = Txt11.Text
        KK(12) = Txt12.Text
        KK(13) = Txt13.Text
        KK(14) = Txt14.Text
        KK(15) = Txt15.Text
        KK(16) = Txt16.Text


        ' On a short page this step still produces a row, using GG "0" and the last record.
        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim NN(16) As String
        NN(0) = Txt0.Text
        NN(1) = Txt1.Text
        NN(2) = Txt2.Text
        NN(3) = Txt3.Text
        NN(4) = Txt4.Text
        NN(5) = Txt5.Text
        NN(6) = Txt6.Text
        NN(7) = Txt7.Text
        NN(8) = Txt8.Text
        NN(9) = Txt9.Text
        NN(10) = Txt10.Text
        NN(11) = Txt11.Text
        NN(12) = Txt12.Text
        NN(13) = Txt13.Text
        NN(14) = Txt14.Text
        NN(15) = Txt15.Text
        NN(16) = Txt16.Text

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim OO(16) As String
        OO(0) = Txt0.Text
        OO(1) = Txt1.Text
        OO(2) = Txt2.Text
        OO(3) = Txt3.Text
        OO(4) = Txt4.Text
        OO(5) = Txt5.Text
        OO(6) = Txt6.Text
        OO(7) = Txt7.Text
        OO(8) = Txt8.Text
        OO(9) = Txt9.Text
        OO(10) = Txt10.Text
        OO(11) = Txt11.Text
        OO(12) = Txt12.Text
        OO(13) = Txt13.Text
        OO(14) = Txt14.Text
        OO(15) = Txt15.Text
        OO(16) = Txt16.Text

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim TT(16) As String
        TT(0) = Txt0.Text
        TT(1) = Txt1.Text
        TT(2) = Txt2.Text
        TT(3) = Txt3.Text
        TT(4) = Txt4.Text
        TT(5) = Txt5.Text
        TT(6) = Txt6.Text
        TT(7) = Txt7.Text
        TT(8) = Txt8.Text
        TT(9) = Txt9.Text
        TT(10) = Txt10.Text
        TT(11) = Txt11.Text
        TT(12) = Txt12.Text
        TT(13) = Txt13.Text
        TT(14) = Txt14.Text
        TT(15) = Txt15.Text
        TT(16) = Txt16.Text

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim YY(16) As String
        YY(0) = Txt0.Text
        YY(1) = Txt1.Text
        YY(2) = Txt2.Text
        YY(3) = Txt3.Text
        YY(4) = Txt4.Text
        YY(5) = Txt5.Text
        YY(6) = Txt6.Text
        YY(7) = Txt7.Text
        YY(8) = Txt8.Text
        YY(9) = Txt9.Text
        YY(10) = Txt10.Text
        YY(11) = Txt11.Text
        YY(12) = Txt12.Text
        YY(13) = Txt13.Text
        YY(14) = Txt14.Text
        YY(15) = Txt15.Text
        YY(16) = Txt16.Text

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim UU(16) As String
        UU(0) = Txt0.Text
        UU(1) = Txt1.Text
        UU(2) = Txt2.Text
        UU(3) = Txt3.Text
        UU(4) = Txt4.Text
        UU(5) = Txt5.Text
        UU(6) = Txt6.Text
        UU(7) = Txt7.Text
        UU(8) = Txt8.Text
        UU(9) = Txt9.Text
        UU(10) = Txt10.Text
        UU(11) = Txt11.Text
        UU(12) = Txt12.Text
        UU(13) = Txt13.Text
        UU(14) = Txt14.Text
        UU(15) = Txt15.Text
        UU(16) = Txt16.Text

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                Rs14.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd10()
        End If
        Dim II(16) As String
        II(0) = Txt0.Text
        II(1) = Txt1.Text
        II(2) = Txt2.Text
        II(3) = Txt3.Text
        II(4) = Txt4.Text
        II(5) = Txt5.Text
        II(6) = Txt6.Text
        II(7) = Txt7.Text
        II(8) = Txt8.Text
        II(9) = Txt9.Text
        II(10) = Txt10.Text
        II(11) = Txt11.Text
        II(12) = Txt12.Text
        II(13) = Txt13.Text
        II(14) = Txt14.Text
        II(15) = Txt15.Text
        II(16) = Txt16.Text

        If Rs14.BOF = True And Rs14.EOF = True Then
        Else
            Rs14.MoveNext()
        End If

        ' The fifteenth step also records PageEndItem from the ARDATEPOSINO field of the record
        ' just read, which is the last record on the new page.
        If Rs14.EOF = False And Rs14.BOF = False Then
            GG = "1"
            FieldValueAdd10()
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                PageEndItem = Rs14.Fields("ARDATEPOSINO").Value
            End If

        Else
            If Rs14.BOF = True And Rs14.EOF = True Then
            Else
                ' When the data ended early, PageEndItem comes from the final record after
                ' stepping back from EOF, so it still holds a real record's value.
                Rs14.MovePrevious()
                PageEndItem = Rs14.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd10()
        End If


        ' The fifteen arrays are listed in reading order, so the first record read becomes the top
        ' row.
        Dim AusData99() As Object = New Object() {QQ, QW, EE, RR, PP, LL, HH, JJ, KK, NN, OO, TT, YY, UU, II}

        ' Each element is a String array of seventeen values.
        For Each singleData As String() In AusData99
            ' Rows.Add takes the array's values as the row's cells, so entries 0 to 16 fill the
            ' seventeen columns in order.
            Dgd10.Rows.Add(singleData)
        Next
        ' Every row gets the same height: a fixed amount scaled by ScrRate and divided by sixteen.
        ' Rows 0 to 14 exist because exactly fifteen arrays were added just above.
        With Dgd10.Rows(0)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(1)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(2)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(3)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(4)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(5)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(6)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(7)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(8)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(9)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(10)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(11)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(12)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(13)
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        With Dgd10.Rows(14)
            ' Row 14 is the last of the fifteen rows. Indexing beyond it would fail, since no more
            ' rows were added.
            .Height = 3333.3333333333335 * ScrRate / 16
        End With
        '自動調整欄寬

        Dgd10.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
