' Two mouse-click handlers on the ExpAR form read ADO recordsets: one pages the DgdARBK01 grid
' forward to the next fifteen rows of rs14, and the other copies a run of rs17 records into new
' rs16 records. Both follow the same order of calls: open the recordset if its RsOp flag is not
' "Y", Requery, set Index to "ACCT4", then Seek, testing BOF and EOF before moving or reading
' fields. The paging handler reads each record through the form's Txt0–Txt16 boxes after
' FieldValueAdd10, with GG set to "1" or "0" by whether the cursor is on a real record, and leaves
' the last row's ARDATEPOSINO in PageEndItem. The copy handler takes its key from TextARBK01 into
' MAdoOdrAcntARJANCACCT4 and always ends by calling RS16LastDate once that key is set.
Imports ADODB
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

#Region "按鈕事件區"
    ''' <summary>
    ''' Shows the next page of rs14 in DgdARBK01. The page is keyed by the last grid row (index 14),
    ''' so the grid must already hold a full page of 15 rows; the new page starts at the record
    ''' matching that row and runs forward from it.
    ''' </summary>
    Private Sub CmdARBK02_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CmdARBK02.MouseClick
        ' An empty grid has no last row to take a key from, so the click does nothing.
        If DgdARBK01.Rows.Count = 0 Then
            Exit Sub
        End If

        ' Columns 0, 1 and 3 of row 14 are the date-plus-sequence, account and customer-code parts
        ' of the seek key; if any is blank the key cannot be built, so only a message is shown and
        ' the grid stays as it is.
        If DgdARBK01.Rows(14).Cells(0).Value = "" Or DgdARBK01.Rows(14).Cells(1).Value = "" Or DgdARBK01.Rows(14).Cells(3).Value = "" Then
            MsgBox("無法找到下一頁")
        Else
            DgdARBK01.Visible = True '顯示控制項（每檔案第一次執行專案時若無顯示控制項，則無法修改顯示列數）
            ' The column layout is reapplied on every click: 17 columns to match the 17-entry row
            ' arrays built below, with names given for columns 0 to 14 and column 7 right-aligned
            ' for amounts.
            DgdARBK01.ColumnCount = 17
            DgdARBK01.ColumnHeadersVisible = True
            DgdARBK01.AllowUserToAddRows = False '防止最後一列出現
            DgdARBK01.AllowUserToDeleteRows = False
            ' Height / 16 yields a Double that is converted to the Integer header height; a
            ' 480-pixel grid gives a 30-pixel header.
            DgdARBK01.ColumnHeadersHeight = DgdARBK01.Height / 16  '設置標題高度
            DgdARBK01.Columns(0).Name = "日期加序號"
            DgdARBK01.Columns(1).Name = "科目"
            DgdARBK01.Columns(2).Name = "科目名稱"
            DgdARBK01.Columns(3).Name = "客戶代碼"
            DgdARBK01.Columns(4).Name = "客戶名稱"
            DgdARBK01.Columns(5).Name = "原PI號碼"
            DgdARBK01.Columns(6).Name = "歸屬批次"
            DgdARBK01.Columns(7).Name = "金額或餘額"
            DgdARBK01.Columns(8).Name = "實際收款日"
            DgdARBK01.Columns(9).Name = "預計收款日"
            DgdARBK01.Columns(10).Name = "日期"
            DgdARBK01.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DgdARBK01.Columns(11).Name = "單筆沖轉碼"
            DgdARBK01.Columns(12).Name = "單筆沖轉序"
            DgdARBK01.Columns(13).Name = "聯合沖轉碼"
            DgdARBK01.Columns(14).Name = "聯合沖轉序"

            ' RsOp14 is "Y" while rs14 is open, so OpenRS14 is called only when it is not.
            If RsOp14 = "Y" Then
            Else
                OpenRS14()
            End If
            ' Requery refreshes rs14 before reading, and Index must be set before Seek because
            ' Seek searches the current index.
            rs14.Requery()
            rs14.Index = "ACCT4"

            ' Seek is skipped on an empty recordset; the EOF test below then catches that case
            ' too, because an empty recordset reports BOF and EOF together.
            If rs14.BOF And rs14.EOF Then
            Else
                ' The key values go in the order account, customer code, date-plus-sequence, which
                ' must match the fields of the ACCT4 index; adSeekFirstEQ lands on the first equal
                ' record or leaves the cursor at EOF.
                rs14.Seek(New Object() {CStr(DgdARBK01.Rows(14).Cells(1).Value), CStr(DgdARBK01.Rows(14).Cells(3).Value), CStr(DgdARBK01.Rows(14).Cells(0).Value)}, SeekEnum.adSeekFirstEQ)
            End If

            ' The page is cleared only after the seek has read its key from row 14.
            If rs14.EOF Then
                ' Leaving here, before Rows.Clear, keeps the current page on screen when the
                ' row-14 record is no longer found.
                MsgBox("NOT FOUND, NOT CHANGE !")
                Exit Sub
            End If
            DgdARBK01.Rows.Clear()

            ' After a successful seek the cursor is on the matched record, so row 0 of the new
            ' page repeats row 14 of the old one and rows 1 to 14 are the records after it.
            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                ' When the cursor is off the end, it is stepped back onto the last record and GG
                ' is set to "0" instead of "1" before FieldValueAdd10 is called.
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If

                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str0 As String()
            ' The seventeen text boxes are read right after FieldValueAdd10 and copied into an
            ' array, one entry per grid column, before the cursor moves again; the grid rows are
            ' built from these snapshots, not from the recordset directly.
            Str0 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                ' Each of the following fourteen blocks repeats this step: move next, and if that
                ' falls past the last record, move back onto it with GG "0". With three records
                ' after the match, rows 1 to 3 show them and rows 4 to 14 each repeat the third
                ' with GG "0", since every MoveNext from it hits EOF and MovePrevious returns to
                ' it.
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str1 As String()
            Str1 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str2 As String()
            Str2 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str3 As String()
            Str3 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str4 As String()
            Str4 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str5 As String()
            Str5 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str6 As String()
            Str6 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str7 As String()
            Str7 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str8 As String()
            Str8 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str9 As String()
            Str9 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str10 As String()
            Str10 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str11 As String()
            Str11 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str12 As String()
            Str12 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If

            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str13 As String()
            Str13 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            If rs14.BOF And rs14.EOF Then
            Else
                rs14.MoveNext()
            End If
            ' The fifteenth row also records PageEndItem from the record now under the cursor,
            ' which is either a real next record or the repeated last record.
            If rs14.EOF = False And rs14.BOF = False Then
                GG = "1"
                FieldValueAdd10()
                If rs14.BOF And rs14.EOF Then
                Else
                    ' ARDATEPOSINO is read only behind the BOF/EOF guard, since reading Fields
                    ' with no current record raises an error.
                    PageEndItem = rs14.Fields("ARDATEPOSINO").Value
                End If
            Else
                If rs14.BOF And rs14.EOF Then
                Else
                    rs14.MovePrevious()
                    ' PageEndItem is read after MovePrevious, so it comes from the last record
                    ' rather than from the EOF position.
                    PageEndItem = rs14.Fields("ARDATEPOSINO").Value
                End If
                GG = "0"
                FieldValueAdd10()
            End If

            Dim Str14 As String()
            Str14 = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

            ' Rows are added in order Str0 to Str14, giving exactly 15 rows, which the fixed row
            ' indexes 0 to 14 below depend on.
            Dim rows As Object() = New Object() {Str0, Str1, Str2, Str3, Str4, Str5, Str6, Str7, Str8, Str9, Str10, Str11, Str12, Str13, Str14}

            For Each r As String() In rows
                DgdARBK01.Rows.Add(r)
            Next

            With Me.DgdARBK01.Rows(0)
                ' Every row gets the same height: a fixed base scaled by ProSinMdl01.ScrRate and
                ' divided by 16, converted to the Integer Height; if ScrRate were 1 this would
                ' come to 208 pixels.
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(1)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(2)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(3)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(4)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(5)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(6)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(7)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(8)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(9)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(10)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(11)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(12)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(13)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With
            With Me.DgdARBK01.Rows(14)
                .Height = 3333.3333333333335 * ProSinMdl01.ScrRate / 16
            End With

            ' Column widths are fitted after the rows are added so that they match the new page's
            ' content, header text included.
            Me.DgdARBK01.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End If
    End Sub

    ''' <summary>
    ''' Copies each rs17 record in the run whose ACCT4 equals the code typed in TextARBK01 into a
    ''' new rs16 record, then calls RS16LastDate.
    ''' </summary>
    Private Sub CmdARBK03_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles CmdARBK03.MouseClick
        ' rs17 is opened only when RsOp17 is not "Y".
        If RsOp17 = "Y" Then
        Else
            OpenRS17()
        End If
        ' An open rs16 is closed with Conn16 and its flag set to "N" before OpenRS16 runs again;
        ' in both branches the key variable is assigned before OpenRS16 is called.
        If RsOp16 = "Y" Then
            ' The blank test is on the untrimmed text, so text of only spaces passes it and
            ' becomes an empty key after Trim.
            If TextARBK01.Text = "" Then
                MsgBox("銀行代碼為空白")
                Exit Sub
            Else
                rs16.Close()
                Conn16.Close()
                RsOp16 = "N"
                MAdoOdrAcntARJANCACCT4 = Trim(TextARBK01.Text)
                OpenRS16()
            End If
        Else
            If TextARBK01.Text = "" Then
                MsgBox("銀行代碼為空白")
                Exit Sub
            Else
                MAdoOdrAcntARJANCACCT4 = Trim(TextARBK01.Text)
                OpenRS16()
            End If
        End If

        ' Requery refreshes rs17, and Index is set before Seek because Seek searches the current
        ' index.
        rs17.Requery()
        rs17.Index = "ACCT4"
        ' An empty rs17 skips the seek and the copy but still reaches RS16LastDate at the end.
        If rs17.EOF And rs17.BOF Then
            MsgBox("DgdARBK01 rs17沒有任何一筆11")
        Else
            ' Seek with one value and no option lands on the first equal record; with no match the
            ' cursor is left at EOF.
            rs17.Seek(MAdoOdrAcntARJANCACCT4)
            If rs17.EOF Then
                MsgBox("rs17沒有任何一筆11沒有該代碼紀錄")
            Else
                ' Keeping the key in OMAdoOdrAcntAR17ACCT4 lets each loop pass compare the current
                ' record's ACCT4 against it.
                OMAdoOdrAcntAR17ACCT4 = MAdoOdrAcntARJANCACCT4 '記錄 KEY 中的主檔 KEY 值
                KeyDo = "" '記錄是否往下一筆或跳脫迴圈，KeyDo="N" 跳脫迴圈，否則執行迴圈下一筆
                ' KeyDo is a form-level field; the loop is left only through Exit Do, and KeyDo is
                ' set to "N" before each exit.
                Do While KeyDo <> "N" '跳脫迴圈
                    ' The seek lands on the first match in index order and the loop stops at the
                    ' first record whose ACCT4 differs, so only the run starting at the seek is
                    ' copied. With index order A, B, B, B, C and key B, three rs16 records are
                    ' added and C ends the loop.
                    If OMAdoOdrAcntAR17ACCT4 = rs17.Fields("ACCT4").Value Then
                        ' AddNew starts a new rs16 record, and every field is given a default
                        ' before any value is copied into it.
                        rs16.AddNew()
                        For FieldOk As Integer = 0 To rs16.Fields.Count - 1
                            ' Only fields whose type code is 202 get an empty string; any other
                            ' type gets 0, so every field holds a value before RS17ToRS16 runs.
                            If rs16.Fields(FieldOk).Type = 202 Then '若為字串指定一個空白
                                rs16.Fields(FieldOk).Value = ""
                            Else '為數值指定零
                                rs16.Fields(FieldOk).Value = 0
                            End If
                        Next
                        ' RS17ToRS16 is called after the defaults, so any field it sets overrides
                        ' them and any it leaves alone keeps "" or 0.
                        RS17ToRS16()

                        KeyDo = "" '繼續下一筆

                        '11檔不在最後一筆，可以直接顯下一筆-------
                        If rs17.EOF And rs17.BOF Then
                        Else
                            ' MoveNext from the last record leaves rs17 at EOF.
                            rs17.MoveNext() '資料指標移至下一筆記錄
                        End If
                        ' At EOF there is no current record to compare, so the loop must end here
                        ' before Fields("ACCT4") is read again.
                        If rs17.EOF Then '若已往下移至最後一筆，則設定-KeyDo(="N")-為最後一筆
                            KeyDo = "N"
                            Exit Do
                        End If
                    Else
                        ' Both branches end the loop the same way; the first record with a
                        ' different ACCT4 always stops the copy.
                        If rs17.EOF Then '若已往下移至最後一筆，則設定-KeyDo(="N")-為最後一筆
                            KeyDo = "N"
                            Exit Do
                        Else 'Go Out of KeyDo Loop 离开 KeyDo="N" 循环
                            KeyDo = "N"
                            Exit Do
                        End If
                    End If
                Loop
            End If
        End If
        ' RS16LastDate runs whenever the code box was not blank, including when rs17 is empty or
        ' the code was not found.
        RS16LastDate()

    End Sub

#End Region

End Class
