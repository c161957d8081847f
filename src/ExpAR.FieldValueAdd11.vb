' Loads receivables voucher entries into form fields and grids. The work runs from a click on
' Dgd11 to Dgd12 being filled. Dgd11_MouseClick copies the clicked row into the MAdoOdrAcntAR9
' fields, makes sure Rs14 and Rs17 are open, and then either empties Rs14 and Dgd12 or calls
' Dgd12In. Dgd12In rebuilds Rs14 from the Rs12 entries that share the row's UNINVAMTARNO. It then
' writes a fifteen-row page, passing each row through the shared Txt0 to Txt16 boxes. GG is shared
' state that decides for each row whether the boxes take record values ("1") or blanks ("0"), so
' it must be set before the boxes are filled.
Imports ADODB

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Public Sub FieldValueAdd11()

        ' A fresh set of seventeen text boxes is made on each call, so every box starts empty.
        ' Their size follows FontRate and ScrRate; for example, ScrRate 0.1 gives a height of 40.
        Txt0 = New TextBox
        Txt0.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt0.Height = 400 * ScrRate
        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt1.Height = 400 * ScrRate
        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt2.Height = 400 * ScrRate
        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt3.Height = 400 * ScrRate
        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt4.Height = 400 * ScrRate
        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt5.Height = 400 * ScrRate
        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt6.Height = 400 * ScrRate
        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt7.Height = 400 * ScrRate
        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt8.Height = 400 * ScrRate
        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt9.Height = 400 * ScrRate
        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt10.Height = 400 * ScrRate
        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt11.Height = 400 * ScrRate
        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt12.Height = 400 * ScrRate
        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt13.Height = 400 * ScrRate
        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt14.Height = 400 * ScrRate
        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt15.Height = 400 * ScrRate
        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Txt16.Height = 400 * ScrRate

        ' Rs15 must already be on the record to show. Its columns fill the boxes in the same order
        ' Dgd11_MouseClick reads them back.
        If GG = "1" Then

            If Not IsDBNull(Rs15.Fields("ACCT4").Value) Then
                Txt1.Text = Rs15.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If

            If Not IsDBNull(Rs15.Fields("ARDATEPOSINO").Value) Then
                Txt0.Text = Rs15.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If

            Txt10.Text = Rs15.Fields("ARDATE").Value

            ' The first two characters of the account pick the name text. For example, "1201"
            ' gives the "12" text and "1102" gives the "11" text. Any other prefix, such as
            ' "5101", leaves Txt2 empty from its creation.
            If Mid(Txt1.Text, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Txt1.Text, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                End If
            End If

            Txt9.Text = Rs15.Fields("ARDATEP").Value
            Txt8.Text = Rs15.Fields("ARDATEA").Value
            Txt3.Text = Rs15.Fields("CODE").Value
            Txt4.Text = Rs15.Fields("SNME").Value
            Txt5.Text = Rs15.Fields("PINUMBER").Value
            Txt6.Text = Rs15.Fields("PKNO").Value

            ' Two decimals with no thousands separator, so 1234.5 shows as "1234.50" and 0.5 shows
            ' as "0.50".
            Txt7.Text = Format(Rs15.Fields("UNINVAMTAR").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right

            Txt11.Text = Rs15.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs15.Fields("ITMREC").Value
            Txt13.Text = Rs15.Fields("WATERNO").Value
            Txt14.Text = Rs15.Fields("WATERITMREC").Value

            Txt15.Text = ""
            Txt16.Text = ""

        End If

        ' A blank row clears all seventeen boxes. A GG value other than "0" or "1" leaves them in
        ' their new, empty state.
        If GG = "0" Then
            Txt0.Text = ""
            Txt1.Text = ""
            Txt2.Text = ""
            Txt3.Text = ""
            Txt4.Text = ""
            Txt5.Text = ""
            Txt6.Text = ""
            Txt7.Text = ""
            Txt8.Text = ""
            Txt9.Text = ""
            Txt10.Text = ""
            Txt11.Text = ""
            Txt12.Text = ""
            Txt13.Text = ""
            Txt14.Text = ""
            Txt15.Text = ""
            Txt16.Text = ""

        End If

    End Sub

    Private Sub Dgd11_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Dgd11.MouseClick

        ' There is no current row when the grid is empty or nothing is selected, so every cell
        ' read below would fail.
        If IsNothing(Dgd11.CurrentRow) Then
            Exit Sub
        End If

        ' RsOp14 and RsOp17 hold "Y" once their recordsets are open, so each recordset is opened
        ' only once.
        If RsOp14 = "Y" Then
        Else
            OpenRS14()
        End If

        If RsOp17 = "Y" Then
        Else
            OpenRS17()
        End If

        ' The grid columns match the FieldValueAdd11 layout. Column 0 is ARDATEPOSINO, 1 is ACCT4,
        ' 3 to 6 are CODE, SNME, PINUMBER and PKNO, 7 is the amount, 8 to 10 are ARDATEA, ARDATEP
        ' and ARDATE, and 11 to 14 are UNINVAMTARNO, ITMREC, WATERNO and WATERITMREC.
        MAdoOdrAcntAR9ACCT4 = Dgd11.Item(1, Dgd11.CurrentRow.Index).Value
        MAdoOdrAcntAR9ARDATEPOSINO = Dgd11.Item(0, Dgd11.CurrentRow.Index).Value

        ' An empty date cell becomes a fixed fallback date instead of being passed to CDate. CDate
        ' would throw on an empty string.
        If CStr(Dgd11.Item(10, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAR9ARDATE = #12/30/1899#
        Else
            MAdoOdrAcntAR9ARDATE = CDate(CStr(Dgd11.Item(10, Dgd11.CurrentRow.Index).Value))
        End If

        If CStr(Dgd11.Item(9, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAR9ARDATEP = #12/30/1899#
        Else
            MAdoOdrAcntAR9ARDATEP = CDate(CStr(Dgd11.Item(9, Dgd11.CurrentRow.Index).Value))
        End If

        If CStr(Dgd11.Item(8, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAR9ARDATEA = #12/30/1899#
        Else
            MAdoOdrAcntAR9ARDATEA = CDate(CStr(Dgd11.Item(8, Dgd11.CurrentRow.Index).Value))
        End If

        MAdoOdrAcntAR9CODE = Dgd11.Item(3, Dgd11.CurrentRow.Index).Value
        MAdoOdrAcntAR9SNME = Dgd11.Item(4, Dgd11.CurrentRow.Index).Value
        MAdoOdrAcntAR9PINUMBER = Dgd11.Item(5, Dgd11.CurrentRow.Index).Value
        MAdoOdrAcntAR9PKNO = Dgd11.Item(6, Dgd11.CurrentRow.Index).Value
        ' An empty numeric cell becomes 0, and any other text goes through CDbl. For example,
        ' "1500.00" becomes 1500.
        If CStr(Dgd11.Item(7, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAR9UNINVATAR = 0
        Else
            MAdoOdrAcntAR9UNINVATAR = CDbl(CStr(Dgd11.Item(7, Dgd11.CurrentRow.Index).Value))
        End If

        MAdoOdrAcntAR9UNINVAMTARNO = Dgd11.Item(11, Dgd11.CurrentRow.Index).Value

        If CStr(Dgd11.Item(12, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAR9ITMREC = 0
        Else
            MAdoOdrAcntAR9ITMREC = CDbl(CStr(Dgd11.Item(12, Dgd11.CurrentRow.Index).Value))
        End If


        MAdoOdrAcntAR9WATERNO = Dgd11.Item(13, Dgd11.CurrentRow.Index).Value

        If CStr(Dgd11.Item(14, Dgd11.CurrentRow.Index).Value) = "" Then
            MAdoOdrAcntAR9WATERITMREC = 0
        Else
            MAdoOdrAcntAR9WATERITMREC = CDbl(CStr(Dgd11.Item(14, Dgd11.CurrentRow.Index).Value))
        End If

        OMAdoOdrAcntAR9WATERNO = Dgd11.Item(13, Dgd11.CurrentRow.Index).Value

        OMAdoOdrAcntAR9UNINVAMTARNO = Dgd11.Item(11, Dgd11.CurrentRow.Index).Value
        MADOPIMORETLE = Dgd11.Item(3, Dgd11.CurrentRow.Index).Value


        ' A row with no voucher number has nothing to look up. Rs14 is emptied and Dgd12 is
        ' cleared instead of being rebuilt.
        If OMAdoOdrAcntAR9UNINVAMTARNO = "" Then

            RS14delete()
            Dgd12.Rows.Clear()

        Else

            Dgd12In()

        End If

    End Sub

    ''' <summary>
    ''' Fills Dgd12 with one page of fifteen Rs14 entries for the voucher of the clicked Dgd11 row, as
    ''' ExpAP's Dgd12In does for payables: Rs12 is sought on UNINVAMTARNO, LoopRS12ToRS14 copies the
    ''' voucher's rows into Rs14, and the page shows them in WATERNO order, blank rows after the last.
    ''' </summary>
    Sub Dgd12In()
        With Me.Dgd12
            .Rows.Clear()
            .Visible = True
            ' Seventeen columns match the seventeen box values added per row. Only columns 0 to 14
            ' get names.
            .ColumnCount = 17
            .ColumnHeadersVisible = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            ' The header takes one sixteenth of the grid height, leaving room for the fifteen data
            ' rows.
            .ColumnHeadersHeight = .Height / 16
            .Columns(0).Name = "日期加序號"
            .Columns(1).Name = "科目"
            .Columns(2).Name = "科目名稱"
            .Columns(3).Name = "客戶代碼"
            .Columns(4).Name = "客戶名稱"
            .Columns(5).Name = "原PI號碼"
            .Columns(6).Name = "歸屬批次"
            .Columns(7).Name = "金額或餘額"
            .Columns(8).Name = "實際收款日"
            .Columns(9).Name = "預計收款日"
            .Columns(10).Name = "日期"
            .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns(11).Name = "單筆沖轉碼"
            .Columns(12).Name = "單筆沖轉序"
            .Columns(13).Name = "聯合沖轉碼"
            .Columns(14).Name = "聯合沖轉序"
            If RsOp14 <> "Y" Then OpenRS14()
            ' Rs14 is emptied before it is refilled, so entries from an earlier voucher do not
            ' stay in it.
            RS14delete()
            If RsOp12 <> "Y" Then OpenRS12()
            ' Requery picks up current data, and the "UNIN" index is what Seek searches on. Seek
            ' is skipped on an empty recordset.
            Rs12.Requery()
            Rs12.Index = "UNIN"
            If Not (Rs12.BOF And Rs12.EOF) Then Rs12.Seek(MAdoOdrAcntAR9UNINVAMTARNO, ADODB.SeekEnum.adSeekFirstEQ)
            ' If no entry matches, the recordset is left at EOF, the message is shown, and the
            ' page below is built from an empty Rs14.
            If Rs12.EOF = True Or Rs12.BOF = True Then
                MsgBox("dgd12IN 沒有任何Rs12")
            Else
                MAdoOdrAcntAR9UNINVAMTARNO = CStr(Rs12.Fields("UNINVAMTARNO").Value)
                OMAdoOdrAcntAR9UNINVAMTARNO = CStr(Rs12.Fields("UNINVAMTARNO").Value)
                KeyDo = ""
                Call LoopRS12ToRS14()
            End If
            ' Requery makes the rows copied by LoopRS12ToRS14 visible, and the WATERNO index sets
            ' the page order.
            Rs14.Requery()
            Rs14.Index = "WATERNO"
            If Not (Rs14.BOF And Rs14.EOF) Then Rs14.MoveFirst()
            ' With three records, rows 1 to 3 are filled. At row 4, MoveNext hits EOF,
            ' MovePrevious steps back to record 3, and GG "0" gives a blank row. Each later row
            ' repeats that step, so rows 4 to 15 stay blank. At row 15, PageEndItem takes the last
            ' record shown, or the last record when there are fewer than fifteen. It is left
            ' unchanged if Rs14 is empty.
            For I As Integer = 1 To 15
                If I > 1 And Not (Rs14.BOF And Rs14.EOF) Then Rs14.MoveNext()
                If Rs14.EOF = False Then
                    GG = "1"
                    If I = 15 Then PageEndItem = CStr(Rs14.Fields("ARDATEPOSINO").Value)
                Else
                    If Not (Rs14.BOF And Rs14.EOF) Then
                        Rs14.MovePrevious()
                        If I = 15 Then PageEndItem = CStr(Rs14.Fields("ARDATEPOSINO").Value)
                    End If
                    GG = "0"
                End If
                Call FieldValueAdd12()
                .Rows.Add(New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text})
                ' The row height uses the same one-sixteenth share, scaled by ScrRate.
                .Rows(I - 1).Height = 3333.3333333333335 * ScrRate / 16
            Next
            ' Column widths are set after all fifteen rows exist, so they fit the widest cell on
            ' the page.
            .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End With
    End Sub

End Class
