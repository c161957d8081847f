' Loads one page of records, keyed by the number typed in TextBox5, into the Dgd9 grid. The key is
' looked up in Rs37 with an indexed Seek. LoopRs37ToRs34 then runs and Rs34 is walked record by
' record. At each position FieldValueAdd9 is called with the form-level flag GG, and the Txt0 to
' Txt16 text boxes are copied into a 17-value row. Fifteen such rows are always built and added.
' PageEndItem ends up holding the ARDATEPOSINO of the record where the next page would begin, or
' of the last record when nothing lies beyond.
Imports ADODB
Imports System.Math
Imports JRO
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

#Region "dgd9相關程式--模仿"
    ''' <summary>
    ''' Builds the page in a fixed order: grid layout, Rs37 lookup, Rs34 refresh, fifteen cursor
    ''' steps, then row insertion and sizing. Each step relies on the cursor position and module
    ''' variables left by the one before it.
    ''' </summary>
    Sub DGD9InSearch() 'datalookin_textmodify

        ' Clearing first and disabling user-added rows means that after the fifteen Adds below the
        ' grid holds exactly rows 0 to 14. The row-height code near the end indexes those rows
        ' directly.
        Dgd9.Rows.Clear()
        Dgd9.Visible = True
        ' Seventeen columns match the seventeen text boxes copied into each row. Only columns 0 to
        ' 14 are given names, so columns 15 and 16 keep their default names.
        Dgd9.ColumnCount = 17
        Dgd9.ColumnHeadersVisible = True
        Dgd9.AllowUserToAddRows = False
        Dgd9.AllowUserToDeleteRows = False

        ' The header takes one sixteenth of the grid height, and the Double result is converted to
        ' the Integer property. For example, a grid 480 pixels tall gets a 30-pixel header.
        Dgd9.ColumnHeadersHeight = Dgd9.Height / 16
        Dgd9.Columns(0).Name = "日期加序號"
        Dgd9.Columns(1).Name = "科目"
        Dgd9.Columns(2).Name = "科目名稱"
        Dgd9.Columns(3).Name = "工廠代碼"
        Dgd9.Columns(4).Name = "工廠名稱"
        Dgd9.Columns(5).Name = "原PI號碼"
        Dgd9.Columns(6).Name = "歸屬批次"
        Dgd9.Columns(7).Name = "金額或餘額"
        Dgd9.Columns(8).Name = "實際收款日"
        Dgd9.Columns(9).Name = "預計收款日"
        Dgd9.Columns(10).Name = "日期"
        ' Right alignment applies only to column 7, the amount or balance column.
        Dgd9.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dgd9.Columns(11).Name = "單筆沖轉碼"
        Dgd9.Columns(12).Name = "單筆沖轉序"
        Dgd9.Columns(13).Name = "聯合沖轉碼"
        Dgd9.Columns(14).Name = "聯合沖轉序"
        ' RsOp37 equal to "Y" is treated as meaning Rs37 is already open; any other value opens it
        ' first.
        If RsOp37 = "Y" Then
        Else
            OpenRs37()
        End If
        ' Requery refreshes Rs37 before the lookup. Setting Index to WATERNO is required before
        ' Seek can search on that key.
        Rs37.Requery()
        Rs37.Index = "WATERNO"
        ' The key is trimmed so stray spaces around the typed number do not prevent an exact
        ' match.
        MAdoOdrAcntAP9WATERNO = Trim(TextBox5.Text)
        OpenRs34()
        ' Rs34 is opened and Rs34delete is run before the Seek, whatever its outcome. A failed
        ' lookup therefore still reaches the grid fill below with Rs34 in the state these calls
        ' leave it.
        Rs34delete()
        ' adSeekFirstEQ places the cursor on the first record whose WATERNO equals the key. When
        ' no record matches, the cursor lands at EOF, which the next test catches.
        Rs37.Seek(New Object() {MAdoOdrAcntAP9WATERNO}, SeekEnum.adSeekFirstEQ) '流水號為key
        ' On a miss only a message is shown. The method does not return here and still fills the
        ' grid from Rs34.
        If Rs37.EOF Or Rs37.BOF Then
            MsgBox("dgd9insearch沒有找到")
        Else
            ' The key variables are reloaded from the found record, so they hold the stored value
            ' rather than the typed text. WATERITMREC and CODE are kept in module variables for
            ' code that runs later.
            MAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
            OMAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
            MAdoOdrAcntAP9WATERITMREC = Rs37.Fields("WATERITMREC").Value
            MADOPIMORETLE = Rs37.Fields("CODE").Value '作為回傳id值之用
            KeyDo = ""
            LoopRs37ToRs34()
        End If
        ' Rs34 is refreshed and indexed after LoopRs37ToRs34 so the walk below sees its current
        ' contents. MoveFirst is skipped when the set is empty, because moving on an empty
        ' recordset raises an error.
        Rs34.Requery()
        Rs34.Index = "WATERNO"
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveFirst()
        End If
        ' First of fifteen identical steps. When the cursor is on a record, GG is "1". When it has
        ' run past the end, it is moved back onto the last record and GG is "0" before
        ' FieldValueAdd9 runs.
        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
            ' Only this first step splits the first record's WATERNO into four text boxes, and
            ' only when a record exists. For example, a 12-character value is split into
            ' characters 1 to 4, 5 to 6, 7 to 8 and 9 to 12.
            TextBox1.Text = Mid(Rs34.Fields("WATERNO").Value, 1, 4)
            TextBox2.Text = Mid(Rs34.Fields("WATERNO").Value, 5, 2)
            TextBox3.Text = Mid(Rs34.Fields("WATERNO").Value, 7, 2)
            TextBox4.Text = Mid(Rs34.Fields("WATERNO").Value, 9, 4)
        Else
            ' MovePrevious is guarded because on an empty set both EOF and BOF are true and any
            ' move would fail. In that case GG is "0" and no record is current.
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()

        End If
        ' The text box values are copied into the row array now, before the cursor advances and
        ' FieldValueAdd9 is called again. Element n goes to grid column n.
        Dim Rows1 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }
        ' The cursor advances only when the set is not empty. If this step had already stepped
        ' back from EOF onto the last record, MoveNext returns to EOF and the next step repeats
        ' the step-back.
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        ' With three records, the rows built from steps 1 to 3 come from records 1 to 3 with GG
        ' "1". Every later step lands at EOF, steps back to record 3 and uses GG "0", so rows 4 to
        ' 15 are all built that way.
        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            ' The step-back keeps a valid current record for FieldValueAdd9 whenever the set has
            ' at least one record.
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If

        Dim Rows2 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }

        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If

        Dim Rows3 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }


        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If

        Dim Rows4 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }

        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If

        Dim Rows5 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }

        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If


        Dim Rows6 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }

        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If

        ' From here the same advance, test and copy sequence repeats unchanged. Any change to one
        ' step has to be made in every copy to keep the fifteen rows consistent.
        Dim Rows7 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }

        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If

        Dim Rows8 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }

        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If


        Dim Rows9 As String() = New String() {
                            Txt0.Text, Txt1.Text, Txt2.Text,
                            Txt3.Text, Txt4.Text, Txt5.Text,
                            Txt6.Text, Txt7.Text, Txt8.Text,
                            Txt9.Text, Txt10.Text, Txt11.Text,
                            Txt12.Text, Txt13.Text, Txt14.Text,
                            Txt15.Text, Txt16.Text
                                    }

        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        ' Tenth row. The pattern and the past-end handling are the same as in the steps above.
        Dim Rows10 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }

        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()
        End If
        Dim Rows11 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }

        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()

        End If
        Dim Rows12 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()

        End If
        Dim Rows13 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()

        End If
        Dim Rows14 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If


        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
        Else
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
            End If
            GG = "0"
            FieldValueAdd9()

        End If
        Dim Rows15 As String() = New String() {
                                    Txt0.Text, Txt1.Text, Txt2.Text,
                                    Txt3.Text, Txt4.Text, Txt5.Text,
                                    Txt6.Text, Txt7.Text, Txt8.Text,
                                    Txt9.Text, Txt10.Text, Txt11.Text,
                                    Txt12.Text, Txt13.Text, Txt14.Text,
                                    Txt15.Text, Txt16.Text
                                    }
        ' This advance is the sixteenth position. It is used only to find where the next page
        ' starts; no row is built from it.
        If Rs34.EOF And Rs34.BOF Then
        Else
            Rs34.MoveNext()
        End If

        ' Object array of fifteen slots, one for each row array built above.
        Dim Rows(14) As Object

        ' With more than fifteen records, the cursor is on the sixteenth record. PageEndItem takes
        ' that record's ARDATEPOSINO and GG is "1".
        If Not Rs34.EOF Then
            GG = "1"
            FieldValueAdd9()
            If Rs34.EOF And Rs34.BOF Then
            Else
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
        Else
            ' With fifteen or fewer records, the cursor steps back to the last record and
            ' PageEndItem takes its ARDATEPOSINO. With no records at all, PageEndItem is not
            ' assigned here and keeps its previous value.
            If Rs34.EOF And Rs34.BOF Then
            Else
                Rs34.MovePrevious()
                PageEndItem = Rs34.Fields("ARDATEPOSINO").Value
            End If
            GG = "0"
            FieldValueAdd9()
        End If


        ' The rows are stored in the order they were read, so grid row 0 is the first record.
        Rows(0) = Rows1
        Rows(1) = Rows2
        Rows(2) = Rows3
        Rows(3) = Rows4
        Rows(4) = Rows5
        Rows(5) = Rows6
        Rows(6) = Rows7
        Rows(7) = Rows8
        Rows(8) = Rows9
        Rows(9) = Rows10
        Rows(10) = Rows11
        Rows(11) = Rows12
        Rows(12) = Rows13
        Rows(13) = Rows14
        Rows(14) = Rows15

        ' Each String array is passed to the Object ParamArray of Rows.Add, so its seventeen
        ' strings become seventeen cells in column order.
        For Each NewRow As String() In Rows
            Dgd9.Rows.Add(NewRow)


        Next

        ' Rows 0 to 14 all exist after the fifteen Adds, so these direct indexes cannot go out of
        ' range.
        Dim row0 As DataGridViewRow = Me.Dgd9.Rows(0)
        ' Every data row gets the same height: the constant times ScrRate, divided by 16,
        ' converted to an Integer. A larger ScrRate gives proportionally taller rows.
        row0.Height = 3333.3333333333335 * ScrRate / 16
        Dim row1 As DataGridViewRow = Me.Dgd9.Rows(1)
        row1.Height = 3333.3333333333335 * ScrRate / 16

        Dim row2 As DataGridViewRow = Me.Dgd9.Rows(2)
        row2.Height = 3333.3333333333335 * ScrRate / 16

        Dim row3 As DataGridViewRow = Me.Dgd9.Rows(3)
        row3.Height = 3333.3333333333335 * ScrRate / 16

        Dim row4 As DataGridViewRow = Me.Dgd9.Rows(4)
        row4.Height = 3333.3333333333335 * ScrRate / 16

        Dim row5 As DataGridViewRow = Me.Dgd9.Rows(5)
        row5.Height = 3333.3333333333335 * ScrRate / 16

        Dim row6 As DataGridViewRow = Me.Dgd9.Rows(6)
        row6.Height = 3333.3333333333335 * ScrRate / 16

        Dim row7 As DataGridViewRow = Me.Dgd9.Rows(7)
        row7.Height = 3333.3333333333335 * ScrRate / 16

        Dim row8 As DataGridViewRow = Me.Dgd9.Rows(8)
        row8.Height = 3333.3333333333335 * ScrRate / 16

        Dim row9 As DataGridViewRow = Me.Dgd9.Rows(9)
        row9.Height = 3333.3333333333335 * ScrRate / 16

        Dim row10 As DataGridViewRow = Me.Dgd9.Rows(10)
        row10.Height = 3333.3333333333335 * ScrRate / 16

        Dim row11 As DataGridViewRow = Me.Dgd9.Rows(11)
        row11.Height = 3333.3333333333335 * ScrRate / 16

        Dim row12 As DataGridViewRow = Me.Dgd9.Rows(12)
        row12.Height = 3333.3333333333335 * ScrRate / 16

        Dim row13 As DataGridViewRow = Me.Dgd9.Rows(13)
        row13.Height = 3333.3333333333335 * ScrRate / 16

        Dim row14 As DataGridViewRow = Me.Dgd9.Rows(14)
        row14.Height = 3333.3333333333335 * ScrRate / 16

        ' Column widths are fitted last, once all fifteen rows are present. Sizing by AllCells
        ' counts both the header text and every cell.
        Dgd9.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub


#End Region


End Class
