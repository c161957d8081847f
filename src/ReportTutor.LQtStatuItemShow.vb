' Builds a page of records in a grid. The form is resized, four buttons are laid out in a row, and
' a 17-column grid gets 15 rows read from the ADO recordset RsQtst. Reading starts at the page
' start saved in StatuPageBeginItem and StatuBeginRecNo. For each row, QuareTecMdl01.GG is set and
' FieldValueAdd runs, then Txt0–Txt16 are copied as one grid row; the key and ITMREC of the record
' that follows the page go into StatuPageEndItem and StatuEndRecNo. BeginShow must be "Y" on the
' first display so the page starts at the first record. In tutor mode a hint box and a next-step
' button are shown and the mouse pointer is moved onto that button.
Imports Microsoft.Office.Interop
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loop flag for the same-key scan below, held as a form-level Object and set only to True or
    ''' False inside LQtStatuItemShow.
    ''' </summary>
    Dim YBY As Object
    ''' <summary>
    ''' Expects RsQtst to be open with at least one record, because MoveFirst, Fields reads and the
    ''' 15-row fill run without any empty-recordset check.
    ''' </summary>
    Public Sub LQtStatuItemShow()
        Dim FieldNo As Double

        ControlHide()
        ' Rows are cleared so each call shows exactly the 15 rows of the new page instead of
        ' appending them to the previous page.
        DGd1.Rows.Clear()
        TxtR1Show = "QTSTATU"
        Me.Top = 0
        ' Vertical values scale by ScrRate and horizontal ones by ScrRate2. For example, with
        ' ScrRate2 = 0.1 the form is 950 wide and sits 5 from the left.
        Me.Left = QuareTecMdl01.ScrRate2 * 50
        Me.Height = QuareTecMdl01.ScrRate * 7200
        Me.Width = QuareTecMdl01.ScrRate2 * 9500
        ' Cmd10–Cmd13 are reached by name and placed side by side in 2400-wide slots. With
        ' ScrRate2 = 0.1 and form Left 5 they start at 5, 245, 485 and 725; the offset uses the
        ' form's own Left, so moving the form also shifts the buttons inside it.
        For Y As Integer = 0 To 3
            Me.Controls.Item("Cmd1" & Y).Visible = True
            Me.Controls.Item("Cmd1" & Y).Top = QuareTecMdl01.ScrRate * (0)
            Me.Controls.Item("Cmd1" & Y).Left = Me.Left + QuareTecMdl01.ScrRate2 * (0) + QuareTecMdl01.ScrRate2 * (Y) * 2400
            Me.Controls.Item("Cmd1" & Y).Height = QuareTecMdl01.ScrRate * (400)
            Me.Controls.Item("Cmd1" & Y).Width = QuareTecMdl01.ScrRate2 * (2400)
        Next

        Cmd10.Text = "上一頁 PageUp"
        Cmd11.Text = "下一頁 PageDown"
        Cmd12.Text = "回報價畫面"
        ' The sort button shows the current index number, e.g. 排序[2] when NowIndex is 2.
        Cmd13.Text = "排序" & "[" & QuareTecMdl01.NowIndex & "]"

        DGd1.Visible = True
        DGd1.Height = QuareTecMdl01.ScrRate * (4050)
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd10.Top + Cmd10.Height
        DGd1.Left = Me.Left + 20
        ' Seventeen columns match the seventeen text boxes Txt0–Txt16 copied into each row below;
        ' only the first 13 get names here.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        ' The header and each of the 15 data rows get one sixteenth of the grid height, so header
        ' plus rows together fill the grid.
        DGd1.ColumnHeadersHeight = DGd1.Height / 16
        DGd1.Columns(0).Name = "公司編號"
        DGd1.Columns(1).Name = "原廠編號"
        DGd1.Columns(2).Name = "報單號"
        DGd1.Columns(3).Name = "筆號"
        DGd1.Columns(4).Name = "報價日"
        DGd1.Columns(5).Name = "數量"
        DGd1.Columns(6).Name = "單價"
        DGd1.Columns(7).Name = "客戶"
        DGd1.Columns(8).Name = "匯率"
        DGd1.Columns(9).Name = "國家"
        DGd1.Columns(10).Name = "工廠"
        DGd1.Columns(11).Name = "成本"
        DGd1.Columns(12).Name = "品名"

        ' On the first display the page starts at the first record in index order, and its key
        ' plus ITMREC become the page start for later redraws.
        If BeginShow = "Y" Then
            RsQtst.MoveFirst()
            StatuPageBeginItem = RsQtst.Fields(QuareTecMdl01.IndexField).Value
            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' Later calls return to the saved page start. ADO Seek needs the recordset's Index
            ' property set and a server-side cursor, and adSeekFirstEQ lands on the first row with
            ' that key, which need not be the saved ITMREC when keys repeat.
            RsQtst.Seek(StatuPageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If RsQtst.EOF = False Then
                ' When several rows share the key, the loop walks forward through them until the
                ' saved ITMREC is found. It stops at the first row with a different key, leaving
                ' the cursor there, or at the end, where MovePrevious puts it back on the last
                ' row; in both cases StatuBeginRecNo keeps its old value.
                If RsQtst.Fields("ITMREC").Value <> StatuBeginRecNo Then
                    YBY = True
                    Do While YBY
                        If RsQtst.Fields("ITMREC").Value = StatuBeginRecNo And RsQtst.Fields(QuareTecMdl01.IndexField).Value = StatuPageBeginItem Then
                            StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
                            YBY = False
                            Exit Do
                        Else
                            If RsQtst.Fields(QuareTecMdl01.IndexField).Value <> StatuPageBeginItem Then
                                YBY = False
                                Exit Do
                            Else
                                RsQtst.MoveNext()
                                If RsQtst.EOF = True Then
                                    RsQtst.MovePrevious()
                                    YBY = False
                                End If
                            End If
                        End If
                    Loop

                End If

            Else
                ' The saved key was not found, so the page restarts at the first record and both
                ' start markers are reset to it.
                RsQtst.MoveFirst()
                StatuPageBeginItem = RsQtst.Fields(QuareTecMdl01.IndexField).Value
                StatuBeginRecNo = RsQtst.Fields("ITMREC").Value
            End If

        End If
        ' Only the current record's null fields are replaced, in the recordset itself: adVarWChar
        ' fields get an empty string, every other type gets 0, and each replacement is written
        ' with Update. Rows further down the page are not touched here.
        For FieldNo = 0 To RsQtst.Fields.Count - 1
            If IsDBNull(RsQtst.Fields(FieldNo).Value) = True Then
                If RsQtst.Fields(FieldNo).Type = ADODB.DataTypeEnum.adVarWChar Then
                    RsQtst.Fields(FieldNo).Value = ""
                Else
                    RsQtst.Fields(FieldNo).Value = 0
                End If
                RsQtst.Update()
            End If
        Next
        ' GG is set to "1" when the cursor is on a row reached normally and to "0" after stepping
        ' back from EOF, just before FieldValueAdd runs.
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If

        ' Snapshot of the seventeen text boxes after FieldValueAdd. Each of the 15 blocks below
        ' repeats the same pattern: MoveNext, EOF check, FieldValueAdd, snapshot.
        Dim Rec1 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' When fewer than 15 records remain, each MoveNext past the last one hits EOF and
        ' MovePrevious returns to the last record, so the rest of the page is built with GG "0"
        ' and the cursor on that record. For example, with 3 records left, Rec4 to Rec15 are all
        ' built with the cursor on the third.
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec2 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec3 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec4 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec5 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec6 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec7 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec8 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec9 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec10 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec11 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec12 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec13 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec14 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        RsQtst.MoveNext()
        If RsQtst.EOF = False Then
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
        Else
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
        End If
        Dim Rec15 = New String() {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' After Rec15 the cursor moves once more, and the row it lands on becomes the page-end
        ' marker without being added to the grid. When more records remain, that row is the first
        ' record of the next page.
        RsQtst.MoveNext()
        ' At the end of the data the last record becomes the page end, and the final MoveNext
        ' leaves the cursor at EOF again.
        If RsQtst.EOF = True Then
            RsQtst.MovePrevious()
            QuareTecMdl01.GG = "0"
            FieldValueAdd()
            StatuPageEndItem = RsQtst.Fields(QuareTecMdl01.IndexField).Value
            StatuEndRecNo = RsQtst.Fields("ITMREC").Value
            RsQtst.MoveNext()
        Else
            QuareTecMdl01.GG = "1"
            FieldValueAdd()
            StatuPageEndItem = RsQtst.Fields(QuareTecMdl01.IndexField).Value
            StatuEndRecNo = RsQtst.Fields("ITMREC").Value
        End If


        ' Rows are added in page order Rec1 to Rec15, so grid row 0 is the page-start record.
        Dim ArrayData = New Object() {Rec1, Rec2, Rec3, Rec4, Rec5, Rec6, Rec7, Rec8, Rec9, Rec10, Rec11, Rec12, Rec13, Rec14, Rec15}
        For Each element As String() In ArrayData
            DGd1.Rows.Add(element)
        Next
        Dim row1 As DataGridViewRow
        ' Each row height is DGd1.Height / 16 converted to Integer; with a grid 405 high this is
        ' 25.3125, stored as 25. Rows 0–14 always exist because exactly 15 rows were just added.
        row1 = DGd1.Rows.Item(0)
        row1.Height = DGd1.Height / 16

        Dim row2 As DataGridViewRow
        row2 = DGd1.Rows.Item(1)
        row2.Height = DGd1.Height / 16

        Dim row3 As DataGridViewRow
        row3 = DGd1.Rows.Item(2)
        row3.Height = DGd1.Height / 16

        Dim row4 As DataGridViewRow
        row4 = DGd1.Rows.Item(3)
        row4.Height = DGd1.Height / 16

        Dim row5 As DataGridViewRow
        row5 = DGd1.Rows.Item(4)
        row5.Height = DGd1.Height / 16

        Dim row6 As DataGridViewRow
        row6 = DGd1.Rows.Item(5)
        row6.Height = DGd1.Height / 16

        Dim row7 As DataGridViewRow
        row7 = DGd1.Rows.Item(6)
        row7.Height = DGd1.Height / 16

        Dim row8 As DataGridViewRow
        row8 = DGd1.Rows.Item(7)
        row8.Height = DGd1.Height / 16


        Dim row9 As DataGridViewRow
        row9 = DGd1.Rows.Item(8)
        row9.Height = DGd1.Height / 16


        Dim row10 As DataGridViewRow
        row10 = DGd1.Rows.Item(9)
        row10.Height = DGd1.Height / 16


        Dim row11 As DataGridViewRow
        row11 = DGd1.Rows.Item(10)
        row11.Height = DGd1.Height / 16

        Dim row12 As DataGridViewRow
        row12 = DGd1.Rows.Item(11)
        row12.Height = DGd1.Height / 16

        Dim row13 As DataGridViewRow
        row13 = DGd1.Rows.Item(12)
        row13.Height = DGd1.Height / 16

        Dim row14 As DataGridViewRow
        row14 = DGd1.Rows.Item(13)
        row14.Height = DGd1.Height / 16

        Dim row15 As DataGridViewRow
        row15 = DGd1.Rows.Item(14)
        row15.Height = DGd1.Height / 16
        ' Column widths are fitted after the rows exist, so the widest cell on the current page
        ' sets each width.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)


        Label51.Visible = True
        ' The prompt line sits 300 scaled units below the grid, and Text111 is placed directly to
        ' its right with the same top and height.
        Label51.Top = DGd1.Bottom + QuareTecMdl01.ScrRate * (300)
        Label51.Left = Me.Left + QuareTecMdl01.ScrRate2 * (300)
        Label51.Height = QuareTecMdl01.ScrRate * (300)
        Label51.Width = QuareTecMdl01.ScrRate2 * (5500)
        Label51.Text = "報價記錄已調出如上, 你可於右邊的報價欄更改價錢 !!"

        Text111.Visible = True
        Text111.Top = Label51.Top
        Text111.Left = Label51.Left + Label51.Width
        Text111.Height = Label51.Height
        ' Entry in Text111 is capped at 10 characters.
        Text111.MaxLength = 10
        ' In tutor mode ("Y" or "X") a red explanatory box and the next-step button are shown and
        ' the pointer is moved onto the button; otherwise focus goes straight to Text111.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            LblExp20.Visible = True
            LblExp20.ForeColor = Color.Red
            LblExp20.BackColor = Color.White
            LblExp20.Font = New System.Drawing.Font("標楷體", CSng(QuareTecMdl01.FontRate * 9), FontStyle.Bold)
            LblExp20.BorderStyle = BorderStyle.FixedSingle
            LblExp20.Top = Label51.Top + Label51.Height + QuareTecMdl01.ScrRate * (300)
            LblExp20.Left = Me.Left + QuareTecMdl01.ScrRate2 * (100)
            LblExp20.Height = QuareTecMdl01.ScrRate * (800)
            LblExp20.Width = QuareTecMdl01.ScrRate2 * (7500)
            LblExp20.Text = "由於我們輸入過一張 P/I, 你可看到上面第 1 列就是這個產品我們報給這個" & vbCrLf & "客戶的各種資訊 ! 當這張報價單存檔後, 也會存到這個記錄檔. " & vbCrLf & "請注意: 日期是以越靠近現在日期的順序來排的 ! " & vbCrLf
            CmdNextStep.Visible = True
            CmdNextStep.Top = LblExp20.Top + LblExp20.Height
            ' Right edges line up: the 3000-wide button's Left is the label's right edge minus
            ' 3000.
            CmdNextStep.Left = LblExp20.Left + LblExp20.Width - QuareTecMdl01.ScrRate2 * (3000)
            CmdNextStep.Height = QuareTecMdl01.ScrRate * (300)
            CmdNextStep.Width = QuareTecMdl01.ScrRate2 * (3000)

            QuareTecMdl01.StepTrn = "T2"
            FlashObj = "LodQtTextAdd"

            ' The target is 20 pixels inside the button's top-left corner. It is converted from
            ' form client coordinates to screen coordinates and then made relative to the virtual
            ' screen's origin, which can be negative when several monitors are attached.
            pt01 = New Point(CmdNextStep.Left + 20, CmdNextStep.Top + 20)
            pts1 = Me.PointToScreen(pt01)
            Screen1 = SystemInformation.VirtualScreen
            ' mouse_event with &H4000 Or &H8000 Or &H1 moves the pointer in absolute coordinates,
            ' scaled to 0..65535 over the virtual desktop's width and height. For example, x 960 on a 1920-wide
            ' screen gives 960 * 65535 / 1920 = 32767.5.
            x1 = ((pts1.X - Screen1.Left) * 65535) / Screen1.Width
            y1 = ((pts1.Y - Screen1.Top) * 65535) / Screen1.Height
            mouse_event(&H4000 Or &H8000 Or &H1, x1, y1, 0, 0)
        Else
            Text111.Focus()
        End If
    End Sub

End Class
