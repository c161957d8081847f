' Shows records from Rs2 in a grid, fifteen rows per page in PINUMBER index order, and acts on a
' click on a row according to the mode held in TxtR1Show. PiQtRcdShow lays out the form and picks
' help text by Para. It then finds the page's top record from PageBeginItem and BeginShow. Each
' row is built by calling FieldValueAdd and copying the seventeen Txt boxes, and the key of the
' last record shown is kept in PageEndItem. DGd1_MouseClick copies key cells of the clicked row
' into TxtNbr0 and TxtNbr1 and loads that record, or, for the PKAM form, toggles a mark on it in
' Rs1.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Txt0 to Txt16 are read as the seventeen cells of one grid row right after each FieldValueAdd
    ''' call, in grid column order.
    ''' </summary>
    ''' <summary>
    ''' PageBeginItem is the PINUMBER key of the top row of the shown page. BeginShow "Y" makes the
    ''' next PiQtRcdShow start at the first record by that index, and is then reset to "N".
    ''' </summary>
    Dim ItmOrCsRec As String

    ''' <summary>
    ''' Redraws the whole screen on each call, so it can be called again after PageBeginItem
    ''' changes. Sizes are base units times ScrRate for vertical measures and ScrRate2 for
    ''' horizontal ones; for example, ScrRate 0.1 makes the form 7200 × 0.1 = 720 tall.
    ''' </summary>
    Public Sub PiQtRcdShow()
        Dim Ii As Double
        ' ControlHide runs first so that only the controls made visible below stay on screen.
        ' Clearing the rows stops the new page from being appended under the old one.
        ControlHide()
        DGd1.Rows.Clear()
        Me.Top = 0
        Me.Left = ScrRate2 * 50
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 6000
        CmdReturn0.Left = ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        ' The three help labels stack from 6000 base units in steps of 300, so LblExp2 starts at
        ' 6600 and the stack ends at 6900, inside the form height of 7200.
        For Ii = 0 To 2
            Me.Controls("LblExp" & Ii).Visible = True
            Me.Controls("LblExp" & Ii).Top = ScrRate * 6000 + ScrRate * 300 * Ii
            Me.Controls("LblExp" & Ii).Left = ScrRate2 * 500
            Me.Controls("LblExp" & Ii).Height = ScrRate * 300
            Me.Controls("LblExp" & Ii).Width = ScrRate2 * 8500
        Next Ii

        ' Para picks the help wording. If no branch matches, the labels keep their earlier text.
        ' If two branches match, as with PIQT "DOCA" and Para "QTAM", the later branch's text
        ' wins.
        If Para = "ODAM" Or Para = "PIR" Or ExpTableStru.PIQT = "DOCA" Then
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
        ' The three buttons sit edge to edge at 0, 3200 and 6400, each 3200 wide, so together they
        ' span the full form width of 9600.
        For Ii = 0 To 2
            Me.Controls("Cmd4" & Ii).Visible = True
            Me.Controls("Cmd4" & Ii).Top = ScrRate * 700
            Me.Controls("Cmd4" & Ii).Left = ScrRate2 * 0 + ScrRate2 * Ii * 3200
            Me.Controls("Cmd4" & Ii).Height = ScrRate * 500
            Me.Controls("Cmd4" & Ii).Width = ScrRate2 * 3200
        Next Ii
        Cmd40.Text = "上一頁 PageUp"
        Cmd41.Text = "下一頁 PageDown"
        Cmd42.Text = "輸某一訂單編號搜尋 F2"
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        ' The grid sits under the button row. Its top depends on Cmd10, which this method never
        ' moves.
        DGd1.Top = Cmd10.Top + Cmd40.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns take the seventeen Txt values of one row cell for cell. Only columns 0
        ' to 13 get names here; columns 14 to 16 keep their default headers.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The grid height is cut into sixteen slices, one for the header and one for each of the
        ' fifteen rows.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "訂單編號"
        DGd1.Columns(1).Name = "客戶訂單號"
        DGd1.Columns(2).Name = "發文日期"
        DGd1.Columns(3).Name = "客戶簡名"
        DGd1.Columns(4).Name = "國家代碼"
        DGd1.Columns(5).Name = "交貨條件"
        DGd1.Columns(6).Name = "幣別"
        DGd1.Columns(7).Name = "匯率"
        DGd1.Columns(8).Name = "利計"
        DGd1.Columns(9).Name = "小數"
        DGd1.Columns(10).Name = "下單"
        DGd1.Columns(11).Name = "客戶全名"
        DGd1.Columns(12).Name = "地址"
        DGd1.Columns(13).Name = "城市國家"
        ' Finds the page's top record. On a first or restarted show, the top is the first record.
        ' Otherwise it seeks the saved key and falls back to the first record when the seek ends
        ' at EOF because the key is gone.
        If BeginShow = "Y" Then
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' Requery runs the query again, so the cursor is placed once more by a fresh seek on the
        ' PINUMBER index before any row is read.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"
        Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
        ' GG is "1" when the cursor rests on a record for this row. It is "0" when the cursor ran
        ' past the end and was stepped back onto the last record, and FieldValueAdd then runs with
        ' that flag.
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        ' Each snapshot array is taken right after FieldValueAdd, before the cursor moves, because
        ' every row reuses the same seventeen text boxes.
        FieldValueAdd()
        Dim X3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' If only one record lies at or after the top, this MoveNext hits EOF and MovePrevious
        ' returns to that record. Rows two to fifteen are then all built from it with GG "0".
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X15 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
        Else
            Rs2.MovePrevious()
            GG = "0"
        End If
        FieldValueAdd()
        Dim X16 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth row also sets PageEndItem. It holds the key of the fifteenth record, or of
        ' the last record when fewer remain; with ten records left it is the tenth record's key.
        ' In the EOF branch the key is read after stepping back, so it is never read at EOF.
        Rs2.MoveNext()
        If Not Rs2.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("PINUMBER").Value
            GG = "0"
            FieldValueAdd()
        End If
        Dim X17 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' X3 to X17 are in display order, top of the page first, fifteen arrays in all.
        Dim X As Object() = {X3, X4, X5, X6, X7, X8, X9, X10, X11, X12, X13, X14, X15, X16, X17}
        Dim XX As String()
        ' Each Object element is taken as a string array and added as one row, with cells in
        ' column order.
        For Each XX In X
            DGd1.Rows.Add(XX)
        Next
        ' Fixed heights give the fifteen rows equal slices. AutoResizeRows then fits each row to
        ' its content, so the final heights can differ from these.
        DGd1.Rows(0).Height = DGd1.Height / 16
        DGd1.Rows(1).Height = DGd1.Height / 16
        DGd1.Rows(2).Height = DGd1.Height / 16
        DGd1.Rows(3).Height = DGd1.Height / 16
        DGd1.Rows(4).Height = DGd1.Height / 16
        DGd1.Rows(5).Height = DGd1.Height / 16
        DGd1.Rows(6).Height = DGd1.Height / 16
        DGd1.Rows(7).Height = DGd1.Height / 16
        DGd1.Rows(8).Height = DGd1.Height / 16
        DGd1.Rows(9).Height = DGd1.Height / 16
        DGd1.Rows(10).Height = DGd1.Height / 16
        DGd1.Rows(11).Height = DGd1.Height / 16
        DGd1.Rows(12).Height = DGd1.Height / 16
        DGd1.Rows(13).Height = DGd1.Height / 16
        DGd1.Rows(14).Height = DGd1.Height / 16
        DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)
    End Sub
    ''' <summary>
    ''' Uses CurrentRow, which the click has moved to the clicked row. A TxtR1Show value that
    ''' matches no branch does nothing.
    ''' </summary>
    Private Sub DGd1_MouseClick(sender As Object, ByVal e As MouseEventArgs) Handles DGd1.MouseClick
        ' Columns 0 and 1 carry the keys. A blank column 0 leaves the grid untouched, and no load
        ' is made.
        If TxtR1Show = "ODQTRCD" Or TxtR1Show = "CMBRCRD" Then
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            TxtNbr1.Text = DGd1(1, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                LodQtRcdSeek()
            End If
        ElseIf TxtR1Show = "ODAM" Then
            ' In the factory-record cases the key comes from column 8 and column 0 goes into
            ' ExpTableStru.REC. Every other case takes the key from column 0.
            If (ExpTableStru.PRTFORM = "JALRINEX" And ItmOrCsRec = "FCTY") Or ItmOrCsRec = "FCTYITMREC" Then
                TxtNbr0.Text = DGd1(8, DGd1.CurrentRow.Index).Value
                ExpTableStru.REC = DGd1(0, DGd1.CurrentRow.Index).Value
                LodQtItemSeek()
            Else
                TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
                LodQtItemSeek()
            End If
            ' For the INV form, LodQtItemSeek runs a second time, after the call above.
            If ExpTableStru.PRTFORM = "INV" Then
                LodQtItemSeek()
            End If
            ' For the PKAM form, after the load above, the OTR1 mark on the Rs1 record keyed by
            ' column 0 is toggled. A value that is blank after Trim becomes "*", and anything else
            ' becomes "". For example, "*" becomes "" and "  " becomes "*".
            If ExpTableStru.PRTFORM = "PKAM" Then
                TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
                Rs1.Requery()
                Rs1.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
                ' If no record has that key, nothing is changed and the grid keeps its value.
                If Not Rs1.EOF Then
                    If Trim(Rs1.Fields("OTR1").Value) = "" Then
                        Rs1.Fields("OTR1").Value = "*"
                    Else
                        Rs1.Fields("OTR1").Value = ""
                    End If
                    ' The mark is saved with Update and then copied into column 1, so the grid
                    ' shows it without redrawing the page.
                    Rs1.Update()
                    DGd1(1, DGd1.CurrentRow.Index).Value = Rs1.Fields("OTR1").Value
                    DGd1.Refresh()
                End If
            End If
        ElseIf TxtR1Show = "PKMEA" AndAlso DGd1.CurrentRow IsNot Nothing Then
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
            End If
        End If
    End Sub

End Class
