' Builds one page of up to fifteen records from the ADO recordset Rs7, read in the order of its
' PINOBTH index on PI01 and BTH01, and lays out the form, instruction labels, paging buttons and
' the DGd1 grid. Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2. The page's
' first record comes from PageBeginItem and PageBeginItem2, or from the first record when
' BeginShow is "Y". The method then steps forward one record at a time, calling FieldValueAdd with
' GG set and copying Txt0 through Txt16 into one grid row per step. It leaves PageBeginItem and
' PageBeginItem2 on the record after the page, or PageEndItem and PageEndItem2 on the last record
' when the recordset runs out, so the next call with BeginShow "N" seeks from there.
Imports ADODB
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    Public Sub CmbRcdShow()
        ' Clearing the grid first matters because the row-height steps below index rows 0 to 14
        ' and assume this call added exactly those fifteen rows.
        ControlHide()
        DGd1.Rows.Clear()
        Me.Top = 0
        ' Sizes use a 9600 by 7200 unit layout scaled per axis, with ScrRate for vertical values
        ' and ScrRate2 for horizontal ones; for example, with ScrRate2 = 0.1 the form is 9600 ×
        ' 0.1 = 960 pixels wide.
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600


        CmdReturn0.Visible = True
        ' The end button spans 8500 to 9600 units across, ending flush with the form's 9600-unit
        ' width, and sits level with the first instruction label.
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        For I = 0 To 2
            Me.Controls("LblExp" & I).Visible = True
            ' Labels are 300 units high and spaced 300 apart, so they sit at 6000, 6300 and 6600
            ' without overlapping.
            Me.Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
            Me.Controls("LblExp" & I).Left = ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 300
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next

        ' The instruction text depends on Para: CMB and PIR describe editing a P/I, QTAM and QTR a
        ' quotation, ODPRNT printing an order and ODEXCEL converting an order; any other Para
        ' leaves the labels' earlier text in place.
        If Para = "CMB" Or Para = "PIR" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "QTAM" Or Para = "QTR" Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "ODPRNT" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If


        For I = 0 To 2
            Me.Controls("Cmd4" & I).Visible = True
            Me.Controls("Cmd4" & I).Top = ScrRate * 700
            ' Three equal 3200-unit buttons placed at 0, 3200 and 6400 exactly span the 9600-unit
            ' form width.
            Me.Controls("Cmd4" & I).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Me.Controls("Cmd4" & I).Height = ScrRate * 500
            Me.Controls("Cmd4" & I).Width = ScrRate2 * 3200
        Next

        Cmd40.Text = "上一頁 PageUp"
        Cmd41.Text = "下一頁 PageDown"
        Cmd42.Text = "輸某一為首P/I號搜尋 F2"

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid starts directly below Cmd10's bottom edge and is 20 pixels narrower than the
        ' form.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20

        ' Seventeen columns match the seventeen text boxes copied into each row, but only columns
        ' 0 to 11 are named here: the leading P/I with its batch and part, then three groups of
        ' merged PI, batch and part.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True

        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' Height/16 gives the header and the fifteen data rows equal slices; for example, ScrRate
        ' 0.1 makes the grid 405 high, and each slice 405/16 = 25.3, stored as 25.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16

        DGd1.Columns(0).Name = "為首P/I"
        DGd1.Columns(1).Name = "批"
        DGd1.Columns(2).Name = "部"
        DGd1.Columns(3).Name = "併入PI "
        DGd1.Columns(4).Name = "批"
        DGd1.Columns(5).Name = "部"
        DGd1.Columns(6).Name = "併入PI "
        DGd1.Columns(7).Name = "批"
        DGd1.Columns(8).Name = "部"
        DGd1.Columns(9).Name = "併入PI "
        DGd1.Columns(10).Name = "批"
        DGd1.Columns(11).Name = "部"

        ' On the first show the page starts at the first record in PI01, BTH01 order; MoveFirst
        ' needs at least one record, because ADO raises an error on an empty recordset.
        If BeginShow = "Y" Then
            Rs7.Requery()
            ' Seek only works once an Index is set, and PINOBTH is searched with two key values,
            ' PI01 then BTH01.
            Rs7.Index = "PINOBTH"
            Rs7.MoveFirst()
            PageBeginItem = Rs7.Fields("PI01").Value
            PageBeginItem2 = Rs7.Fields("BTH01").Value
            BeginShow = "N"

        Else
            ' Later shows return to the saved page start; if that key is no longer present, Seek
            ' leaves the cursor at EOF and the page falls back to the first record.
            Rs7.Seek(New Object() {PageBeginItem, PageBeginItem2})
            If Rs7.EOF = False Then
                PageBeginItem = Rs7.Fields("PI01").Value
                PageBeginItem2 = Rs7.Fields("BTH01").Value
            Else
                Rs7.MoveFirst()
                PageBeginItem = Rs7.Fields("PI01").Value
                PageBeginItem2 = Rs7.Fields("BTH01").Value
            End If

        End If

        ' Every null field of the current record becomes an empty string when its type is 202
        ' (ADO's adVarWChar) and 0 otherwise, and Update writes that back to the database; only
        ' this one record is treated.
        For I = 0 To Rs7.Fields.Count - 1
            If IsDBNull(Rs7.Fields(I).Value) Then
                If Rs7.Fields(I).Type = 202 Then
                    Rs7.Fields(I).Value = ""
                Else
                    Rs7.Fields(I).Value = 0
                End If
            End If
        Next
        Rs7.Update()

        ' Requery reloads the recordset, so the index is set and the page start sought again
        ' before any row is read.
        Rs7.Requery()
        Rs7.Index = "PINOBTH"
        Rs7.Seek(New Object() {PageBeginItem, PageBeginItem2})
        ' GG = "1" tells FieldValueAdd that the cursor is on a found record; if the seek misses,
        ' MovePrevious steps back off EOF onto the last record and GG = "0" is passed instead.
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()

        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        ' Each row is a snapshot of Txt0 through Txt16 taken right after FieldValueAdd, so it must
        ' be captured before the next FieldValueAdd call changes the boxes.
        Dim ArrayTemplate0 As String() = New String() { _
      Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
      Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
      Txt15.Text, Txt16.Text}

        ' The next fourteen steps all follow this pattern: advance, and at EOF step back to the
        ' last record with GG = "0", so a short recordset still yields fifteen rows.
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim ArrayTemplate1 As String() = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim ArrayTemplate2 As String() = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ArrayTemplate3 As String() = New String() { _
    Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
    Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
    Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ArrayTemplate4 As String() = New String() { _
Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ArrayTemplate5 As String() = New String() { _
Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim ArrayTemplate6 As String() = New String() { _
Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim ArrayTemplate7 As String() = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim ArrayTemplate8 As String() = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim ArrayTemplate9 As String() = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim ArrayTemplateA As String() = New String() { _
                Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
                Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()

        End If

        Dim ArrayTemplateB As String() = New String() { _
        Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
        Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
        Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()

        End If

        Dim ArrayTemplateC As String() = New String() { _
Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()

        End If

        Dim ArrayTemplateD As String() = New String() { _
Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs7.MovePrevious()
            GG = "0"
            FieldValueAdd()

        End If

        Dim ArrayTemplateE As String() = New String() { _
Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, _
Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
Txt15.Text, Txt16.Text}

        ' A sixteenth fetch decides where the next page begins: if a record follows the page, its
        ' PI01 and BTH01 become the new page start; otherwise the last record's keys are kept as
        ' PageEndItem and PageEndItem2, and the page start stays unchanged.
        Rs7.MoveNext()
        If Rs7.EOF = False Then
            GG = "1"
            FieldValueAdd()

            PageBeginItem = Rs7.Fields("PI01").Value
            PageBeginItem2 = Rs7.Fields("BTH01").Value

        Else
            Rs7.MovePrevious()
            PageEndItem = Rs7.Fields("PI01").Value
            PageEndItem2 = Rs7.Fields("BTH01").Value
            GG = "0"
            FieldValueAdd()

        End If


        ' The fifteen snapshots, in fetch order, become the grid rows from top to bottom.
        Dim rows As Object() = New Object() {ArrayTemplate0, ArrayTemplate1, ArrayTemplate2, ArrayTemplate3, _
                                             ArrayTemplate4, ArrayTemplate5, ArrayTemplate6, ArrayTemplate7, _
                                             ArrayTemplate8, ArrayTemplate9, ArrayTemplateA, ArrayTemplateB, _
                                             ArrayTemplateC, ArrayTemplateD, ArrayTemplateE}

        For Each rowArray As String() In rows

            ' Each String() of 17 values is passed as the ParamArray of Rows.Add, so it fills the
            ' seventeen columns left to right.
            DGd1.Rows.Add(rowArray)

        Next

        ' Each data row gets the same Height/16 slice as the header, so all sixteen bands are the
        ' same height.
        Dim row As DataGridViewRow = DGd1.Rows(0)
        row.Height = DGd1.Height / 16

        Dim row2 As DataGridViewRow = DGd1.Rows(1)
        row2.Height = DGd1.Height / 16

        Dim row3 As DataGridViewRow = DGd1.Rows(2)
        row3.Height = DGd1.Height / 16

        Dim row4 As DataGridViewRow = DGd1.Rows(3)
        row4.Height = DGd1.Height / 16

        Dim row5 As DataGridViewRow = DGd1.Rows(4)
        row5.Height = DGd1.Height / 16

        Dim row6 As DataGridViewRow = DGd1.Rows(5)
        row6.Height = DGd1.Height / 16

        Dim row7 As DataGridViewRow = DGd1.Rows(6)
        row7.Height = DGd1.Height / 16

        Dim row8 As DataGridViewRow = DGd1.Rows(7)
        row8.Height = DGd1.Height / 16

        Dim row9 As DataGridViewRow = DGd1.Rows(8)
        row9.Height = DGd1.Height / 16

        Dim rowA As DataGridViewRow = DGd1.Rows(9)
        rowA.Height = DGd1.Height / 16

        Dim rowB As DataGridViewRow = DGd1.Rows(10)
        rowB.Height = DGd1.Height / 16

        Dim rowC As DataGridViewRow = DGd1.Rows(11)
        rowC.Height = DGd1.Height / 16

        Dim rowD As DataGridViewRow = DGd1.Rows(12)
        rowD.Height = DGd1.Height / 16

        Dim rowE As DataGridViewRow = DGd1.Rows(13)
        rowE.Height = DGd1.Height / 16

        Dim rowF As DataGridViewRow = DGd1.Rows(14)
        rowF.Height = DGd1.Height / 16

        ' Columns are sized last, after all fifteen rows exist, so their widths fit both the
        ' headers and every cell.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub


End Class
