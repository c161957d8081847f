' Shows, deletes and pages rows kept in several ADODB recordsets on this form. FieldValueAddARBK01
' builds a row of text boxes and fills them from the current Rs34 row. The grid click handlers
' copy key columns into text boxes. The delete buttons read those boxes into shared fields, open
' any recordsets not yet open, and seek every table on the CODEARMO index with the same two-part
' key. The paging buttons seek Rs35 under MADOPIMORETLE and share PageBeginItem, so a delete sets
' the code that later paging seeks under. Each delete and paging handler that gets past its checks
' ends by refilling its grid.
Imports ADODB
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds Txt0–Txt16 as new text boxes on each call, with the font size scaled by FontRate
    ''' and the height by ScrRate. GG then decides the contents: "1" copies the current Rs34 row,
    ''' "0" blanks every box, and any other value leaves the new boxes empty.
    ''' </summary>
    Public Sub FieldValueAddARBK01()

        Txt0 = New TextBox
        Txt0.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt0.Height = ScrRate * 400
        Txt1 = New TextBox
        Txt1.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt1.Height = ScrRate * 400
        Txt2 = New TextBox
        Txt2.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt2.Height = ScrRate * 400
        Txt3 = New TextBox
        Txt3.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt3.Height = ScrRate * 400
        Txt4 = New TextBox
        Txt4.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt4.Height = ScrRate * 400
        Txt5 = New TextBox
        Txt5.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt5.Height = ScrRate * 400
        Txt6 = New TextBox
        Txt6.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt6.Height = ScrRate * 400
        Txt7 = New TextBox
        Txt7.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt7.Height = ScrRate * 400
        Txt8 = New TextBox
        Txt8.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt8.Height = ScrRate * 400
        Txt9 = New TextBox
        Txt9.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt9.Height = ScrRate * 400
        Txt10 = New TextBox
        Txt10.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt10.Height = ScrRate * 400
        Txt11 = New TextBox
        Txt11.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt11.Height = ScrRate * 400
        Txt12 = New TextBox
        Txt12.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt12.Height = ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt13.Height = ScrRate * 400
        Txt14 = New TextBox
        Txt14.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt14.Height = ScrRate * 400
        Txt15 = New TextBox
        Txt15.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt15.Height = ScrRate * 400
        Txt16 = New TextBox
        Txt16.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Txt16.Height = ScrRate * 400

        ' Rs34 must already sit on the row to show. Only ACCT4 and ARDATEPOSINO are checked for
        ' DBNull here.
        If GG = "1" Then
            If Not IsDBNull(Rs34.Fields("ACCT4")) Then
                Txt1.Text = Rs34.Fields("ACCT4").Value
            Else
                Txt1.Text = ""
            End If
            If Not IsDBNull(Rs34.Fields("ARDATEPOSINO")) Then
                Txt0.Text = Rs34.Fields("ARDATEPOSINO").Value
            Else
                Txt0.Text = ""
            End If
            Txt10.Text = Rs34.Fields("ARDATE").Value
            ' The first two characters of ACCT4 choose one of three fixed labels for Txt2. For
            ' example, "1201" gives the "12" label. A prefix other than 12, 11 or 22 leaves Txt2
            ' empty from its construction.
            If Mid(Rs34.Fields("ACCT4").Value, 1, 2) = "12" Then
                Txt2.Text = "應收帳款"
            Else
                If Mid(Rs34.Fields("ACCT4").Value, 1, 2) = "11" Then
                    Txt2.Text = "銀行存款"
                Else
                    If Mid(Rs34.Fields("ACCT4").Value, 1, 2) = "22" Then
                        Txt2.Text = "應付帳款"
                    End If
                End If
            End If
            Txt9.Text = Rs34.Fields("ARDATEP").Value
            Txt8.Text = Rs34.Fields("ARDATEA").Value
            Txt3.Text = Rs34.Fields("CODE").Value
            Txt4.Text = Rs34.Fields("SNME").Value
            Txt5.Text = Rs34.Fields("PINUMBER").Value
            Txt6.Text = Rs34.Fields("PKNO").Value
            ' Formats UNINVAMT with at least one integer digit and exactly two decimals, so 1234.5
            ' becomes "1234.50", then right-aligns it.
            Txt7.Text = Format(Rs34.Fields("UNINVAMT").Value, "#########0.00")
            Txt7.TextAlign = HorizontalAlignment.Right
            Txt11.Text = Rs34.Fields("UNINVAMTARNO").Value
            Txt12.Text = Rs34.Fields("ITMREC").Value
            Txt13.Text = Rs34.Fields("WATERNO").Value
            Txt14.Text = Rs34.Fields("WATERITMREC").Value
            ' Txt15 and Txt16 are never filled from the row and stay blank in both modes.
            Txt15.Text = ""
            Txt16.Text = ""
        End If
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
    ''' <summary>
    ''' Deletes the entry whose key came from the Dgd10 click into TextBox1008 and TextBox1009. It
    ''' removes the first matching row from Rs32, Rs33 and Rs37 before removing the Rs34 row itself.
    ''' </summary>
    Private Sub Cmd1006_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Cmd1006.MouseClick
        If TextBox1008.Text = "" Or TextBox1009.Text = "" Then
            MsgBox("未選取欲刪除之項目")
            Exit Sub
        End If
        MAdoOdrAcntAP10ARDATEPOSINO = Trim(TextBox1008.Text)
        MADOPIMORETLE = Trim(TextBox1009.Text)

        ' An RsOpNN flag equal to "Y" marks its recordset as already open. Otherwise it is opened
        ' here, so the Requery and Seek below have a live recordset.
        If RsOp32 = "Y" Then
        Else
            Call OpenRS32()
        End If

        If RsOp33 = "Y" Then
        Else
            Call OpenRS33()
        End If


        If RsOp37 = "Y" Then
        Else
            Call OpenRs37()
        End If

        ' Rs34 is checked first, so if its row is missing the handler stops before touching the
        ' linked tables and nothing is deleted. The key order is code first, then ARDATEPOSINO, to
        ' match the CODEARMO index.
        Rs34.Requery()
        Rs34.Index = "CODEARMO"
        Rs34.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAP10ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)

        If Rs34.EOF Then
            MsgBox("並沒有找到這筆資料，無法刪除")
            Exit Sub
        End If

        Rs32.Requery()
        Rs32.Index = "CODEARMO"
        Rs32.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAP10ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)

        ' A missing row in a linked table is skipped rather than treated as an error, and the jump
        ' goes on to the next table.
        If Rs32.EOF Then GoTo Lx1


        ' Delete followed by Update commits the removal, and MoveNext takes the cursor off the
        ' deleted row. Only the first match is removed, even if several rows share the key.
        Rs32.Delete()
        Rs32.Update()
        Rs32.MoveNext()
Lx1:
        Rs33.Requery()
        Rs33.Index = "CODEARMO"
        Rs33.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAP10ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)
        If Rs33.EOF Then GoTo Lx3


        Rs33.Delete()
        Rs33.Update()
        Rs33.MoveNext()
Lx3:
        Rs37.Requery()
        Rs37.Index = "CODEARMO"
        Rs37.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAP10ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)
        If Rs37.EOF Then GoTo Lx4


        Rs37.Delete()
        Rs37.Update()
        Rs37.MoveNext()
Lx4:
        Rs34.Delete()
        Rs34.Update()
        Rs34.MoveNext()
        ' Both branches refill Dgd10 the same way.
        If Rs34.EOF Or Rs34.BOF Then
            Dgd10In()
        Else
            Dgd10In()
        End If
    End Sub

    ''' <summary>
    ''' Ignores clicks with no current row or a blank first column. Otherwise column 0 goes to
    ''' TextBox1008 and column 3 to TextBox1009, which Cmd1006 reads as its key.
    ''' </summary>
    Private Sub Dgd10_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Dgd10.MouseClick
        If IsNothing(Dgd10.CurrentRow) Then
            Exit Sub
        End If
        If CStr(Dgd10.Item(0, Dgd10.CurrentRow.Index).Value) = "" Then
            Exit Sub
        End If
        TextBox1008.Text = Dgd10.Item(0, Dgd10.CurrentRow.Index).Value
        TextBox1009.Text = Dgd10.Item(3, Dgd10.CurrentRow.Index).Value
    End Sub

    ''' <summary>
    ''' Same pattern for DgdARBK01: columns 0, 1 and 3 fill TextARBK08, TextARBK09 and TextARBK10
    ''' for CmdARBK06.
    ''' </summary>
    Private Sub DgdARBK01_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DgdARBK01.MouseClick
        If IsNothing(DgdARBK01.CurrentRow) Then
            Exit Sub
        End If
        If CStr(DgdARBK01.Item(0, DgdARBK01.CurrentRow.Index).Value) = "" Then
            Exit Sub
        End If
        TextARBK08.Text = DgdARBK01.Item(0, DgdARBK01.CurrentRow.Index).Value
        TextARBK09.Text = DgdARBK01.Item(1, DgdARBK01.CurrentRow.Index).Value
        TextARBK10.Text = DgdARBK01.Item(3, DgdARBK01.CurrentRow.Index).Value
    End Sub

    ''' <summary>
    ''' Deletes the selected DgdARBK01 entry from Rs36, then Rs37, then Rs34. The empty check covers
    ''' TextARBK08 and TextARBK09, while the code part of the seek key comes from TextARBK10.
    ''' </summary>
    Private Sub CmdARBK06_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CmdARBK06.MouseClick
        If TextARBK08.Text = "" Or TextARBK09.Text = "" Then
            MsgBox("未選取欲刪除之項目")
            Exit Sub
        End If
        MAdoOdrAcntAP17ARDATEPOSINO = Trim(TextARBK08.Text)
        MADOPIMORETLE = Trim(TextARBK10.Text)

        If RsOp36 = "Y" Then
        Else
            ' MAdoOdrAcntAPJANCACCT4 is set from TextARBK09 only on the path that opens Rs36. When
            ' Rs36 is already open, the field keeps its earlier value.
            MAdoOdrAcntAPJANCACCT4 = Trim(TextARBK09.Text)
            Call OpenRs36()
        End If

        If RsOp37 = "Y" Then
        Else
            Call OpenRs37()
        End If

        Rs34.Requery()
        Rs34.Index = "CODEARMO"
        Rs34.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAP17ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)

        If Rs34.EOF Then
            MsgBox("並沒有找到這筆資料，無法刪除")
            Exit Sub
        End If

        ' As in Cmd1006, a missing Rs36 or Rs37 row is skipped and only the first match is
        ' deleted.
        Rs36.Requery()
        Rs36.Index = "CODEARMO"
        Rs36.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAP17ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)

        If Rs36.EOF Then GoTo Lx1


        Rs36.Delete()
        Rs36.Update()
        Rs36.MoveNext()
Lx1:
        Rs37.Requery()
        Rs37.Index = "CODEARMO"
        Rs37.Seek(New Object() {MADOPIMORETLE, MAdoOdrAcntAP17ARDATEPOSINO}, SeekEnum.adSeekFirstEQ)
        If Rs37.EOF Then GoTo Lx3


        Rs37.Delete()
        Rs37.Update()
        Rs37.MoveNext()
Lx3:
        Rs34.Delete()
        Rs34.Update()
        Rs34.MoveNext()
        ' If the cursor ran off an end, the grid is cleared and then refilled.
        If Rs34.EOF Or Rs34.BOF Then
            DgdARBK01.Rows.Clear()
            DgdARBK01In()
        Else
            DgdARBK01In()
        End If
    End Sub


    ''' <summary>
    ''' Pages Dgd7 backwards. It seeks the current page start under MADOPIMORETLE, steps back up to
    ''' 15 rows, and makes the row it reaches the new PageBeginItem.
    ''' </summary>
    Private Sub Cmd81_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Cmd81.MouseClick
        If Dgd7.Rows.Count = 0 Then Exit Sub

        Rs35.Requery()
        Rs35.Index = "CODEARMO"
        Rs35.Seek(New Object() {MADOPIMORETLE, PageBeginItem}, SeekEnum.adSeekFirstEQ)


        If Rs35.EOF = False Then

            DD = 1
            ' DD counts successful steps. Starting at the 20th row, 15 steps land on the 5th.
            ' Starting at the 3rd, the third step hits BOF, MoveNext returns to the first row, and
            ' that row becomes the page start.
            Do Until DD > 15
                Rs35.MovePrevious()

                If Not Rs35.BOF Then
                    PageBeginItem = Rs35.Fields("PINUMBER").Value
                    DD = DD + 1
                Else
                    Rs35.MoveNext()
                    PageBeginItem = Rs35.Fields("PINUMBER").Value
                    DD = 16
                    Exit Do
                End If


            Loop
        Else
            ' If the page start is not found, PageBeginItem is kept and the grid is refilled from
            ' the same place.
            MsgBox("NOT FOUND, NOT CHANGE !")
            PageBeginItem = PageBeginItem
        End If

        Call Dgd7In()
    End Sub

    ''' <summary>
    ''' Pages Dgd7 forward by moving the page start to PageEndItem. This happens only when the
    ''' current start still exists in Rs35, and the seek result is used for nothing else.
    ''' </summary>
    Private Sub Cmd82_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Cmd82.MouseClick
        If Dgd7.Rows.Count = 0 Then Exit Sub
        Rs35.Requery()
        Rs35.Index = "CODEARMO"
        Rs35.Seek(New Object() {MADOPIMORETLE, PageBeginItem}, SeekEnum.adSeekFirstEQ)
        If Rs35.EOF = False Then

            PageBeginItem = PageEndItem
        Else
            PageBeginItem = PageBeginItem
        End If
        Call Dgd7In()
    End Sub

    ''' <summary>
    ''' Same backward paging as Cmd81, but for Dgd11. Both grids share PageBeginItem, so paging one
    ''' changes the start the other seeks from.
    ''' </summary>
    Private Sub Cmd1101_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Cmd1101.MouseClick
        If Dgd11.Rows.Count = 0 Then Exit Sub

        Rs35.Requery()
        Rs35.Index = "CODEARMO"
        Rs35.Seek(New Object() {MADOPIMORETLE, PageBeginItem}, SeekEnum.adSeekFirstEQ)


        If Rs35.EOF = False Then

            DD = 1
            Do Until DD > 15
                Rs35.MovePrevious()

                If Not Rs35.BOF Then
                    PageBeginItem = Rs35.Fields("PINUMBER").Value
                    DD = DD + 1
                Else
                    Rs35.MoveNext()
                    PageBeginItem = Rs35.Fields("PINUMBER").Value
                    DD = 16
                    Exit Do
                End If


            Loop
        Else
            MsgBox("NOT FOUND, NOT CHANGE !")
            PageBeginItem = PageBeginItem
        End If

        Call Dgd11In()
    End Sub

    ''' <summary>
    ''' Forward paging for Dgd11, matching Cmd82.
    ''' </summary>
    Private Sub Cmd1102_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Cmd1102.MouseClick
        If Dgd11.Rows.Count = 0 Then Exit Sub
        Rs35.Requery()
        Rs35.Index = "CODEARMO"
        Rs35.Seek(New Object() {MADOPIMORETLE, PageBeginItem}, SeekEnum.adSeekFirstEQ)
        If Rs35.EOF = False Then

            PageBeginItem = PageEndItem
        Else
            PageBeginItem = PageBeginItem
        End If
        Call Dgd11In()
    End Sub

End Class
