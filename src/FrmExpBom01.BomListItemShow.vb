' Builds one page of up to fifteen BOM records in the grid DGd1, after laying out buttons and help
' labels to suit the mode code in Para2. The start of the page is found in Rs1: on the first show
' it is the first record, and on later calls it is the stored key PageBeginItem. For the starting
' record only, the description and model fields are refreshed from Rs2 by its OURNBR. The code
' then walks Rs1 forward, calling FieldValueAdd once per row and copying the seventeen text boxes
' Txt0–Txt16 into one string array per row. Those arrays become the grid rows, and the key of the
' last row visited is kept in PageEndItem. Vertical sizes scale by ScrRate and horizontal ones by
' ScrRate2.
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    Public Sub BomListItemShow()
        ' ControlHide runs before any layout, so the Visible settings below are applied after
        ' whatever it does.
        ControlHide()
        ' The exit button is laid out only for the modify, delete and copy modes.
        If Para2 = "AD" Or Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
            CmdReturn(0).Visible = True
            CmdReturn(0).Top = ScrRate * 6000
            CmdReturn(0).Left = ScrRate2 * 8000
            CmdReturn(0).Height = ScrRate * 500
            CmdReturn(0).Width = ScrRate2 * 1100
            CmdReturn(0).Text = "結束"
        End If
        ' The print button shares one geometry for PR and EXCEL. For EXCEL the next block repeats
        ' the same geometry and changes only the caption.
        If Para2 = "PR" Or Para2 = "EXCEL" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 6000
            CmdPrtA.Left = ScrRate2 * 6500
            CmdPrtA.Height = ScrRate * 500
            CmdPrtA.Width = ScrRate2 * 2000
            CmdPrtA.Text = "選好後點此印表"
        End If
        ' Runs after the PR/EXCEL block, so in EXCEL mode its caption is the one that stays.
        If Para2 = "EXCEL" Then
            CmdPrtA.Visible = True
            CmdPrtA.Top = ScrRate * 6000
            CmdPrtA.Left = ScrRate2 * 6500
            CmdPrtA.Height = ScrRate * 500
            CmdPrtA.Width = ScrRate2 * 2000
            CmdPrtA.Text = "選好後點此印EXCEL"
        End If
        Dim Kz As Integer
        ' Three help lines are stacked 300 units apart from 6000. For example, Kz = 2 gives a top
        ' of ScrRate * 6600.
        For Kz = 0 To 2
            LblExp(Kz).Visible = True
            LblExp(Kz).Top = ScrRate * 6000 + ScrRate * 300 * (Kz)
            LblExp(Kz).Left = ScrRate2 * 500
            LblExp(Kz).Height = ScrRate * 300
            LblExp(Kz).Width = ScrRate2 * 6000
        Next Kz
        ' Help text depends on the mode. If Para2 matches none of these blocks, the labels keep
        ' whatever text they already held.
        If Para2 = "AD" Or Para2 = "AM" Or Para2 = "CK" Then
            LblExp(0).Text = "1. 你要修改那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要改的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para2 = "DL" Then
            LblExp(0).Text = "1. 你要刪除那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要刪的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        If Para2 = "PR" Or Para2 = "EXCEL" Then
            LblExp(0).Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"
        End If
        ' Copy mode: the user picks the record to copy from.
        If Para2 = "CP" Or Para2 = "CP" Then
            LblExp(0).Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "
        End If
        Dim ij As Integer
        ' Three buttons sit side by side, each 3200 wide, with left = ij * 3200 scaled by
        ' ScrRate2. They span 0 to 9600 before scaling.
        For ij = 0 To 2
            Cmd1(ij).Visible = True
            Cmd1(ij).Top = ScrRate * 700
            Cmd1(ij).Left = ScrRate2 * 0 + ScrRate2 * ij * 3200
            Cmd1(ij).Height = ScrRate * 500
            Cmd1(ij).Width = ScrRate2 * 3200
        Next ij
        Cmd1(0).Text = "上一頁 [BOM]"
        Cmd1(1).Text = "下一頁 [BOM]"
        Cmd1(2).Text = "輸某一生產編號搜尋 "
        ' The window title shows the grade held in MGrade.
        Me.Text = "     下面顯示的是 " & MGrade & "  級的產品結構檔 [BOM 檔]  "
        ' Rows are cleared first, so calling this again for another page replaces the rows instead
        ' of appending to them.
        DGd1.Rows.Clear()
        DGd1.Visible = True
        DGd1.Height = ScrRate * 4050
        DGd1.Width = Width - 20
        ' Places the grid directly under the button row.
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = Left + 20
        ' Seventeen columns match the seventeen text values (Txt0–Txt16) captured for each row.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False
        DGd1.Columns(0).Name = "生產編號"
        ' The header of column 1 depends on CaseType.
        If CaseType = "MEGA" Then
            DGd1.Columns(1).Name = "原廠編號/生產車型"
        Else
            DGd1.Columns(1).Name = "成品品名"
        End If
        DGd1.Columns(2).Name = "BOM OK"
        ' The header of column 3 depends on the mode: print modes show one label and the other
        ' modes show another.
        If Para2 = "PR" Or Para2 = "EXCEL" Then
            DGd1.Columns(3).Name = "轉印標記 *"
        Else
            DGd1.Columns(3).Name = "MRP 上線"
        End If

        DGd1.Columns(4).Name = "01 物料號"
        DGd1.Columns(5).Name = "02 物料號"
        DGd1.Columns(6).Name = "03 物料號"
        DGd1.Columns(7).Name = "04 物料號"
        DGd1.Columns(8).Name = "05 物料號"
        DGd1.Columns(9).Name = "06 物料號"
        DGd1.Columns(10).Name = "07 物料號"
        DGd1.Columns(11).Name = "08 物料號"
        DGd1.Columns(12).Name = "09 物料號"
        DGd1.Columns(13).Name = "10 物料號"
        DGd1.Columns(14).Name = "11 物料號"
        DGd1.Columns(15).Name = "12 物料號"
        DGd1.Columns(16).Name = "13 物料號"
        ' BeginShow = "Y" marks the first display. The page starts at the first record, and the
        ' flag is cleared so later calls resume from PageBeginItem.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("PRONBR").Value
            BeginShow = "N"
        Else
            ' If the stored key is not found (EOF after Seek), the page falls back to the first
            ' record and PageBeginItem is reset to its key.
            Rs1.Seek(PageBeginItem)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("PRONBR").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("PRONBR").Value
            End If

        End If
        ' Only the page's starting record is looked up in Rs2 by OURNBR. When a match exists, its
        ' PRODES and PROMDL are copied into Rs1 and saved.
        MON = Rs1.Fields("OURNBR").Value ' 本廠編號
        Rs2.Seek(MON)
        If Rs2.EOF = False Then
            Rs1.Fields("PRODES").Value = Rs2.Fields("PRODES").Value
            Rs1.Fields("PROMDL").Value = Rs2.Fields("PROMDL").Value
            Rs1.Update()
        End If
        ' Requery reloads the recordset, so the PRONBR index is set again and the cursor is sought
        ' back to PageBeginItem before any row is read.
        Rs1.Requery()
        Rs1.Index = "PRONBR"
        Rs1.Seek(PageBeginItem)
        ' GG tells FieldValueAdd whether the cursor is on a found record ("1") or was stepped back
        ' after EOF ("0").
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        ' Takes a snapshot of the text boxes right after FieldValueAdd. New String(16) has
        ' seventeen elements, indices 0 to 16, one per grid column.
        Dim Hk0 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        ' Each later block advances one record. At EOF it steps back to the last record and sets
        ' GG = "0", so a row is still built. For example, if only three records remain from the
        ' start, rows 3 to 14 are all produced with the cursor on the last record and GG = "0".
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk1 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk2 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                              Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                              Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk3 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk4 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk5 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk6 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk7 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk8 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk9 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk10 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk11 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk12 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk13 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
        Else
            Rs1.MovePrevious()
            GG = "0"
            FieldValueAdd()
        End If
        Dim Hk14 As String() = New String(16) {Txt0.Text, Txt1.Text, Txt2.Text, Txt3.Text, Txt4.Text, Txt5.Text, Txt6.Text, _
                                               Txt7.Text, Txt8.Text, Txt9.Text, Txt10.Text, Txt11.Text, Txt12.Text, Txt13.Text, Txt14.Text, _
                                               Txt15.Text, Txt16.Text}
        ' The fifteenth row also records PageEndItem from the record the cursor ends on. At the
        ' end of the data this is the last record.
        Rs1.MoveNext()
        If Rs1.EOF = False Then
            GG = "1"
            FieldValueAdd()
            PageEndItem = Rs1.Fields("PRONBR").Value
        Else
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("PRONBR").Value
            GG = "0"
            FieldValueAdd()
        End If

        ' New Object(14) holds fifteen arrays, Hk0–Hk14, in page order. Each array is added as one
        ' row whose values fill columns 0 to 16 in sequence.
        Dim SG As Object() = New Object(14) {Hk0, Hk1, Hk2, Hk3, Hk4, Hk5, Hk6, Hk7, Hk8, Hk9, Hk10, Hk11, Hk12, Hk13, Hk14}
        Dim row As String() = Nothing
        For Each row In SG
            DGd1.Rows.Add(row)
        Next row
        ' Each of the fifteen rows gets one sixteenth of the grid height, so the rows together
        ' take 15/16 of it. For example, with ScrRate = 1 the grid is 4050 high and 4050 / 16 =
        ' 253.125, which becomes 253 when assigned to the Integer Height.
        With DGd1.Rows(0)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(1)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(2)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(3)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(4)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(5)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(6)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(7)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(8)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(9)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(10)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(11)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(12)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(13)
            .Height = DGd1.Height / 16
        End With
        With DGd1.Rows(14)
            .Height = DGd1.Height / 16
        End With

        ' Column widths are fitted to all cell contents. This only has effect after the rows are
        ' added, so it must stay last.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
    End Sub

End Class
