' Works out a next sequence value for a date key and fills the grid Dgd9 with fifteen rows taken
' from the recordset Rs34, using ADODB recordsets and form-level fields shared with the rest of
' ExpAP. Rs33Rs34Rs37Compare seeks the key MAdoOdrAcntAP8ARDATE in Rs37, Rs33 and Rs34 through the
' ARDATEC index. It loads each matched ARDATEPOSI, or 0, into xxx, yyy and zzz, calls Max, and
' leaves Largest + 1, or 1 when nothing matched, in MAdoOdrAcntAPITEMREC8. Rs34toDgd9 walks Rs34
' one record at a time. At each step it calls FieldValueAdd9, copies the seventeen text boxes Txt0
' to Txt16 into a fresh array, and finally adds the fifteen arrays as grid rows.
Imports ADODB
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the value for MAdoOdrAcntAPITEMREC8 by looking for the key MAdoOdrAcntAP8ARDATE in
    ''' three recordsets in the fixed order Rs37, Rs33, Rs34, so the key must be set before the
    ''' call. Every branch ends with the same assignments to xxx, yyy and zzz, so the result depends
    ''' only on which seeks found a record.
    ''' </summary>
    Sub Rs33Rs34Rs37Compare()
        ' Rs37 and Rs33 are opened only when their flag is not "Y"; Rs34 is never opened here and
        ' must already be open before this runs.
        If RsOp37 = "Y" Then
        Else
            Call OpenRs37()
        End If
        If RsOp33 = "Y" Then
        Else
            Call OpenRS33()
        End If
        ' Requery refetches the rows so that records added since the last fetch can be found. The
        ' Index must be set before Seek, which only searches along the current index.
        Rs37.Requery()
        Rs37.Index = "ARDATEC"
        ' adSeekLastEQ puts the cursor on the last record whose ARDATEC key equals the date, so
        ' ARDATEPOSI is read from that record; when no record matches, the cursor ends at EOF.
        Rs37.Seek(New Object() {MAdoOdrAcntAP8ARDATE}, SeekEnum.adSeekLastEQ)
        ' When Rs37 has no match, Rs33 is searched next; when Rs37 does match, the Else branch
        ' further down searches only Rs34.
        If Rs37.EOF Then
            Rs33.Requery()
            Rs33.Index = "ARDATEC"
            Rs33.Seek(New Object() {MAdoOdrAcntAP8ARDATE}, SeekEnum.adSeekLastEQ)
            If Rs33.EOF Then
                Rs34.Requery()
                Rs34.Index = "ARDATEC"
                Rs34.Seek(New Object() {MAdoOdrAcntAP8ARDATE}, SeekEnum.adSeekLastEQ)
                If Rs34.EOF Then
                    ' Reached only when none of the three recordsets holds the date, so the first
                    ' sequence value for a new date is 1.
                    MAdoOdrAcntAPITEMREC8 = 1
                Else
                    ' A recordset left at EOF by its seek contributes 0, so a table with no record
                    ' for the date can never raise the result.
                    If Rs33.EOF Then
                        xxx = 0
                    Else
                        xxx = Rs33.Fields("ARDATEPOSI").Value
                    End If
                    If Rs34.EOF Then
                        yyy = 0
                    Else
                        yyy = Rs34.Fields("ARDATEPOSI").Value
                    End If
                    If Rs37.EOF Then
                        zzz = 0
                    Else
                        zzz = Rs37.Fields("ARDATEPOSI").Value
                    End If
                    ' Max is called only after xxx, yyy and zzz are all loaded, and Largest is
                    ' read straight after it. For example, if Largest comes back as 7, the stored
                    ' value is 8.
                    Call Max()
                    MAdoOdrAcntAPITEMREC8 = Largest + 1
                End If
            Else
                ' In this branch Rs33 matched and Rs37 did not, so only Rs34 still has to be
                ' searched.
                Rs34.Requery()
                Rs34.Index = "ARDATEC"
                Rs34.Seek(New Object() {MAdoOdrAcntAP8ARDATE}, SeekEnum.adSeekLastEQ)
                If Rs34.EOF Then
                    If Rs33.EOF Then
                        xxx = 0
                    Else
                        xxx = Rs33.Fields("ARDATEPOSI").Value
                    End If
                    If Rs34.EOF Then
                        yyy = 0
                    Else
                        yyy = Rs34.Fields("ARDATEPOSI").Value
                    End If
                    If Rs37.EOF Then
                        zzz = 0
                    Else
                        zzz = Rs37.Fields("ARDATEPOSI").Value
                    End If
                    Call Max()
                    MAdoOdrAcntAPITEMREC8 = Largest + 1
                Else
                    If Rs33.EOF Then
                        xxx = 0
                    Else
                        xxx = Rs33.Fields("ARDATEPOSI").Value
                    End If
                    If Rs34.EOF Then
                        yyy = 0
                    Else
                        yyy = Rs34.Fields("ARDATEPOSI").Value
                    End If
                    If Rs37.EOF Then
                        zzz = 0
                    Else
                        zzz = Rs37.Fields("ARDATEPOSI").Value
                    End If
                    Call Max()
                    MAdoOdrAcntAPITEMREC8 = Largest + 1
                End If
            End If
        Else
            ' Rs37 matched, so zzz below always takes the ARDATEPOSI of Rs37's last matching
            ' record.
            Rs34.Requery()
            Rs34.Index = "ARDATEC"
            Rs34.Seek(New Object() {MAdoOdrAcntAP8ARDATE}, SeekEnum.adSeekLastEQ)
            If Rs34.EOF Then
                If Rs33.EOF Then
                    xxx = 0
                Else
                    xxx = Rs33.Fields("ARDATEPOSI").Value
                End If
                If Rs34.EOF Then
                    yyy = 0
                Else
                    yyy = Rs34.Fields("ARDATEPOSI").Value
                End If
                If Rs37.EOF Then
                    zzz = 0
                Else
                    zzz = Rs37.Fields("ARDATEPOSI").Value
                End If
                Call Max()
                MAdoOdrAcntAPITEMREC8 = Largest + 1
            Else
                If Rs33.EOF Then
                    xxx = 0
                Else
                    xxx = Rs33.Fields("ARDATEPOSI").Value
                End If
                If Rs34.EOF Then
                    yyy = 0
                Else
                    yyy = Rs34.Fields("ARDATEPOSI").Value
                End If
                If Rs37.EOF Then
                    zzz = 0
                Else
                    zzz = Rs37.Fields("ARDATEPOSI").Value
                End If
                Call Max()
                MAdoOdrAcntAPITEMREC8 = Largest + 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds one page of Dgd9 from Rs34 starting at its first record. The page always has fifteen
    ''' rows. When Rs34 runs out early, the cursor is stepped back to the last record and the
    ''' remaining rows are built there with GG set to "0" instead of "1". FieldValueAdd9 is expected
    ''' to leave the row's values in Txt0 to Txt16, because those boxes are read straight after each
    ''' call.
    ''' </summary>
    Sub Rs34toDgd9()
        ' Clearing the rows first means a repeated call replaces the page instead of appending to
        ' it.
        Dgd9.Rows.Clear()
        Cmd81.Visible = True
        Cmd82.Visible = True
        Cmd83.Visible = True
        ' The three buttons read previous page, next page and exit.
        Cmd81.Text = "上一頁 "
        Cmd82.Text = "下一頁 "
        Cmd83.Text = "離開 "
        Dgd9.Visible = True
        ' Seventeen columns match the seventeen slots (0 to 16) of each row array added below.
        Dgd9.ColumnCount = 17
        Dgd9.ColumnHeadersVisible = True
        Dgd9.AllowUserToAddRows = False
        Dgd9.AllowUserToDeleteRows = False
        ' The header takes one sixteenth of the grid height; a grid 480 pixels high gets a
        ' 30-pixel header.
        Dgd9.ColumnHeadersHeight = Dgd9.Height / 16
        Dgd9.Columns.Item(0).Name = "科目"
        Dgd9.Columns.Item(1).Name = "日期加序號"
        Dgd9.Columns.Item(2).Name = "日期"
        Dgd9.Columns.Item(3).Name = "科目名稱"
        Dgd9.Columns.Item(4).Name = "預計收款日"
        Dgd9.Columns.Item(5).Name = "實際收款日"
        Dgd9.Columns.Item(6).Name = "工廠代碼"
        Dgd9.Columns.Item(7).Name = "工廠名稱"
        Dgd9.Columns.Item(8).Name = "原PI號碼"
        Dgd9.Columns.Item(9).Name = "歸屬批次"
        Dgd9.Columns.Item(10).Name = "餘額"
        ' Columns 11 to 13 get empty names, and columns 14 to 16 keep whatever name the grid gives
        ' them by default.
        Dgd9.Columns.Item(11).Name = ""
        Dgd9.Columns.Item(12).Name = ""
        Dgd9.Columns.Item(13).Name = ""
        ' The guard skips MoveFirst on an empty recordset, because there is no first record to
        ' move to.
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveFirst()
        MADOPIMORETLE = Rs34.Fields("CODE").Value
        ' PageBeginItem records the ARDATEPOSINO of the first record, which marks where this page
        ' starts.
        PageBeginItem = Rs34.Fields("ARDATEPOSINO").Value
        BeginShow = "N"
        ' After Requery the cursor is back on the first record, so the page is built from record
        ' one along the CODEARMO index.
        Rs34.Requery()
        Rs34.Index = "CODEARMO"
        ' Each of the fifteen blocks below follows the same steps. Move to the next record (the
        ' first block starts where Requery left the cursor), call FieldValueAdd9 with GG at "1"
        ' while a record is current, then take a snapshot of the text boxes.
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            ' On EOF the cursor steps back to the last record, so FieldValueAdd9 still has a
            ' current record to read, with GG at "0".
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        ' Declared with one element and then ReDim'd to seventeen (indexes 0 to 16). Each block
        ' uses its own array, so later text-box changes do not alter rows already captured.
        Dim pppp(0) As String
        ReDim pppp(16)
        pppp(0) = Txt0.Text
        pppp(1) = Txt1.Text
        pppp(2) = Txt2.Text
        pppp(3) = Txt3.Text
        pppp(4) = Txt4.Text
        pppp(5) = Txt5.Text
        pppp(6) = Txt6.Text
        pppp(7) = Txt7.Text
        pppp(8) = Txt8.Text
        pppp(9) = Txt9.Text
        pppp(10) = Txt10.Text
        pppp(11) = Txt11.Text
        pppp(12) = Txt12.Text
        pppp(13) = Txt13.Text
        pppp(14) = Txt14.Text
        pppp(15) = Txt15.Text
        pppp(16) = Txt16.Text
        ' Once an earlier block has stepped back from EOF, this MoveNext reaches EOF again, so
        ' every remaining block repeats the last record. With three records, rows 1 to 3 come from
        ' records 1 to 3, and rows 4 to 15 all come from record 3 with GG at "0".
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppt(0) As String
        ReDim pppt(16)
        pppt(0) = Txt0.Text
        pppt(1) = Txt1.Text
        pppt(2) = Txt2.Text
        pppt(3) = Txt3.Text
        pppt(4) = Txt4.Text
        pppt(5) = Txt5.Text
        pppt(6) = Txt6.Text
        pppt(7) = Txt7.Text
        pppt(8) = Txt8.Text
        pppt(9) = Txt9.Text
        pppt(10) = Txt10.Text
        pppt(11) = Txt11.Text
        pppt(12) = Txt12.Text
        pppt(13) = Txt13.Text
        pppt(14) = Txt14.Text
        pppt(15) = Txt15.Text
        pppt(16) = Txt16.Text
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppa(0) As String
        ReDim pppa(16)
        pppa(0) = Txt0.Text
        pppa(1) = Txt1.Text
        pppa(2) = Txt2.Text
        pppa(3) = Txt3.Text
        pppa(4) = Txt4.Text
        pppa(5) = Txt5.Text
        pppa(6) = Txt6.Text
        pppa(7) = Txt7.Text
        pppa(8) = Txt8.Text
        pppa(9) = Txt9.Text
        pppa(10) = Txt10.Text
        pppa(11) = Txt11.Text
        pppa(12) = Txt12.Text
        pppa(13) = Txt13.Text
        pppa(14) = Txt14.Text
        pppa(15) = Txt15.Text
        pppa(16) = Txt16.Text
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppe(0) As String
        ReDim pppe(16)
        pppe(0) = Txt0.Text
        pppe(1) = Txt1.Text
        pppe(2) = Txt2.Text
        pppe(3) = Txt3.Text
        pppe(4) = Txt4.Text
        pppe(5) = Txt5.Text
        pppe(6) = Txt6.Text
        pppe(7) = Txt7.Text
        pppe(8) = Txt8.Text
        pppe(9) = Txt9.Text
        pppe(10) = Txt10.Text
        pppe(11) = Txt11.Text
        pppe(12) = Txt12.Text
        pppe(13) = Txt13.Text
        pppe(14) = Txt14.Text
        pppe(15) = Txt15.Text
        pppe(16) = Txt16.Text
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppw(0) As String
        ReDim pppw(16)
        pppw(0) = Txt0.Text
        pppw(1) = Txt1.Text
        pppw(2) = Txt2.Text
        pppw(3) = Txt3.Text
        pppw(4) = Txt4.Text
        pppw(5) = Txt5.Text
        pppw(6) = Txt6.Text
        pppw(7) = Txt7.Text
        pppw(8) = Txt8.Text
        pppw(9) = Txt9.Text
        pppw(10) = Txt10.Text
        pppw(11) = Txt11.Text
        pppw(12) = Txt12.Text
        pppw(13) = Txt13.Text
        pppw(14) = Txt14.Text
        pppw(15) = Txt15.Text
        pppw(16) = Txt16.Text
        ' Same step as above for the sixth row; the cursor position carries over from the previous
        ' block.
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppq(0) As String
        ReDim pppq(16)
        pppq(0) = Txt0.Text
        pppq(1) = Txt1.Text
        pppq(2) = Txt2.Text
        pppq(3) = Txt3.Text
        pppq(4) = Txt4.Text
        pppq(5) = Txt5.Text
        pppq(6) = Txt6.Text
        pppq(7) = Txt7.Text
        pppq(8) = Txt8.Text
        pppq(9) = Txt9.Text
        pppq(10) = Txt10.Text
        pppq(11) = Txt11.Text
        pppq(12) = Txt12.Text
        pppq(13) = Txt13.Text
        pppq(14) = Txt14.Text
        pppq(15) = Txt15.Text
        pppq(16) = Txt16.Text
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppr(0) As String
        ReDim pppr(16)
        pppr(0) = Txt0.Text
        pppr(1) = Txt1.Text
        pppr(2) = Txt2.Text
        pppr(3) = Txt3.Text
        pppr(4) = Txt4.Text
        pppr(5) = Txt5.Text
        pppr(6) = Txt6.Text
        pppr(7) = Txt7.Text
        pppr(8) = Txt8.Text
        pppr(9) = Txt9.Text
        pppr(10) = Txt10.Text
        pppr(11) = Txt11.Text
        pppr(12) = Txt12.Text
        pppr(13) = Txt13.Text
        pppr(14) = Txt14.Text
        pppr(15) = Txt15.Text
        pppr(16) = Txt16.Text
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim ppps(0) As String
        ReDim ppps(16)
        ppps(0) = Txt0.Text
        ppps(1) = Txt1.Text
        ppps(2) = Txt2.Text
        ppps(3) = Txt3.Text
        ppps(4) = Txt4.Text
        ppps(5) = Txt5.Text
        ppps(6) = Txt6.Text
        ppps(7) = Txt7.Text
        ppps(8) = Txt8.Text
        ppps(9) = Txt9.Text
        ppps(10) = Txt10.Text
        ppps(11) = Txt11.Text
        ppps(12) = Txt12.Text
        ppps(13) = Txt13.Text
        ppps(14) = Txt14.Text
        ppps(15) = Txt15.Text
        ppps(16) = Txt16.Text
        Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppv(0) As String
        ReDim pppv(16)
        pppv(0) = Txt0.Text
        pppv(1) = Txt1.Text
        pppv(2) = Txt2.Text
        pppv(3) = Txt3.Text
        pppv(4) = Txt4.Text
        pppv(5) = Txt5.Text
        pppv(6) = Txt6.Text
        pppv(7) = Txt7.Text
        pppv(8) = Txt8.Text
        pppv(9) = Txt9.Text
        pppv(10) = Txt10.Text
        pppv(11) = Txt11.Text
        pppv(12) = Txt12.Text
        pppv(13) = Txt13.Text
        pppv(14) = Txt14.Text
        pppv(15) = Txt15.Text
        pppv(16) = Txt16.Text
        ' Tenth row, built the same way.
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppb(0) As String
        ReDim pppb(16)
        pppb(0) = Txt0.Text
        pppb(1) = Txt1.Text
        pppb(2) = Txt2.Text
        pppb(3) = Txt3.Text
        pppb(4) = Txt4.Text
        pppb(5) = Txt5.Text
        pppb(6) = Txt6.Text
        pppb(7) = Txt7.Text
        pppb(8) = Txt8.Text
        pppb(9) = Txt9.Text
        pppb(10) = Txt10.Text
        pppb(11) = Txt11.Text
        pppb(12) = Txt12.Text
        pppb(13) = Txt13.Text
        pppb(14) = Txt14.Text
        pppb(15) = Txt15.Text
        pppb(16) = Txt16.Text
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim ppph(0) As String
        ReDim ppph(16)
        ppph(0) = Txt0.Text
        ppph(1) = Txt1.Text
        ppph(2) = Txt2.Text
        ppph(3) = Txt3.Text
        ppph(4) = Txt4.Text
        ppph(5) = Txt5.Text
        ppph(6) = Txt6.Text
        ppph(7) = Txt7.Text
        ppph(8) = Txt8.Text
        ppph(9) = Txt9.Text
        ppph(10) = Txt10.Text
        ppph(11) = Txt11.Text
        ppph(12) = Txt12.Text
        ppph(13) = Txt13.Text
        ppph(14) = Txt14.Text
        ppph(15) = Txt15.Text
        ppph(16) = Txt16.Text
        Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppj(0) As String
        ReDim pppj(16)
        pppj(0) = Txt0.Text
        pppj(1) = Txt1.Text
        pppj(2) = Txt2.Text
        pppj(3) = Txt3.Text
        pppj(4) = Txt4.Text
        pppj(5) = Txt5.Text
        pppj(6) = Txt6.Text
        pppj(7) = Txt7.Text
        pppj(8) = Txt8.Text
        pppj(9) = Txt9.Text
        pppj(10) = Txt10.Text
        pppj(11) = Txt11.Text
        pppj(12) = Txt12.Text
        pppj(13) = Txt13.Text
        pppj(14) = Txt14.Text
        pppj(15) = Txt15.Text
        pppj(16) = Txt16.Text
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppk(0) As String
        ReDim pppk(16)
        pppk(0) = Txt0.Text
        pppk(1) = Txt1.Text
        pppk(2) = Txt2.Text
        pppk(3) = Txt3.Text
        pppk(4) = Txt4.Text
        pppk(5) = Txt5.Text
        pppk(6) = Txt6.Text
        pppk(7) = Txt7.Text
        pppk(8) = Txt8.Text
        pppk(9) = Txt9.Text
        pppk(10) = Txt10.Text
        pppk(11) = Txt11.Text
        pppk(12) = Txt12.Text
        pppk(13) = Txt13.Text
        pppk(14) = Txt14.Text
        pppk(15) = Txt15.Text
        pppk(16) = Txt16.Text
        ' Fourteenth row, built the same way.
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppl(0) As String
        ReDim pppl(16)
        pppl(0) = Txt0.Text
        pppl(1) = Txt1.Text
        pppl(2) = Txt2.Text
        pppl(3) = Txt3.Text
        pppl(4) = Txt4.Text
        pppl(5) = Txt5.Text
        pppl(6) = Txt6.Text
        pppl(7) = Txt7.Text
        pppl(8) = Txt8.Text
        pppl(9) = Txt9.Text
        pppl(10) = Txt10.Text
        pppl(11) = Txt11.Text
        pppl(12) = Txt12.Text
        pppl(13) = Txt13.Text
        pppl(14) = Txt14.Text
        pppl(15) = Txt15.Text
        pppl(16) = Txt16.Text
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
        Else
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            GG = "0"
            Call FieldValueAdd9()
        End If
        Dim pppm(0) As String
        ReDim pppm(16)
        pppm(0) = Txt0.Text
        pppm(1) = Txt1.Text
        pppm(2) = Txt2.Text
        pppm(3) = Txt3.Text
        pppm(4) = Txt4.Text
        pppm(5) = Txt5.Text
        pppm(6) = Txt6.Text
        pppm(7) = Txt7.Text
        pppm(8) = Txt8.Text
        pppm(9) = Txt9.Text
        pppm(10) = Txt10.Text
        pppm(11) = Txt11.Text
        pppm(12) = Txt12.Text
        pppm(13) = Txt13.Text
        pppm(14) = Txt14.Text
        pppm(15) = Txt15.Text
        pppm(16) = Txt16.Text
        If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MoveNext()
        If Rs34.EOF = False Then
            GG = "1"
            Call FieldValueAdd9()
            ' PageEndItem is read from the row before the current one, which is the fifteenth
            ' row, and the cursor is then put back where it was.
            Rs34.MovePrevious()
            PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            Rs34.MoveNext()
        Else
            ' When the records run out before the fifteenth row, PageEndItem is read from the last
            ' record, where MovePrevious has just put the cursor.
            If Rs34.EOF = True And Rs34.BOF = True Then Else Rs34.MovePrevious()
            PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            GG = "0"
            Call FieldValueAdd9()
        End If
        ' The arrays are listed in the order they were filled, so grid rows 0 to 14 follow the
        ' recordset order.
        Dim X As Object() = {
             pppp, pppt, pppa, pppe, pppw, pppq, pppr, ppps, pppv, pppb, ppph, pppj, pppk, pppl, pppm}
        ' Rows.Add accepts a string array as the cell values of a new row, filled left to right
        ' into the seventeen columns.
        For Each pppx As String() In X
            Dgd9.Rows.Add(pppx)
        Next
        Dim row0 As DataGridViewRow = Dgd9.Rows(0)
        ' Every row gets the same height, 3333.3333333333335 × ScrRate ÷ 16. With ScrRate at 1
        ' that is about 208.33, which becomes 208 when stored in the integer Height. Indexes 0 to
        ' 14 always exist because fifteen rows were just added.
        row0.Height = 3333.3333333333335 * ScrRate / 16
        Dim row1 As DataGridViewRow = Dgd9.Rows(1)
        row1.Height = 3333.3333333333335 * ScrRate / 16
        Dim row2 As DataGridViewRow = Dgd9.Rows(2)
        row2.Height = 3333.3333333333335 * ScrRate / 16
        Dim row3 As DataGridViewRow = Dgd9.Rows(3)
        row3.Height = 3333.3333333333335 * ScrRate / 16
        Dim row4 As DataGridViewRow = Dgd9.Rows(4)
        row4.Height = 3333.3333333333335 * ScrRate / 16
        Dim row5 As DataGridViewRow = Dgd9.Rows(5)
        row5.Height = 3333.3333333333335 * ScrRate / 16
        Dim row6 As DataGridViewRow = Dgd9.Rows(6)
        row6.Height = 3333.3333333333335 * ScrRate / 16
        Dim row7 As DataGridViewRow = Dgd9.Rows(7)
        row7.Height = 3333.3333333333335 * ScrRate / 16
        Dim row8 As DataGridViewRow = Dgd9.Rows(8)
        row8.Height = 3333.3333333333335 * ScrRate / 16
        Dim row9 As DataGridViewRow = Dgd9.Rows(9)
        row9.Height = 3333.3333333333335 * ScrRate / 16
        Dim row10 As DataGridViewRow = Dgd9.Rows(10)
        row10.Height = 3333.3333333333335 * ScrRate / 16
        Dim row11 As DataGridViewRow = Dgd9.Rows(11)
        row11.Height = 3333.3333333333335 * ScrRate / 16
        Dim row12 As DataGridViewRow = Dgd9.Rows(12)
        row12.Height = 3333.3333333333335 * ScrRate / 16
        Dim row13 As DataGridViewRow = Dgd9.Rows(13)
        row13.Height = 3333.3333333333335 * ScrRate / 16
        Dim row14 As DataGridViewRow = Dgd9.Rows(14)
        row14.Height = 3333.3333333333335 * ScrRate / 16
        ' Column widths are fitted to every cell only after all rows exist, so the widths account
        ' for the content of the whole page.
        Dgd9.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub
End Class
