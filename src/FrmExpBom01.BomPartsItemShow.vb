' Lists the first-level parts (the records of Rs5) of the product MfaBom.MPRN in the grid DGd1,
' fifteen rows per page, and lets the user flag that product and its parts for MRP.
' BomPartsItemShow places buttons and help labels according to Para2 and Para3. It then walks Rs5
' from PageBeginItem, calling FieldValueAdd once per row and copying Txt0–Txt16 into that row.
' CmdToMrp_Click writes MRP "*" on the Rs2 records that match the product number and on those that
' match each part's MATNBR, filling an empty AORB with "A" or "B", and then redraws the list.
' BeginShow, PageBeginItem, PageEndItem, MfaBom fields and the recordset positions are shared
' between the calls; setting BeginShow to "Y" before BomPartsItemShow makes the page restart at
' the first record.
Imports ADODB
Imports PELNEREX.ProSinMdl01
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs2 rows are keyed by PRONBR: the product's own rows are found through MfaBom.MPRN and each
    ''' part's rows through its MATNBR; once marking is done, the list is redrawn from the first
    ''' part.
    ''' </summary>
    Private Sub CmdToMrp_Click()
        ' With no parts nothing is written; BeginShow "Y" restarts paging, and BomPartsItemShow
        ' stops after building an empty grid because Rs5 is still empty.
        If Rs5.RecordCount = 0 Then
            MsgBox("此成品根本沒也任何物料 [分件], [零件],  無需加入 MPR !!!")
            BeginShow = "Y"
            Call BomPartsItemShow()
            Exit Sub
        End If
        Rs2.Requery()
        Rs2.Index = "PRONBR"
        ' Seek lands on the first record whose PRONBR equals the product number; if none matches,
        ' ADO leaves the cursor at EOF and the loop below does not run.
        Rs2.Seek(MfaBom.MPRN, SeekEnum.adSeekFirstEQ)
        ' In PRONBR index order the matching records sit together, so they are updated one after
        ' another until the first record with a different PRONBR.
        Do While Not Rs2.EOF
            If Rs2.Fields("PRONBR").Value = MfaBom.MPRN Then
                Rs2.Fields("MRP").Value = "*"
                ' MRP becomes "*" on every match, but AORB is filled only when it is null or
                ' blank, so an existing "A" or "B" is kept.
                If IsDBNull(Rs2.Fields("AORB").Value) OrElse Trim(Rs2.Fields("AORB").Value) = "" Then  ''這是避免以前舊資料才有這樣的檢查, 新資料會自動更新
                    Rs2.Fields("AORB").Value = "A"
                End If
                Rs2.Update()
                Rs2.MoveNext()
            Else
                ' MoveLast followed by MoveNext pushes the cursor past the end, so EOF ends the
                ' loop at the first non-matching record instead of scanning the rest of Rs2.
                Rs2.MoveLast()
                Rs2.MoveNext()
            End If
        Loop
        '以下是作用在主件是組裝件的情況, 也就是分件也是組裝件, 所以一起要加入 MRP
        Rs5.Requery()
        Rs5.Index = "PNO"
        ' Each part is looked up in Rs2 as a product number of its own; its matching rows get MRP
        ' "*", and a blank AORB becomes "B" here rather than "A".
        Do While Not Rs5.EOF  ''要逐一檢查每一個 [分件] 是否還是組裝件 (也就是還有零件)
            ' MfaBom.MATN is overwritten on every pass, so after the loop it holds the MATNBR of
            ' the last Rs5 record visited.
            MfaBom.MATN = Rs5.Fields("MATNBR").Value ''設定 "零件的母件編號" 為本回合的 MATN (不是 PRONBR )
            ' Rs2 is requeried and its index set again before every Seek, so each part's search
            ' starts from a freshly read, PRONBR-ordered recordset.
            Rs2.Requery()
            Rs2.Index = "PRONBR"
            Rs2.Seek(MfaBom.MATN, SeekEnum.adSeekFirstEQ)
            Do While Not Rs2.EOF
                If Rs2.Fields("PRONBR").Value = MfaBom.MATN Then
                    Rs2.Fields("MRP").Value = "*"
                    If IsDBNull(Rs2.Fields("AORB").Value) OrElse Trim(Rs2.Fields("AORB").Value) = "" Then  ''這是避免以前舊資料才有這樣的檢查, 新資料會自動更新
                        Rs2.Fields("AORB").Value = "B"
                    End If
                    Rs2.Update()
                    Rs2.MoveNext()
                Else
                    Rs2.MoveLast()
                    Rs2.MoveNext()
                End If
            Loop
            Rs5.MoveNext()  '要逐一檢查每一個零件是否還是組裝件(也就是還有零件)
        Loop
        MsgBox("生產編號 " & MfaBom.MPRN & " 已加入 MRP 作業, " _
        & "屬於本廠檔組合品 [A] , 其相關物料[分件],[零件] 如是本廠檔中的營業項目者," _
        & " 也已加入 MRP ! 屬於本廠檔物料兼成品 [B] !")
        ' Rs5 is requeried, ordered on PNO and put on its first record; BeginShow "Y" then makes
        ' BomPartsItemShow start the page at that first record.
        BeginShow = "Y"
        Rs5.Requery()
        Rs5.Index = "PNO"
        Rs5.MoveFirst()
        Call BomPartsItemShow()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole screen on every call. It hides controls through ControlHide, then places
    ''' and captions buttons and help labels for the current mode, then fills DGd1 with one page of
    ''' fifteen rows starting at PageBeginItem. Tops and heights are multiples of ScrRate; lefts and
    ''' widths are multiples of ScrRate2.
    ''' </summary>
    Public Sub BomPartsItemShow()
        ControlHide()
        CmdReturn(4).Visible = True
        CmdReturn(4).Top = ScrRate * 5800
        CmdReturn(4).Left = ScrRate2 * 8500
        CmdReturn(4).Height = ScrRate * 400
        CmdReturn(4).Width = ScrRate2 * 1100
        CmdReturn(4).Text = "結束"

        ' Para2 "AM" shows the MRP button and "PR" shows the print button; with any other Para2,
        ' neither is shown by this method.
        If Para2 = "AM" Then
            CmdToMrp.Visible = True
            CmdToMrp.Top = ScrRate * 6300
            CmdToMrp.Left = ScrRate2 * 6500
            CmdToMrp.Height = ScrRate * 400
            CmdToMrp.Width = ScrRate2 * 3000
            ' AlreadyToMrp only decides the caption here; the button is made visible in both
            ' cases.
            If Trim(AlreadyToMrp) = "*" Then
                CmdToMrp.Text = "此產品已加入 MRP "
            Else
                CmdToMrp.Text = "已審好, 點此加入MRP"
            End If
        End If

        If Para2 = "PR" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 5800
            CmdPrtA.Left = ScrRate2 * 6500
            CmdPrtA.Height = ScrRate * 500
            CmdPrtA.Width = ScrRate2 * 3000
            CmdPrtA.Text = "選好後點此印表"
        End If

        ' The three help labels are stacked 300 units apart: with ScrRate = 1 they sit at 6000,
        ' 6300 and 6600.
        For I As Integer = 0 To 2  '說明區
            LblExp(I).Visible = True
            LblExp(I).Top = ScrRate * 6000 + ScrRate * 300 * I
            LblExp(I).Left = ScrRate2 * 500
            LblExp(I).Height = ScrRate * 300
            LblExp(I).Width = ScrRate2 * 6000
        Next I

        If Para3 = "AM" Then
            LblExp(0).Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        If Para3 = "DL" Then
            LblExp(0).Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        If Para3 = "PR" Then
            LblExp(0).Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"
        End If

        If Para3 = "CP" Or Para3 = "CP" Then
            LblExp(0).Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If

        For I As Integer = 0 To 6 ''第一行說明區
            Cmd1(I).Visible = True
            Cmd1(I).Top = ScrRate * 700
            Cmd1(I).Left = (ScrRate2 * 0) + (ScrRate2 * I * 1920)
            Cmd1(I).Height = ScrRate * 500
            Cmd1(I).Width = ScrRate2 * 1920
        Next I

        ' Buttons 3 and 4 mark the active mode: the current one gets Lavender and the other
        ' LightBlue; for any other Para3 both are LightBlue with plain captions.
        If Para3 = "AM" Then
            Cmd1(3).BackColor = System.Drawing.Color.Lavender
            Cmd1(4).BackColor = System.Drawing.Color.LightBlue
            Cmd1(3).Text = "目前在修改模式"
            Cmd1(4).Text = "刪除模式"
        ElseIf Para3 = "DL" Then
            Cmd1(4).BackColor = System.Drawing.Color.Lavender
            Cmd1(3).BackColor = System.Drawing.Color.LightBlue
            Cmd1(4).Text = "目前刪除模式"
            Cmd1(3).Text = "修改模式"
        Else
            Cmd1(3).BackColor = System.Drawing.Color.LightBlue
            Cmd1(4).BackColor = System.Drawing.Color.LightBlue
            Cmd1(3).Text = "修改模式"
            Cmd1(4).Text = "刪除模式"
        End If
        Cmd1(0).Text = "上一頁[分件]"
        Cmd1(1).Text = "下一頁[分件]"
        Cmd1(2).Text = "新增一筆分件"
        Me.Text = "下面顯示的是成品 " & MfaBom.MPRN & " 的 1 階物料 [分件] "

        ' Rows are cleared before each redraw, so a page never keeps rows from the previous one.
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Me.Width - 20
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = Me.Left + 20

        ' The 17 columns match the 17 values Txt0–Txt16 copied into each row below; columns 7–16
        ' get empty header names, so only columns 0–6 carry titles.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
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

        DGd1.Columns(0).Name = "筆號"
        DGd1.Columns(1).Name = "一階物料編號"
        DGd1.Columns(2).Name = "物料[分件]品名"
        DGd1.Columns(3).Name = "所需數量"
        DGd1.Columns(4).Name = "審查OK *"
        DGd1.Columns(5).Name = "1自製2外購"
        DGd1.Columns(6).Name = "工廠/成本"

        ' An empty Rs5 leaves the grid with headers and no rows; leaving here also keeps the
        ' Rows(0)–Rows(14) accesses below from running on an empty grid.
        If Rs5.RecordCount = 0 Then
            Exit Sub
        Else
        End If

        ' BeginShow "Y" resets paging to the first PNO; otherwise the PageBeginItem left by the
        ' paging buttons is checked against Rs5.
        If BeginShow = "Y" Then   '這是第一次顯示資料時
            Rs5.MoveFirst()
            PageBeginItem = Rs5.Fields("PNO").Value
            BeginShow = "N"
        Else   '隨著換頁按紐一直變換 PageBeginItem
            ' If the stored PageBeginItem is not found, Seek leaves Rs5 at EOF and the page falls
            ' back to the first record.
            Rs5.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs5.EOF Then  '第一次會出現 因為換頁時程式會將 Rs5.MoveNext
                Rs5.MoveFirst() '的東西加入 PageBeginItem 造成下頁超出 Rs5.RecordCount
                PageBeginItem = Rs5.Fields("PNO").Value
            Else
                PageBeginItem = Rs5.Fields("PNO").Value
            End If
        End If

        ' After the requery the start record is sought again; if it is gone by now, MovePrevious
        ' steps back from EOF to the last record and that row is built with GG "0".
        Rs5.Requery()
        Rs5.Index = "PNO"
        Rs5.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)  '第一頁開始的分件筆號
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        ' Txt0–Txt16 are read right after each FieldValueAdd call and before the next one reuses
        ' the same text boxes; building all arrays at the end would give every row the same
        ' values.
        Dim LinFA() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        ' Past the end of Rs5, MovePrevious returns to the last record and GG "0" is passed, so
        ' every remaining row of a short page is built on the last record. Example: starting at
        ' the 13th of 14 records, rows 1–2 come from records 13–14 and rows 3–15 all come from
        ' record 14 with GG "0".
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFB() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFC() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFD() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFE() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFF() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFG() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFH() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFI() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFJ() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFK() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFL() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFM() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFN() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
        Else
            Rs5.MovePrevious()
            GG = "0"
            Call FieldValueAdd()
        End If

        Dim LinFO() As String = {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, Txt15.Text, Txt16.Text}
        Rs5.MoveNext()
        ' The fifteenth row also sets PageEndItem: the PNO of the fifteenth record from the page
        ' start, or of the last record when the page runs short.
        If Not Rs5.EOF Then
            GG = "1"
            Call FieldValueAdd()
            PageEndItem = Rs5.Fields("PNO").Value
        Else
            Rs5.MovePrevious()
            PageEndItem = Rs5.Fields("PNO").Value
            GG = "0"
            Call FieldValueAdd()
        End If

        ' LinAll holds the fifteen arrays as Object; For Each casts each one back to String(), and
        ' Rows.Add spreads its 17 strings over the 17 columns, adding rows in LinFA to LinFO
        ' order.
        Dim LinAll() As Object =
             {LinFA, LinFB, LinFC, LinFD, LinFE, LinFF, LinFG, LinFH, LinFI, LinFJ, LinFK, LinFL, LinFM, LinFN, LinFO}
        For Each item() As String In LinAll
            DGd1.Rows.Add(item)
        Next
        Dim DgRow1 As DataGridViewRow = DGd1.Rows(0)
        ' Each of the 15 rows gets one sixteenth of the grid height, leaving one share for the
        ' header row. "/" yields a Double that is rounded on assignment: a 4050-high grid gives
        ' 253.125, stored as 253.
        DgRow1.Height = DGd1.Height / 16
        Dim DgRow2 As DataGridViewRow = DGd1.Rows(1)
        DgRow2.Height = DGd1.Height / 16
        Dim DgRow3 As DataGridViewRow = DGd1.Rows(2)
        DgRow3.Height = DGd1.Height / 16
        Dim DgRow4 As DataGridViewRow = DGd1.Rows(3)
        DgRow4.Height = DGd1.Height / 16
        Dim DgRow5 As DataGridViewRow = DGd1.Rows(4)
        DgRow5.Height = DGd1.Height / 16
        Dim DgRow6 As DataGridViewRow = DGd1.Rows(5)
        DgRow6.Height = DGd1.Height / 16
        Dim DgRow7 As DataGridViewRow = DGd1.Rows(6)
        DgRow7.Height = DGd1.Height / 16
        Dim DgRow8 As DataGridViewRow = DGd1.Rows(7)
        DgRow8.Height = DGd1.Height / 16
        Dim DgRow9 As DataGridViewRow = DGd1.Rows(8)
        DgRow9.Height = DGd1.Height / 16
        Dim DgRowA As DataGridViewRow = DGd1.Rows(9)
        DgRowA.Height = DGd1.Height / 16
        Dim DgRowB As DataGridViewRow = DGd1.Rows(10)
        DgRowB.Height = DGd1.Height / 16
        Dim DgRowC As DataGridViewRow = DGd1.Rows(11)
        DgRowC.Height = DGd1.Height / 16
        Dim DgRowD As DataGridViewRow = DGd1.Rows(12)
        DgRowD.Height = DGd1.Height / 16
        Dim DgRowE As DataGridViewRow = DGd1.Rows(13)
        DgRowE.Height = DGd1.Height / 16
        Dim DgRowF As DataGridViewRow = DGd1.Rows(14)
        DgRowF.Height = DGd1.Height / 16
        ' Columns are sized to fit every cell only after all rows are in, so widths follow the
        ' contents of the current page.
        DGd1.AutoResizeColumns(System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells) 'AllCells

    End Sub

End Class
