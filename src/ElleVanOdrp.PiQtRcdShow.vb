' Builds this form's paging list screen. It sizes and places the form, its hint labels, three
' navigation buttons and the grid DGd1, then reads one page of records from the ADO recordset Rs2
' and adds them to DGd1. Where the page starts is carried between calls in PageBeginItem, and
' BeginShow decides whether a call starts from the first record or resumes where the last page
' began. Each record is read by FieldValueAdd, and the text of Txt0–Txt16 is then copied into a
' row array, so those boxes are the hand-off between the read and the grid. The hint wording
' depends on QuareTecMdl01.Para and ExpTableStru.PRTFORM.
Imports ADODB

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Txt0 to Txt16 give one box per grid column, 17 in all. After each FieldValueAdd call, their
    ''' Text is copied in index order into cells 0–16 of one grid row.
    ''' </summary>
    Private Txt0 As TextBox
    Private Txt1 As TextBox
    Private Txt2 As TextBox
    Private Txt3 As TextBox
    Private Txt4 As TextBox
    Private Txt5 As TextBox
    Private Txt6 As TextBox
    Private Txt7 As TextBox
    Private Txt8 As TextBox
    Private Txt9 As TextBox
    Private Txt10 As TextBox
    Private Txt11 As TextBox
    Private Txt12 As TextBox
    Private Txt13 As TextBox
    Private Txt14 As TextBox
    Private Txt15 As TextBox
    Private Txt16 As TextBox
    Private DESVAR1, DifLen, EaMLen, FASNME, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9, FldChr10 As Object
    Private FldLen1, FldLen2, FldLen3, FldLen4, FldLen5, FldLen6, FldLen7, FldLen8, FldLen9, LASTDO, LeftSpace, LENPCNT As Object
    Private LinhTwip, MTIT, NBRATLE1, NBRATLE2, NBRATLE3, NBRBTLE1, NBRBTLE2, NBRBTLE3, NowRec, PAGEHIGH, PIQTTLE, SAMT As Object
    Private TAMT, TopLine, TopSpace, TtlWidth As Object
    Private BigC, OldBigC, QtyAll0, Text7NotDecide As String
    Private BarLin, FONTSZ2, LastOdrAmt, PIRECNO, PrintQty, TaxAmt, TutorQty, ZZD As Double
    Private BndLin As Integer
    Private oBook As Microsoft.Office.Interop.Excel.Workbook
    Private oSheet As Microsoft.Office.Interop.Excel.Worksheet
    Private TTL1, TTL2 As TextBox
    Private R As Microsoft.Office.Interop.Excel.Range
    ''' <summary>
    ''' PINUMBER of the first row shown on the current page. It survives between calls, so a
    ''' redisplay with BeginShow not "Y" seeks back to it. It is reset to the first record's key
    ''' when that seek finds nothing.
    ''' </summary>
    Private PageBeginItem As String
    ''' <summary>
    ''' PINUMBER of the record read after the fifteenth shown row, or of the last record when the
    ''' page reaches the end; it is set only at the close of PiQtRcdShow.
    ''' </summary>
    Private PageEndItem As String

    ''' <summary>
    ''' Fills the grid with one page of 15 records from Rs2, starting at PageBeginItem, and lays out
    ''' the form and hint text for the task named in QuareTecMdl01.Para. Reading Fields needs a
    ''' current record, so Rs2 must hold at least one row.
    ''' </summary>
    Public Sub PiQtRcdShow()
        Call ControlHide()

        Call ControlHide()

        Me.Top = 0
        ' Vertical measures (Top, Height) are scaled by ScrRate and horizontal ones (Left, Width)
        ' by ScrRate2, so every layout number below stays in one design scale; for example, the
        ' form is 9600 wide by 7200 high in those units.
        Me.Left = QuareTecMdl01.ScrRate2 * 50
        Me.Height = QuareTecMdl01.ScrRate * 7200
        Me.Width = QuareTecMdl01.ScrRate2 * 9600

        Me.CmdReturn0.Visible = True
        ' Sits level with the first hint label at the form's right edge: 8500 + 1100 reaches the
        ' 9600 form width.
        Me.CmdReturn0.Top = QuareTecMdl01.ScrRate * 6000
        Me.CmdReturn0.Left = QuareTecMdl01.ScrRate2 * 8500
        Me.CmdReturn0.Height = QuareTecMdl01.ScrRate * 500
        Me.CmdReturn0.Width = QuareTecMdl01.ScrRate2 * 1100
        Me.CmdReturn0.Text = "結束"

        ' Stacks LblExp0–LblExp2 300 units apart from 6000; for ijk = 2 the Top is ScrRate * (6000
        ' + 600). Controls are found by name, so renaming a label breaks this loop at run time.
        For ijk = 0 To 2
            Me.Controls("LblExp" & ijk).Visible = True
            Me.Controls("LblExp" & ijk).Top = QuareTecMdl01.ScrRate * 6000 + QuareTecMdl01.ScrRate * 300 * ijk
            Me.Controls("LblExp" & ijk).Left = QuareTecMdl01.ScrRate2 * 500
            Me.Controls("LblExp" & ijk).Height = QuareTecMdl01.ScrRate * 300
            Me.Controls("LblExp" & ijk).Width = QuareTecMdl01.ScrRate2 * 8500
        Next

        ' The four hint blocks are separate Ifs, not ElseIf, so when more than one matches the
        ' later one wins: Para "ODAM" with PRTFORM "ODRBIG" ends with the print-order wording. If
        ' none matches, the labels keep whatever text they already had.
        If QuareTecMdl01.Para = "ODAM" Or QuareTecMdl01.Para = "PIR" Then
            LblExp0.Text = "1. 你要修改那一份官票(P/I), 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的 P/I, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If QuareTecMdl01.Para = "QTAM" Or QuareTecMdl01.Para = "QTR" Then
            LblExp0.Text = "1. 你要修改那一份報價單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要改的報價單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' This test also reads ExpTableStru.PRTFORM, so the print wording can appear whatever Para
        ' holds.
        If QuareTecMdl01.Para = "ODPRNT" Or ExpTableStru.PRTFORM = "ODRPICTURE" Or ExpTableStru.PRTFORM = "ODRBIG" Then
            LblExp0.Text = "1. 你要列印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要印的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        If QuareTecMdl01.Para = "ODEXCEL" Then
            LblExp0.Text = "1. 你要印那一份訂單, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp1.Text = "2. 如果這些資料都不是你想要轉的訂單, 可點選上面的按紐去找 !!!!"
            LblExp2.Text = "3. 如要結束修改資料, 請點右邊 [結束] 按紐, !!"
        End If

        ' Places cmd10–cmd12 in one row of three 3200-wide buttons at Left 0, 3200 and 6400. The
        ' name lookup reaches Cmd10–Cmd12 because Controls keys are matched without regard to
        ' case.
        For ijk = 0 To 2
            Me.Controls("cmd1" & ijk).Visible = True
            Me.Controls("cmd1" & ijk).Top = QuareTecMdl01.ScrRate * 700
            Me.Controls("cmd1" & ijk).Left = QuareTecMdl01.ScrRate2 * 0 + QuareTecMdl01.ScrRate2 * ijk * 3200
            Me.Controls("cmd1" & ijk).Height = QuareTecMdl01.ScrRate * 500
            Me.Controls("cmd1" & ijk).Width = QuareTecMdl01.ScrRate2 * 3200
        Next

        ' The captions advertise PageUp, PageDown and F2 as the shortcuts for these three buttons.
        Me.Cmd10.Text = "上一頁 PageUp"
        Me.Cmd11.Text = "下一頁 PageDown"
        Me.Cmd12.Text = "輸某一訂單編號搜尋 F2"
        Me.DGd1.Visible = True
        Me.DGd1.Height = QuareTecMdl01.ScrRate * 4050
        Me.DGd1.Width = Me.Width - 20
        ' The grid starts directly under the button row, so it follows any change to Cmd10's Top
        ' or Height.
        Me.DGd1.Top = Cmd10.Top + Cmd10.Height
        Me.DGd1.Left = Me.Left + 20
        ' Seventeen columns match the 17-element row arrays built below. Only columns 0–13 get
        ' header names here, so 14–16 keep their default names. Rows.Add fails if a row array is
        ' longer than the column count.
        Me.DGd1.ColumnCount = 17
        Me.DGd1.ColumnHeadersVisible = True
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False
        ' The height is split into 16 equal slices: one for the header and one for each of the 15
        ' rows set further down, so a full page fills the grid. With ScrRate = 1, each slice is
        ' 4050 / 16 = 253.125, rounded when stored as an Integer height.
        Me.DGd1.ColumnHeadersHeight = Me.DGd1.Height / 16
        Me.DGd1.Columns(0).Name = "訂單編號"
        Me.DGd1.Columns(1).Name = "客戶訂單號"
        Me.DGd1.Columns(2).Name = "發文日期"
        Me.DGd1.Columns(3).Name = "客戶簡名"
        Me.DGd1.Columns(4).Name = "國家代碼"
        Me.DGd1.Columns(5).Name = "交貨條件"
        Me.DGd1.Columns(6).Name = "幣別"
        Me.DGd1.Columns(7).Name = "匯率"
        Me.DGd1.Columns(8).Name = "利計"
        Me.DGd1.Columns(9).Name = "小數"
        Me.DGd1.Columns(10).Name = "下單"
        Me.DGd1.Columns(11).Name = "客戶全名"
        Me.DGd1.Columns(12).Name = "地址"
        Me.DGd1.Columns(13).Name = "城市國家"

        ' On the first call ("Y") the page starts from the first record and the flag is flipped to
        ' "N", so later calls take the Else branch and resume from PageBeginItem.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            ' Seek relies on the PINUMBER Index left set by a previous call. If the stored key is
            ' no longer found, EOF is true and the page falls back to the first record.
            Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = False Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If

        ' Requery refreshes the rows and does not keep the current position, so the Index is set
        ' and the key is sought again before anything is read.
        Rs2.Requery()
        Rs2.Index = "PINUMBER"

        ' adSeekFirstEQ lands on the first record whose PINUMBER equals the key. If none does, EOF
        ' is true and MovePrevious steps back onto the last record, which is then read with Gg =
        ' "0".
        Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
        If Rs2.EOF = False Then
            ' Gg is set before every FieldValueAdd call: "1" when the cursor stands on a freshly
            ' reached record, "0" when it was stepped back after running past the end.
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        ' Snapshot of the text boxes for grid row 0. The copy is needed because the same boxes are
        ' read again after the next FieldValueAdd call.
        Dim FAdd0(16) As String

        FAdd0(0) = Txt0.Text
        FAdd0(1) = Txt1.Text
        FAdd0(2) = Txt2.Text
        FAdd0(3) = Txt3.Text
        FAdd0(4) = Txt4.Text
        FAdd0(5) = Txt5.Text
        FAdd0(6) = Txt6.Text
        FAdd0(7) = Txt7.Text
        FAdd0(8) = Txt8.Text
        FAdd0(9) = Txt9.Text
        FAdd0(10) = Txt10.Text
        FAdd0(11) = Txt11.Text
        FAdd0(12) = Txt12.Text
        FAdd0(13) = Txt13.Text
        FAdd0(14) = Txt14.Text
        FAdd0(15) = Txt15.Text
        FAdd0(16) = Txt16.Text

        Dim FAdd1(16) As String

        ' Each following block repeats this step: MoveNext, and on EOF a MovePrevious back to the
        ' last record with Gg = "0". With three records left from PageBeginItem, rows 0–2 come
        ' from those records with Gg = "1". Rows 3–14 are all read from the last record with Gg =
        ' "0", since every later MoveNext hits EOF again.
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd1(0) = Txt0.Text
        FAdd1(1) = Txt1.Text
        FAdd1(2) = Txt2.Text
        FAdd1(3) = Txt3.Text
        FAdd1(4) = Txt4.Text
        FAdd1(5) = Txt5.Text
        FAdd1(6) = Txt6.Text
        FAdd1(7) = Txt7.Text
        FAdd1(8) = Txt8.Text
        FAdd1(9) = Txt9.Text
        FAdd1(10) = Txt10.Text
        FAdd1(11) = Txt11.Text
        FAdd1(12) = Txt12.Text
        FAdd1(13) = Txt13.Text
        FAdd1(14) = Txt14.Text
        FAdd1(15) = Txt15.Text
        FAdd1(16) = Txt16.Text

        Dim FAdd2(16) As String

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd2(0) = Txt0.Text
        FAdd2(1) = Txt1.Text
        FAdd2(2) = Txt2.Text
        FAdd2(3) = Txt3.Text
        FAdd2(4) = Txt4.Text
        FAdd2(5) = Txt5.Text
        FAdd2(6) = Txt6.Text
        FAdd2(7) = Txt7.Text
        FAdd2(8) = Txt8.Text
        FAdd2(9) = Txt9.Text
        FAdd2(10) = Txt10.Text
        FAdd2(11) = Txt11.Text
        FAdd2(12) = Txt12.Text
        FAdd2(13) = Txt13.Text
        FAdd2(14) = Txt14.Text
        FAdd2(15) = Txt15.Text
        FAdd2(16) = Txt16.Text

        Dim FAdd3(16) As String

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd3(0) = Txt0.Text
        FAdd3(1) = Txt1.Text
        FAdd3(2) = Txt2.Text
        FAdd3(3) = Txt3.Text
        FAdd3(4) = Txt4.Text
        FAdd3(5) = Txt5.Text
        FAdd3(6) = Txt6.Text
        FAdd3(7) = Txt7.Text
        FAdd3(8) = Txt8.Text
        FAdd3(9) = Txt9.Text
        FAdd3(10) = Txt10.Text
        FAdd3(11) = Txt11.Text
        FAdd3(12) = Txt12.Text
        FAdd3(13) = Txt13.Text
        FAdd3(14) = Txt14.Text
        FAdd3(15) = Txt15.Text
        FAdd3(16) = Txt16.Text

        Dim FAdd4(16) As String

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd4(0) = Txt0.Text
        FAdd4(1) = Txt1.Text
        FAdd4(2) = Txt2.Text
        FAdd4(3) = Txt3.Text
        FAdd4(4) = Txt4.Text
        FAdd4(5) = Txt5.Text
        FAdd4(6) = Txt6.Text
        FAdd4(7) = Txt7.Text
        FAdd4(8) = Txt8.Text
        FAdd4(9) = Txt9.Text
        FAdd4(10) = Txt10.Text
        FAdd4(11) = Txt11.Text
        FAdd4(12) = Txt12.Text
        FAdd4(13) = Txt13.Text
        FAdd4(14) = Txt14.Text
        FAdd4(15) = Txt15.Text
        FAdd4(16) = Txt16.Text

        ' Here the move for row 5 comes before FAdd5 is declared. Only the order of move,
        ' FieldValueAdd and copy matters, not where the Dim sits.
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        Dim FAdd5(16) As String

        FAdd5(0) = Txt0.Text
        FAdd5(1) = Txt1.Text
        FAdd5(2) = Txt2.Text
        FAdd5(3) = Txt3.Text
        FAdd5(4) = Txt4.Text
        FAdd5(5) = Txt5.Text
        FAdd5(6) = Txt6.Text
        FAdd5(7) = Txt7.Text
        FAdd5(8) = Txt8.Text
        FAdd5(9) = Txt9.Text
        FAdd5(10) = Txt10.Text
        FAdd5(11) = Txt11.Text
        FAdd5(12) = Txt12.Text
        FAdd5(13) = Txt13.Text
        FAdd5(14) = Txt14.Text
        FAdd5(15) = Txt15.Text
        FAdd5(16) = Txt16.Text

        Dim FAdd6(16) As String

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd6(0) = Txt0.Text
        FAdd6(1) = Txt1.Text
        FAdd6(2) = Txt2.Text
        FAdd6(3) = Txt3.Text
        FAdd6(4) = Txt4.Text
        FAdd6(5) = Txt5.Text
        FAdd6(6) = Txt6.Text
        FAdd6(7) = Txt7.Text
        FAdd6(8) = Txt8.Text
        FAdd6(9) = Txt9.Text
        FAdd6(10) = Txt10.Text
        FAdd6(11) = Txt11.Text
        FAdd6(12) = Txt12.Text
        FAdd6(13) = Txt13.Text
        FAdd6(14) = Txt14.Text
        FAdd6(15) = Txt15.Text
        FAdd6(16) = Txt16.Text


        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        Dim FAdd7(16) As String

        FAdd7(0) = Txt0.Text
        FAdd7(1) = Txt1.Text
        FAdd7(2) = Txt2.Text
        FAdd7(3) = Txt3.Text
        FAdd7(4) = Txt4.Text
        FAdd7(5) = Txt5.Text
        FAdd7(6) = Txt6.Text
        FAdd7(7) = Txt7.Text
        FAdd7(8) = Txt8.Text
        FAdd7(9) = Txt9.Text
        FAdd7(10) = Txt10.Text
        FAdd7(11) = Txt11.Text
        FAdd7(12) = Txt12.Text
        FAdd7(13) = Txt13.Text
        FAdd7(14) = Txt14.Text
        FAdd7(15) = Txt15.Text
        FAdd7(16) = Txt16.Text

        Dim FAdd8(16) As String

        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd8(0) = Txt0.Text
        FAdd8(1) = Txt1.Text
        FAdd8(2) = Txt2.Text
        FAdd8(3) = Txt3.Text
        FAdd8(4) = Txt4.Text
        FAdd8(5) = Txt5.Text
        FAdd8(6) = Txt6.Text
        FAdd8(7) = Txt7.Text
        FAdd8(8) = Txt8.Text
        FAdd8(9) = Txt9.Text
        FAdd8(10) = Txt10.Text
        FAdd8(11) = Txt11.Text
        FAdd8(12) = Txt12.Text
        FAdd8(13) = Txt13.Text
        FAdd8(14) = Txt14.Text
        FAdd8(15) = Txt15.Text
        FAdd8(16) = Txt16.Text

        Dim FAdd9(16) As String
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd9(0) = Txt0.Text
        FAdd9(1) = Txt1.Text
        FAdd9(2) = Txt2.Text
        FAdd9(3) = Txt3.Text
        FAdd9(4) = Txt4.Text
        FAdd9(5) = Txt5.Text
        FAdd9(6) = Txt6.Text
        FAdd9(7) = Txt7.Text
        FAdd9(8) = Txt8.Text
        FAdd9(9) = Txt9.Text
        FAdd9(10) = Txt10.Text
        FAdd9(11) = Txt11.Text
        FAdd9(12) = Txt12.Text
        FAdd9(13) = Txt13.Text
        FAdd9(14) = Txt14.Text
        FAdd9(15) = Txt15.Text
        FAdd9(16) = Txt16.Text

        Dim FAdd10(16) As String
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd10(0) = Txt0.Text
        FAdd10(1) = Txt1.Text
        FAdd10(2) = Txt2.Text
        FAdd10(3) = Txt3.Text
        FAdd10(4) = Txt4.Text
        FAdd10(5) = Txt5.Text
        FAdd10(6) = Txt6.Text
        FAdd10(7) = Txt7.Text
        FAdd10(8) = Txt8.Text
        FAdd10(9) = Txt9.Text
        FAdd10(10) = Txt10.Text
        FAdd10(11) = Txt11.Text
        FAdd10(12) = Txt12.Text
        FAdd10(13) = Txt13.Text
        FAdd10(14) = Txt14.Text
        FAdd10(15) = Txt15.Text
        FAdd10(16) = Txt16.Text

        Dim FAdd11(16) As String
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd11(0) = Txt0.Text
        FAdd11(1) = Txt1.Text
        FAdd11(2) = Txt2.Text
        FAdd11(3) = Txt3.Text
        FAdd11(4) = Txt4.Text
        FAdd11(5) = Txt5.Text
        FAdd11(6) = Txt6.Text
        FAdd11(7) = Txt7.Text
        FAdd11(8) = Txt8.Text
        FAdd11(9) = Txt9.Text
        FAdd11(10) = Txt10.Text
        FAdd11(11) = Txt11.Text
        FAdd11(12) = Txt12.Text
        FAdd11(13) = Txt13.Text
        FAdd11(14) = Txt14.Text
        FAdd11(15) = Txt15.Text
        FAdd11(16) = Txt16.Text

        Dim FAdd12(16) As String
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd12(0) = Txt0.Text
        FAdd12(1) = Txt1.Text
        FAdd12(2) = Txt2.Text
        FAdd12(3) = Txt3.Text
        FAdd12(4) = Txt4.Text
        FAdd12(5) = Txt5.Text
        FAdd12(6) = Txt6.Text
        FAdd12(7) = Txt7.Text
        FAdd12(8) = Txt8.Text
        FAdd12(9) = Txt9.Text
        FAdd12(10) = Txt10.Text
        FAdd12(11) = Txt11.Text
        FAdd12(12) = Txt12.Text
        FAdd12(13) = Txt13.Text
        FAdd12(14) = Txt14.Text
        FAdd12(15) = Txt15.Text
        FAdd12(16) = Txt16.Text

        Dim FAdd13(16) As String
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd13(0) = Txt0.Text
        FAdd13(1) = Txt1.Text
        FAdd13(2) = Txt2.Text
        FAdd13(3) = Txt3.Text
        FAdd13(4) = Txt4.Text
        FAdd13(5) = Txt5.Text
        FAdd13(6) = Txt6.Text
        FAdd13(7) = Txt7.Text
        FAdd13(8) = Txt8.Text
        FAdd13(9) = Txt9.Text
        FAdd13(10) = Txt10.Text
        FAdd13(11) = Txt11.Text
        FAdd13(12) = Txt12.Text
        FAdd13(13) = Txt13.Text
        FAdd13(14) = Txt14.Text
        FAdd13(15) = Txt15.Text
        FAdd13(16) = Txt16.Text

        Dim FAdd14(16) As String
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
        Else
            Rs2.MovePrevious()
            Gg = "0"
            FieldValueAdd()
        End If

        FAdd14(0) = Txt0.Text
        FAdd14(1) = Txt1.Text
        FAdd14(2) = Txt2.Text
        FAdd14(3) = Txt3.Text
        FAdd14(4) = Txt4.Text
        FAdd14(5) = Txt5.Text
        FAdd14(6) = Txt6.Text
        FAdd14(7) = Txt7.Text
        FAdd14(8) = Txt8.Text
        FAdd14(9) = Txt9.Text
        FAdd14(10) = Txt10.Text
        FAdd14(11) = Txt11.Text
        FAdd14(12) = Txt12.Text
        FAdd14(13) = Txt13.Text
        FAdd14(14) = Txt14.Text
        FAdd14(15) = Txt15.Text
        FAdd14(16) = Txt16.Text

        ' This sixteenth read is not copied into any row; it fixes PageEndItem. With records A to
        ' Z and a page starting at A, the rows show A–O and PageEndItem becomes P. Near the end of
        ' the recordset, it is the last record's key.
        Rs2.MoveNext()
        If Rs2.EOF = False Then
            Gg = "1"
            FieldValueAdd()
            PageEndItem = Rs2.Fields("PINUMBER").Value
        Else
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("PINUMBER").Value
            Gg = "0"
            FieldValueAdd()
        End If


        ' Jagged array of the 15 row snapshots in display order, each holding 17 strings.
        Dim FAdd(14)() As String

        FAdd(0) = FAdd0
        FAdd(1) = FAdd1
        FAdd(2) = FAdd2
        FAdd(3) = FAdd3
        FAdd(4) = FAdd4
        FAdd(5) = FAdd5
        FAdd(6) = FAdd6
        FAdd(7) = FAdd7
        FAdd(8) = FAdd8
        FAdd(9) = FAdd9
        FAdd(10) = FAdd10
        FAdd(11) = FAdd11
        FAdd(12) = FAdd12
        FAdd(13) = FAdd13
        FAdd(14) = FAdd14


        ' Each String() is passed as the ParamArray of Rows.Add, giving one cell per element.
        ' Rows.Add appends, so indices 0–14 below are these rows only when the grid was empty on
        ' entry.
        For Each FAddRow As String() In FAdd
            Me.DGd1.Rows.Add(FAddRow)
        Next

        ' Rows take the same Height / 16 slice as the header. Indices 0–14 exist only after the 15
        ' Add calls above, so this must stay after the loop.
        Me.DGd1.Rows.Item(0).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(1).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(2).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(3).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(4).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(5).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(6).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(7).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(8).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(9).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(10).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(11).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(12).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(13).Height = Me.DGd1.Height / 16
        Me.DGd1.Rows.Item(14).Height = Me.DGd1.Height / 16

        ' Column widths are fitted to both headers and filled cells, so this must run after the
        ' rows are added. The grid's own width stays as set above.
        Me.DGd1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)


    End Sub

End Class
