' Opens a password-protected Jet database table for indexed access, and fills a 17-column grid
' with a page of fifteen records from the shared recordset vbPrjRoot.RsAuto. AllDataItemShow lays
' out the buttons and the grid, then seeks RsAuto to the remembered key PageBeginItem and replaces
' nulls in that record with empty strings or zero. It then steps forward record by record, calling
' FieldValueAdd and copying Txt0–Txt16 into one string array per grid row. PageBeginItem and
' PageEndItem persist between calls, and the first call (BeginShow = "Y") starts at the first
' record. A click on the grid either copies chosen cells into Text1 boxes or passes the clicked
' row's first cell to MatDesListItemSeek, depending on TxtR1Show and Para2.
Imports System
Imports VB = Microsoft.VisualBasic
Imports vbPrjRoot = PELNEREX.ProSinMdl01

'****************************************************************************
'*
'*                             FORM DESCRIPTION
'*
'****************************************************************************
'
'   FORM ID       :
'   FORM NAME     : MKT SUBSYSTEMS
'   FUNCTION      : 庫存資料維護作業
'                   資料顯示
'
'   PRINT(Y/N) :
'
'   INITIAL       : 1.00
'   INPUT FILE    :
'
'****************************************************************************


Partial Public Class FrmA000Stm

    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens TABLE1 of the database file named by LodrDir and PINO into Conn1/Rs1 as a keyset,
    ''' optimistically locked recordset positioned through the ITMREC index.
    ''' </summary>
    Sub CallLodrFile()

        Call MfaTableStru.AdoLodrFile()
        vbPrjRoot.Mdb1 = vbPrjRoot.LodrDir + PINO + ".MDB;"
        vbPrjRoot.SqlString1 = "TABLE1"
        vbPrjRoot.Conn1 = New ADODB.Connection
        vbPrjRoot.Rs1 = New ADODB.Recordset
        vbPrjRoot.Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + vbPrjRoot.Mdb1 + "Jet OLEDB:Database Password=" + vbPrjRoot.PSWD + ";")
        vbPrjRoot.Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        vbPrjRoot.Rs1.Index = "ITMREC"

        vbPrjRoot.Rs1.Open(vbPrjRoot.SqlString1, vbPrjRoot.Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' Marks Rs1 as opened once Open has returned without raising.
        vbPrjRoot.RsOp1 = "Y"

    End Sub

    Sub AllDataItemShow()

        Call ControlHide()
        DGd1.Rows.Clear()

        If (vbPrjRoot.Para2 = "AM" Or vbPrjRoot.Para2 = "CK" Or vbPrjRoot.Para2 = "DL" Or vbPrjRoot.Para2 = "CP" Or vbPrjRoot.Para2 = "TOEXCEL") Then
        End If

        Dim i As Integer

        For i = 0 To 2

        Next

        If (vbPrjRoot.Para2 = "AM" Or vbPrjRoot.Para2 = "CK") Then

        End If

        If (vbPrjRoot.Para2 = "DL") Then

        End If

        ' In print mode the three hint labels tell the user to click the record to print, to use
        ' the buttons above to search, and to press the print button.
        If (vbPrjRoot.Para2 = "PR") Then

            LblExp(0).Text = "1. 你要印那一筆, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要印的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要列印資料, 請點右邊 [印表] 按紐, !!"

        End If

        ' In copy mode the hint labels tell the user to click the record to copy from and to press
        ' the end button when finished.
        If (vbPrjRoot.Para2 = "CP" Or vbPrjRoot.Para2 = "CP") Then

            LblExp(0).Text = "1. 你要用那一筆來複製, 就將滑鼠移到那筆資料, 點一下 !!!! "
            LblExp(1).Text = "2. 如果這些資料都不是你想要的資料, 可點選上面的按紐去找 !!!! "
            LblExp(2).Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !! "

        End If

        ' Buttons are found by name, so "Cmd1" + i yields Cmd10 to Cmd13; each name must exist on
        ' the form, because the string indexer of Controls returns Nothing for an unknown key.
        ' With i = 2 and ScrRate2 = 1, Left is Me.Left + 4800 and Width is 2400, so the four
        ' buttons sit edge to edge in one row.
        For i = 0 To 3
            Me.Controls("Cmd1" + i.ToString).Visible = True
            Me.Controls("Cmd1" + i.ToString).Top = CInt(vbPrjRoot.ScrRate * 700)
            Me.Controls("Cmd1" + i.ToString).Left = CInt(Me.Left + vbPrjRoot.ScrRate2 * 0 + vbPrjRoot.ScrRate2 * i * 2400)
            Me.Controls("Cmd1" + i.ToString).Height = CInt(vbPrjRoot.ScrRate * 500)
            Me.Controls("Cmd1" + i.ToString).Width = CInt(vbPrjRoot.ScrRate2 * 2400)
        Next

        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一編號搜尋 "
        ' The fourth button shows the current sort order taken from NowIndex.
        Cmd1(3).Text = "現在依[" + vbPrjRoot.NowIndex + "]排序"

        ' The grid is placed directly under the button row, with its top at the buttons' top plus
        ' their height, and its height scaled by ScrRate.
        DGd1.Visible = True
        DGd1.Height = CInt(vbPrjRoot.ScrRate * 4050)
        DGd1.Width = CInt(Me.Width - 20)
        DGd1.Top = Cmd1(0).Top + Cmd1(0).Height
        DGd1.Left = CInt(Me.Left + 20)
        ' Seventeen columns match the seventeen text boxes Txt0–Txt16 and the 0–16 bounds of each
        ' row array. Only the first six columns get header text.
        DGd1.ColumnCount = 17
        DGd1.ColumnHeadersVisible = True
        DGd1.AllowUserToAddRows = False
        DGd1.AllowUserToDeleteRows = False

        DGd1.Columns(0).Name = "原廠編號"
        DGd1.Columns(1).Name = "公司編號"
        DGd1.Columns(2).Name = "廠牌"
        DGd1.Columns(3).Name = "型式 + 年份"
        DGd1.Columns(4).Name = "單位"
        DGd1.Columns(5).Name = "品    名"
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

        vbPrjRoot.CC = 1

        ' On the first display the page starts at the first record and the flag is cleared. Later
        ' calls resume at PageBeginItem using the recordset's current index.
        If BeginShow = "Y" Then
            vbPrjRoot.RsAuto.MoveFirst()
            ' Reads the field whose name equals the active index name, so each index used here
            ' must have a field of the same name.
            PageBeginItem = vbPrjRoot.RsAuto.Fields(vbPrjRoot.RsAuto.Index).Value
            BeginShow = "N"
        Else
            ' The second argument 1 is adSeekFirstEQ, which finds the first exact match of the
            ' key. If no record matches, the recordset ends at EOF and the page restarts from the
            ' first record.
            vbPrjRoot.RsAuto.Seek(PageBeginItem, 1)
            If Not vbPrjRoot.RsAuto.EOF Then
                PageBeginItem = vbPrjRoot.RsAuto.Fields(vbPrjRoot.RsAuto.Index).Value
            Else
                vbPrjRoot.RsAuto.MoveFirst()
                PageBeginItem = vbPrjRoot.RsAuto.Fields(vbPrjRoot.RsAuto.Index).Value
            End If

        End If

        ' Works on the current record only. Each null field becomes "" if its type is adVarWChar
        ' and 0 for every other type, and Update is called after each change.
        For i = 0 To vbPrjRoot.RsAuto.Fields.Count - 1

            If IsDBNull(vbPrjRoot.RsAuto.Fields(i).Value) Then

                If vbPrjRoot.RsAuto.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                    vbPrjRoot.RsAuto.Fields(i).Value = ""
                Else
                    vbPrjRoot.RsAuto.Fields(i).Value = 0
                End If

                vbPrjRoot.RsAuto.Update()
            End If

        Next

        ' Requery reloads the recordset with the updated values. The Seek that follows, not the
        ' position left by Requery, decides where the page begins.
        vbPrjRoot.RsAuto.Requery()


        ' Switches to the index chosen in IndexField before seeking the start key again, so the
        ' page is ordered by that index while PageBeginItem still holds the key read earlier.
        vbPrjRoot.RsAuto.Index = vbPrjRoot.IndexField
        vbPrjRoot.RsAuto.Seek(PageBeginItem, 1)

        ' GG is set to "1" when the cursor sits on a found record and to "0" when the seek missed
        ' and the cursor stepped back from EOF to the last record, before FieldValueAdd runs.
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If

        ' Fifteen string arrays of seventeen elements each (indexes 0–16) hold one grid row
        ' apiece, filled from the text boxes after each FieldValueAdd call.
        Dim Cols1(16), Cols2(16), Cols3(16), Cols4(16), Cols5(16), Cols6(16), Cols7(16), Cols8(16), Cols9(16), Cols10(16), Cols11(16), Cols12(16), Cols13(16), Cols14(16), Cols15(16) As String

        Cols1(0) = Txt0.Text
        Cols1(1) = Txt1.Text
        Cols1(2) = Txt2.Text
        Cols1(3) = Txt3.Text
        Cols1(4) = Txt4.Text
        Cols1(5) = Txt5.Text
        Cols1(6) = Txt6.Text
        Cols1(7) = Txt7.Text
        Cols1(8) = Txt8.Text
        Cols1(9) = Txt9.Text
        Cols1(10) = Txt10.Text
        Cols1(11) = Txt11.Text
        Cols1(12) = Txt12.Text
        Cols1(13) = Txt13.Text
        Cols1(14) = Txt14.Text
        Cols1(15) = Txt15.Text
        Cols1(16) = Txt16.Text

        ' Each step repeats one pattern: move next, and at EOF move back onto the last record with
        ' GG = "0". For example, if only three records remain from the start key, rows 1–3 show
        ' those records and rows 4–15 all repeat the third.
        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If

        Cols2(0) = Txt0.Text
        Cols2(1) = Txt1.Text
        Cols2(2) = Txt2.Text
        Cols2(3) = Txt3.Text
        Cols2(4) = Txt4.Text
        Cols2(5) = Txt5.Text
        Cols2(6) = Txt6.Text
        Cols2(7) = Txt7.Text
        Cols2(8) = Txt8.Text
        Cols2(9) = Txt9.Text
        Cols2(10) = Txt10.Text
        Cols2(11) = Txt11.Text
        Cols2(12) = Txt12.Text
        Cols2(13) = Txt13.Text
        Cols2(14) = Txt14.Text
        Cols2(15) = Txt15.Text
        Cols2(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If


        Cols3(0) = Txt0.Text
        Cols3(1) = Txt1.Text
        Cols3(2) = Txt2.Text
        Cols3(3) = Txt3.Text
        Cols3(4) = Txt4.Text
        Cols3(5) = Txt5.Text
        Cols3(6) = Txt6.Text
        Cols3(7) = Txt7.Text
        Cols3(8) = Txt8.Text
        Cols3(9) = Txt9.Text
        Cols3(10) = Txt10.Text
        Cols3(11) = Txt11.Text
        Cols3(12) = Txt12.Text
        Cols3(13) = Txt13.Text
        Cols3(14) = Txt14.Text
        Cols3(15) = Txt15.Text
        Cols3(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If

        Cols4(0) = Txt0.Text
        Cols4(1) = Txt1.Text
        Cols4(2) = Txt2.Text
        Cols4(3) = Txt3.Text
        Cols4(4) = Txt4.Text
        Cols4(5) = Txt5.Text
        Cols4(6) = Txt6.Text
        Cols4(7) = Txt7.Text
        Cols4(8) = Txt8.Text
        Cols4(9) = Txt9.Text
        Cols4(10) = Txt10.Text
        Cols4(11) = Txt11.Text
        Cols4(12) = Txt12.Text
        Cols4(13) = Txt13.Text
        Cols4(14) = Txt14.Text
        Cols4(15) = Txt15.Text
        Cols4(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If


        Cols5(0) = Txt0.Text
        Cols5(1) = Txt1.Text
        Cols5(2) = Txt2.Text
        Cols5(3) = Txt3.Text
        Cols5(4) = Txt4.Text
        Cols5(5) = Txt5.Text
        Cols5(6) = Txt6.Text
        Cols5(7) = Txt7.Text
        Cols5(8) = Txt8.Text
        Cols5(9) = Txt9.Text
        Cols5(10) = Txt10.Text
        Cols5(11) = Txt11.Text
        Cols5(12) = Txt12.Text
        Cols5(13) = Txt13.Text
        Cols5(14) = Txt14.Text
        Cols5(15) = Txt15.Text
        Cols5(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If

        Cols6(0) = Txt0.Text
        Cols6(1) = Txt1.Text
        Cols6(2) = Txt2.Text
        Cols6(3) = Txt3.Text
        Cols6(4) = Txt4.Text
        Cols6(5) = Txt5.Text
        Cols6(6) = Txt6.Text
        Cols6(7) = Txt7.Text
        Cols6(8) = Txt8.Text
        Cols6(9) = Txt9.Text
        Cols6(10) = Txt10.Text
        Cols6(11) = Txt11.Text
        Cols6(12) = Txt12.Text
        Cols6(13) = Txt13.Text
        Cols6(14) = Txt14.Text
        Cols6(15) = Txt15.Text
        Cols6(16) = Txt16.Text


        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If


        Cols7(0) = Txt0.Text
        Cols7(1) = Txt1.Text
        Cols7(2) = Txt2.Text
        Cols7(3) = Txt3.Text
        Cols7(4) = Txt4.Text
        Cols7(5) = Txt5.Text
        Cols7(6) = Txt6.Text
        Cols7(7) = Txt7.Text
        Cols7(8) = Txt8.Text
        Cols7(9) = Txt9.Text
        Cols7(10) = Txt10.Text
        Cols7(11) = Txt11.Text
        Cols7(12) = Txt12.Text
        Cols7(13) = Txt13.Text
        Cols7(14) = Txt14.Text
        Cols7(15) = Txt15.Text
        Cols7(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()

        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If

        Cols8(0) = Txt0.Text
        Cols8(1) = Txt1.Text
        Cols8(2) = Txt2.Text
        Cols8(3) = Txt3.Text
        Cols8(4) = Txt4.Text
        Cols8(5) = Txt5.Text
        Cols8(6) = Txt6.Text
        Cols8(7) = Txt7.Text
        Cols8(8) = Txt8.Text
        Cols8(9) = Txt9.Text
        Cols8(10) = Txt10.Text
        Cols8(11) = Txt11.Text
        Cols8(12) = Txt12.Text
        Cols8(13) = Txt13.Text
        Cols8(14) = Txt14.Text
        Cols8(15) = Txt15.Text
        Cols8(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If

        Cols9(0) = Txt0.Text
        Cols9(1) = Txt1.Text
        Cols9(2) = Txt2.Text
        Cols9(3) = Txt3.Text
        Cols9(4) = Txt4.Text
        Cols9(5) = Txt5.Text
        Cols9(6) = Txt6.Text
        Cols9(7) = Txt7.Text
        Cols9(8) = Txt8.Text
        Cols9(9) = Txt9.Text
        Cols9(10) = Txt10.Text
        Cols9(11) = Txt11.Text
        Cols9(12) = Txt12.Text
        Cols9(13) = Txt13.Text
        Cols9(14) = Txt14.Text
        Cols9(15) = Txt15.Text
        Cols9(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()

        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If


        Cols10(0) = Txt0.Text
        Cols10(1) = Txt1.Text
        Cols10(2) = Txt2.Text
        Cols10(3) = Txt3.Text
        Cols10(4) = Txt4.Text
        Cols10(5) = Txt5.Text
        Cols10(6) = Txt6.Text
        Cols10(7) = Txt7.Text
        Cols10(8) = Txt8.Text
        Cols10(9) = Txt9.Text
        Cols10(10) = Txt10.Text
        Cols10(11) = Txt11.Text
        Cols10(12) = Txt12.Text
        Cols10(13) = Txt13.Text
        Cols10(14) = Txt14.Text
        Cols10(15) = Txt15.Text
        Cols10(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()

        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If

        Cols11(0) = Txt0.Text
        Cols11(1) = Txt1.Text
        Cols11(2) = Txt2.Text
        Cols11(3) = Txt3.Text
        Cols11(4) = Txt4.Text
        Cols11(5) = Txt5.Text
        Cols11(6) = Txt6.Text
        Cols11(7) = Txt7.Text
        Cols11(8) = Txt8.Text
        Cols11(9) = Txt9.Text
        Cols11(10) = Txt10.Text
        Cols11(11) = Txt11.Text
        Cols11(12) = Txt12.Text
        Cols11(13) = Txt13.Text
        Cols11(14) = Txt14.Text
        Cols11(15) = Txt15.Text
        Cols11(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()

        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()

        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If

        Cols12(0) = Txt0.Text
        Cols12(1) = Txt1.Text
        Cols12(2) = Txt2.Text
        Cols12(3) = Txt3.Text
        Cols12(4) = Txt4.Text
        Cols12(5) = Txt5.Text
        Cols12(6) = Txt6.Text
        Cols12(7) = Txt7.Text
        Cols12(8) = Txt8.Text
        Cols12(9) = Txt9.Text
        Cols12(10) = Txt10.Text
        Cols12(11) = Txt11.Text
        Cols12(12) = Txt12.Text
        Cols12(13) = Txt13.Text
        Cols12(14) = Txt14.Text
        Cols12(15) = Txt15.Text
        Cols12(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If

        Cols13(0) = Txt0.Text
        Cols13(1) = Txt1.Text
        Cols13(2) = Txt2.Text
        Cols13(3) = Txt3.Text
        Cols13(4) = Txt4.Text
        Cols13(5) = Txt5.Text
        Cols13(6) = Txt6.Text
        Cols13(7) = Txt7.Text
        Cols13(8) = Txt8.Text
        Cols13(9) = Txt9.Text
        Cols13(10) = Txt10.Text
        Cols13(11) = Txt11.Text
        Cols13(12) = Txt12.Text
        Cols13(13) = Txt13.Text
        Cols13(14) = Txt14.Text
        Cols13(15) = Txt15.Text
        Cols13(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If

        Cols14(0) = Txt0.Text
        Cols14(1) = Txt1.Text
        Cols14(2) = Txt2.Text
        Cols14(3) = Txt3.Text
        Cols14(4) = Txt4.Text
        Cols14(5) = Txt5.Text
        Cols14(6) = Txt6.Text
        Cols14(7) = Txt7.Text
        Cols14(8) = Txt8.Text
        Cols14(9) = Txt9.Text
        Cols14(10) = Txt10.Text
        Cols14(11) = Txt11.Text
        Cols14(12) = Txt12.Text
        Cols14(13) = Txt13.Text
        Cols14(14) = Txt14.Text
        Cols14(15) = Txt15.Text
        Cols14(16) = Txt16.Text

        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()
        End If

        Cols15(0) = Txt0.Text
        Cols15(1) = Txt1.Text
        Cols15(2) = Txt2.Text
        Cols15(3) = Txt3.Text
        Cols15(4) = Txt4.Text
        Cols15(5) = Txt5.Text
        Cols15(6) = Txt6.Text
        Cols15(7) = Txt7.Text
        Cols15(8) = Txt8.Text
        Cols15(9) = Txt9.Text
        Cols15(10) = Txt10.Text
        Cols15(11) = Txt11.Text
        Cols15(12) = Txt12.Text
        Cols15(13) = Txt13.Text
        Cols15(14) = Txt14.Text
        Cols15(15) = Txt15.Text
        Cols15(16) = Txt16.Text

        ' After the fifteenth row the cursor moves once more. PageEndItem therefore holds the key
        ' of the record after the page's last row, or the last record's key when the end of the
        ' table was reached.
        vbPrjRoot.RsAuto.MoveNext()
        If Not vbPrjRoot.RsAuto.EOF Then
            vbPrjRoot.GG = "1"
            Call FieldValueAdd()
            PageEndItem = vbPrjRoot.RsAuto.Fields(vbPrjRoot.RsAuto.Index).Value
        Else
            vbPrjRoot.RsAuto.MovePrevious()
            PageEndItem = vbPrjRoot.RsAuto.Fields(vbPrjRoot.RsAuto.Index).Value
            vbPrjRoot.GG = "0"
            Call FieldValueAdd()

        End If

        Dim AbcDefgB As Object() = New Object() {Cols1, Cols2, Cols3, Cols4, Cols5, Cols6, Cols7, Cols8, Cols9, Cols10, Cols11, Cols12, Cols13, Cols14, Cols15}
        For Each Abcdef As String() In AbcDefgB
            DGd1.Rows.Add(Abcdef)
        Next

        ' Each of the fifteen rows gets one sixteenth of the grid height, with the header taking
        ' roughly the remaining sixteenth. With ScrRate = 1 the grid is 4050 high, and CInt(4050 /
        ' 16) = CInt(253.125) = 253.
        Dim Row0 As DataGridViewRow = DGd1.Rows(0)
        Row0.Height = CInt(DGd1.Height / 16)

        Dim Row1 As DataGridViewRow = DGd1.Rows(1)
        Row1.Height = CInt(DGd1.Height / 16)

        Dim Row2 As DataGridViewRow = DGd1.Rows(2)
        Row2.Height = CInt(DGd1.Height / 16)

        Dim Row3 As DataGridViewRow = DGd1.Rows(3)
        Row3.Height = CInt(DGd1.Height / 16)

        Dim Row4 As DataGridViewRow = DGd1.Rows(4)
        Row4.Height = CInt(DGd1.Height / 16)

        Dim Row5 As DataGridViewRow = DGd1.Rows(5)
        Row5.Height = CInt(DGd1.Height / 16)

        Dim Row6 As DataGridViewRow = DGd1.Rows(6)
        Row6.Height = CInt(DGd1.Height / 16)

        Dim Row7 As DataGridViewRow = DGd1.Rows(7)
        Row7.Height = CInt(DGd1.Height / 16)

        Dim Row8 As DataGridViewRow = DGd1.Rows(8)
        Row8.Height = CInt(DGd1.Height / 16)

        Dim Row9 As DataGridViewRow = DGd1.Rows(9)
        Row9.Height = CInt(DGd1.Height / 16)

        Dim Row10 As DataGridViewRow = DGd1.Rows(10)
        Row10.Height = CInt(DGd1.Height / 16)

        Dim Row11 As DataGridViewRow = DGd1.Rows(11)
        Row11.Height = CInt(DGd1.Height / 16)

        Dim Row12 As DataGridViewRow = DGd1.Rows(12)
        Row12.Height = CInt(DGd1.Height / 16)

        Dim Row13 As DataGridViewRow = DGd1.Rows(13)
        Row13.Height = CInt(DGd1.Height / 16)

        Dim Row14 As DataGridViewRow = DGd1.Rows(14)
        Row14.Height = CInt(DGd1.Height / 16)

        ' Column widths are fitted to every cell only after all rows exist, so widths reflect both
        ' the headers and the page's data.
        DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)

    End Sub

    ''' <summary>
    ''' In PARTSNAME mode with Para2 of AD or AM, a click in columns 0–5 may copy the clicked cell
    ''' into a Text1 box. Otherwise the clicked row's first cell goes to TxtNbr(0) and
    ''' MatDesListItemSeek is run.
    ''' </summary>
    Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick

        If TxtR1Show = "PARTSNAME" Then
            ' The clicked column index is kept in the shared GG1 so the branches below can choose
            ' the target box.
            vbPrjRoot.GG1 = DGd1.CurrentCell.ColumnIndex
            If vbPrjRoot.Para2 = "AD" Or vbPrjRoot.Para2 = "AM" Then
                ' Columns 0 and 5 pass this check without copying anything. They only refresh the
                ' two summary labels below.
                If vbPrjRoot.GG1 = 0 Or vbPrjRoot.GG1 = 1 Or vbPrjRoot.GG1 = 2 Or vbPrjRoot.GG1 = 3 Or vbPrjRoot.GG1 = 4 Or vbPrjRoot.GG1 = 5 Then

                    If vbPrjRoot.GG1 = 1 Then
                        Text1(5).Text = DGd1.Item(DGd1.CurrentCell.ColumnIndex, DGd1.CurrentRow.Index).Value
                    End If

                    If vbPrjRoot.GG1 = 2 Then
                        Text1(11).Text = DGd1.Item(DGd1.CurrentCell.ColumnIndex, DGd1.CurrentRow.Index).Value
                    End If

                    If vbPrjRoot.GG1 = 3 Then
                        Text1(9).Text = DGd1.Item(DGd1.CurrentCell.ColumnIndex, DGd1.CurrentRow.Index).Value
                    End If

                    If vbPrjRoot.GG1 = 4 Then
                        ' A click in column 4 fills two boxes: Text1(12) gets that cell, and
                        ' Text1(29) gets the cell two columns to the right, column 6, in the same
                        ' row.
                        Text1(12).Text = DGd1.Item(DGd1.CurrentCell.ColumnIndex, DGd1.CurrentRow.Index).Value
                        Text1(29).Text = DGd1.Item(DGd1.CurrentCell.ColumnIndex + 2, DGd1.CurrentRow.Index).Value
                    End If

                    ' The labels are rebuilt from the Text1 boxes after every accepted click, so
                    ' they show the choices accumulated over earlier clicks, not just the latest
                    ' cell.
                    LblExp(1).Text = "目前選用之  1. 廠牌:  " + Text1(5).Text + "   生產車型:  " + Text1(11).Text
                    LblExp(2).Text = "目前選用之  3. 英文:  " + Text1(9).Text + "   生產品名:  " + Text1(12).Text

                End If
            End If
        Else

            ' Uses the first column of the clicked row whichever column was clicked, and sets
            ' TxtNbr(0) before MatDesListItemSeek is called.
            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value

            MatDesListItemSeek()


        End If

    End Sub

End Class
