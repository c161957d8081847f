' Shows one page of fifteen records from the ADODB recordset Rs1 in the grid DGd1 for editing, and
' lays out the form's labels and buttons around it. The order comes from ItmOrCsRec: "BRCN" uses
' the BRCN index, anything else uses ITMREC, and that key is used for both seeking and the page
' bounds. The page starts at PageBeginItem, or at the first record when BeginShow is "Y". The
' current record's nulls are filled and its DESE fields are seeded. Then FieldValueAdd is called
' once per row, with GG set first, and Txt0 to Txt16 are copied into a row array after each call.
Imports ADODB
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    Public Sub LodrQtItemShowINV()
        ' ControlHide runs first, so only the controls sized below are visible afterwards.
        Call ControlHide()
        Me.CmdReturn0.Visible = True
        Me.CmdReturn0.Top = ScrRate * 100
        Me.CmdReturn0.Left = ScrRate2 * 8500
        Me.CmdReturn0.Height = ScrRate * 500
        Me.CmdReturn0.Width = ScrRate2 * 1100
        Me.CmdReturn0.Text = "結束"
        Dim I As Double
        For I = 0 To 3
            Me.Controls("LblExp" & CStr(I)).Visible = True
            ' The four help labels stack 300 units apart from 6000; for example, I = 2 gives
            ' ScrRate * 6600.
            Me.Controls("LblExp" & CStr(I)).Top = ScrRate * 6000 + ((ScrRate * 300) * I)
            Me.Controls("LblExp" & CStr(I)).Left = ScrRate2 * 500
            Me.Controls("LblExp" & CStr(I)).Height = ScrRate * 300
            Me.Controls("LblExp" & CStr(I)).Width = ScrRate2 * 8500
        Next I

        ' The three help lines are set only for "ODAM"; in any other mode they keep their earlier
        ' text, while LblExp3 is always blanked.
        If TxtR1Show = "ODAM" Then
            Me.LblExp0.Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!!"
            Me.LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
            Me.LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        Me.LblExp3.Text = ""
        For I = 0 To 3
            Me.Controls("Cmd1" & CStr(I)).Visible = True
            Me.Controls("Cmd1" & CStr(I)).Top = ScrRate * 700
            ' The four buttons sit side by side, each 2400 wide; for example, Cmd13 (I = 3) starts
            ' at ScrRate2 * 7200, so the row spans ScrRate2 * 9600.
            Me.Controls("Cmd1" & CStr(I)).Left = ScrRate2 * 0 + ScrRate2 * I * 2400
            Me.Controls("Cmd1" & CStr(I)).Height = ScrRate * 500
            Me.Controls("Cmd1" & CStr(I)).Width = ScrRate2 * 2400
        Next I
        Me.Cmd10.Text = "上一頁 PageUp "
        Me.Cmd11.Text = "下一頁 PageDown"
        ' The search and toggle captions depend on which index is active, so Cmd13 always offers a
        ' switch to the other order.
        If ItmOrCsRec = "BRCN" Then
            Me.Cmd12.Text = "輸索引號搜尋 F2 "
            Me.Cmd13.Text = "換成序號順序"
        Else
            Me.Cmd12.Text = "輸某一序號搜尋 F2 "
            Me.Cmd13.Text = "換成索引順序"
        End If
        ' With PIQT "DOCA" the title shows PINO alone; otherwise PKTRN is placed directly in front
        ' of PINO.
        If ExpTableStru.PIQT = "DOCA" Then
            Me.Text = "官票 [P/I] " & ExpTableStru.PINO & " 修改押匯資料 !!"
        Else
            Me.Text = "INVOICE " & ExpTableStru.PKTRN & ExpTableStru.PINO & " 修改押匯資料 !!"
        End If
        ' Clearing the rows here means exactly fifteen rows exist after the Add loop, which the
        ' fixed Rows(0) to Rows(14) indexing below depends on.
        Me.DGd1.Rows.Clear()
        Me.DGd1.Visible = True

        Me.DGd1.Height = ScrRate * 4050
        Me.DGd1.Width = Me.Width - 20
        Me.DGd1.Top = Me.Cmd10.Top + Me.Cmd10.Height
        Me.DGd1.Left = Me.Left + 20

        ' The seventeen columns match the seventeen text boxes Txt0 to Txt16 that are copied into
        ' each row array; columns 8 to 16 get empty names.
        Me.DGd1.ColumnCount = 17
        Me.DGd1.ColumnHeadersVisible = True
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False
        Me.DGd1.Columns.Item(0).Name = "序號"
        Me.DGd1.Columns.Item(1).Name = "索引"
        Me.DGd1.Columns.Item(2).Name = "PI筆"
        Me.DGd1.Columns.Item(3).Name = "稅則,分類大品名"
        Me.DGd1.Columns.Item(4).Name = "產品品名"
        Me.DGd1.Columns.Item(5).Name = "押匯品名"
        Me.DGd1.Columns.Item(6).Name = "裝船數量"
        Me.DGd1.Columns.Item(7).Name = "單位"
        Me.DGd1.Columns.Item(8).Name = ""
        Me.DGd1.Columns.Item(9).Name = ""
        Me.DGd1.Columns.Item(10).Name = ""
        Me.DGd1.Columns.Item(11).Name = ""
        Me.DGd1.Columns.Item(12).Name = ""
        Me.DGd1.Columns.Item(13).Name = ""
        Me.DGd1.Columns.Item(14).Name = ""
        Me.DGd1.Columns.Item(15).Name = ""
        Me.DGd1.Columns.Item(16).Name = ""
        ' Seek works against the current Index, so the index is set again after every Requery.
        If ItmOrCsRec = "BRCN" Then
            Rs1.Requery()
            Rs1.Index = "BRCN"
        Else
            Rs1.Requery()
            Rs1.Index = "ITMREC"
        End If
        ' The first display starts at the first record and then resets BeginShow, so later calls
        ' resume from the stored PageBeginItem.
        If BeginShow = "Y" Then
            ' This relies on Rs1 holding at least one record.
            Rs1.MoveFirst()
            If ItmOrCsRec = "BRCN" Then
                Me.PageBeginItem = Rs1.Fields("BRCN").Value
            Else
                Me.PageBeginItem = Rs1.Fields("ITMREC").Value
            End If
            BeginShow = "N"
        Else
            ' If PageBeginItem has no exact match, Seek leaves EOF set and the page falls back to
            ' the first record.
            Rs1.Seek(Me.PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                If ItmOrCsRec = "BRCN" Then
                    Me.PageBeginItem = Rs1.Fields("BRCN").Value
                Else
                    Me.PageBeginItem = Rs1.Fields("ITMREC").Value
                End If
            Else
                Rs1.MoveFirst()
                If ItmOrCsRec = "BRCN" Then
                    Me.PageBeginItem = Rs1.Fields("BRCN").Value
                Else
                    Me.PageBeginItem = Rs1.Fields("ITMREC").Value
                End If
            End If
        End If

        Dim J As Double
        ' Only the current record is normalised: a null in a type 202 field (adVarWChar) becomes
        ' "", and any other null becomes 0, with an Update after each change.
        For J = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(J).Value) = True Then
                If Rs1.Fields(J).Type = 202 Then
                    Rs1.Fields(J).Value = ""
                Else
                    Rs1.Fields(J).Value = 0
                End If
                Rs1.Update()
            End If
        Next J
        ' This runs after the null fill, so Trim sees text rather than DBNull, provided DESE1 is
        ' type 202. When DESE1 is blank, all ten DESP values are copied into DESE1 to DESE10.
        If Trim(Rs1.Fields("DESE1").Value) = "" Then
            Rs1.Fields("DESE1").Value = Rs1.Fields("DESP1").Value
            Rs1.Fields("DESE2").Value = Rs1.Fields("DESP2").Value
            Rs1.Fields("DESE3").Value = Rs1.Fields("DESP3").Value
            Rs1.Fields("DESE4").Value = Rs1.Fields("DESP4").Value
            Rs1.Fields("DESE5").Value = Rs1.Fields("DESP5").Value
            Rs1.Fields("DESE6").Value = Rs1.Fields("DESP6").Value
            Rs1.Fields("DESE7").Value = Rs1.Fields("DESP7").Value
            Rs1.Fields("DESE8").Value = Rs1.Fields("DESP8").Value
            Rs1.Fields("DESE9").Value = Rs1.Fields("DESP9").Value
            Rs1.Fields("DESE10").Value = Rs1.Fields("DESP10").Value
            Rs1.Update()
        End If

        ' A second Requery and Seek reload the recordset after the updates above and reposition on
        ' PageBeginItem.
        If ItmOrCsRec = "BRCN" Then
            Rs1.Requery()
            Rs1.Index = "BRCN"
        Else
            Rs1.Requery()
            Rs1.Index = "ITMREC"
        End If
        Rs1.Seek(Me.PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' GG is "1" when the cursor is on a real record. When the move ran past the end,
        ' MovePrevious steps back to the last record and GG is "0" before FieldValueAdd runs.
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If
        ' Each S array snapshots the seventeen text boxes right after a FieldValueAdd call, giving
        ' one grid row.
        Dim S0 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Once the end is reached, every later step repeats MoveNext to EOF, then MovePrevious to
        ' the last record, with GG "0". For example, with 10 records from the start, rows S10 to
        ' S14 all come from the last record with GG "0".
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S1 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S2 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S3 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S4 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S5 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S6 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S7 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S8 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If


        Dim S9 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S10 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S11 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If


        Dim S12 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S13 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            Me.FieldValueAdd()
        End If

        Dim S14 As String() = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' This sixteenth move fills the text boxes from the record after S14, which is not added
        ' to the grid. PageEndItem takes that record's key, or the last record's key at the end of
        ' data.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            Me.FieldValueAdd()
            If ItmOrCsRec = "BRCN" Then
                Me.PageEndItem = Rs1.Fields("BRCN").Value
            Else
                Me.PageEndItem = Rs1.Fields("ITMREC").Value
            End If
        Else
            Rs1.MovePrevious()
            If ItmOrCsRec = "BRCN" Then
                Me.PageEndItem = Rs1.Fields("BRCN").Value
            Else
                Me.PageEndItem = Rs1.Fields("ITMREC").Value
            End If
            GG = "0"
            Me.FieldValueAdd()
        End If

        ' The fifteen arrays are added in cursor order, so row 0 is the page start.
        Dim AA As Object() = New Object() {S0, S1, S2, S3, S4, S5, S6, S7, S8, S9, S10, S11, S12, S13, S14}
        For Each R As String() In AA
            Me.DGd1.Rows.Add(R)
        Next R

        Dim Rw As DataGridViewRow
        ' Each row first gets one fifteenth of the grid height; for example, ScrRate * 4050 / 15 =
        ' ScrRate * 270.
        Rw = Me.DGd1.Rows(0) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(1) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(2) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(3) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(4) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(5) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(6) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(7) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(8) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(9) : Rw.Height = Me.DGd1.Height / 15

        Rw = Me.DGd1.Rows(10) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(11) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(12) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(13) : Rw.Height = Me.DGd1.Height / 15
        Rw = Me.DGd1.Rows(14) : Rw.Height = Me.DGd1.Height / 15
        ' AutoResizeRows runs after the fixed heights, so a row can grow to fit its content.
        Me.DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)
    End Sub


End Class
