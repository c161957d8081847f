' Builds one page of up to 15 rows in grid DgdARBALL02 from recordset Rs39, read in the order of
' index ACCT4. DgdARCodeBALIn first chooses the starting code, PageBeginItemCodeBal, either from
' the first record on first load or by seeking the saved code. It then steps through the records
' one at a time. For each step it calls FieldValueAdd19, which rebuilds text boxes Txt0–Txt16 from
' the current record, and copies their text into a row array. The shared flag GG tells
' FieldValueAdd19 whether to fill a row or blank it, and Rs39's cursor position carries from one
' step to the next, so the fill-then-copy order must stay as it is.
Imports ADODB

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    '========================================================================================

    '====================================================================進貨單別=================================================================================
    Public Sub DgdARCodeBALIn()

        ' Clearing first matters because exactly 15 rows are appended below and the height loop at
        ' the end addresses Rows(0) through Rows(14) by index.
        DgdARBALL02.Rows.Clear()

        ' The first two buttons become previous-page and next-page; the third is shown with a
        ' blank caption.
        CmdARBALL06.Show()
        CmdARBALL07.Show()
        CmdARBALL08.Show()

        CmdARBALL06.Text = "上一頁 "
        CmdARBALL07.Text = "下一頁 "
        CmdARBALL08.Text = " "


        DgdARBALL02.Show()
        ' Seventeen columns match the 17-element arrays passed to Rows.Add; only columns 0–14 get
        ' names below, so 15 and 16 keep their default names.
        DgdARBALL02.ColumnCount = 17
        DgdARBALL02.ColumnHeadersVisible = True

        '設定固定行數,不會有多一行
        DgdARBALL02.AllowUserToAddRows = False
        ' With adding turned off there is no trailing new-row placeholder, so the grid holds only
        ' the rows added here.
        DgdARBALL02.AllowUserToDeleteRows = False

        ' The header takes one sixteenth of the grid height, e.g. a 320-pixel grid gives a
        ' 20-pixel header; the quotient is converted to Integer.
        DgdARBALL02.ColumnHeadersHeight = DgdARBALL02.Height / 16

        DgdARBALL02.Columns(0).Name = "工廠代碼"
        DgdARBALL02.Columns(1).Name = "工廠名稱"
        DgdARBALL02.Columns(2).Name = "金額或餘額"
        DgdARBALL02.Columns(3).Name = "-"
        DgdARBALL02.Columns(4).Name = "-"
        DgdARBALL02.Columns(5).Name = "-"
        DgdARBALL02.Columns(6).Name = "-"
        DgdARBALL02.Columns(7).Name = "-"
        DgdARBALL02.Columns(8).Name = "-"
        DgdARBALL02.Columns(9).Name = "-"
        DgdARBALL02.Columns(10).Name = "-"
        ' Column 2 holds the two-decimal amount text from FieldValueAdd19, so it is right-aligned.
        DgdARBALL02.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DgdARBALL02.Columns(11).Name = "-"
        DgdARBALL02.Columns(12).Name = "-"
        DgdARBALL02.Columns(13).Name = "-"
        DgdARBALL02.Columns(14).Name = "-"

        '若為第一次載入(更新此索引標籤)，抓取第一筆大項目資料，建立中項目資料-------------------------------------------------------------------------
        If BeginShowCodeBal = "Y" Then

            ' Requery refreshes the data before the index is chosen; the same Requery/Index pair
            ' is repeated before every positioning step in this method.
            Rs39.Requery()
            Rs39.Index = "ACCT4"

            If Rs39.EOF And Rs39.BOF Then
            Else
                ' On first load the start code is the CODE of the first record in ACCT4 order. If
                ' the recordset is empty, PageBeginItemCodeBal keeps its previous value.
                Rs39.MoveFirst()

                MADOPIMORETLE = Rs39.Fields("CODE").Value
                PageBeginItemCodeBal = Rs39.Fields("CODE").Value
            End If
            ' Only BeginShow changes here; BeginShowCodeBal, the flag tested above, keeps its
            ' value for the next call.
            BeginShow = "N"
            '若為對第一筆按上頁，建立上頁筆資料---------------------------------------------------------------------------------------------------------------------------
            '若為對第一筆按上頁，建立上頁筆資料---------------------------------------------------------------------------------------------------------------------------
        Else

            Rs39.Requery()
            Rs39.Index = "ACCT4"
            ' ACCT4 is sought with a two-part key: the fixed "2211" and the saved start code.
            ' adSeekFirstEQ lands on the first exact match, or leaves the cursor at EOF when there
            ' is none.
            Rs39.Seek(New Object() {"2211", PageBeginItemCodeBal}, SeekEnum.adSeekFirstEQ)

            If Rs39.EOF = False Then
                MADOPIMORETLE = Rs39.Fields("CODE").Value
                PageBeginItemCodeBal = Rs39.Fields("CODE").Value
                '若為對第一筆按下頁，建立下頁資料、別的表單按查詢帶過來---------------------------------------------------------------------------------------------------------------------------
                '若為對第一筆按下頁，建立下頁資料、別的表單按查詢帶過來---------------------------------------------------------------------------------------------------------------------------
            Else

                ' When the saved code is no longer found, the page falls back to the first record
                ' in the index, as on first load.
                If Rs39.EOF And Rs39.BOF Then
                Else
                    Rs39.MoveFirst()

                    MADOPIMORETLE = Rs39.Fields("CODE").Value
                    PageBeginItemCodeBal = Rs39.Fields("CODE").Value
                End If
            End If

        End If
        '--------------------------------------紀錄第一筆進貨單號為上頁開始之進貨單號
        Rs39.Requery()
        Rs39.Index = "ACCT4"
        Rs39.Seek(New Object() {"2211", PageBeginItemCodeBal}, SeekEnum.adSeekFirstEQ)

        If Rs39.EOF = False Then

            ' A match means row 0 shows this record.
            GG = "1"
            FieldValueAdd19()

            '------------------------------------------------------------------------------------------------------------------
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                ' A failed seek leaves the cursor at EOF. MovePrevious puts it on the last record,
                ' so the MoveNext steps below start from a real row, while row 0 is blanked.
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If
        '-------------------------------------------------------------------------------------------------------------------------
        Dim B0(16) As String

        B0(0) = Txt0.Text
        B0(1) = Txt1.Text
        B0(2) = Txt2.Text
        B0(3) = Txt3.Text
        B0(4) = Txt4.Text
        B0(5) = Txt5.Text
        B0(6) = Txt6.Text
        B0(7) = Txt7.Text
        B0(8) = Txt8.Text
        B0(9) = Txt9.Text
        B0(10) = Txt10.Text
        B0(11) = Txt11.Text
        B0(12) = Txt12.Text
        B0(13) = Txt13.Text
        B0(14) = Txt14.Text
        B0(15) = Txt15.Text
        B0(16) = Txt16.Text

        ' The move is skipped only when both EOF and BOF are true, i.e. the recordset is empty and
        ' there is no record to move to.
        If Rs39.EOF And Rs39.BOF Then
        Else
            ' MoveNext walks ACCT4 order and does not check the "2211" key part, so later rows are
            ' simply the next records in the index.
            Rs39.MoveNext()
        End If

        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            ' Past the end, MovePrevious returns to the last record and the row is blanked. Each
            ' later slot then repeats MoveNext to EOF and back, so every remaining row stays
            ' blank. For example, with 5 records from the start, rows 0–4 are filled and rows 5–14
            ' are blank.
            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 1 of the page.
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

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If

        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 2; each block below repeats the same advance, fill, copy cycle.
        Dim B2(16) As String

        B2(0) = Txt0.Text
        B2(1) = Txt1.Text
        B2(2) = Txt2.Text
        B2(3) = Txt3.Text
        B2(4) = Txt4.Text
        B2(5) = Txt5.Text
        B2(6) = Txt6.Text
        B2(7) = Txt7.Text
        B2(8) = Txt8.Text
        B2(9) = Txt9.Text
        B2(10) = Txt10.Text
        B2(11) = Txt11.Text
        B2(12) = Txt12.Text
        B2(13) = Txt13.Text
        B2(14) = Txt14.Text
        B2(15) = Txt15.Text
        B2(16) = Txt16.Text

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If


        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If


        ' Row 3.
        Dim B3(16) As String

        B3(0) = Txt0.Text
        B3(1) = Txt1.Text
        B3(2) = Txt2.Text
        B3(3) = Txt3.Text
        B3(4) = Txt4.Text
        B3(5) = Txt5.Text
        B3(6) = Txt6.Text
        B3(7) = Txt7.Text
        B3(8) = Txt8.Text
        B3(9) = Txt9.Text
        B3(10) = Txt10.Text
        B3(11) = Txt11.Text
        B3(12) = Txt12.Text
        B3(13) = Txt13.Text
        B3(14) = Txt14.Text
        B3(15) = Txt15.Text
        B3(16) = Txt16.Text

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If

        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 4.
        Dim B4(16) As String

        B4(0) = Txt0.Text
        B4(1) = Txt1.Text
        B4(2) = Txt2.Text
        B4(3) = Txt3.Text
        B4(4) = Txt4.Text
        B4(5) = Txt5.Text
        B4(6) = Txt6.Text
        B4(7) = Txt7.Text
        B4(8) = Txt8.Text
        B4(9) = Txt9.Text
        B4(10) = Txt10.Text
        B4(11) = Txt11.Text
        B4(12) = Txt12.Text
        B4(13) = Txt13.Text
        B4(14) = Txt14.Text
        B4(15) = Txt15.Text
        B4(16) = Txt16.Text

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If
        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 5.
        Dim B5(16) As String

        B5(0) = Txt0.Text
        B5(1) = Txt1.Text
        B5(2) = Txt2.Text
        B5(3) = Txt3.Text
        B5(4) = Txt4.Text
        B5(5) = Txt5.Text
        B5(6) = Txt6.Text
        B5(7) = Txt7.Text
        B5(8) = Txt8.Text
        B5(9) = Txt9.Text
        B5(10) = Txt10.Text
        B5(11) = Txt11.Text
        B5(12) = Txt12.Text
        B5(13) = Txt13.Text
        B5(14) = Txt14.Text
        B5(15) = Txt15.Text
        B5(16) = Txt16.Text

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If
        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 6, the last of the B arrays.
        Dim B6(16) As String

        B6(0) = Txt0.Text
        B6(1) = Txt1.Text
        B6(2) = Txt2.Text
        B6(3) = Txt3.Text
        B6(4) = Txt4.Text
        B6(5) = Txt5.Text
        B6(6) = Txt6.Text
        B6(7) = Txt7.Text
        B6(8) = Txt8.Text
        B6(9) = Txt9.Text
        B6(10) = Txt10.Text
        B6(11) = Txt11.Text
        B6(12) = Txt12.Text
        B6(13) = Txt13.Text
        B6(14) = Txt14.Text
        B6(15) = Txt15.Text
        B6(16) = Txt16.Text

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If

        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 7; the H arrays cover rows 7–9.
        Dim H0(16) As String

        H0(0) = Txt0.Text
        H0(1) = Txt1.Text
        H0(2) = Txt2.Text
        H0(3) = Txt3.Text
        H0(4) = Txt4.Text
        H0(5) = Txt5.Text
        H0(6) = Txt6.Text
        H0(7) = Txt7.Text
        H0(8) = Txt8.Text
        H0(9) = Txt9.Text
        H0(10) = Txt10.Text
        H0(11) = Txt11.Text
        H0(12) = Txt12.Text
        H0(13) = Txt13.Text
        H0(14) = Txt14.Text
        H0(15) = Txt15.Text
        H0(16) = Txt16.Text


        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If

        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If


        ' Row 8.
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

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If

        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 9.
        Dim H2(16) As String

        H2(0) = Txt0.Text
        H2(1) = Txt1.Text
        H2(2) = Txt2.Text
        H2(3) = Txt3.Text
        H2(4) = Txt4.Text
        H2(5) = Txt5.Text
        H2(6) = Txt6.Text
        H2(7) = Txt7.Text
        H2(8) = Txt8.Text
        H2(9) = Txt9.Text
        H2(10) = Txt10.Text
        H2(11) = Txt11.Text
        H2(12) = Txt12.Text
        H2(13) = Txt13.Text
        H2(14) = Txt14.Text
        H2(15) = Txt15.Text
        H2(16) = Txt16.Text

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If

        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 10; the J arrays cover rows 10–14.
        Dim J0(16) As String

        J0(0) = Txt0.Text
        J0(1) = Txt1.Text
        J0(2) = Txt2.Text
        J0(3) = Txt3.Text
        J0(4) = Txt4.Text
        J0(5) = Txt5.Text
        J0(6) = Txt6.Text
        J0(7) = Txt7.Text
        J0(8) = Txt8.Text
        J0(9) = Txt9.Text
        J0(10) = Txt10.Text
        J0(11) = Txt11.Text
        J0(12) = Txt12.Text
        J0(13) = Txt13.Text
        J0(14) = Txt14.Text
        J0(15) = Txt15.Text
        J0(16) = Txt16.Text

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If

        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 11.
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

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If

        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 12.
        Dim J2(16) As String

        J2(0) = Txt0.Text
        J2(1) = Txt1.Text
        J2(2) = Txt2.Text
        J2(3) = Txt3.Text
        J2(4) = Txt4.Text
        J2(5) = Txt5.Text
        J2(6) = Txt6.Text
        J2(7) = Txt7.Text
        J2(8) = Txt8.Text
        J2(9) = Txt9.Text
        J2(10) = Txt10.Text
        J2(11) = Txt11.Text
        J2(12) = Txt12.Text
        J2(13) = Txt13.Text
        J2(14) = Txt14.Text
        J2(15) = Txt15.Text
        J2(16) = Txt16.Text

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If

        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 13.
        Dim J3(16) As String

        J3(0) = Txt0.Text
        J3(1) = Txt1.Text
        J3(2) = Txt2.Text
        J3(3) = Txt3.Text
        J3(4) = Txt4.Text
        J3(5) = Txt5.Text
        J3(6) = Txt6.Text
        J3(7) = Txt7.Text
        J3(8) = Txt8.Text
        J3(9) = Txt9.Text
        J3(10) = Txt10.Text
        J3(11) = Txt11.Text
        J3(12) = Txt12.Text
        J3(13) = Txt13.Text
        J3(14) = Txt14.Text
        J3(15) = Txt15.Text
        J3(16) = Txt16.Text

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If

        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' Row 14, the last row of the page.
        Dim J4(16) As String

        J4(0) = Txt0.Text
        J4(1) = Txt1.Text
        J4(2) = Txt2.Text
        J4(3) = Txt3.Text
        J4(4) = Txt4.Text
        J4(5) = Txt5.Text
        J4(6) = Txt6.Text
        J4(7) = Txt7.Text
        J4(8) = Txt8.Text
        J4(9) = Txt9.Text
        J4(10) = Txt10.Text
        J4(11) = Txt11.Text
        J4(12) = Txt12.Text
        J4(13) = Txt13.Text
        J4(14) = Txt14.Text
        J4(15) = Txt15.Text
        J4(16) = Txt16.Text

        If Rs39.EOF And Rs39.BOF Then
        Else
            Rs39.MoveNext()
        End If

        ' The fifteenth slot also records PageEndItemCodeBal from ARDATEPOSINO. When data remains,
        ' that is the record on this row; the inner empty check cannot be true here because EOF is
        ' already false.
        If Rs39.EOF = False Then
            GG = "1"
            FieldValueAdd19()

            If Rs39.EOF And Rs39.BOF Then
            Else
                PageEndItemCodeBal = Rs39.Fields("ARDATEPOSINO").Value
            End If
        Else

            If Rs39.EOF And Rs39.BOF Then
            Else
                Rs39.MovePrevious()
                ' When the data ran out, the end marker comes from the last record in the index.
                ' With an empty recordset PageEndItemCodeBal is left unchanged.
                PageEndItemCodeBal = Rs39.Fields("ARDATEPOSINO").Value
            End If

            GG = "0"
            FieldValueAdd19()
        End If

        ' The order of this jagged array fixes the grid order: B0–B6 are rows 0–6, H0–H2 are rows
        ' 7–9 and J0–J4 are rows 10–14.
        Dim Aa(14)() As String
        Aa(0) = B0
        Aa(1) = B1
        Aa(2) = B2
        Aa(3) = B3
        Aa(4) = B4
        Aa(5) = B5
        Aa(6) = B6
        Aa(7) = H0
        Aa(8) = H1
        Aa(9) = H2
        Aa(10) = J0
        Aa(11) = J1
        Aa(12) = J2
        Aa(13) = J3
        Aa(14) = J4

        For Each row As String() In Aa
            ' Each String() is taken as the parameter array of cell values, one string per column,
            ' so the 17 strings fill the 17 columns in order.
            DgdARBALL02.Rows.Add(row)
        Next

        Dim rows0 As DataGridViewRow = DgdARBALL02.Rows(0)
        ' Each row is 3333.33·ScrRate/16 high. With ScrRate 1 that is about 208.33, stored as the
        ' Integer 208; with ScrRate 1.2 it is 250.
        rows0.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows1 As DataGridViewRow = DgdARBALL02.Rows(1)
        rows1.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows2 As DataGridViewRow = DgdARBALL02.Rows(2)
        rows2.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows3 As DataGridViewRow = DgdARBALL02.Rows(3)
        rows3.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows4 As DataGridViewRow = DgdARBALL02.Rows(4)
        rows4.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows5 As DataGridViewRow = DgdARBALL02.Rows(5)
        rows5.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows6 As DataGridViewRow = DgdARBALL02.Rows(6)
        rows6.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows7 As DataGridViewRow = DgdARBALL02.Rows(7)
        rows7.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows8 As DataGridViewRow = DgdARBALL02.Rows(8)
        rows8.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows9 As DataGridViewRow = DgdARBALL02.Rows(9)
        rows9.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows10 As DataGridViewRow = DgdARBALL02.Rows(10)
        rows10.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows11 As DataGridViewRow = DgdARBALL02.Rows(11)
        rows11.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows12 As DataGridViewRow = DgdARBALL02.Rows(12)
        rows12.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows13 As DataGridViewRow = DgdARBALL02.Rows(13)
        rows13.Height = 3333.3333333333335 * ScrRate / 16

        Dim rows14 As DataGridViewRow = DgdARBALL02.Rows(14)
        rows14.Height = 3333.3333333333335 * ScrRate / 16

        ' Columns are sized after all rows are added, so the widths fit the filled text as well as
        ' the headers.
        DgdARBALL02.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

    ''' <summary>
    ''' Called only after Rs39 has been positioned and GG set; it leaves its result in Txt0–Txt16
    ''' for the caller to copy.
    ''' </summary>
    Public Sub FieldValueAdd19()

        ' Every call replaces each text box with a new one. Text from earlier calls survives only
        ' in the arrays the caller has already copied.
        Txt0 = New TextBox
        ' The font size scales with FontRate, e.g. 9 points at FontRate 1 and 10.8 at 1.2; the
        ' height scales the same way, 400 at ScrRate 1.
        Txt0.Font = New Font("細明體", FontRate * 9)
        Txt0.Height = ScrRate * 400

        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", FontRate * 9)
        Txt1.Height = ScrRate * 400

        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", FontRate * 9)
        Txt2.Height = ScrRate * 400

        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", FontRate * 9)
        Txt3.Height = ScrRate * 400

        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", FontRate * 9)
        Txt4.Height = ScrRate * 400

        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", FontRate * 9)
        Txt5.Height = ScrRate * 400

        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", FontRate * 9)
        Txt6.Height = ScrRate * 400

        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", FontRate * 9)
        Txt7.Height = ScrRate * 400

        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", FontRate * 9)
        Txt8.Height = ScrRate * 400

        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", FontRate * 9)
        Txt9.Height = ScrRate * 400

        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", FontRate * 9)
        Txt10.Height = ScrRate * 400

        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", FontRate * 9)
        Txt11.Height = ScrRate * 400

        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", FontRate * 9)
        Txt12.Height = ScrRate * 400

        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", FontRate * 9)
        Txt13.Height = ScrRate * 400

        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", FontRate * 9)
        Txt14.Height = ScrRate * 400

        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", FontRate * 9)
        Txt15.Height = ScrRate * 400

        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", FontRate * 9)
        Txt16.Height = ScrRate * 400


        ' "1" reads the record under the cursor, so the caller must have Rs39 on a valid row and
        ' not at EOF.
        If GG = "1" Then
            '-------------------------------------------------------------------------------------------------------------
            Txt0.Text = Rs39.Fields("CODE").Value
            Txt1.Text = Rs39.Fields("SNME").Value
            ' The amount has two decimals and no grouping, e.g. 1234.5 gives "1234.50" and 0 gives
            ' "0.00".
            Txt2.Text = Format(Rs39.Fields("UNINVAMTAR").Value, "#########0.00")

        End If

        ' "0" blanks the first three boxes. Because the boxes are new, any other GG value also
        ' leaves them empty, and Txt3–Txt16 stay empty in every case.
        If GG = "0" Then
            Txt0.Text = ""
            Txt1.Text = ""
            Txt2.Text = ""
        End If

    End Sub

End Class
