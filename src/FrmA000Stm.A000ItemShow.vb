' Shows one page of records from Rs1 in a browse screen. The buttons and help text depend on the
' Para2 mode, seven navigation buttons sit on top, and a 17-column grid lists fifteen consecutive
' records in index order, starting at PageBeginItem. Rs1 is positioned with Seek on its current
' index. For each row, FieldValueAdd copies the current record into fresh text boxes Txt0–Txt16,
' their texts are captured into one string array, and the fifteen arrays are added to DGd1. The
' form-level state read or changed here includes Para2, BeginShow, PageBeginItem, PageEndItem, GG,
' IndexField, NowIndex and CaseType. Rs1 must be open with an index that Seek can use, and GG must
' be set before each FieldValueAdd call.
Imports ADODB
Imports ADOX
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On return, BeginShow is "N" and PageBeginItem holds the key of the first record shown.
    ''' PageEndItem holds the key of the record after the fifteenth row, or of the last record when
    ''' the recordset ends sooner.
    ''' </summary>
    Public Sub A000ItemShow()
        ControlHide()
        ' Vertical values (Top, Height) scale by ScrRate and horizontal ones (Left, Width) by
        ' ScrRate2. With both at 1, the Return button sits at top 6000 and left 8500, and is 1100
        ' wide.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "TOEXCEL" Then
            CmdReturn(0).Visible = True
            CmdReturn(0).Top = ScrRate * 6000
            CmdReturn(0).Left = ScrRate2 * 8500
            CmdReturn(0).Height = ScrRate * 500
            CmdReturn(0).Width = ScrRate2 * 1100
            CmdReturn(0).Text = "結束"
        End If
        ' PR mode gets the print button instead of the Return button. TOEXCEL gets the Return
        ' button, but none of the help-text branches below matches it, so its labels get no text
        ' here.
        If Para2 = "PR" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 6000
            CmdPrtA.Left = ScrRate2 * 6500
            CmdPrtA.Height = ScrRate * 500
            CmdPrtA.Width = ScrRate2 * 3000
            CmdPrtA.Text = "選好後點此印表"
        End If
        ' The three help lines stack at 300-unit steps below the buttons' top: with ScrRate 1 they
        ' sit at 6000, 6300 and 6600.
        For I As Integer = 0 To 2
            LblExp(I).Visible = True
            LblExp(I).Top = ScrRate * 6000 + ScrRate * 300 * I
            LblExp(I).Left = ScrRate2 * 500
            LblExp(I).Height = ScrRate * 300
            LblExp(I).Width = ScrRate2 * 8000
        Next I
        If Para2 = "AM" Or Para2 = "CK" Then
            LblExp(0).Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para2 = "DL" Then
            LblExp(0).Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para2 = "PR" Then
            LblExp(0).Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"
        End If
        If Para2 = "CP" Or Para2 = "CP" Then
            LblExp(0).Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        For I As Integer = 0 To 6
            Cmd1(I).Visible = True
            Cmd1(I).Top = ScrRate * 700
            Cmd1(I).Left = ScrRate2 * 0 + ScrRate2 * I * 2400
            Cmd1(I).Height = ScrRate * 500
            Cmd1(I).Width = ScrRate2 * 2400
        Next I
        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一編號搜尋 "
        ' The caption reports the current sort order held in NowIndex.
        Cmd1(3).Text = "現在依[" & NowIndex & "]排序"
        ' Old rows are cleared first so that the fifteen rows added below are the only ones. The
        ' grid's top is set to the bottom edge of the button row, so the two never overlap.
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = (ScrRate * 4050)   ' 高
        DGd1.Width = (Me.Width - 20)  '寬
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = 20
        ' Seventeen columns match the seventeen boxes Txt0–Txt16 in each row array. Columns 9 to
        ' 16 are unnamed and stay blank, because FieldValueAdd never fills Txt9–Txt16.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False

        DGd1.Columns(0).Name = "原廠編號"
        DGd1.Columns(1).Name = "本廠編號"
        DGd1.Columns(2).Name = "生產編號"
        ' Only the header of column 3 varies with CaseType; the data in that column is OURNB2
        ' either way.
        If CaseType = "MEGA" Then
            DGd1.Columns(3).Name = "美佳編號"
        Else
            DGd1.Columns(3).Name = "它廠編號"
        End If
        DGd1.Columns(4).Name = "工廠編號"
        DGd1.Columns(5).Name = "品    名"
        DGd1.Columns(6).Name = "警示價"
        DGd1.Columns(7).Width = 100
        DGd1.Columns(7).Name = "A(組合品)"
        DGd1.Columns(8).Name = "已加入MRP"
        DGd1.Columns(9).Name = ""
        DGd1.Columns(10).Name = ""
        DGd1.Columns(11).Name = ""
        DGd1.Columns(12).Name = ""
        DGd1.Columns(13).Name = ""
        DGd1.Columns(14).Name = ""
        DGd1.Columns(15).Name = ""
        DGd1.Columns(16).Name = ""

        ' The first display starts the page at the first record in index order and stores its key.
        ' Later calls return to the stored PageBeginItem, and fall back to the first record when
        ' Seek leaves EOF true because that key is no longer present.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields(Rs1.Index).Value
            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then '有找到資料
                PageBeginItem = Rs1.Fields(Rs1.Index).Value
            Else '沒有找到資料
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields(Rs1.Index).Value
            End If
        End If
        ' Null fields of the current record only, the page's first record, are replaced. Fields of
        ' ADO type 202 (adVarWChar) get an empty string and every other type gets 0, with Update
        ' after each replacement. The other fourteen rows are not touched by this loop.
        For Lti = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(Lti).Value) = True Then
                If Rs1.Fields(Lti).Type = 202 Then
                    Rs1.Fields(Lti).Value = ""
                Else
                    Rs1.Fields(Lti).Value = 0
                End If
                Rs1.Update()
            End If
        Next
        ' After Requery reloads the set, the index is assigned again from IndexField before the
        ' next Seek, because Seek searches on the recordset's current Index.
        Rs1.Requery()
        Rs1.Index = IndexField

        ' This seeks the start key again. If it is not found, MovePrevious from EOF lands on the
        ' last record and GG "0" makes row 0 blank. Every later MoveNext then hits EOF as well, so
        ' the whole page comes out blank.
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        If Rs1.EOF = False Then '有找到資料
            GG = "1"
            FieldValueAdd()
        Else '沒有找到資料
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each row array is taken just after FieldValueAdd, from the boxes it has just created. So
        ' arrN holds either record N of the page or seventeen empty strings.
        Dim arr0 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Each step moves forward one record. At EOF, it steps back to the last record and adds a
        ' blank row instead. Once EOF is reached, every following step repeats this: with 10
        ' records left from the start key, rows 0–9 are filled and rows 10–14 are blank.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr1 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr2 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr3 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr4 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr5 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr6 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr7 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr8 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr9 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr10 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr11 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr12 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr13 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If

        Dim arr14 As String() = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' This sixteenth move comes after arr14 is taken, so its boxes are never shown. It only
        ' finds PageEndItem: the key of the record after the page, or of the last record when
        ' there is none.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields(Rs1.Index).Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields(Rs1.Index).Value
            GG = "0"
            FieldValueAdd()
        End If

        ' The fifteen rows are listed in display order, top to bottom.
        Dim arrall() As Object = {arr0, arr1, arr2, arr3, arr4, arr5, arr6, arr7, arr8, arr9, arr10, arr11, arr12, arr13, arr14}

        For Each arrow As String() In arrall
            DGd1.Rows.Add(arrow)
        Next
        ' Each row gets a sixteenth of the grid height, leaving one share for the header. With
        ' ScrRate 1, the grid is 4050 high and each row 4050/16 = 253.125, which is stored as 253
        ' in the integer Height.
        Dim r0 As DataGridViewRow = DGd1.Rows(0)
        r0.Height = DGd1.Height / 16
        Dim r1 As DataGridViewRow = DGd1.Rows(1)
        r1.Height = DGd1.Height / 16
        Dim r2 As DataGridViewRow = DGd1.Rows(2)
        r2.Height = DGd1.Height / 16
        Dim r3 As DataGridViewRow = DGd1.Rows(3)
        r3.Height = DGd1.Height / 16
        Dim r4 As DataGridViewRow = DGd1.Rows(4)
        r4.Height = DGd1.Height / 16
        Dim r5 As DataGridViewRow = DGd1.Rows(5)
        r5.Height = DGd1.Height / 16
        Dim r6 As DataGridViewRow = DGd1.Rows(6)
        r6.Height = DGd1.Height / 16
        Dim r7 As DataGridViewRow = DGd1.Rows(7)
        r7.Height = DGd1.Height / 16
        Dim r8 As DataGridViewRow = DGd1.Rows(8)
        r8.Height = DGd1.Height / 16
        Dim r9 As DataGridViewRow = DGd1.Rows(9)
        r9.Height = DGd1.Height / 16
        Dim r10 As DataGridViewRow = DGd1.Rows(10)
        r10.Height = DGd1.Height / 16
        Dim r11 As DataGridViewRow = DGd1.Rows(11)
        r11.Height = DGd1.Height / 16
        Dim r12 As DataGridViewRow = DGd1.Rows(12)
        r12.Height = DGd1.Height / 16
        Dim r13 As DataGridViewRow = DGd1.Rows(13)
        r13.Height = DGd1.Height / 16
        Dim r14 As DataGridViewRow = DGd1.Rows(14)
        r14.Height = DGd1.Height / 16

        ' Columns are sized to their content only after all fifteen rows are in, so the widths fit
        ' the page's data and headers.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    ''' <summary>
    ''' Builds the seventeen row boxes anew and fills them from the current record in the grid's
    ''' column order: Rs10 for the part-name list (TxtR1Show "PARTSNAME"), otherwise Rs1 of the
    ''' A000 file. GG "1" fills, GG "0" leaves the new boxes empty.
    ''' </summary>
    Sub FieldValueAdd()
        ' Each call creates new boxes instead of clearing the old ones, so any box left unfilled
        ' reads as an empty string in the caller's row array. The font size of 12 is scaled by
        ' ScrRate2 and the height of 400 by ScrRate, matching the screen scaling used for the
        ' grid.
        Txt0 = New TextBox : Txt0.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt0.Height = 400 * ScrRate
        Txt1 = New TextBox : Txt1.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt1.Height = 400 * ScrRate
        Txt2 = New TextBox : Txt2.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt2.Height = 400 * ScrRate
        Txt3 = New TextBox : Txt3.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt3.Height = 400 * ScrRate
        Txt4 = New TextBox : Txt4.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt4.Height = 400 * ScrRate
        Txt5 = New TextBox : Txt5.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt5.Height = 400 * ScrRate
        Txt6 = New TextBox : Txt6.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt6.Height = 400 * ScrRate
        Txt7 = New TextBox : Txt7.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt7.Height = 400 * ScrRate
        Txt8 = New TextBox : Txt8.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt8.Height = 400 * ScrRate
        Txt9 = New TextBox : Txt9.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt9.Height = 400 * ScrRate
        Txt10 = New TextBox : Txt10.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt10.Height = 400 * ScrRate
        Txt11 = New TextBox : Txt11.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt11.Height = 400 * ScrRate
        Txt12 = New TextBox : Txt12.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt12.Height = 400 * ScrRate
        Txt13 = New TextBox : Txt13.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt13.Height = 400 * ScrRate
        Txt14 = New TextBox : Txt14.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt14.Height = 400 * ScrRate
        Txt15 = New TextBox : Txt15.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt15.Height = 400 * ScrRate
        Txt16 = New TextBox : Txt16.Font = New System.Drawing.Font("細明體", CSng(12 * ScrRate2)) : Txt16.Height = 400 * ScrRate
        If GG <> "1" Then Exit Sub
        ' Part-name mode fills only Txt0–Txt5 from Rs10's current record, so grid columns 6–16
        ' stay empty in that mode.
        If TxtR1Show = "PARTSNAME" Then
            Txt0.Text = Rs10.Fields("ITMREC").Value            '//零件編號
            Txt1.Text = Rs10.Fields("BRAND").Value             '//廠牌
            Txt2.Text = Rs10.Fields("PROMDL").Value            '//生產車型
            Txt3.Text = Rs10.Fields("DES").Value               '//零件英文
            Txt4.Text = Rs10.Fields("PRODES").Value            '//生產品名
            Txt5.Text = Rs10.Fields("MATDES").Value            '//物料說明
        Else
            ' Txt0–Txt8 follow grid columns 0–8 in order, and Txt9–Txt16 keep the empty text of a
            ' new box.
            Txt0.Text = Rs1.Fields("NBR").Value                '//原廠編號
            Txt1.Text = Rs1.Fields("OURNBR").Value             '//本廠編號
            Txt2.Text = Rs1.Fields("PRONBR").Value             '//生產編號
            Txt3.Text = Rs1.Fields("OURNB2").Value             '//它廠編號
            Txt4.Text = Rs1.Fields("FCTYNBR").Value            '//工廠編號
            Txt5.Text = Rs1.Fields("PRODES").Value             '//品名
            Txt6.Text = Rs1.Fields("RPRC").Value               '//警示價
            Txt7.Text = Rs1.Fields("AORB").Value               '//A(組合品)
            Txt8.Text = Rs1.Fields("MRP").Value                '//已加入MRP
        End If
    End Sub
End Class
