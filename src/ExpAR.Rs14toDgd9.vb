' Two routines work on recordsets shared through ProSinMdl01 and values shared through ARMOD. The
' first picks the next ARDATEPOSI-based position for the date in ARMOD.MAdoOdrAcntAR8ARDATE. It
' seeks that date in Rs17, Rs13 and Rs14 and copies each match's ARDATEPOSI into xxx, yyy and zzz,
' using 0 for no match. It then stores ARMOD.Largest + 1 after calling Max, or 1 when none of the
' three matches. The second fills Dgd9 with a fixed page of fifteen rows taken from Rs14, and
' records the page's first and last ARDATEPOSINO in PageBeginItem and PageEndItem. Before each
' FieldValueAdd9 call it sets ProSinMdl01.GG to "1" when the cursor landed on a record and "0"
' when it ran past the end.
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Data.Odbc
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets ARMOD.MAdoOdrAcntARITEMREC8 for the date in ARMOD.MAdoOdrAcntAR8ARDATE. The seeks go
    ''' down in the order Rs17, Rs13, Rs14, and every branch that finds at least one match ends with
    ''' the same Max and Largest + 1 steps. The result is therefore 1 only when all three seeks end
    ''' at EOF. Rs14 is requeried and sought without an open check, so it must already be open when
    ''' this runs.
    ''' </summary>
    Public Sub RS13RS14RS17Compare()
        ' A flag of "Y" marks the recordset as already opened. Any other value opens it first so
        ' the Requery and Seek below have a recordset to work on.
        If ProSinMdl01.RsOp17 = "Y" Then
        Else
            Call OpenRS17()
        End If
        If ProSinMdl01.RsOp13 = "Y" Then
        Else
            Call OpenRS13()
        End If
        ' Requery refreshes the rows so records added since opening take part. Index is set to
        ' ARDATEC before Seek because Seek looks the key up in the current index.
        ProSinMdl01.Rs17.Requery()
        ProSinMdl01.Rs17.Index = "ARDATEC"
        ' Seek is called with the date as the only key value and option 2. A date with no match
        ' leaves EOF true, which is the test every branch below relies on.
        ProSinMdl01.Rs17.Seek(New Object() {ARMOD.MAdoOdrAcntAR8ARDATE}, 2)
        If ProSinMdl01.Rs17.EOF Then
            ProSinMdl01.Rs13.Requery()
            ProSinMdl01.Rs13.Index = "ARDATEC"
            ProSinMdl01.Rs13.Seek(New Object() {ARMOD.MAdoOdrAcntAR8ARDATE}, 2)
            If ProSinMdl01.Rs13.EOF Then
                ProSinMdl01.Rs14.Requery()
                ProSinMdl01.Rs14.Index = "ARDATEC"
                ProSinMdl01.Rs14.Seek(New Object() {ARMOD.MAdoOdrAcntAR8ARDATE}, 2)
                If ProSinMdl01.Rs14.EOF Then
                    ' None of the three recordsets holds the date, so the position for that day
                    ' starts at 1.
                    ARMOD.MAdoOdrAcntARITEMREC8 = 1
                Else
                    ' In this branch Rs13 and Rs17 are both at EOF and only Rs14 matched. So xxx
                    ' and zzz come out 0 and only yyy carries a real ARDATEPOSI.
                    If ProSinMdl01.Rs13.EOF Then
                        ARMOD.xxx = 0
                    Else
                        ARMOD.xxx = ProSinMdl01.Rs13.Fields("ARDATEPOSI").Value
                    End If
                    If ProSinMdl01.Rs14.EOF Then ARMOD.yyy = 0 Else ARMOD.yyy = ProSinMdl01.Rs14.Fields("ARDATEPOSI").Value
                    If ProSinMdl01.Rs17.EOF Then ARMOD.zzz = 0 Else ARMOD.zzz = ProSinMdl01.Rs17.Fields("ARDATEPOSI").Value
                    ' Max takes no arguments; it is called after xxx, yyy and zzz are assigned and
                    ' ARMOD.Largest is read afterwards, so the three assignments must come first.
                    ' For example, if Max leaves 4 in Largest, the stored position is 5.
                    Call Max()
                    ARMOD.MAdoOdrAcntARITEMREC8 = ARMOD.Largest + 1
                End If
            Else
                ' Rs13 matched but Rs17 did not; Rs14 is still sought so its ARDATEPOSI can join
                ' the comparison.
                ProSinMdl01.Rs14.Requery()
                ProSinMdl01.Rs14.Index = "ARDATEC"
                ProSinMdl01.Rs14.Seek(New Object() {ARMOD.MAdoOdrAcntAR8ARDATE}, 2)
                If ProSinMdl01.Rs14.EOF Then
                    ' Only Rs13 matched on this path, so yyy and zzz are 0 and xxx alone comes
                    ' from a record.
                    If ProSinMdl01.Rs13.EOF Then
                        ARMOD.xxx = 0
                    Else
                        ARMOD.xxx = ProSinMdl01.Rs13.Fields("ARDATEPOSI").Value
                    End If
                    If ProSinMdl01.Rs14.EOF Then ARMOD.yyy = 0 Else ARMOD.yyy = ProSinMdl01.Rs14.Fields("ARDATEPOSI").Value
                    If ProSinMdl01.Rs17.EOF Then ARMOD.zzz = 0 Else ARMOD.zzz = ProSinMdl01.Rs17.Fields("ARDATEPOSI").Value
                    Call Max()
                    ARMOD.MAdoOdrAcntARITEMREC8 = ARMOD.Largest + 1
                Else
                    ' Rs13 and Rs14 both matched while Rs17 did not, so xxx and yyy are read and
                    ' zzz is 0. With xxx = 2 and yyy = 7, Largest + 1 is 8 if Max leaves 7.
                    If ProSinMdl01.Rs13.EOF Then
                        ARMOD.xxx = 0
                    Else
                        ARMOD.xxx = ProSinMdl01.Rs13.Fields("ARDATEPOSI").Value
                    End If
                    If ProSinMdl01.Rs14.EOF Then ARMOD.yyy = 0 Else ARMOD.yyy = ProSinMdl01.Rs14.Fields("ARDATEPOSI").Value
                    If ProSinMdl01.Rs17.EOF Then ARMOD.zzz = 0 Else ARMOD.zzz = ProSinMdl01.Rs17.Fields("ARDATEPOSI").Value
                    Call Max()
                    ARMOD.MAdoOdrAcntARITEMREC8 = ARMOD.Largest + 1
                End If
            End If
        Else
            ' Rs17 has a record for the date here, so Rs13 and Rs14 are sought to decide how their
            ' values enter the comparison.
            ProSinMdl01.Rs13.Requery()
            ProSinMdl01.Rs13.Index = "ARDATEC"
            ProSinMdl01.Rs13.Seek(New Object() {ARMOD.MAdoOdrAcntAR8ARDATE}, 2)
            ProSinMdl01.Rs14.Requery()
            ProSinMdl01.Rs14.Index = "ARDATEC"
            ProSinMdl01.Rs14.Seek(New Object() {ARMOD.MAdoOdrAcntAR8ARDATE}, 2)
            ' Rs17 matched, so zzz is read from its record. A missing Rs14 match gives yyy = 0,
            ' and xxx depends on whether Rs13 matched.
            If ProSinMdl01.Rs14.EOF Then
                If ProSinMdl01.Rs13.EOF Then
                    ARMOD.xxx = 0
                Else
                    ARMOD.xxx = ProSinMdl01.Rs13.Fields("ARDATEPOSI").Value
                End If
                If ProSinMdl01.Rs14.EOF Then ARMOD.yyy = 0 Else ARMOD.yyy = ProSinMdl01.Rs14.Fields("ARDATEPOSI").Value
                If ProSinMdl01.Rs17.EOF Then ARMOD.zzz = 0 Else ARMOD.zzz = ProSinMdl01.Rs17.Fields("ARDATEPOSI").Value
                Call Max()
                ARMOD.MAdoOdrAcntARITEMREC8 = ARMOD.Largest + 1
            Else
                ' All three may hold the date here. Any recordset without a match contributes 0,
                ' so Max cannot tell a record with position 0 from a missing one.
                If ProSinMdl01.Rs13.EOF Then
                    ARMOD.xxx = 0
                Else
                    ARMOD.xxx = ProSinMdl01.Rs13.Fields("ARDATEPOSI").Value
                End If
                If ProSinMdl01.Rs14.EOF Then ARMOD.yyy = 0 Else ARMOD.yyy = ProSinMdl01.Rs14.Fields("ARDATEPOSI").Value
                If ProSinMdl01.Rs17.EOF Then ARMOD.zzz = 0 Else ARMOD.zzz = ProSinMdl01.Rs17.Fields("ARDATEPOSI").Value
                Call Max()
                ARMOD.MAdoOdrAcntARITEMREC8 = ARMOD.Largest + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one page of Dgd9 from Rs14: fifteen rows, each a 17-value copy of Txt0 to Txt16 taken
    ''' after FieldValueAdd9. If Rs14 runs out first, the cursor steps back to the last record and
    ''' each remaining row is filled with GG = "0". With 3 records, rows 0 to 2 follow GG = "1" and
    ''' rows 3 to 14 all follow GG = "0" on the third record.
    ''' </summary>
    Public Sub Rs14toDgd9()
        ' Clearing first keeps rows from an earlier page out of the grid, so the indexes 0 to 14
        ' used below are exactly the fifteen rows added here.
        Dgd9.Rows.Clear()
        Cmd81.Visible = True
        Cmd82.Visible = True
        Cmd83.Visible = True
        ' The captions read previous page, next page and leave, each with a trailing space.
        Cmd81.Text = "上一頁 "
        Cmd82.Text = "下一頁 "
        Cmd83.Text = "離開 "
        Dgd9.Visible = True
        ' The 17 columns match the 17 text boxes copied into every row. Only columns 0 to 13 get
        ' names, with 11 to 13 left blank, and 14 to 16 stay as created.
        Dgd9.ColumnCount = 17
        Dgd9.ColumnHeadersVisible = True
        Dgd9.AllowUserToAddRows = False
        Dgd9.AllowUserToDeleteRows = False
        ' Dividing by 16 gives the header one sixteenth of the grid height, one share beside the
        ' fifteen data rows. A 480-pixel grid gives a 30-pixel header.
        Dgd9.ColumnHeadersHeight = Dgd9.Height / 16
        ' The column names read: account, date plus sequence number, date, account name, expected
        ' receipt date, actual receipt date, customer code, customer name, original PI number,
        ' batch, balance.
        Dgd9.Columns(0).Name = "科目"
        Dgd9.Columns(1).Name = "日期加序號"
        Dgd9.Columns(2).Name = "日期"
        Dgd9.Columns(3).Name = "科目名稱"
        Dgd9.Columns(4).Name = "預計收款日"
        Dgd9.Columns(5).Name = "實際收款日"
        Dgd9.Columns(6).Name = "客戶代碼"
        Dgd9.Columns(7).Name = "客戶名稱"
        Dgd9.Columns(8).Name = "原PI號碼"
        Dgd9.Columns(9).Name = "歸屬批次"
        Dgd9.Columns(10).Name = "餘額"
        Dgd9.Columns(11).Name = ""
        Dgd9.Columns(12).Name = ""
        Dgd9.Columns(13).Name = ""
        ' An empty recordset has no record to move to or read, so the page is left empty when BOF
        ' and EOF are both true.
        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Exit Sub
        Else
            ProSinMdl01.Rs14.MoveFirst()
        End If
        ' CODE and ARDATEPOSINO are read from the first record before the Requery below.
        ' PageBeginItem therefore marks where this page starts.
        ARMOD.MADOPIMORETLE = ProSinMdl01.Rs14.Fields("CODE").Value
        PageBeginItem = ProSinMdl01.Rs14.Fields("ARDATEPOSINO").Value
        BeginShow = "N"

        ' The refresh and the switch to the CODEARMO index happen before the walk, so all fifteen
        ' rows below are read with that index current.
        ProSinMdl01.Rs14.Requery()
        ProSinMdl01.Rs14.Index = "CODEARMO"
        ' For the first row, GG = "1" is used when the cursor is on a record. The else path steps
        ' back only when the recordset is not empty.
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        ' This copies the text boxes as FieldValueAdd9 left them. The next call overwrites them,
        ' so each row has to be copied here before the cursor moves on.
        Dim rowText0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The same step repeats for every row: move next unless the recordset is empty, then fill
        ' with GG = "1" on a record, or step back to the last record with GG = "0" once past the
        ' end.
        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ' Stepping back from EOF leaves a current record for FieldValueAdd9 to read. The
                ' next MoveNext lands on EOF again, so every later row also takes this branch and
                ' repeats the last record.
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            ' This step back has no emptiness check like the other rows, so it relies on Rs14
            ' still holding records at this point.
            ProSinMdl01.Rs14.MovePrevious()
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' MoveNext runs here without the emptiness check. Either the last move landed on a record,
        ' or the previous row stepped back onto the last one, so the cursor is on a record
        ' whenever Rs14 is not empty.
        ProSinMdl01.Rs14.MoveNext()
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ProSinMdl01.Rs14.MoveNext()
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        Dim rowText14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
        Else
            ProSinMdl01.Rs14.MoveNext()
        End If
        ' Fifteenth and last row. PageEndItem takes this record's ARDATEPOSINO, so with fewer than
        ' fifteen records it holds the last record's number, the same record the repeated rows
        ' show.
        If Not ProSinMdl01.Rs14.EOF Then
            ProSinMdl01.GG = "1"
            Call FieldValueAdd9()

            PageEndItem = ProSinMdl01.Rs14.Fields("ARDATEPOSINO").Value
        Else
            If ProSinMdl01.Rs14.EOF And ProSinMdl01.Rs14.BOF Then
            Else
                ProSinMdl01.Rs14.MovePrevious()
            End If
            ' PageEndItem is read after stepping back, so it comes from the last record. On this
            ' path it is read before FieldValueAdd9, while in the branch above it is read after.
            PageEndItem = ProSinMdl01.Rs14.Fields("ARDATEPOSINO").Value
            ProSinMdl01.GG = "0"
            Call FieldValueAdd9()
        End If
        ' Rows are added in walk order, so grid row n holds the n-th copy and row 0 is the record
        ' counted in PageBeginItem.
        Dim xYArray() As Object = {rowText0, rowText1, rowText2, rowText3, rowText4, rowText5, rowText6, rowText7,
            rowText8, rowText9, rowText10, rowText11, rowText12, rowText13, rowText14}

        For Each a() As String In xYArray
            Dgd9.Rows.Add(a)
        Next
        ' Every row gets the same height, CInt(30000 / 9 * ScrRate / 16). With ScrRate = 0.1 this
        ' is 3333.33 × 0.1 / 16 = 20.83, which rounds to 21. Rows(0) to Rows(14) exist because
        ' exactly fifteen rows were just added.
        Dim r0, r1, r2, r3, r4, r5, r6, r7, r8, r9, r10, r11, r12, r13, r14 As DataGridViewRow
        r0 = Dgd9.Rows(0)
        r0.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r1 = Dgd9.Rows(1)
        r1.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r2 = Dgd9.Rows(2)
        r2.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r3 = Dgd9.Rows(3)
        r3.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r4 = Dgd9.Rows(4)
        r4.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r5 = Dgd9.Rows(5)
        r5.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r6 = Dgd9.Rows(6)
        r6.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r7 = Dgd9.Rows(7)
        r7.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r8 = Dgd9.Rows(8)
        r8.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r9 = Dgd9.Rows(9)
        r9.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r10 = Dgd9.Rows(10)
        r10.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r11 = Dgd9.Rows(11)
        r11.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r12 = Dgd9.Rows(12)
        r12.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r13 = Dgd9.Rows(13)
        r13.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)
        r14 = Dgd9.Rows(14)
        r14.Height = CInt(30000 / 9 * ProSinMdl01.ScrRate / 16)


        ' Columns are sized to all cells, headers included, after the rows are added, so the
        ' widths fit the text just placed.
        Dgd9.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
