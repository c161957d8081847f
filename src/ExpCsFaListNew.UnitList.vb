' Lists unit records from the ADO recordset Rs1 in pages of fifteen in grid DGd1, and adds or
' amends single unit records. UnitShow lays out the controls and finds where the page starts from
' BeginShow and PageBeginItem. It then reads fifteen records in UNIT index order through
' FieldValueAdd and the Txt0–Txt16 boxes, and records PageEndItem. UnitAmdAdd fills and shows the
' two edit boxes for the mode in Para2. UnitSave writes them back, moves PageBeginItem to the
' saved unit and calls UnitShow again, with "AD" adding and "AM" amending.
Imports ADODB
Imports JRO
Imports System.Data.SqlClient
Imports ADOX
Imports System.Math

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the list screen from scratch; the grid is cleared first so repeated calls from
    ''' paging or UnitSave do not stack rows.
    ''' </summary>
    Public Sub UnitShow()

        ControlHide()
        DGd1.Rows.Clear()

        ' Vertical measures are scaled by ScrRate and horizontal ones by ScrRate2, the convention
        ' used for every control placed in this class.
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 5800
        CmdReturn0.Left = Me.Left + ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 500
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' Stacks the three instruction labels LblExp0–2 at 300 apart, so LblExp2 sits at
        ' ScrRate*6600.
        For I As Integer = 0 To 2
            Me.Controls("LblExp" & I).Visible = True
            Me.Controls("LblExp" & I).Top = ScrRate * 6000 + ScrRate * 300 * I
            Me.Controls("LblExp" & I).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & I).Height = ScrRate * 300
            Me.Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next
        LblExp0.Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
        LblExp1.Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!!"
        LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        ' The default texts describe modifying; the DL, PR and CP modes replace them with delete,
        ' print and copy wording, and any other mode keeps the modify text.
        If Para2 = "DL" Then
            LblExp0.Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If
        If Para2 = "PR" Then
            LblExp0.Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"
        End If
        If Para2 = "CP" Or Para2 = "CP" Then
            LblExp0.Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' Four buttons share one row, each 2400 wide and starting at I*2400, so they sit edge to
        ' edge; for example Cmd12 begins at ScrRate2*4800 from the form's left.
        For I As Integer = 0 To 3
            Me.Controls("Cmd1" & I).Visible = True
            Me.Controls("Cmd1" & I).Top = ScrRate * 700
            Me.Controls("Cmd1" & I).Left = Me.Left + ScrRate2 * 0 + ScrRate2 * I * 2400
            Me.Controls("Cmd1" & I).Height = ScrRate * 500
            Me.Controls("Cmd1" & I).Width = ScrRate2 * 2400
        Next

        Cmd10.Text = "上一頁"
        Cmd11.Text = "下一頁"
        Cmd12.Text = "輸單位名稱搜尋"
        Cmd13.Text = "新增一筆"

        ' The grid starts directly under the button row, since its Top is Cmd10's bottom edge.
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = (Cmd10.Top + Cmd10.Height)
        DGd1.Left = Me.Left + 20

        ' Seventeen columns match the seventeen Txt boxes copied into each row below; only the
        ' first three get header names.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False '不可新增資料
        DGd1.AllowUserToDeleteRows = False '不可刪除資料

        DGd1.Columns(0).Name = "單位名稱"

        DGd1.Columns(1).Name = "報關單位名"

        DGd1.Columns(2).Name = "第幾筆輸入"

        DGd1.Columns(3).Name = ""

        DGd1.Columns(4).Name = ""

        DGd1.Columns(5).Name = ""

        DGd1.Columns(6).Name = ""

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

        ' On the first display the page starts at the first UNIT, and BeginShow is cleared so
        ' later calls reuse PageBeginItem; an empty recordset exits here and leaves the grid with
        ' no rows.
        If BeginShow = "Y" Then
            If Rs1.BOF And Rs1.EOF Then Exit Sub

            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("UNIT").Value
            BeginShow = "N"
        Else
            ' Later calls start at PageBeginItem or the next key after it, which still works if
            ' that unit is gone; if nothing follows it the page wraps back to the first record.
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekAfterEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("UNIT").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("UNIT").Value
            End If

        End If

        ' Replaces null fields of the current record only, using an empty string for adVarWChar
        ' (type 202) fields and 0 for all others, and saves after each one; other records are not
        ' touched here.
        For J As Integer = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(J).Value) Then
                If Rs1.Fields(J).Type = 202 Then
                    Rs1.Fields(J).Value = ""
                Else
                    Rs1.Fields(J).Value = 0
                End If
                Rs1.Update()
            End If
        Next

        ' After the requery the UNIT index is set again before seeking back to the page's first
        ' key.
        Rs1.Requery()
        Rs1.Index = "UNIT"
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekAfterEQ)
        ' If the seek runs past the end, the cursor steps back to the last record and GG is set to
        ' "0" before FieldValueAdd fills Txt0–Txt16.
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each row array is a snapshot of the seventeen Txt boxes taken right after FieldValueAdd,
        ' because the same boxes are reused for every row.
        Dim row0() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' Each of the next fourteen blocks repeats this step: move on, and at end of file step
        ' back and set GG to "0". Once the end is reached, every later MoveNext hits EOF again. So
        ' with three records left from the page start, rows 0–2 get GG "1" and rows 3–14 are all
        ' filled from the last record with GG "0".
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row1() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row2() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row3() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row4() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row5() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row6() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row7() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row8() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row9() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}


        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row10() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row11() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row12() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row13() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim row14() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}

        ' The fifteenth block also records PageEndItem, the UNIT of the last record read, or of
        ' the final record when the end was reached.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()

            PageEndItem = Rs1.Fields("UNIT").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("UNIT").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' The fifteen snapshots are added to the grid in reading order.
        Dim rows As Object() = New Object() {row0, row1, row2, row3, row4, row5, row6, row7, row8, row9, row10, row11, row12, row13, row14}
        For Each rowArray As String() In rows
            DGd1.Rows.Add(rowArray)
        Next

        ' Each row is set to one fifteenth of the grid height, then AutoResizeRows sizes them to
        ' their cell content, which may change those heights.
        With DGd1.Rows(0)
            .Height = DGd1.Height / 15
        End With

        With DGd1.Rows(1)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(2)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(3)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(4)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(5)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(6)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(7)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(8)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(9)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(10)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(11)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(12)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(13)
            .Height = DGd1.Height / 15
        End With
        With DGd1.Rows(14)
            .Height = DGd1.Height / 15
        End With
        DGd1.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders)
    End Sub
    ''' <summary>
    ''' Blank boxes for adding ("AD"), otherwise loaded with UNIT and CUNIT of the record under
    ''' Rs1's cursor, so the caller must have positioned Rs1 on the chosen record first.
    ''' </summary>
    Public Sub UnitAmdAdd()

        If Para2 = "AD" Then
            Text10.Text = ""

            Text11.Text = ""
        Else
            Text10.Text = Rs1.Fields("UNIT").Value
            Text11.Text = Rs1.Fields("CUNIT").Value
        End If

        ' Label10/Text10 and Label11/Text11 are laid out as pairs, one line each, with the box at
        ' the same Top as its label.
        For I As Integer = 0 To 1
            Me.Controls("Label1" & I).Visible = True
            Me.Controls("Label1" & I).Top = ScrRate * 2500 + ScrRate * I * 300
            Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 6000
            Me.Controls("Label1" & I).Height = ScrRate * 300
            Me.Controls("Label1" & I).Width = ScrRate2 * 1500

            Me.Controls("Text1" & I).Visible = True
            Me.Controls("Text1" & I).Top = Me.Controls("Label1" & I).Top
            Me.Controls("Text1" & I).Left = Me.Left + ScrRate2 * 7500
            Me.Controls("Text1" & I).Height = ScrRate * 300
            Me.Controls("Text1" & I).Width = ScrRate2 * 1200
        Next
        Label10.Text = "產品單位"
        Label11.Text = "報關單位"
        ' Both values are limited to five typed characters.
        Text10.MaxLength = 5
        Text11.MaxLength = 5

        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Hides the edit controls and writes their values back according to Para2; every add or amend
    ''' path finishes by calling UnitShow.
    ''' </summary>
    Public Sub UnitSave()

        Label10.Visible = False
        Label11.Visible = False
        Text10.Visible = False
        Text11.Visible = False

        If Para2 = "AD" Then
            ' A blank unit name adds nothing; it just switches to amend mode and redisplays.
            If Trim(Text10.Text) <> "" Then
                Rs1.Requery()
                Rs1.Index = "UNIT"
                ' An exact match on the UNIT index means the unit already exists; in that case no
                ' record is added and the list is shown again.
                Rs1.Seek(Text10.Text, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF Then
                    ' The new record is first saved with every field blanked (an empty string for
                    ' type 202, 0 otherwise) so no field is left null.
                    Rs1.AddNew()
                    For J As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(J).Type = 202 Then
                            Rs1.Fields(J).Value = ""
                        Else
                            Rs1.Fields(J).Value = 0
                        End If
                    Next

                    Rs1.Update()
                    ' ITMREC takes the record count after that first save, which includes the new
                    ' record; with 20 records before the add it becomes 21.
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    Rs1.Fields("UNIT").Value = Text10.Text
                    Rs1.Fields("CUNIT").Value = Text11.Text

                    Rs1.Update()
                    ' Switching to "AM" makes a later save amend rather than add, and
                    ' PageBeginItem is set to the new unit so the redisplayed page begins with it.
                    Para2 = "AM"
                    Rs1.Requery()
                    Rs1.Index = "UNIT"
                    Rs1.Seek(Text10.Text, SeekEnum.adSeekFirstEQ)
                    PageBeginItem = Rs1.Fields("UNIT").Value


                    UnitShow()
                Else
                    Para2 = "AM"
                    UnitShow()
                    Exit Sub
                End If
            Else
                Para2 = "AM"
                UnitShow()
            End If

        ' Para2 is set to "AM" in the block above, but after an add this block does not run in
        ' the same call.
        ElseIf Para2 = "AM" Then
            If Trim(Text10.Text) <> "" Then
                Rs1.Requery()
                Rs1.Index = "UNIT"
                ' The lookup key here is Text110's text, while the values written come from Text10
                ' and Text11.
                Rs1.Seek(Text110.Text, SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    ' When found, UNIT and CUNIT are overwritten and saved, then the page is reset
                    ' to begin at the new UNIT value.
                    Rs1.Fields("UNIT").Value = Text10.Text
                    Rs1.Fields("CUNIT").Value = Text11.Text

                    Rs1.Update()
                    Rs1.Requery()
                    Rs1.Index = "UNIT"
                    Rs1.Seek(Text10.Text, SeekEnum.adSeekFirstEQ)
                    PageBeginItem = Rs1.Fields("UNIT").Value

                    UnitShow()
                Else
                    ' Without a match, or with a blank unit name, nothing is written and the list
                    ' is simply redisplayed.
                    UnitShow()
                End If
            Else
                UnitShow()
            End If
        End If

    End Sub

End Class
