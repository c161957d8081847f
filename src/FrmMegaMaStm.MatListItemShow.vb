' Builds one page of a fifteen-row list for a form whose layout and prompts depend on two mode
' codes, Para and Para2. MatListItemShow scales every control from the screen factors ScrRate
' (vertical) and ScrRate2 (horizontal). For three Para modes it hands off to MatListSfLpqSetShow
' or MatListChkMaStkShow before any grid work. Otherwise it positions the ADODB recordset Rs1 at
' the page start key PageBeginItem and updates or clears the MSTEP1/SFTMRK marks on that record.
' It then requeries, walks fifteen records through FieldValueAdd and copies the Txt0–Txt16 boxes
' into grid rows. The page start and end keys, the BeginShow flag and the GG flag are form state
' shared with the rest of the class.
Imports ADODB
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the buttons, help labels and grid for the current mode and fills DGd1 with up to
    ''' fifteen records starting at PageBeginItem. It ends with PageEndItem holding the key of the
    ''' last record read.
    ''' </summary>
    Public Sub MatListItemShow()
        ControlHide()

        ' The return button is shown only for these Para2 and Para codes, and any one match is
        ' enough. In other modes it is not made visible here.
        If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Or Para2 = "PR" Or Para = "SFLPQSET" Or Para = "CHKMASTK" Or Para = "STKSCRAP" Or Para = "REALSTK" Then
            CmdReturn(0).Visible = True
            ' Design coordinates are multiplied by ScrRate for top and height and by ScrRate2 for
            ' left and width. For example, with ScrRate = 0.1 this button's top becomes 620.
            CmdReturn(0).Top = ScrRate * 6200
            CmdReturn(0).Left = ScrRate2 * 8500
            CmdReturn(0).Height = ScrRate * 400
            CmdReturn(0).Width = ScrRate2 * 1100
            CmdReturn(0).Text = "結束"
        End If
        If Para2 = "PR" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 6600
            CmdPrtA.Left = ScrRate2 * 7600
            CmdPrtA.Height = ScrRate * 400
            CmdPrtA.Width = ScrRate2 * 2000
            CmdPrtA.Text = "選好後點此印表"
        End If
        ' Uses the same position as the Para2 = "PR" print button but a different caption. If both
        ' conditions hold, this caption wins because it is assigned later.
        If Para = "CHKMASTK" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 6600
            CmdPrtA.Left = ScrRate2 * 7600
            CmdPrtA.Height = ScrRate * 400
            CmdPrtA.Width = ScrRate2 * 2000
            CmdPrtA.Text = "點此印庫存表"
        End If
        ' The three help labels stack 300 design units apart, at tops of 6000, 6300 and 6600
        ' before scaling.
        For K As Integer = 0 To 2
            LblExp(K).Visible = True
            LblExp(K).Top = ScrRate * 6000 + ScrRate * 300 * K
            LblExp(K).Left = ScrRate2 * 500
            LblExp(K).Height = ScrRate * 300
            LblExp(K).Width = ScrRate2 * 8000
        Next

        ' These caption blocks are not exclusive: Para and Para2 are tested separately, so when
        ' both match, the later block's text overwrites the earlier one. For example, Para =
        ' "SFLPQSET" with Para2 = "AM" ends with the Para2 = "AM" captions.
        If Para = "SFLPQSET" Then
            LblExp(0).Text = "1. 你要設定那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束設定資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para = "CHKMASTK" Then
            LblExp(0).Text = "1. 你要查詢那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要查的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束設定資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para = "STKSCRAP" Or Para = "REALSTK" Then
            LblExp(0).Text = "1. 你要銷那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要查的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束設定資料, 請點右邊 [結束] 按紐, !! "
        End If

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
            LblExp(2).Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !! "
        End If

        If Para2 = "CP" Or Para2 = "CP" Then
            LblExp(0).Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "

        End If


        ' Three equal buttons sit side by side with no gap. Each is 3200 wide and left = dg ×
        ' 3200, so the left edges are 0, 3200 and 6400 before ScrRate2 scaling.
        For dg As Integer = 0 To 2
            Cmd1(dg).Visible = True
            Cmd1(dg).Top = ScrRate * 700
            Cmd1(dg).Left = ScrRate2 * 0 + ScrRate2 * dg * 3200
            Cmd1(dg).Height = ScrRate * 500
            Cmd1(dg).Width = ScrRate2 * 3200

        Next

        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一分件編號搜尋 "

        ' These modes leave through their own list methods, so the grid and recordset steps below
        ' run only for the remaining modes.
        If Para = "SFLPQSET" Then
            MatListSfLpqSetShow()
            Exit Sub
        End If
        If Para = "CHKMASTK" Or Para = "STKSCRAP" Or Para = "REALSTK" Then
            MatListChkMaStkShow()
            Exit Sub
        End If

        If Para = "REALSTK" Then
            MatListRealStkShow()
            Exit Sub
        End If

        ' Old rows are cleared so the fifteen rows added below replace the previous page rather
        ' than append to it.
        DGd1.Rows.Clear()

        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = Me.Left + 20

        ' Seventeen columns, matching the seventeen text boxes Txt0–Txt16 copied into each row
        ' array.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "分件編號"

        DGd1.Columns(1).Name = "製程總號"
        DGd1.Columns(2).Name = "階"
        DGd1.Columns(3).Name = "品名1行"
        DGd1.Columns(4).Name = "物料屬性"
        If Para2 = "PR" Then
            DGd1.Columns(5).Name = "選"
        Else
            DGd1.Columns(5).Name = "選"
        End If
        ' Columns 6 to 16 get empty names, so only the first six have header text.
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

        ' On the first display, the page starts at the first record and BeginShow is switched to
        ' "N". Later calls then re-seek the remembered PageBeginItem instead. MoveFirst followed
        ' by a field read needs Rs1 to hold at least one record.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("MATNBR").Value
            BeginShow = "N"
        Else
            ' ADO Seek with adSeekFirstEQ finds the first record whose current index key equals
            ' PageBeginItem and leaves EOF true when none matches. In that case the page falls
            ' back to the first record.
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("MATNBR").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("MATNBR").Value
            End If
        End If
        ' Applied to the page's first record: an MSTEP1 of "1" is rewritten as "1" with SFTMRK set
        ' to "M0" and saved, "S" is left untouched, and any other value has both fields cleared
        ' and saved.
        If Trim(Rs1.Fields("MSTEP1").Value) = "1" Or Trim(Rs1.Fields("MSTEP1").Value) = "S" Then

            If Trim(Rs1.Fields("MSTEP1").Value) = "1" Then
                Rs1.Fields("MSTEP1").Value = "1"
                Rs1.Fields("SFTMRK").Value = "M0"
                Rs1.Update()
            End If


        Else
            Rs1.Fields("MSTEP1").Value = ""
            Rs1.Fields("SFTMRK").Value = ""
            Rs1.Update()
        End If
        ' Requery reloads Rs1 from its source, so the current position is not kept. The index and
        ' seek that follow put the cursor back on PageBeginItem before rows are read.
        Rs1.Requery()

        Rs1.Index = "MATNBR"
        Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        ' If the key is no longer found, the cursor steps back from EOF to the last record. GG =
        ' "0" is passed to FieldValueAdd as the flag for that case.
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Each array snapshots Txt0–Txt16 as they stand right after the preceding FieldValueAdd
        ' call. Each step of move, FieldValueAdd and copy must stay in this order, or a row would
        ' take another record's text.
        Dim Ab(16) As String
        Ab(0) = Txt0.Text : Ab(1) = Txt1.Text : Ab(2) = Txt2.Text : Ab(3) = Txt3.Text : Ab(4) = Txt4.Text : Ab(5) = Txt5.Text
        Ab(6) = Txt6.Text : Ab(7) = Txt7.Text : Ab(8) = Txt8.Text : Ab(9) = Txt9.Text : Ab(10) = Txt10.Text : Ab(11) = Txt11.Text
        Ab(12) = Txt12.Text : Ab(13) = Txt13.Text : Ab(14) = Txt14.Text : Ab(15) = Txt15.Text : Ab(16) = Txt16.Text
        ' Every following block advances one record. At EOF, MovePrevious keeps the cursor on the
        ' last record and sets GG = "0". Example: if only records A, B and C remain from the start
        ' key, rows 1–3 read A, B and C with GG = "1", and rows 4–15 all read C again with GG =
        ' "0".
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab2(16) As String
        Ab2(0) = Txt0.Text : Ab2(1) = Txt1.Text : Ab2(2) = Txt2.Text : Ab2(3) = Txt3.Text : Ab2(4) = Txt4.Text : Ab2(5) = Txt5.Text
        Ab2(6) = Txt6.Text : Ab2(7) = Txt7.Text : Ab2(8) = Txt8.Text : Ab2(9) = Txt9.Text : Ab2(10) = Txt10.Text : Ab2(11) = Txt11.Text
        Ab2(12) = Txt12.Text : Ab2(13) = Txt13.Text : Ab2(14) = Txt14.Text : Ab2(15) = Txt15.Text : Ab2(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab3(16) As String
        Ab3(0) = Txt0.Text : Ab3(1) = Txt1.Text : Ab3(2) = Txt2.Text : Ab3(3) = Txt3.Text : Ab3(4) = Txt4.Text : Ab3(5) = Txt5.Text
        Ab3(6) = Txt6.Text : Ab3(7) = Txt7.Text : Ab3(8) = Txt8.Text : Ab3(9) = Txt9.Text : Ab3(10) = Txt10.Text : Ab3(11) = Txt11.Text
        Ab3(12) = Txt12.Text : Ab3(13) = Txt13.Text : Ab3(14) = Txt14.Text : Ab3(15) = Txt15.Text : Ab3(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab4(16) As String
        Ab4(0) = Txt0.Text : Ab4(1) = Txt1.Text : Ab4(2) = Txt2.Text : Ab4(3) = Txt3.Text : Ab4(4) = Txt4.Text : Ab4(5) = Txt5.Text
        Ab4(6) = Txt6.Text : Ab4(7) = Txt7.Text : Ab4(8) = Txt8.Text : Ab4(9) = Txt9.Text : Ab4(10) = Txt10.Text : Ab4(11) = Txt11.Text
        Ab4(12) = Txt12.Text : Ab4(13) = Txt13.Text : Ab4(14) = Txt14.Text : Ab4(15) = Txt15.Text : Ab4(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab5(16) As String
        Ab5(0) = Txt0.Text : Ab5(1) = Txt1.Text : Ab5(2) = Txt2.Text : Ab5(3) = Txt3.Text : Ab5(4) = Txt4.Text : Ab5(5) = Txt5.Text
        Ab5(6) = Txt6.Text : Ab5(7) = Txt7.Text : Ab5(8) = Txt8.Text : Ab5(9) = Txt9.Text : Ab5(10) = Txt10.Text : Ab5(11) = Txt11.Text
        Ab5(12) = Txt12.Text : Ab5(13) = Txt13.Text : Ab5(14) = Txt14.Text : Ab5(15) = Txt15.Text : Ab5(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab6(16) As String
        Ab6(0) = Txt0.Text : Ab6(1) = Txt1.Text : Ab6(2) = Txt2.Text : Ab6(3) = Txt3.Text : Ab6(4) = Txt4.Text : Ab6(5) = Txt5.Text
        Ab6(6) = Txt6.Text : Ab6(7) = Txt7.Text : Ab6(8) = Txt8.Text : Ab6(9) = Txt9.Text : Ab6(10) = Txt10.Text : Ab6(11) = Txt11.Text
        Ab6(12) = Txt12.Text : Ab6(13) = Txt13.Text : Ab6(14) = Txt14.Text : Ab6(15) = Txt15.Text : Ab6(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab12(16) As String
        Ab12(0) = Txt0.Text : Ab12(1) = Txt1.Text : Ab12(2) = Txt2.Text : Ab12(3) = Txt3.Text : Ab12(4) = Txt4.Text : Ab12(5) = Txt5.Text
        Ab12(6) = Txt6.Text : Ab12(7) = Txt7.Text : Ab12(8) = Txt8.Text : Ab12(9) = Txt9.Text : Ab12(10) = Txt10.Text : Ab12(11) = Txt11.Text
        Ab12(12) = Txt12.Text : Ab12(13) = Txt13.Text : Ab12(14) = Txt14.Text : Ab12(15) = Txt15.Text : Ab12(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab13(16) As String
        Ab13(0) = Txt0.Text : Ab13(1) = Txt1.Text : Ab13(2) = Txt2.Text : Ab13(3) = Txt3.Text : Ab13(4) = Txt4.Text : Ab13(5) = Txt5.Text
        Ab13(6) = Txt6.Text : Ab13(7) = Txt7.Text : Ab13(8) = Txt8.Text : Ab13(9) = Txt9.Text : Ab13(10) = Txt10.Text : Ab13(11) = Txt11.Text
        Ab13(12) = Txt12.Text : Ab13(13) = Txt13.Text : Ab13(14) = Txt14.Text : Ab13(15) = Txt15.Text : Ab13(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab14(16) As String
        Ab14(0) = Txt0.Text : Ab14(1) = Txt1.Text : Ab14(2) = Txt2.Text : Ab14(3) = Txt3.Text : Ab14(4) = Txt4.Text : Ab14(5) = Txt5.Text
        Ab14(6) = Txt6.Text : Ab14(7) = Txt7.Text : Ab14(8) = Txt8.Text : Ab14(9) = Txt9.Text : Ab14(10) = Txt10.Text : Ab14(11) = Txt11.Text
        Ab14(12) = Txt12.Text : Ab14(13) = Txt13.Text : Ab14(14) = Txt14.Text : Ab14(15) = Txt15.Text : Ab14(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab15(16) As String
        Ab15(0) = Txt0.Text : Ab15(1) = Txt1.Text : Ab15(2) = Txt2.Text : Ab15(3) = Txt3.Text : Ab15(4) = Txt4.Text : Ab15(5) = Txt5.Text
        Ab15(6) = Txt6.Text : Ab15(7) = Txt7.Text : Ab15(8) = Txt8.Text : Ab15(9) = Txt9.Text : Ab15(10) = Txt10.Text : Ab15(11) = Txt11.Text
        Ab15(12) = Txt12.Text : Ab15(13) = Txt13.Text : Ab15(14) = Txt14.Text : Ab15(15) = Txt15.Text : Ab15(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab16(16) As String
        Ab16(0) = Txt0.Text : Ab16(1) = Txt1.Text : Ab16(2) = Txt2.Text : Ab16(3) = Txt3.Text : Ab16(4) = Txt4.Text : Ab16(5) = Txt5.Text
        Ab16(6) = Txt6.Text : Ab16(7) = Txt7.Text : Ab16(8) = Txt8.Text : Ab16(9) = Txt9.Text : Ab16(10) = Txt10.Text : Ab16(11) = Txt11.Text
        Ab16(12) = Txt12.Text : Ab16(13) = Txt13.Text : Ab16(14) = Txt14.Text : Ab16(15) = Txt15.Text : Ab16(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab17(16) As String
        Ab17(0) = Txt0.Text : Ab17(1) = Txt1.Text : Ab17(2) = Txt2.Text : Ab17(3) = Txt3.Text : Ab17(4) = Txt4.Text : Ab17(5) = Txt5.Text
        Ab17(6) = Txt6.Text : Ab17(7) = Txt7.Text : Ab17(8) = Txt8.Text : Ab17(9) = Txt9.Text : Ab17(10) = Txt10.Text : Ab17(11) = Txt11.Text
        Ab17(12) = Txt12.Text : Ab17(13) = Txt13.Text : Ab17(14) = Txt14.Text : Ab17(15) = Txt15.Text : Ab17(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab18(16) As String
        Ab18(0) = Txt0.Text : Ab18(1) = Txt1.Text : Ab18(2) = Txt2.Text : Ab18(3) = Txt3.Text : Ab18(4) = Txt4.Text : Ab18(5) = Txt5.Text
        Ab18(6) = Txt6.Text : Ab18(7) = Txt7.Text : Ab18(8) = Txt8.Text : Ab18(9) = Txt9.Text : Ab18(10) = Txt10.Text : Ab18(11) = Txt11.Text
        Ab18(12) = Txt12.Text : Ab18(13) = Txt13.Text : Ab18(14) = Txt14.Text : Ab18(15) = Txt15.Text : Ab18(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab19(16) As String
        Ab19(0) = Txt0.Text : Ab19(1) = Txt1.Text : Ab19(2) = Txt2.Text : Ab19(3) = Txt3.Text : Ab19(4) = Txt4.Text : Ab19(5) = Txt5.Text
        Ab19(6) = Txt6.Text : Ab19(7) = Txt7.Text : Ab19(8) = Txt8.Text : Ab19(9) = Txt9.Text : Ab19(10) = Txt10.Text : Ab19(11) = Txt11.Text
        Ab19(12) = Txt12.Text : Ab19(13) = Txt13.Text : Ab19(14) = Txt14.Text : Ab19(15) = Txt15.Text : Ab19(16) = Txt16.Text
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Ab20(16) As String
        Ab20(0) = Txt0.Text : Ab20(1) = Txt1.Text : Ab20(2) = Txt2.Text : Ab20(3) = Txt3.Text : Ab20(4) = Txt4.Text : Ab20(5) = Txt5.Text
        Ab20(6) = Txt6.Text : Ab20(7) = Txt7.Text : Ab20(8) = Txt8.Text : Ab20(9) = Txt9.Text : Ab20(10) = Txt10.Text : Ab20(11) = Txt11.Text
        Ab20(12) = Txt12.Text : Ab20(13) = Txt13.Text : Ab20(14) = Txt14.Text : Ab20(15) = Txt15.Text : Ab20(16) = Txt16.Text
        ' This fifteenth read also records PageEndItem. In both branches it is the MATNBR of the
        ' record the cursor rests on, which is the last record when the end was reached.
        Rs1.MoveNext()
        If Not Rs1.EOF Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("MATNBR").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("MATNBR").Value
            GG = "0"
            FieldValueAdd()
        End If


        ' Fifteen snapshots in page order. The Ab7–Ab11 names are skipped, but the order here sets
        ' the grid row order.
        Dim kk() As Object = {Ab, Ab2, Ab3, Ab4, Ab5, Ab6, Ab12, Ab13, Ab14, Ab15, Ab16, Ab17, Ab18, Ab19, Ab20}
        ' Rows.Add takes a ParamArray of Object. A String() is passed as that array through array
        ' covariance, so the seventeen strings become the row's seventeen cells rather than one
        ' cell.
        For Each X As String() In kk
            DGd1.Rows.Add(X)
        Next
        Dim row1 As DataGridViewRow = DGd1.Rows(0)
        ' Each of the fifteen rows gets a sixteenth of the grid height, leaving one share for the
        ' header. With DGd1.Height = 405, each row is 405 / 16 = 25.3125, which converts to an
        ' Integer height of 25.
        row1.Height = DGd1.Height / 16
        Dim row2 As DataGridViewRow = DGd1.Rows(1)
        row2.Height = DGd1.Height / 16
        Dim row3 As DataGridViewRow = DGd1.Rows(2)
        row3.Height = DGd1.Height / 16
        Dim row4 As DataGridViewRow = DGd1.Rows(3)
        row4.Height = DGd1.Height / 16
        Dim row5 As DataGridViewRow = DGd1.Rows(4)
        row5.Height = DGd1.Height / 16
        Dim row6 As DataGridViewRow = DGd1.Rows(5)
        row6.Height = DGd1.Height / 16
        Dim row12 As DataGridViewRow = DGd1.Rows(6)
        row12.Height = DGd1.Height / 16
        Dim row13 As DataGridViewRow = DGd1.Rows(7)
        row13.Height = DGd1.Height / 16
        Dim row14 As DataGridViewRow = DGd1.Rows(8)
        row14.Height = DGd1.Height / 16
        Dim row15 As DataGridViewRow = DGd1.Rows(9)
        row15.Height = DGd1.Height / 16
        Dim row16 As DataGridViewRow = DGd1.Rows(10)
        row16.Height = DGd1.Height / 16
        Dim row17 As DataGridViewRow = DGd1.Rows(11)
        row17.Height = DGd1.Height / 16
        Dim row18 As DataGridViewRow = DGd1.Rows(12)
        row18.Height = DGd1.Height / 16
        Dim row19 As DataGridViewRow = DGd1.Rows(13)
        row19.Height = DGd1.Height / 16
        Dim row20 As DataGridViewRow = DGd1.Rows(14)
        row20.Height = DGd1.Height / 16
        ' Column widths are fitted to the header and every cell after all rows and heights are
        ' set, so each width reflects the whole page.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
