' Lays out a browsing screen for the big-category records in Rs1 and fills DGd1 with one page of
' fifteen rows that starts at the CODE held in PageBeginItem. BigClassItemShow first calls
' ControlHide and then places the buttons, instruction labels, code-entry box and grid, scaling
' vertical measures by ScrRate and horizontal ones by ScrRate2. It then walks the recordset one
' record per row. For each row it calls FieldValueAdd and copies Txt0 to Txt16 into a 17-element
' string array, so each row holds whatever FieldValueAdd has just left in those boxes. It shares
' BeginShow, PageBeginItem, PageEndItem and GG with the rest of the form, and it leaves
' PageEndItem set to the CODE shown on the fifteenth row.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Seventeen text boxes act as a one-record buffer. After each FieldValueAdd call, their Text
    ''' values are copied in order into a row array, so Txt0 to Txt16 land in grid columns 0 to 16.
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
    ''' Rebuilds the screen and the grid page on every call, so repeat calls do not pile up rows.
    ''' When Rs1 has records, exactly fifteen rows are added. When Rs1is empty, the layout is still
    ''' done, but the grid keeps only its headers and PageBeginItem and PageEndItem are not changed.
    ''' </summary>
    Sub BigClassItemShow()
        Dim I As Integer


        ' Runs before any control is made visible here, so every setting below takes effect after
        ' it.
        Call ControlHide()

        ' Clearing first stops a repeat call from adding a second set of fifteen rows under the
        ' first; setting ColumnCount further down does not remove existing rows.
        DGd1.Rows.Clear()

        CmdReturn0.Visible = True
        ' Positions are in design units: Top and Height are multiplied by ScrRate, Left and Width
        ' by ScrRate2. This button sits at 5800 units, below the grid, which runs from 1200 to
        ' 1200 + 4050 = 5250 units.
        CmdReturn0.Top = ScrRate * 5800
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' The three labels stack 300 units apart, with tops at 6000, 6300 and 6600 times ScrRate.
        ' Controls(name) finds a control by its name only among the form's direct children, so
        ' LblExp0 to LblExp2 must sit directly on the form.
        For I = 0 To 2
            Controls("LblExp" & CStr(I)).Visible = True
            Controls("LblExp" & CStr(I)).Top = ScrRate * 6000 + ScrRate * 300 * I
            Controls("LblExp" & CStr(I)).Left = ScrRate2 * 500
            Controls("LblExp" & CStr(I)).Height = ScrRate * 300
            Controls("LblExp" & CStr(I)).Width = ScrRate2 * 8500

        Next

        ' The text tells the user to type a big-category code and pick an item, and says that a
        ' code not in the file leads to entering a new record. LblExp2 is emptied so that no
        ' earlier text remains on it.
        LblExp0.Text = "1. 此部分是將大分類檔調出來, 由你輸入某種系列的大分類代碼, 然後去點選你要的 ITEM."
        LblExp1.Text = "2. 如果此代碼大分類檔中都沒有, 系統會以新代碼去讓你輸入資料. "
        LblExp2.Text = ""

        For I = 0 To 1
            Controls("Cmd1" & I).Visible = True
            Controls("Cmd1" & I).Top = ScrRate * 700
            Controls("Cmd1" & I).Left = ScrRate2 * 0 + ScrRate2 * I * 2000
            Controls("Cmd1" & I).Height = ScrRate * 500
            Controls("Cmd1" & I).Width = ScrRate2 * 2000
        Next

        Cmd10.Text = "上一頁"
        Cmd11.Text = "下一頁"

        LblNbr1.Visible = True
        LblNbr1.Top = ScrRate * 700
        ' The label and the text box are chained to the right of Cmd11. The label starts at 2000 +
        ' 2000 = 4000 units and is 3500 wide, so TxtNbr1 starts at 7500 units.
        LblNbr1.Left = Cmd11.Left + Cmd11.Width
        LblNbr1.Height = ScrRate * 500
        LblNbr1.Width = ScrRate2 * 3500
        LblNbr1.Text = "輸一個大分類代碼後, 按 ENTER 鍵 !"

        TxtNbr1.Visible = True
        TxtNbr1.Top = ScrRate * 700
        TxtNbr1.Left = LblNbr1.Left + LblNbr1.Width
        TxtNbr1.Height = ScrRate * 300
        TxtNbr1.Width = ScrRate2 * 2000
        ' Typed codes are capped at 15 characters. Focus is moved here so the user can type a code
        ' and press Enter at once.
        TxtNbr1.MaxLength = 15
        TxtNbr1.Focus()

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        ' The grid spans the form width less 20 pixels. Its top is the bottom of Cmd10, at 700 +
        ' 500 = 1200 units, so moving Cmd10 moves the grid with it.
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = 20
        ' The 17 columns match the 17-element row arrays built below. Only columns 0 to 6 receive
        ' names; columns 7 to 16 still get values but have blank names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        ' No blank new-row line or user deletion is allowed, so the grid holds just the fifteen
        ' rows that the height code below reaches as items 0 to 14.
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "大分類代碼"
        DGd1.Columns(1).Name = "英文 1行"
        DGd1.Columns(2).Name = "英文 2行"
        DGd1.Columns(3).Name = "英文 3行"
        DGd1.Columns(4).Name = "中文 1行"
        DGd1.Columns(5).Name = "中文 2行"
        DGd1.Columns(6).Name = "中文 3行"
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

        ' The recordset has records only when it is neither at EOF nor at BOF. In that case the
        ' page is built; otherwise nothing below runs.
        If Rs1.EOF = False And Rs1.BOF = False Then

            ' On the first display BeginShow is "Y", so the page starts at the first record and
            ' the flag turns to "N". Later calls then resume from whatever PageBeginItem last
            ' held.
            If BeginShow = "Y" Then
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("CODE").Value
                BeginShow = "N"
            Else

                ' Seek leaves Rs1 at EOF when no record has the remembered code. The page then
                ' falls back to the first record, and PageBeginItem is reset to that record's
                ' CODE.
                Rs1.Seek(PageBeginItem)

                If Rs1.EOF = False Then
                    PageBeginItem = Rs1.Fields("CODE").Value
                Else
                    Rs1.MoveFirst()
                    PageBeginItem = Rs1.Fields("CODE").Value
                End If
            End If

            ' Each field of the current record that holds a database null is replaced and saved at
            ' once. A field of type 202 gets an empty string; any other type gets 0. Only the
            ' record at the page start is checked here.
            For I = 0 To Rs1.Fields.Count - 1 Step 1

                If IsDBNull(Rs1.Fields(I).Value) Then
                    If Rs1.Fields(I).Type = 202 Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If

                    Rs1.Update()
                End If
            Next

            ' Requery reloads the recordset after those writes and repositions the cursor. The
            ' CODE index is therefore set and PageBeginItem sought again, to return to the page's
            ' first record.
            Rs1.Requery()

            Rs1.Index = "CODE"

            Rs1.Seek(PageBeginItem)

            ' When the seek finds nothing, the cursor steps back from EOF to the last record so
            ' the first row still comes from a real record. GG is then "0" rather than "1" for
            ' that FieldValueAdd call.
            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()


            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            ' A1 is a snapshot of the text boxes for the first row; its slots 0 to 16 line up with
            ' grid columns 0 to 16.
            Dim A1(16) As String
            A1(0) = Txt0.Text
            A1(1) = Txt1.Text
            A1(2) = Txt2.Text
            A1(3) = Txt3.Text
            A1(4) = Txt4.Text
            A1(5) = Txt5.Text
            A1(6) = Txt6.Text
            A1(7) = Txt7.Text
            A1(8) = Txt8.Text
            A1(9) = Txt9.Text
            A1(10) = Txt10.Text
            A1(11) = Txt11.Text
            A1(12) = Txt12.Text
            A1(13) = Txt13.Text
            A1(14) = Txt14.Text
            A1(15) = Txt15.Text
            A1(16) = Txt16.Text

            ' Each block from here on repeats one step: MoveNext, and on EOF step back so the last
            ' record is used again. For example, if only three records remain from PageBeginItem,
            ' rows 1 to 3 differ and rows 4 to 15 all repeat the third, because every later
            ' MoveNext hits EOF and MovePrevious returns to it.
            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim B1(16) As String
            B1(0) = Txt0.Text
            B1(1) = Txt1.Text
            B1(2) = Txt2.Text
            B1(3) = Txt3.Text
            B1(4) = Txt4.Text
            B1(5) = Txt5.Text
            B1(6) = Txt6.Text
            B1(7) = Txt7.Text
            B1(8) = Txt8.Text
            B1(9) = Txt9.Text
            B1(10) = Txt10.Text
            B1(11) = Txt11.Text
            B1(12) = Txt12.Text
            B1(13) = Txt13.Text
            B1(14) = Txt14.Text
            B1(15) = Txt15.Text
            B1(16) = Txt16.Text

            ' At this step and every later one, GG is "1" for a freshly reached record and "0" for
            ' a repeat of the last record.
            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim C1(16) As String
            C1(0) = Txt0.Text
            C1(1) = Txt1.Text
            C1(2) = Txt2.Text
            C1(3) = Txt3.Text
            C1(4) = Txt4.Text
            C1(5) = Txt5.Text
            C1(6) = Txt6.Text
            C1(7) = Txt7.Text
            C1(8) = Txt8.Text
            C1(9) = Txt9.Text
            C1(10) = Txt10.Text
            C1(11) = Txt11.Text
            C1(12) = Txt12.Text
            C1(13) = Txt13.Text
            C1(14) = Txt14.Text
            C1(15) = Txt15.Text
            C1(16) = Txt16.Text


            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim D1(16) As String
            D1(0) = Txt0.Text
            D1(1) = Txt1.Text
            D1(2) = Txt2.Text
            D1(3) = Txt3.Text
            D1(4) = Txt4.Text
            D1(5) = Txt5.Text
            D1(6) = Txt6.Text
            D1(7) = Txt7.Text
            D1(8) = Txt8.Text
            D1(9) = Txt9.Text
            D1(10) = Txt10.Text
            D1(11) = Txt11.Text
            D1(12) = Txt12.Text
            D1(13) = Txt13.Text
            D1(14) = Txt14.Text
            D1(15) = Txt15.Text
            D1(16) = Txt16.Text

            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim E1(16) As String
            E1(0) = Txt0.Text
            E1(1) = Txt1.Text
            E1(2) = Txt2.Text
            E1(3) = Txt3.Text
            E1(4) = Txt4.Text
            E1(5) = Txt5.Text
            E1(6) = Txt6.Text
            E1(7) = Txt7.Text
            E1(8) = Txt8.Text
            E1(9) = Txt9.Text
            E1(10) = Txt10.Text
            E1(11) = Txt11.Text
            E1(12) = Txt12.Text
            E1(13) = Txt13.Text
            E1(14) = Txt14.Text
            E1(15) = Txt15.Text
            E1(16) = Txt16.Text

            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim F1(16) As String
            F1(0) = Txt0.Text
            F1(1) = Txt1.Text
            F1(2) = Txt2.Text
            F1(3) = Txt3.Text
            F1(4) = Txt4.Text
            F1(5) = Txt5.Text
            F1(6) = Txt6.Text
            F1(7) = Txt7.Text
            F1(8) = Txt8.Text
            F1(9) = Txt9.Text
            F1(10) = Txt10.Text
            F1(11) = Txt11.Text
            F1(12) = Txt12.Text
            F1(13) = Txt13.Text
            F1(14) = Txt14.Text
            F1(15) = Txt15.Text
            F1(16) = Txt16.Text

            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim G1(16) As String
            G1(0) = Txt0.Text
            G1(1) = Txt1.Text
            G1(2) = Txt2.Text
            G1(3) = Txt3.Text
            G1(4) = Txt4.Text
            G1(5) = Txt5.Text
            G1(6) = Txt6.Text
            G1(7) = Txt7.Text
            G1(8) = Txt8.Text
            G1(9) = Txt9.Text
            G1(10) = Txt10.Text
            G1(11) = Txt11.Text
            G1(12) = Txt12.Text
            G1(13) = Txt13.Text
            G1(14) = Txt14.Text
            G1(15) = Txt15.Text
            G1(16) = Txt16.Text

            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim H1(16) As String
            H1(0) = Txt0.Text
            H1(1) = Txt1.Text
            H1(2) = Txt2.Text
            H1(3) = Txt3.Text
            H1(4) = Txt4.Text
            H1(5) = Txt5.Text
            H1(6) = Txt6.Text
            H1(7) = Txt7.Text
            H1(8) = Txt8.Text
            H1(9) = Txt9.Text
            H1(10) = Txt10.Text
            H1(11) = Txt11.Text
            H1(12) = Txt12.Text
            H1(13) = Txt13.Text
            H1(14) = Txt14.Text
            H1(15) = Txt15.Text
            H1(16) = Txt16.Text

            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim I1(16) As String
            I1(0) = Txt0.Text
            I1(1) = Txt1.Text
            I1(2) = Txt2.Text
            I1(3) = Txt3.Text
            I1(4) = Txt4.Text
            I1(5) = Txt5.Text
            I1(6) = Txt6.Text
            I1(7) = Txt7.Text
            I1(8) = Txt8.Text
            I1(9) = Txt9.Text
            I1(10) = Txt10.Text
            I1(11) = Txt11.Text
            I1(12) = Txt12.Text
            I1(13) = Txt13.Text
            I1(14) = Txt14.Text
            I1(15) = Txt15.Text
            I1(16) = Txt16.Text

            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim J1(16) As String
            J1(0) = Txt0.Text
            J1(1) = Txt1.Text
            J1(2) = Txt2.Text
            J1(3) = Txt3.Text
            J1(4) = Txt4.Text
            J1(5) = Txt5.Text
            J1(6) = Txt6.Text
            J1(7) = Txt7.Text
            J1(8) = Txt8.Text
            J1(9) = Txt9.Text
            J1(10) = Txt10.Text
            J1(11) = Txt11.Text
            J1(12) = Txt12.Text
            J1(13) = Txt13.Text
            J1(14) = Txt14.Text
            J1(15) = Txt15.Text
            J1(16) = Txt16.Text

            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim K1(16) As String
            K1(0) = Txt0.Text
            K1(1) = Txt1.Text
            K1(2) = Txt2.Text
            K1(3) = Txt3.Text
            K1(4) = Txt4.Text
            K1(5) = Txt5.Text
            K1(6) = Txt6.Text
            K1(7) = Txt7.Text
            K1(8) = Txt8.Text
            K1(9) = Txt9.Text
            K1(10) = Txt10.Text
            K1(11) = Txt11.Text
            K1(12) = Txt12.Text
            K1(13) = Txt13.Text
            K1(14) = Txt14.Text
            K1(15) = Txt15.Text
            K1(16) = Txt16.Text

            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim L1(16) As String
            L1(0) = Txt0.Text
            L1(1) = Txt1.Text
            L1(2) = Txt2.Text
            L1(3) = Txt3.Text
            L1(4) = Txt4.Text
            L1(5) = Txt5.Text
            L1(6) = Txt6.Text
            L1(7) = Txt7.Text
            L1(8) = Txt8.Text
            L1(9) = Txt9.Text
            L1(10) = Txt10.Text
            L1(11) = Txt11.Text
            L1(12) = Txt12.Text
            L1(13) = Txt13.Text
            L1(14) = Txt14.Text
            L1(15) = Txt15.Text
            L1(16) = Txt16.Text

            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim M1(16) As String
            M1(0) = Txt0.Text
            M1(1) = Txt1.Text
            M1(2) = Txt2.Text
            M1(3) = Txt3.Text
            M1(4) = Txt4.Text
            M1(5) = Txt5.Text
            M1(6) = Txt6.Text
            M1(7) = Txt7.Text
            M1(8) = Txt8.Text
            M1(9) = Txt9.Text
            M1(10) = Txt10.Text
            M1(11) = Txt11.Text
            M1(12) = Txt12.Text
            M1(13) = Txt13.Text
            M1(14) = Txt14.Text
            M1(15) = Txt15.Text
            M1(16) = Txt16.Text

            Rs1.MoveNext()

            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
            Else
                Rs1.MovePrevious()
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim N1(16) As String
            N1(0) = Txt0.Text
            N1(1) = Txt1.Text
            N1(2) = Txt2.Text
            N1(3) = Txt3.Text
            N1(4) = Txt4.Text
            N1(5) = Txt5.Text
            N1(6) = Txt6.Text
            N1(7) = Txt7.Text
            N1(8) = Txt8.Text
            N1(9) = Txt9.Text
            N1(10) = Txt10.Text
            N1(11) = Txt11.Text
            N1(12) = Txt12.Text
            N1(13) = Txt13.Text
            N1(14) = Txt14.Text
            N1(15) = Txt15.Text
            N1(16) = Txt16.Text

            Rs1.MoveNext()

            ' The fifteenth row's CODE is kept in PageEndItem. On the EOF branch it is read only
            ' after MovePrevious, because fields cannot be read while the recordset is at EOF, so
            ' it names the last record.
            If Rs1.EOF = False Then
                GG = "1"
                Call FieldValueAdd()
                PageEndItem = Rs1.Fields("CODE").Value
            Else
                Rs1.MovePrevious()
                PageEndItem = Rs1.Fields("CODE").Value
                GG = "0"
                Call FieldValueAdd()
            End If

            Dim O1(16) As String
            O1(0) = Txt0.Text
            O1(1) = Txt1.Text
            O1(2) = Txt2.Text
            O1(3) = Txt3.Text
            O1(4) = Txt4.Text
            O1(5) = Txt5.Text
            O1(6) = Txt6.Text
            O1(7) = Txt7.Text
            O1(8) = Txt8.Text
            O1(9) = Txt9.Text
            O1(10) = Txt10.Text
            O1(11) = Txt11.Text
            O1(12) = Txt12.Text
            O1(13) = Txt13.Text
            O1(14) = Txt14.Text
            O1(15) = Txt15.Text
            O1(16) = Txt16.Text

            ' NewRow has 15 slots, one per page row from A1 to O1, and each slot holds a whole
            ' 17-string array.
            Dim NewRow(14) As Object

            NewRow(0) = A1
            NewRow(1) = B1
            NewRow(2) = C1
            NewRow(3) = D1
            NewRow(4) = E1
            NewRow(5) = F1
            NewRow(6) = G1
            NewRow(7) = H1
            NewRow(8) = I1
            NewRow(9) = J1
            NewRow(10) = K1
            NewRow(11) = L1
            NewRow(12) = M1
            NewRow(13) = N1
            NewRow(14) = O1


            ' Rows.Add takes a parameter array of cell values. Passing each String array therefore
            ' fills one row's 17 cells in order, rather than putting the array into a single cell.
            For Each foo As String() In NewRow

                DGd1.Rows.Add(foo)

            Next

            ' Each of the fifteen rows gets one fifteenth of the grid height. Height is an
            ' Integer, so the Double quotient is rounded: a 405-pixel grid gives 27 per row, and a
            ' 400-pixel grid gives 26.67, stored as 27.
            Dim A2 As DataGridViewRow
            A2 = DGd1.Rows.Item(0)
            A2.Height = DGd1.Height / 15
            Dim B2 As DataGridViewRow
            B2 = DGd1.Rows.Item(1)
            B2.Height = DGd1.Height / 15
            Dim C2 As DataGridViewRow
            C2 = DGd1.Rows.Item(2)
            C2.Height = DGd1.Height / 15
            Dim D2 As DataGridViewRow
            D2 = DGd1.Rows.Item(3)
            D2.Height = DGd1.Height / 15
            Dim E2 As DataGridViewRow
            E2 = DGd1.Rows.Item(4)
            E2.Height = DGd1.Height / 15
            Dim F2 As DataGridViewRow
            F2 = DGd1.Rows.Item(5)
            F2.Height = DGd1.Height / 15
            Dim G2 As DataGridViewRow
            G2 = DGd1.Rows.Item(6)
            G2.Height = DGd1.Height / 15
            Dim H2 As DataGridViewRow
            H2 = DGd1.Rows.Item(7)
            H2.Height = DGd1.Height / 15
            Dim I2 As DataGridViewRow
            I2 = DGd1.Rows.Item(8)
            I2.Height = DGd1.Height / 15
            Dim J2 As DataGridViewRow
            J2 = DGd1.Rows.Item(9)
            J2.Height = DGd1.Height / 15
            Dim K2 As DataGridViewRow
            K2 = DGd1.Rows.Item(10)
            K2.Height = DGd1.Height / 15
            Dim L2 As DataGridViewRow
            L2 = DGd1.Rows.Item(11)
            L2.Height = DGd1.Height / 15
            Dim M2 As DataGridViewRow
            M2 = DGd1.Rows.Item(12)
            M2.Height = DGd1.Height / 15
            Dim N2 As DataGridViewRow
            N2 = DGd1.Rows.Item(13)
            N2.Height = DGd1.Height / 15
            Dim O2 As DataGridViewRow
            O2 = DGd1.Rows.Item(14)
            O2.Height = DGd1.Height / 15

            ' Column widths are then fitted to each column's header and all of its cells, so the
            ' unnamed columns 7 to 16 are sized by their values alone.
            DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

        End If

    End Sub

End Class
