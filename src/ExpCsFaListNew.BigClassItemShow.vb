' Builds the big-class browsing screen: it lays out buttons, prompt labels, a code-entry box and
' the DGd1 grid, then fills the grid with one page of fifteen records from Rs1. Every vertical
' position and height is scaled by ScrRate and every horizontal one by ScrRate2. The data part
' first positions Rs1 at PageBeginItem, or at the first record when BeginShow is "Y". It replaces
' nulls in that record and requeries. It then steps forward fifteen times, calling FieldValueAdd
' at each step and copying Txt0 to Txt16 into one row array. PageBeginItem and PageEndItem are
' left holding the CODE values of the page's first and last records, and GG is set to "1" or "0"
' before each FieldValueAdd call.
Imports ADODB
Imports ADOX

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The seventeen boxes Txt0 to Txt16 pass values from FieldValueAdd to the grid. After each
    ''' FieldValueAdd call their Text values are copied, index for index, into one row array, so box
    ''' N always feeds grid column N.
    ''' </summary>
    Dim Txt0 As TextBox
    Dim Txt1 As TextBox
    Dim Txt2 As TextBox
    Dim Txt3 As TextBox
    Dim Txt4 As TextBox
    Dim Txt5 As TextBox
    Dim Txt6 As TextBox
    Dim Txt7 As TextBox
    Dim Txt8 As TextBox
    Dim Txt9 As TextBox
    Dim Txt10 As TextBox
    Dim Txt11 As TextBox
    Dim Txt12 As TextBox
    Dim Txt13 As TextBox
    Dim Txt14 As TextBox
    Dim Txt15 As TextBox
    Dim Txt16 As TextBox

    ''' <summary>
    ''' Rebuilds the layout and the current page on every call. When BeginShow is not "Y", the page
    ''' starts at whatever code PageBeginItem already holds. If Rs1 has no current record, only the
    ''' layout and an empty grid are shown, and PageBeginItem and PageEndItem keep their old values.
    ''' </summary>
    Sub BigClassItemShow()
        Dim X1 As Integer

        ' Other controls are hidden and the grid emptied first, so the rows added below are the
        ' only rows and Rows(0) to Rows(14) later refer to this page.
        ControlHide()
        DGd1.Rows.Clear()

        CmdReturn0.Visible = True
        ' Vertical values use ScrRate and horizontal ones use ScrRate2, so a design value of 5800
        ' becomes 580 when ScrRate is 0.1. Left values also add the form's own Left, so these
        ' positions move with where the form sits.
        CmdReturn0.Top = ScrRate * 5800
        CmdReturn0.Left = Left + ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' The three explanation labels are found by name, so LblExp0 to LblExp2 must exist
        ' directly in Me.Controls; a missing name returns Nothing and the With block would fail.
        For X1 = 0 To 2

            With Me.Controls("LblExp" & CStr(X1))
                .Visible = True
                ' Each label sits 300 scaled units below the one before it: X1 = 0, 1 and 2 give
                ' ScrRate times 6000, 6300 and 6600.
                .Top = ScrRate * 6000 + ScrRate * 300 * X1
                .Left = Left + ScrRate2 * 500
                .Height = ScrRate * 300
                .Width = ScrRate2 * 8500
            End With

        Next

        ' The label texts tell the user to enter a big-class code and pick an item, and say that a
        ' code not found in the file leads to entering data under that new code.
        LblExp0.Text = "1. 此部分是將大分類檔調出來, 由你輸入某種系列的大分類代碼, 然後去點選你要的 ITEM."
        LblExp1.Text = "2. 如果此代碼大分類檔中都沒有, 系統會以新代碼去讓你輸入資料. "
        ' The third label is made visible but emptied, so no text from an earlier screen stays in
        ' it.
        LblExp2.Text = ""

        ' The names "Cmd10" and "Cmd11" are built from the prefix and the index, giving the
        ' previous-page and next-page buttons on one row.
        For X1 = 0 To 1
            With Me.Controls("Cmd1" & CStr(X1))

                .Visible = True
                .Top = ScrRate * 700
                ' Each button is 2000 wide and shifted by 2000 times its index, so Cmd11 starts
                ' exactly where Cmd10 ends.
                .Left = Left + ScrRate2 * 0 + ScrRate2 * X1 * 2000
                .Height = ScrRate * 500
                .Width = ScrRate2 * 2000

            End With
        Next X1

        Cmd10.Text = "上一頁"
        Cmd11.Text = "下一頁"

        LblNbr1.Visible = True
        LblNbr1.Top = ScrRate * 700
        ' LblNbr1 and then TxtNbr1 are chained to the right of Cmd11. These assignments must run
        ' after the button loop and in this order, and moving either button moves the prompt and
        ' the entry box with it.
        LblNbr1.Left = Cmd11.Left + Cmd11.Width
        LblNbr1.Height = ScrRate * 500
        LblNbr1.Width = ScrRate2 * 3500
        LblNbr1.Text = "輸一個大分類代碼後, 按 ENTER 鍵 !"

        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 700
        TxtNbr1.Left = LblNbr1.Left + LblNbr1.Width
        TxtNbr1.Height = ScrRate * 300
        TxtNbr1.Width = ScrRate2 * 2000
        ' The entry box takes at most 15 characters of code and gets focus, so typing can start at
        ' once.
        TxtNbr1.MaxLength = 15
        TxtNbr1.Focus()

        DGd1.Visible = True
        ' This grid height is later divided by 15 to give each of the fifteen page rows an equal
        ' share.
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Width - 20
        ' The grid is placed directly under the paging buttons, which relies on Cmd10 having been
        ' positioned in the loop above.
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Left + 20

        ' Seventeen columns match the seventeen entries (indexes 0 to 16) of each row array built
        ' below. The two counts must change together, or Rows.Add gets more values than there are
        ' columns.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False

        DGd1.Columns(0).Name = "大分類代碼"
        DGd1.Columns(1).Name = "英文 1行"
        DGd1.Columns(2).Name = "英文 2行"
        DGd1.Columns(3).Name = "英文 3行"
        DGd1.Columns(4).Name = "中文 1行"
        DGd1.Columns(5).Name = "中文 2行"
        DGd1.Columns(6).Name = "中文 3行"

        ' Columns 7 to 16 get empty names, so only the first seven have headers, while the other
        ' ten still show the values copied from Txt7 to Txt16.
        DGd1.Columns(7).Name = ""
        DGd1.Columns(8).Name = ""
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        ' Both flags being false means Rs1 has records and a current row. Otherwise the whole page
        ' fill is skipped and the grid stays empty.
        If Rs1.EOF = False And Rs1.BOF = False Then

            ' On the first show the page starts at the first record, whose CODE becomes
            ' PageBeginItem. BeginShow is then set to "N", so later calls reuse PageBeginItem.
            If BeginShow = "Y" Then
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("CODE").Value
                BeginShow = "N"
            Else
                ' Seek looks for an exact match on PageBeginItem. If that code is no longer
                ' present, the cursor lands on EOF and the page falls back to the first record; a
                ' start code that has been deleted, for example, restarts paging from the top.
                Rs1.Seek(PageBeginItem)
                If Rs1.EOF = False Then
                    PageBeginItem = Rs1.Fields("CODE").Value
                Else
                    Rs1.MoveFirst()
                    PageBeginItem = Rs1.Fields("CODE").Value
                End If
            End If

            ' Each null field of the current record, which is the page's first record, is replaced
            ' before display: type code 202 gets an empty string and any other type gets 0. Only
            ' this one record is checked, not the other fourteen on the page.
            For X1 = 0 To Rs1.Fields.Count - 1

                If IsDBNull(Rs1.Fields(X1).Value) Then
                    If Rs1.Fields(X1).Type = 202 Then
                        Rs1.Fields(X1).Value = ""
                    Else
                        Rs1.Fields(X1).Value = 0
                    End If
                    ' Update runs inside the loop, once for each null field, so each replacement
                    ' is saved as soon as it is made.
                    Rs1.Update()
                End If

            Next

            ' Requery reloads the recordset so the replaced values are read back. This is why the
            ' page start must be found again with Seek below.
            Rs1.Requery()
            ' The CODE index is set here because the Seek that follows looks up the code through
            ' it.
            Rs1.Index = "CODE"

            ' ArrFields to ArrFields14 each hold one grid row of seventeen strings, filled from
            ' Txt0 to Txt16 right after a FieldValueAdd call.
            Dim ArrFields(16) As String

            ' The page start is found again because Requery moved the cursor away from it.
            Rs1.Seek(PageBeginItem)
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                ' If the start code is not found after the requery, the cursor steps back from EOF
                ' onto the last record, and GG is "0" rather than "1" for this FieldValueAdd call.
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            ' The boxes are copied right after FieldValueAdd and before the next move, because the
            ' same seventeen boxes are read again after the next call.
            ArrFields(0) = Txt0.Text
            ArrFields(1) = Txt1.Text
            ArrFields(2) = Txt2.Text
            ArrFields(3) = Txt3.Text
            ArrFields(4) = Txt4.Text
            ArrFields(5) = Txt5.Text
            ArrFields(6) = Txt6.Text
            ArrFields(7) = Txt7.Text
            ArrFields(8) = Txt8.Text
            ArrFields(9) = Txt9.Text
            ArrFields(10) = Txt10.Text
            ArrFields(11) = Txt11.Text
            ArrFields(12) = Txt12.Text
            ArrFields(13) = Txt13.Text
            ArrFields(14) = Txt14.Text
            ArrFields(15) = Txt15.Text
            ArrFields(16) = Txt16.Text
            ' The next fourteen steps all follow one pattern: MoveNext, and if that runs past the
            ' end, MovePrevious back to the last record with GG = "0". A page near the end
            ' therefore still yields fifteen rows. Starting three records from the end, rows 0 to
            ' 2 come from real records with GG = "1", and rows 3 to 14 are built on the last
            ' record with GG = "0".
            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields1(16) As String
            ArrFields1(0) = Txt0.Text
            ArrFields1(1) = Txt1.Text
            ArrFields1(2) = Txt2.Text
            ArrFields1(3) = Txt3.Text
            ArrFields1(4) = Txt4.Text
            ArrFields1(5) = Txt5.Text
            ArrFields1(6) = Txt6.Text
            ArrFields1(7) = Txt7.Text
            ArrFields1(8) = Txt8.Text
            ArrFields1(9) = Txt9.Text
            ArrFields1(10) = Txt10.Text
            ArrFields1(11) = Txt11.Text
            ArrFields1(12) = Txt12.Text
            ArrFields1(13) = Txt13.Text
            ArrFields1(14) = Txt14.Text
            ArrFields1(15) = Txt15.Text
            ArrFields1(16) = Txt16.Text

            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields2(16) As String
            ArrFields2(0) = Txt0.Text
            ArrFields2(1) = Txt1.Text
            ArrFields2(2) = Txt2.Text
            ArrFields2(3) = Txt3.Text
            ArrFields2(4) = Txt4.Text
            ArrFields2(5) = Txt5.Text
            ArrFields2(6) = Txt6.Text
            ArrFields2(7) = Txt7.Text
            ArrFields2(8) = Txt8.Text
            ArrFields2(9) = Txt9.Text
            ArrFields2(10) = Txt10.Text
            ArrFields2(11) = Txt11.Text
            ArrFields2(12) = Txt12.Text
            ArrFields2(13) = Txt13.Text
            ArrFields2(14) = Txt14.Text
            ArrFields2(15) = Txt15.Text
            ArrFields2(16) = Txt16.Text
            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields3(16) As String
            ArrFields3(0) = Txt0.Text
            ArrFields3(1) = Txt1.Text
            ArrFields3(2) = Txt2.Text
            ArrFields3(3) = Txt3.Text
            ArrFields3(4) = Txt4.Text
            ArrFields3(5) = Txt5.Text
            ArrFields3(6) = Txt6.Text
            ArrFields3(7) = Txt7.Text
            ArrFields3(8) = Txt8.Text
            ArrFields3(9) = Txt9.Text
            ArrFields3(10) = Txt10.Text
            ArrFields3(11) = Txt11.Text
            ArrFields3(12) = Txt12.Text
            ArrFields3(13) = Txt13.Text
            ArrFields3(14) = Txt14.Text
            ArrFields3(15) = Txt15.Text
            ArrFields3(16) = Txt16.Text
            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields4(16) As String
            ArrFields4(0) = Txt0.Text
            ArrFields4(1) = Txt1.Text
            ArrFields4(2) = Txt2.Text
            ArrFields4(3) = Txt3.Text
            ArrFields4(4) = Txt4.Text
            ArrFields4(5) = Txt5.Text
            ArrFields4(6) = Txt6.Text
            ArrFields4(7) = Txt7.Text
            ArrFields4(8) = Txt8.Text
            ArrFields4(9) = Txt9.Text
            ArrFields4(10) = Txt10.Text
            ArrFields4(11) = Txt11.Text
            ArrFields4(12) = Txt12.Text
            ArrFields4(13) = Txt13.Text
            ArrFields4(14) = Txt14.Text
            ArrFields4(15) = Txt15.Text
            ArrFields4(16) = Txt16.Text
            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields5(16) As String
            ArrFields5(0) = Txt0.Text
            ArrFields5(1) = Txt1.Text
            ArrFields5(2) = Txt2.Text
            ArrFields5(3) = Txt3.Text
            ArrFields5(4) = Txt4.Text
            ArrFields5(5) = Txt5.Text
            ArrFields5(6) = Txt6.Text
            ArrFields5(7) = Txt7.Text
            ArrFields5(8) = Txt8.Text
            ArrFields5(9) = Txt9.Text
            ArrFields5(10) = Txt10.Text
            ArrFields5(11) = Txt11.Text
            ArrFields5(12) = Txt12.Text
            ArrFields5(13) = Txt13.Text
            ArrFields5(14) = Txt14.Text
            ArrFields5(15) = Txt15.Text
            ArrFields5(16) = Txt16.Text

            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields6(16) As String
            ArrFields6(0) = Txt0.Text
            ArrFields6(1) = Txt1.Text
            ArrFields6(2) = Txt2.Text
            ArrFields6(3) = Txt3.Text
            ArrFields6(4) = Txt4.Text
            ArrFields6(5) = Txt5.Text
            ArrFields6(6) = Txt6.Text
            ArrFields6(7) = Txt7.Text
            ArrFields6(8) = Txt8.Text
            ArrFields6(9) = Txt9.Text
            ArrFields6(10) = Txt10.Text
            ArrFields6(11) = Txt11.Text
            ArrFields6(12) = Txt12.Text
            ArrFields6(13) = Txt13.Text
            ArrFields6(14) = Txt14.Text
            ArrFields6(15) = Txt15.Text
            ArrFields6(16) = Txt16.Text

            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields7(16) As String
            ArrFields7(0) = Txt0.Text
            ArrFields7(1) = Txt1.Text
            ArrFields7(2) = Txt2.Text
            ArrFields7(3) = Txt3.Text
            ArrFields7(4) = Txt4.Text
            ArrFields7(5) = Txt5.Text
            ArrFields7(6) = Txt6.Text
            ArrFields7(7) = Txt7.Text
            ArrFields7(8) = Txt8.Text
            ArrFields7(9) = Txt9.Text
            ArrFields7(10) = Txt10.Text
            ArrFields7(11) = Txt11.Text
            ArrFields7(12) = Txt12.Text
            ArrFields7(13) = Txt13.Text
            ArrFields7(14) = Txt14.Text
            ArrFields7(15) = Txt15.Text
            ArrFields7(16) = Txt16.Text
            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields8(16) As String
            ArrFields8(0) = Txt0.Text
            ArrFields8(1) = Txt1.Text
            ArrFields8(2) = Txt2.Text
            ArrFields8(3) = Txt3.Text
            ArrFields8(4) = Txt4.Text
            ArrFields8(5) = Txt5.Text
            ArrFields8(6) = Txt6.Text
            ArrFields8(7) = Txt7.Text
            ArrFields8(8) = Txt8.Text
            ArrFields8(9) = Txt9.Text
            ArrFields8(10) = Txt10.Text
            ArrFields8(11) = Txt11.Text
            ArrFields8(12) = Txt12.Text
            ArrFields8(13) = Txt13.Text
            ArrFields8(14) = Txt14.Text
            ArrFields8(15) = Txt15.Text
            ArrFields8(16) = Txt16.Text
            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields9(16) As String
            ArrFields9(0) = Txt0.Text
            ArrFields9(1) = Txt1.Text
            ArrFields9(2) = Txt2.Text
            ArrFields9(3) = Txt3.Text
            ArrFields9(4) = Txt4.Text
            ArrFields9(5) = Txt5.Text
            ArrFields9(6) = Txt6.Text
            ArrFields9(7) = Txt7.Text
            ArrFields9(8) = Txt8.Text
            ArrFields9(9) = Txt9.Text
            ArrFields9(10) = Txt10.Text
            ArrFields9(11) = Txt11.Text
            ArrFields9(12) = Txt12.Text
            ArrFields9(13) = Txt13.Text
            ArrFields9(14) = Txt14.Text
            ArrFields9(15) = Txt15.Text
            ArrFields9(16) = Txt16.Text
            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields10(16) As String
            ArrFields10(0) = Txt0.Text
            ArrFields10(1) = Txt1.Text
            ArrFields10(2) = Txt2.Text
            ArrFields10(3) = Txt3.Text
            ArrFields10(4) = Txt4.Text
            ArrFields10(5) = Txt5.Text
            ArrFields10(6) = Txt6.Text
            ArrFields10(7) = Txt7.Text
            ArrFields10(8) = Txt8.Text
            ArrFields10(9) = Txt9.Text
            ArrFields10(10) = Txt10.Text
            ArrFields10(11) = Txt11.Text
            ArrFields10(12) = Txt12.Text
            ArrFields10(13) = Txt13.Text
            ArrFields10(14) = Txt14.Text
            ArrFields10(15) = Txt15.Text
            ArrFields10(16) = Txt16.Text
            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields11(16) As String
            ArrFields11(0) = Txt0.Text
            ArrFields11(1) = Txt1.Text
            ArrFields11(2) = Txt2.Text
            ArrFields11(3) = Txt3.Text
            ArrFields11(4) = Txt4.Text
            ArrFields11(5) = Txt5.Text
            ArrFields11(6) = Txt6.Text
            ArrFields11(7) = Txt7.Text
            ArrFields11(8) = Txt8.Text
            ArrFields11(9) = Txt9.Text
            ArrFields11(10) = Txt10.Text
            ArrFields11(11) = Txt11.Text
            ArrFields11(12) = Txt12.Text
            ArrFields11(13) = Txt13.Text
            ArrFields11(14) = Txt14.Text
            ArrFields11(15) = Txt15.Text
            ArrFields11(16) = Txt16.Text
            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields12(16) As String
            ArrFields12(0) = Txt0.Text
            ArrFields12(1) = Txt1.Text
            ArrFields12(2) = Txt2.Text
            ArrFields12(3) = Txt3.Text
            ArrFields12(4) = Txt4.Text
            ArrFields12(5) = Txt5.Text
            ArrFields12(6) = Txt6.Text
            ArrFields12(7) = Txt7.Text
            ArrFields12(8) = Txt8.Text
            ArrFields12(9) = Txt9.Text
            ArrFields12(10) = Txt10.Text
            ArrFields12(11) = Txt11.Text
            ArrFields12(12) = Txt12.Text
            ArrFields12(13) = Txt13.Text
            ArrFields12(14) = Txt14.Text
            ArrFields12(15) = Txt15.Text
            ArrFields12(16) = Txt16.Text
            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields13(16) As String
            ArrFields13(0) = Txt0.Text
            ArrFields13(1) = Txt1.Text
            ArrFields13(2) = Txt2.Text
            ArrFields13(3) = Txt3.Text
            ArrFields13(4) = Txt4.Text
            ArrFields13(5) = Txt5.Text
            ArrFields13(6) = Txt6.Text
            ArrFields13(7) = Txt7.Text
            ArrFields13(8) = Txt8.Text
            ArrFields13(9) = Txt9.Text
            ArrFields13(10) = Txt10.Text
            ArrFields13(11) = Txt11.Text
            ArrFields13(12) = Txt12.Text
            ArrFields13(13) = Txt13.Text
            ArrFields13(14) = Txt14.Text
            ArrFields13(15) = Txt15.Text
            ArrFields13(16) = Txt16.Text
            Rs1.MoveNext()
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                FieldValueAdd()
            End If
            Dim ArrFields14(16) As String
            ArrFields14(0) = Txt0.Text
            ArrFields14(1) = Txt1.Text
            ArrFields14(2) = Txt2.Text
            ArrFields14(3) = Txt3.Text
            ArrFields14(4) = Txt4.Text
            ArrFields14(5) = Txt5.Text
            ArrFields14(6) = Txt6.Text
            ArrFields14(7) = Txt7.Text
            ArrFields14(8) = Txt8.Text
            ArrFields14(9) = Txt9.Text
            ArrFields14(10) = Txt10.Text
            ArrFields14(11) = Txt11.Text
            ArrFields14(12) = Txt12.Text
            ArrFields14(13) = Txt13.Text
            ArrFields14(14) = Txt14.Text
            ArrFields14(15) = Txt15.Text
            ArrFields14(16) = Txt16.Text
            Rs1.MoveNext()
            ' The fifteenth step also records PageEndItem, the CODE of the record the page ends
            ' on. When the end of Rs1 was reached, this is the last record's code.
            If Rs1.EOF = False Then
                GG = "1"
                FieldValueAdd()
                PageEndItem = Rs1.Fields("CODE").Value
            Else
                Rs1.MovePrevious()
                PageEndItem = Rs1.Fields("CODE").Value
                GG = "0"
                FieldValueAdd()
            End If

            ' The fifteen row arrays are collected in step order, so grid row N shows the record
            ' reached after N steps from PageBeginItem.
            Dim Arr(14) As Object
            Arr(0) = ArrFields
            Arr(1) = ArrFields1
            Arr(2) = ArrFields2
            Arr(3) = ArrFields3
            Arr(4) = ArrFields4
            Arr(5) = ArrFields5
            Arr(6) = ArrFields6
            Arr(7) = ArrFields7
            Arr(8) = ArrFields8
            Arr(9) = ArrFields9
            Arr(10) = ArrFields10
            Arr(11) = ArrFields11
            Arr(12) = ArrFields12
            Arr(13) = ArrFields13
            Arr(14) = ArrFields14

            Dim MyRow As String()
            For Each MyRow In Arr
                ' Each String() is passed as the value list of one new row, so element N fills
                ' column N; each array has as many entries as ColumnCount.
                DGd1.Rows.Add(MyRow)
            Next
            ' The fixed indexes 0 to 14 rely on exactly fifteen rows having been added, which the
            ' end-of-recordset handling above ensures.
            Dim row0 As DataGridViewRow = DGd1.Rows(0)
            ' The division yields a Double that is converted to the Integer row height; a grid
            ' 4050 high gives rows 270 high.
            row0.Height = DGd1.Height / 15
            Dim row1 As DataGridViewRow = DGd1.Rows(1)
            row1.Height = DGd1.Height / 15

            Dim row2 As DataGridViewRow = DGd1.Rows(2)
            row2.Height = DGd1.Height / 15

            Dim row3 As DataGridViewRow = DGd1.Rows(3)
            row3.Height = DGd1.Height / 15

            Dim row4 As DataGridViewRow = DGd1.Rows(4)
            row4.Height = DGd1.Height / 15

            Dim row5 As DataGridViewRow = DGd1.Rows(5)
            row5.Height = DGd1.Height / 15

            Dim row6 As DataGridViewRow = DGd1.Rows(6)
            row6.Height = DGd1.Height / 15

            Dim row7 As DataGridViewRow = DGd1.Rows(7)
            row7.Height = DGd1.Height / 15

            Dim row8 As DataGridViewRow = DGd1.Rows(8)
            row8.Height = DGd1.Height / 15

            Dim row9 As DataGridViewRow = DGd1.Rows(9)
            row9.Height = DGd1.Height / 15

            Dim row10 As DataGridViewRow = DGd1.Rows(10)
            row10.Height = DGd1.Height / 15

            Dim row11 As DataGridViewRow = DGd1.Rows(11)
            row11.Height = DGd1.Height / 15

            Dim row12 As DataGridViewRow = DGd1.Rows(12)
            row12.Height = DGd1.Height / 15

            Dim row13 As DataGridViewRow = DGd1.Rows(13)
            row13.Height = DGd1.Height / 15

            Dim row14 As DataGridViewRow = DGd1.Rows(14)
            row14.Height = DGd1.Height / 15

            ' Columns are widened to fit all cells, headers included, only after every row is in
            ' place.
            DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        End If

    End Sub

End Class
