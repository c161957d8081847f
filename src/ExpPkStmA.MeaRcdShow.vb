' Fills one page of the DGd1 grid with fifteen records from the ADO recordset Rs12, and lays out
' the help labels, paging buttons and return button around it. Positions and sizes are scaled by
' ProSinMdl01.ScrRate for Top and Height and by ScrRate2 for Left and Width. MeaRcdShow picks a
' start record from BeginShow and PageBeginItem, then walks Rs12 forward one record at a time. For
' each record it runs FieldValueAdd and copies the Text of the seventeen Txt boxes into a string
' array, which becomes one grid row. PageBeginItem is left holding a record key, and the next call
' made with BeginShow not "Y" seeks back to it.
Imports ADODB
Imports Microsoft.VisualBasic.FileIO
Imports System.Math
Imports System.Runtime.InteropServices

Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One text box per grid column. Their Text values are read right after each FieldValueAdd call
    ''' and become the cells of one grid row.
    ''' </summary>
    Dim Txt0, Txt1, Txt2, Txt3, Txt4, Txt5, Txt6, Txt7, Txt8, Txt9, Txt10, Txt11, Txt12, Txt13, Txt14, Txt15, Txt16 As TextBox

    ''' <summary>
    ''' Declared without a type, so it holds an Object. MeaRcdShow sets it to 1 on every call.
    ''' </summary>
    Dim CCC

    ''' <summary>
    ''' Builds the page in this order: layout, start record, null cleanup, then fifteen
    ''' read-and-snapshot steps. The cursor must sit on a record before the null cleanup touches
    ''' Rs12's fields.
    ''' </summary>
    Sub MeaRcdShow()
        Dim Txt() As String

        ' Hides the other controls and clears the old rows first, so a repeat call never appends a
        ' second page below the first.
        ControlHide()
        DGd1.Rows.Clear()

        CmdReturn0.Visible = True
        CmdReturn0.Top = ProSinMdl01.ScrRate * 6000
        CmdReturn0.Left = ProSinMdl01.ScrRate2 * 8500
        CmdReturn0.Height = ProSinMdl01.ScrRate * 500
        CmdReturn0.Width = ProSinMdl01.ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' Stacks LblExp0 to LblExp2 one label height (300 scaled units) apart. With i = 2, for
        ' example, Top is ScrRate * 6600.
        For i = 0 To 2
            Me.Controls("LblExp" & i).Visible = True
            Me.Controls("LblExp" & i).Top = ProSinMdl01.ScrRate * 6000 + ProSinMdl01.ScrRate * 300 * i
            Me.Controls("LblExp" & i).Left = ProSinMdl01.ScrRate2 * 500
            Me.Controls("LblExp" & i).Height = ProSinMdl01.ScrRate * 300
            Me.Controls("LblExp" & i).Width = ProSinMdl01.ScrRate2 * 8500
        Next

        ' Chooses the help text from the mode in ProSinMdl01.Para. If Para matches none of the
        ' listed modes, the labels keep whatever text they had before.
        If ProSinMdl01.Para = "MEA" Or ProSinMdl01.Para = "PIR" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If ProSinMdl01.Para = "QTAM" Or ProSinMdl01.Para = "QTR" Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If ProSinMdl01.Para = "ODPRNT" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If ProSinMdl01.Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要轉那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' Places Cmd40 to Cmd42 side by side with no gap, because each Left step equals the width
        ' (3200 scaled units). Cmd42 starts at ScrRate2 * 6400.
        For i = 0 To 2
            Me.Controls("Cmd4" & i).Visible = True
            Me.Controls("Cmd4" & i).Top = ProSinMdl01.ScrRate * 700
            Me.Controls("Cmd4" & i).Left = ProSinMdl01.ScrRate2 * 0 + ProSinMdl01.ScrRate2 * i * 3200
            Me.Controls("Cmd4" & i).Height = ProSinMdl01.ScrRate * 500
            Me.Controls("Cmd4" & i).Width = ProSinMdl01.ScrRate2 * 3200
        Next

        Cmd40.Text = "上一頁 PageUp"
        Cmd41.Text = "下一頁 PageDown"
        Cmd42.Text = "輸某一為首P/I號搜尋 F2"

        '---------------------------------------------
        DGd1.Visible = True
        DGd1.Height = ProSinMdl01.ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' Places the grid directly under Cmd10.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Sets seventeen columns to match the seventeen values in each snapshot array. Only the
        ' first nine get header names, in three groups of PI, 部 and 交期. The remaining columns keep
        ' their default names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' Splits the grid height into sixteen equal bands: one for the header and fifteen for the
        ' data rows. If the scaled height were 405, each band would be 25.3125, which becomes 25
        ' when assigned to an Integer.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "為首P/I"
        DGd1.Columns(1).Name = "部"
        DGd1.Columns(2).Name = "交期"
        DGd1.Columns(3).Name = "併入PI "
        DGd1.Columns(4).Name = "部"
        DGd1.Columns(5).Name = "交期"
        DGd1.Columns(6).Name = "併入PI"
        DGd1.Columns(7).Name = "部"
        DGd1.Columns(8).Name = "交期"
        CCC = 1
        ' On a first showing the page starts at the first record. Otherwise it seeks back to the
        ' saved PageBeginItem on the recordset's current index, and falls back to the first record
        ' when no match leaves the cursor at EOF.
        If BeginShow = "Y" Then
            Rs12.MoveFirst()
            PageBeginItem = Rs12("PI01").Value
            BeginShow = "N"
        Else
            Rs12.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs12.EOF Then
                PageBeginItem = Rs12("PI01").Value
            Else
                Rs12.MoveFirst()
                PageBeginItem = Rs12("PI01").Value
            End If
        End If

        Dim j As Integer
        ' Replaces nulls in the current record only. Fields of type 202 (adVarWChar in ADO's
        ' DataTypeEnum) get an empty string, and every other type gets 0. This lets the later
        ' reads treat every field as a value.
        For j = 0 To Rs12.Fields.Count - 1
            If IsDBNull(Rs12(j).Value) Then
                If Rs12(j).Type = 202 Then
                    Rs12(j).Value = ""
                Else
                    Rs12(j).Value = 0
                End If
            End If
        Next
        ' Requery re-runs the recordset's query and moves the cursor. That is why the index is set
        ' and the seek is repeated just after this.
        Rs12.Update()
        Rs12.Requery()

        Rs12.Index = "PINO"
        Rs12.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' If the seek finds no match, the cursor steps back one record and FieldValueAdd runs with
        ' GG set to "0" instead of "1".
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        '--

        Txt = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        ' Each following block moves one record forward. If that reaches EOF, it steps back to the
        ' last record and runs FieldValueAdd with GG "0". With only three records left from the
        ' start record, rows four to fifteen each hit EOF, step back to the last record and use GG
        ' "0".
        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        ' Each new array reads the boxes afresh, so every row holds the values left by the
        ' FieldValueAdd call just before it.
        Dim Txt1_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        '--

        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt2_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        '--

        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt3_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        '--

        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt4_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt5_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        '--

        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt6_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt7_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt8_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt9_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt10_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt11_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt12_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt13_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs12.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If


        Dim Txt14_0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        ' The fifteenth step also records a key. If a record exists here, PageBeginItem becomes
        ' its PI01, so a later call seeks to this record. If EOF was reached, PageEndItem takes
        ' the last record's PI01 instead.
        Rs12.MoveNext()
        If Not Rs12.EOF Then
            GG = "1"
            FieldValueAdd()
            PageBeginItem = Rs12("PI01").Value
        Else
            Rs12.MovePrevious()
            PageEndItem = Rs12("PI01").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' Puts the fifteen row arrays in display order. The first is the start record's snapshot.
        Dim Txt2_() As Object = {Txt, Txt1_0, Txt2_0, Txt3_0, Txt4_0, Txt5_0, Txt6_0, Txt7_0, Txt8_0, Txt9_0, Txt10_0, Txt11_0, Txt12_0, Txt13_0, Txt14_0}

        Dim TxtRow() As String
        ' Each String array goes to Rows.Add as its list of values, filling the cells left to
        ' right.
        For Each TxtRow In Txt2_
            DGd1.Rows.Add(TxtRow)
        Next


        ' Gives each of the fifteen rows the same one-sixteenth band of the grid height used for
        ' the header. This only works because exactly fifteen rows were just added.
        Dim row1 As DataGridViewRow = DGd1.Rows(0)
        row1.Height = DGd1.Height / 16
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
        Dim row10 As DataGridViewRow = DGd1.Rows(9)
        row10.Height = DGd1.Height / 16
        Dim row11 As DataGridViewRow = DGd1.Rows(10)
        row11.Height = DGd1.Height / 16
        Dim row12 As DataGridViewRow = DGd1.Rows(11)
        row12.Height = DGd1.Height / 16
        Dim row13 As DataGridViewRow = DGd1.Rows(12)
        row13.Height = DGd1.Height / 16
        Dim row14 As DataGridViewRow = DGd1.Rows(13)
        row14.Height = DGd1.Height / 16
        Dim row15 As DataGridViewRow = DGd1.Rows(14)
        row15.Height = DGd1.Height / 16


        ' Widens the columns to fit their content after the fixed heights are set.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        ' Writes any pending changes to the record the cursor ends on, which is the last record
        ' read for this page.
        Rs12.Update()

    End Sub

End Class
