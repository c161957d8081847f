' Opens the PIRECORD table of a password-protected Jet database through ADO and shows it in the
' DGd2 grid fifteen rows at a time, with previous/next page buttons and a PI-number search box.
' CallPiRcdFile opens the connection once, guarded by RsOp2, and hands off to PiQtRcdShow.
' PiQtRcdShow lays out the controls and fills the grid starting at the record whose PINUMBER is
' BgnItemRs2, and it records the fifteenth row's key in EndItemRs2. The paging and search handlers
' only move BgnItemRs2 and then call PiQtRcdShow again. Each grid row is taken from Txt0–Txt16
' right after a FieldValueAdd call on the current record.
Imports ADODB
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point. It opens the recordset on the first call, then either leaves the form when the
    ''' table is empty or draws the first page.
    ''' </summary>
    Public Sub CallPiRcdFile()
        ' RsOp2 stays "Y" after the first open, so later calls reuse the open Conn2/Rs2 instead of
        ' reconnecting.
        If RsOp2 <> "Y" Then
            AdoPiRcFile()
            ' The trailing ";" stored in Mdb2 ends the Data Source part when Mdb2 is concatenated
            ' into the connection string below.
            Mdb2 = OperDir + "PIRECORD.MDB;" '資料庫名稱
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.ConnectionClass
            Rs2 = New ADODB.RecordsetClass
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";") ' 開啟資料庫
            ' ADO's Seek and Index need a server-side cursor on a recordset opened with
            ' adCmdTableDirect. All the lookups by PINUMBER in this form depend on these three
            ' settings.
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        ' Straight after opening, EOF or BOF being true means the table has no records, so there
        ' is nothing to page through.
        If Rs2.EOF = True Or Rs2.BOF = True Then
            MsgBox("沒有任何資料 !")
            ' Closes the recordset and connection before leaving this form for EXPALL.
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        Else
            TxtR1Show = "ODQTRCD"
            ' "Y" tells PiQtRcdShow to start at the first record instead of seeking an earlier
            ' BgnItemRs2.
            BeginShowRs2 = "Y"
            PiQtRcdShow()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole page on every call: layout, grid columns, then fifteen rows read forward
    ''' from BgnItemRs2. Callers set BgnItemRs2 (or BeginShowRs2) beforehand.
    ''' </summary>
    Public Sub PiQtRcdShow()
        Me.Visible = True : Me.Top = 0 : Me.Left = 0
        ' ScrRate scales vertical sizes and ScrRate2 scales horizontal ones, so the layout follows
        ' the screen ratio.
        Me.Height = ScrRate * 8000 : Me.Width = ScrRate2 * 9600
        PanelRs5Pi.Visible = False : PanelRs1Pk.Visible = False
        PanelRs2Pirc.Visible = True : PanelRs2Pirc.AutoScroll = True
        PanelRs2Pirc.AutoSize = True
        ' Places the panel just below BtnMainPi with a gap of ScrRate * 50.
        PanelRs2Pirc.Top = BtnMainPi.Top + BtnMainPi.Height + ScrRate * 50
        PanelRs2Pirc.Left = Me.Left
        ' Clearing first matters because the method always adds exactly fifteen new rows and then
        ' indexes rows 0–14.
        DGd2.Rows.Clear()
        BtnRs2Up.Visible = True
        BtnRs2Up.Top = PanelRs2Pirc.Top
        BtnRs2Up.Left = PanelRs2Pirc.Left
        ' The page buttons, the search label, the search box and the hint label are laid out left
        ' to right on the panel's top line. Each one's Left is the previous control's Left plus
        ' its Width.
        BtnRs2Up.Height = ScrRate * 250
        BtnRs2Up.Width = ScrRate2 * 800
        BtnRs2Up.Text = "上一頁 "
        BtnRs2Down.Visible = True
        BtnRs2Down.Top = PanelRs2Pirc.Top
        BtnRs2Down.Left = BtnRs2Up.Left + BtnRs2Up.Width
        BtnRs2Down.Height = ScrRate * 250
        BtnRs2Down.Width = ScrRate2 * 800
        BtnRs2Down.Text = "下一頁 "
        LabelRs2Seek.Visible = True
        LabelRs2Seek.AutoEllipsis = True : LabelRs2Seek.AutoSize = False
        LabelRs2Seek.TextAlign = ContentAlignment.MiddleRight
        LabelRs2Seek.BorderStyle = BorderStyle.FixedSingle
        LabelRs2Seek.BackColor = Color.White
        LabelRs2Seek.ForeColor = Color.Blue
        LabelRs2Seek.Top = PanelRs2Pirc.Top
        LabelRs2Seek.Left = BtnRs2Down.Left + BtnRs2Down.Width
        LabelRs2Seek.Height = ScrRate * 250
        LabelRs2Seek.Width = ScrRate2 * 1500
        LabelRs2Seek.Text = "輸某一PI號碼搜尋->"
        TextRs2Seek.Visible = True
        TextRs2Seek.Top = PanelRs2Pirc.Top
        TextRs2Seek.Left = LabelRs2Seek.Left + LabelRs2Seek.Width
        TextRs2Seek.Width = ScrRate2 * 1500
        TextRs2Seek.Height = ScrRate * 250
        ' Clears the designer's default text so the search box starts empty.
        If Trim(TextRs2Seek.Text) = "TextRs2Seek" Then TextRs2Seek.Text = ""
        TextRs2Seek.MaxLength = 14
        LabelRs2Exp.Visible = True
        LabelRs2Exp.AutoEllipsis = True : LabelRs2Exp.AutoSize = False
        LabelRs2Exp.TextAlign = ContentAlignment.MiddleLeft
        LabelRs2Exp.BorderStyle = BorderStyle.FixedSingle
        LabelRs2Exp.BackColor = Color.White
        LabelRs2Exp.ForeColor = Color.DeepPink
        LabelRs2Exp.Top = PanelRs2Pirc.Top
        LabelRs2Exp.Left = TextRs2Seek.Left + TextRs2Seek.Width
        LabelRs2Exp.Height = ScrRate * 250
        LabelRs2Exp.Width = ScrRate2 * 2500
        LabelRs2Exp.Text = "找到P/I後請在下面的訂單編號處點一下, 然後去選要做哪一批的裝箱單 !"
        DGd2.Visible = True
        DGd2.Height = ScrRate * 4500 : DGd2.Width = Me.Width - 20
        DGd2.Top = BtnRs2Up.Top + BtnRs2Up.Height
        DGd2.Left = PanelRs2Pirc.Left + 10
        ' Seventeen columns, one for each of the Txt0–Txt16 values in every row array.
        DGd2.ColumnCount = 17 : DGd2.ColumnHeadersVisible = True
        DGd2.AllowUserToAddRows = False : DGd2.AllowUserToDeleteRows = False
        ' The header and the fifteen rows each get Height/16, so together they fill the grid
        ' height. For example, with ScrRate = 1 the grid is 4500 high and each slice is 4500/16,
        ' about 281.
        DGd2.ColumnHeadersHeight = DGd2.Height / 16
        DGd2.Columns(0).Name = "訂單編號"
        DGd2.Columns(1).Name = "客戶訂單號"
        DGd2.Columns(2).Name = "發文日期"
        DGd2.Columns(3).Name = "客戶簡名"
        DGd2.Columns(4).Name = "國家代碼"
        DGd2.Columns(5).Name = "交貨條件"
        DGd2.Columns(6).Name = "幣別"
        DGd2.Columns(7).Name = "匯率"
        DGd2.Columns(8).Name = "利計"
        DGd2.Columns(9).Name = "小數"
        DGd2.Columns(10).Name = "下單"
        DGd2.Columns(11).Name = "客戶全名"
        DGd2.Columns(12).Name = "地址"
        DGd2.Columns(13).Name = "城市國家"
        DGd2.Columns(0).ReadOnly = True : DGd2.Columns(1).ReadOnly = True
        DGd2.Columns(2).ReadOnly = True : DGd2.Columns(3).ReadOnly = True
        DGd2.Columns(4).ReadOnly = True : DGd2.Columns(5).ReadOnly = True
        DGd2.Columns(6).ReadOnly = True : DGd2.Columns(7).ReadOnly = True
        DGd2.Columns(8).ReadOnly = True : DGd2.Columns(9).ReadOnly = True
        DGd2.Columns(10).ReadOnly = True : DGd2.Columns(11).ReadOnly = True
        DGd2.Columns(12).ReadOnly = True : DGd2.Columns(13).ReadOnly = True
        DGd2.Columns(14).ReadOnly = True

        ' Chooses the page's first record: the table's first record on the first draw, otherwise
        ' BgnItemRs2 if it still exists, else the first record again.
        If BeginShowRs2 = "Y" Then
            Rs2.MoveFirst()
            BgnItemRs2 = Rs2.Fields("PINUMBER").Value
            BeginShowRs2 = "N"
        Else
            Rs2.Seek(BgnItemRs2, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' Requery refreshes the recordset so changes made elsewhere are seen. Index is reassigned
        ' and BgnItemRs2 sought again because the requery resets the cursor position.
        Rs2.Requery(-1) : Rs2.Index = "PINUMBER"
        Rs2.Seek(BgnItemRs2, SeekEnum.adSeekFirstEQ)

        ' When the seek finds nothing, the cursor is at EOF. MovePrevious then lands on the last
        ' record, and GG "0" marks that case for FieldValueAdd.
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Copies the text boxes into a new array now, because the next FieldValueAdd call
        ' overwrites them.
        Dim RowArray0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each later block steps forward one record. Once past the end, every block steps back
        ' onto the last record with GG "0". For example, if only 3 records remain, rows 3–14 are
        ' all built from the third record with GG "0".
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' The fifteenth row's record, or the last record if the table ended sooner, becomes
        ' EndItemRs2.
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            GG = "1"
            FieldValueAdd()
            ' BtnRs2Down starts the next page at this key, so that record appears again as the
            ' first row of the next page.
            EndItemRs2 = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            EndItemRs2 = Rs2.Fields("PINUMBER").Value
            GG = "0"
            FieldValueAdd()
        End If
        Dim RowArray14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, _
                            Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, _
                            Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        ' Each element is a 17-string row, so each Rows.Add call gets one value per column.
        Dim TextArray = New Object() {RowArray0, RowArray1, RowArray2, RowArray3, RowArray4, RowArray5, _
                                      RowArray6, RowArray7, RowArray8, RowArray9, RowArray10, RowArray11, RowArray12, _
                                      RowArray13, RowArray14}
        For Each row As String() In TextArray
            DGd2.Rows.Add(row)
        Next
        With DGd2
            ' Rows 0–14 exist because exactly fifteen rows were just added to the cleared grid.
            For I As Integer = 0 To 14
                .Rows(I).Height = DGd2.Height / 16
            Next I
            ' Widens the columns to fit the longest cell or header after the rows are filled.
            .AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
        End With

    End Sub

    ''' <summary>
    ''' Moves the start back up to fifteen records from the current first row and redraws. Starting
    ''' at record 10, nine steps reach record 1, the tenth hits BOF, and MoveNext returns to record
    ''' 1, so that page starts at the top.
    ''' </summary>
    Private Sub BtnRs2Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs2Up.Click
        Rs2.Seek(BgnItemRs2, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            DD = 1
            ' DD counts successful backward steps. The loop stops after 15 of them, or when BOF
            ' forces DD to 16.
            Do While DD <= 15
                Rs2.MovePrevious()
                If Rs2.BOF = False Then
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                    DD = DD + 1
                Else
                    ' Stepping back off BOF puts the cursor on the first record, whose key becomes
                    ' the new start.
                    Rs2.MoveNext()
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                    DD = 16
                    Exit Do
                End If
            Loop
        Else
            ' If the current start record has vanished, BgnItemRs2 is left as it was and the page
            ' is redrawn from the same key.
            MsgBox("NOT FOUND, NOT CHANGE !")
            BgnItemRs2 = BgnItemRs2
        End If
        DGd2.Rows.Clear()
        PiQtRcdShow()
    End Sub

    ''' <summary>
    ''' Makes the last row shown (EndItemRs2) the first row of the next page. If that key is no
    ''' longer found, the same page is redrawn.
    ''' </summary>
    Private Sub BtnRs2Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs2Down.Click
        Rs2.Seek(EndItemRs2, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            BgnItemRs2 = EndItemRs2
        Else
            BgnItemRs2 = BgnItemRs2
        End If
        PiQtRcdShow()
    End Sub

    Private Sub TextRs2Seek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextRs2Seek.KeyDown
        ' Keys.Next is the Page Down key, so either Enter or Page Down starts a search. An empty
        ' box does nothing.
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Next) Then
            If Trim(TextRs2Seek.Text) <> "" Then
                Rs2.Requery(-1) : Rs2.Index = "PINUMBER"
                ' An exact match first. When it is found, the page starts at that PI number.
                Rs2.Seek(Trim(TextRs2Seek.Text), SeekEnum.adSeekFirstEQ)
                If Rs2.EOF = False Then
                    BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                Else
                    Rs2.Requery(-1) : Rs2.Index = "PINUMBER"
                    ' adSeekBeforeEQ lands on the nearest key just below the entered text, because
                    ' an equal key was already ruled out. MoveNext then gives the first key above
                    ' it. For example, with keys PI03 and PI07, entering PI05 lands on PI03 and
                    ' then moves to PI07.
                    Rs2.Seek(Trim(TextRs2Seek.Text), SeekEnum.adSeekBeforeEQ)
                    If Rs2.EOF = False Then
                        '可能找到後再接續
                        Rs2.MoveNext()
                        If Rs2.EOF = False Then
                            BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                        Else
                            ' A key exists below the text but none above it, so the start stays
                            ' unchanged.
                            MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                            BgnItemRs2 = BgnItemRs2
                        End If
                    Else
                        Rs2.Requery(-1) : Rs2.Index = "PINUMBER"
                        ' Reached only when no key lies below the text. adSeekAfterEQ finds the
                        ' first key above it, and MovePrevious normally hits BOF there, so
                        ' MoveNext returns to that key.
                        Rs2.Seek(Trim(TextRs2Seek.Text), SeekEnum.adSeekAfterEQ)
                        If Rs2.EOF = False Then
                            '可能找到後再接續MovePrevious()
                            Rs2.MovePrevious()
                            If Rs2.BOF = False Then
                                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                            Else
                                Rs2.MoveNext()
                                BgnItemRs2 = Rs2.Fields("PINUMBER").Value
                            End If
                        Else
                            ' No key lies on either side of the entered text, so the start is left
                            ' unchanged.
                            MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                        End If
                    End If
                End If
                ' Redraws in every branch, so a failed search just repaints the current page after
                ' its message.
                PiQtRcdShow()
            End If
        End If
    End Sub

End Class
