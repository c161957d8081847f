' Tests of payables and receivables (jobs R01-R12), driven the way the EXPALL menu drives them, on
' shipments the program itself makes (P/I, packing list, invoice, combined shipment through the shipping screens).
Imports System.Reflection
Imports System.Linq
Imports PELNEREX
Imports PELNEREX.ProSinMdl01

<Collection("GUI")>
Public Class AccountsTests

    ''' <summary>
    ''' One left-button click at (1, 1), shared by every raised click and mouse click;
    ''' MouseEventArgs is immutable, so reusing one instance across tests carries nothing over.
    ''' </summary>
    Private Shared ReadOnly LeftClick As New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)

    ' Raises a control's event the way a user's action does (OnClick with the mouse arguments a real click brings,
    ' OnMouseClick, OnDoubleClick).
    Private Shared Sub Raise(ByVal target As Control, ByVal onEvent As String, ByVal args As EventArgs)
        ' The lookup by exact argument type comes first because OnX handlers can be overloaded,
        ' and a lookup by name alone over several overloads throws an ambiguous-match error
        ' instead of choosing one.
        Dim m = target.GetType().GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing)
        ' Falls back to the name alone when no handler takes exactly this argument type, so a
        ' handler with a single signature is still found.
        If m Is Nothing Then m = target.GetType().GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            ' Invoke wraps anything the handler throws in a TargetInvocationException, which the
            ' catch below unwraps.
            m.Invoke(target, {args})
        Catch ex As TargetInvocationException
            ' Rethrows the handler's own exception with its original stack trace, so a failing
            ' test reports the program's error and not the reflection wrapper.
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        ' Lets queued window messages and painting run before the test reads the controls, as they
        ' would after a real user action returns to the message loop.
        Application.DoEvents()
    End Sub

    ' A user's click on the grid row whose first cell is key.
    Private Shared Sub ClickRow(ByVal grid As DataGridView, ByVal key As String)
        ' Rows are matched on the trimmed text of their first cell; a Nothing value counts as an
        ' empty string, so blank rows never match a real key.
        For Each r As DataGridViewRow In grid.Rows
            If Trim(CStr(If(r.Cells(0).Value, ""))) = key Then
                ' The row is made current before the click is raised, so a handler that reads the
                ' grid's current row sees this one.
                grid.CurrentCell = r.Cells(0)
                Raise(grid, "OnMouseClick", LeftClick)
                Exit Sub
            End If
        Next
        ' A key with no row fails the test here, instead of letting the click fall on whatever row
        ' happened to be current.
        Throw New InvalidOperationException("no row " & key & " in " & grid.Name)
    End Sub

    Private Shared Function GridRows(ByVal g As DataGridView) As List(Of String)
        ' Each row becomes its trimmed cell texts joined with ";", empty cells included, so a
        ' field index such as Split(";"c)(7) counts blank columns too; rows whose cells are all
        ' empty, like a trailing blank row, are dropped.
        Return g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(";", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Trim(CStr(If(c.Value, "")))))).Where(Function(s) s.Trim(";"c) <> "").ToList()
    End Function

    ' One table of a program database, read back through the Jet replacement.
    Private Shared Function Rows(ByVal mdb As String, Optional ByVal table As String = "TABLE1") As List(Of Dictionary(Of String, Object))
        Dim conn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        Dim result As New List(Of Dictionary(Of String, Object))
        ' Opens the database the same way the program does, with the module's PSWD password, so
        ' the test reads exactly what the program wrote.
        conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & mdb & ";Jet OLEDB:Database Password=" & PSWD & ";")
        ' A fresh connection and recordset on each call, closed before returning, means every read
        ' sees the table's state after the step just taken.
        rs.Open("SELECT * FROM " & table, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rs.EOF
            Dim row As New Dictionary(Of String, Object)
            For i As Integer = 0 To rs.Fields.Count - 1
                ' Fields are keyed by name, so tests index columns such as "UNINVAMT" regardless
                ' of their order in the table.
                row(rs.Fields(i).Name) = rs.Fields(i).Value
            Next
            result.Add(row)
            rs.MoveNext()
        Loop
        rs.Close()
        conn.Close()
        Return result
    End Function

    ' The texts the Printer stand-in wrote, in print order.
    Private Shared Function Printed(ByVal t As TestSupport) As List(Of String)
        Dim texts As New List(Of String)
        For Each p In IO.Directory.GetFiles(t.DataDir, "PRINT*").OrderBy(Function(x) x)
            For Each l In IO.File.ReadAllLines(p)
                If l.StartsWith("TEXT ") Then texts.Add(l.Substring(l.IndexOf("text=""") + 6).TrimEnd(""""c).Replace("""""", """"))
            Next
        Next
        Return texts
    End Function

    ' The amounts printed after each label, in print order.
    Private Shared Function AfterEach(ByVal texts As List(Of String), ByVal label As String) As List(Of String)
        ' The range stops one short of the end so texts(i + 1) always exists; a label printed last
        ' has no amount and is skipped. An empty list makes the count -1, and Enumerable.Range
        ' then throws.
        Return Enumerable.Range(0, texts.Count - 1).Where(Function(i) texts(i) = label).Select(Function(i) texts(i + 1)).ToList()
    End Function

    ' Every non-empty cell of a workbook's first sheet as "A1=text", read with NPOI.
    Private Shared Function SheetText(ByVal path As String) As List(Of String)
        Dim cells As New List(Of String)
        Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
            ' WorkbookFactory detects the format from the stream itself, so both .xls and .xlsx
            ' output can be read the same way.
            Dim sheet = NPOI.SS.UserModel.WorkbookFactory.Create(fs).GetSheetAt(0)
            ' Rows that were never created come back as Nothing and are skipped below.
            For r As Integer = sheet.FirstRowNum To sheet.LastRowNum
                Dim row = sheet.GetRow(r)
                If row Is Nothing Then Continue For
                For Each c In row.Cells
                    ' CellReference takes zero-based indexes, so row 5, column 10 is written as
                    ' K6. Cells whose text is empty are left out.
                    If c.ToString() <> "" Then cells.Add(New NPOI.SS.Util.CellReference(r, c.ColumnIndex).FormatAsString() & "=" & c.ToString())
                Next
            Next
        End Using
        Return cells
    End Function

    ' ---- the shipments, made through the program's own screens ----

    ' A P/I made through EXPALL CmdPiA0 (ExpPiQtStm ODAD): lines {maker no, qty, price, factory, factory cost}.
    Private Shared Sub MakePi(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal pino As String, ByVal customer As String, ByVal lines As String()())
        t.Click(exp.CmdPiA0)
        Dim f = t.Forms.ExpPiQtStm
        ' The number and customer are entered and confirmed before the shipping fields, and the
        ' same Cmd010 confirms each of the two stages.
        f.Text30.Text = pino : f.Text31.Text = customer
        t.Click(f.Cmd010)
        f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
        t.Click(f.Cmd010)
        For Each it In lines
            ' Each line starts from the maker number; Cmd115 and CmdHiLowRtn come before the
            ' quantities are typed, in the order a user takes the screen.
            f.TxtNbr0.Text = it(0)
            t.Click(f.Cmd115)
            t.Click(f.CmdHiLowRtn)
            ' Worked example of a line: A-100 for 100 PCS at factory cost 1.5 gives F01 a payable
            ' of 100 x 1.5 = 150, and at price 2.5 a sale of 250.
            f.Text18.Text = it(1) : f.Text19.Text = "PCS" : f.Text111.Text = it(2) : f.Text112.Text = it(3) : f.Text114.Text = it(4)
            f.Text116.Text = "10" : f.Text117.Text = "1.2" : f.Text118.Text = "8" : f.Text119.Text = "9"
            f.Text120.Text = "ITEM " & it(0) : f.Text130.Text = "ITEM " & it(0)
            ' Cmd120 stores the line; the fixed values in Text116 through Text119 are the same for
            ' every line, so they do not change the totals the tests check.
            t.Click(f.Cmd120)
        Next
        ' After the last line the maker number is cleared and Cmd115 is pressed once more to leave
        ' line entry.
        f.TxtNbr0.Text = ""
        t.Click(f.Cmd115)
    End Sub

    ' Its batch-1 packing list through EXPALL CmdPkgA0 (ExpPkStm1 PKAD): per P/I line {line no, first carton, last carton, qty a carton}.
    Private Shared Sub MakePackingList(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal pino As String, ByVal lines As String()())
        t.Click(exp.CmdPkgA0)
        Dim k = t.Forms.ExpPkStm1
        ' The P/I is chosen by its row in the list, as a user picks it.
        ClickRow(k.DGd1, pino)
        For Each it In lines
            k.Text21.Text = it(0)
            ' Enter on the line number loads that P/I line before the carton range is typed.
            t.Key(k.Text21, Keys.Enter)
            t.Click(k.Cmd20)
            t.Click(k.OptItem4)
            ' Cartons first through last times the quantity per carton must cover the line: for
            ' P001, cartons 1-10 x 10 = 100 and 11-12 x 10 = 20; for P002, 1-5 x 10 = 50 and 6-6 x
            ' 10 = 10, so every line ships in full.
            k.Text10.Text = it(1) : k.Text11.Text = it(2) : k.Text12.Text = it(3)
            ' PageDown in Text15 saves the line; after the loop, the same key on an empty line
            ' number ends the packing list.
            t.Key(k.Text15, Keys.PageDown)
        Next
        k.Text21.Text = ""
        t.Key(k.Text21, Keys.PageDown)
    End Sub

    ' Its batch-1 commercial invoice to Excel, which receivables need first (EXPALL CmdPkgA1, ExpPkStm1 轉EXCEL,
    ' ExpPkInvP INVOICE 轉 EXCEL).
    Private Shared Sub MakeInvoice(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal pino As String)
        t.Click(exp.CmdPkgA1)
        Dim k = t.Forms.ExpPkStm1
        ' The batch answer is queued before the row click, which is the click that asks for it.
        t.Answers.Enqueue("1")
        ClickRow(k.DGd1, pino)
        t.Click(k.Cmd05)
        Dim p = t.Forms.ExpPkInvP
        p.OptDocKind5.Checked = True
        t.Click(p.CmdDocKind)
        t.Click(p.CmdPrtSend)
        ' The OK answer is queued before the export button, which is the step that asks for it.
        t.Answers.Enqueue("OK")
        t.Click(p.CmdAray0)
        ' Clearing the queue keeps an unused answer from being taken by a later prompt in the same
        ' session.
        t.Answers.Clear()
    End Sub

    ' Every job here starts from the same shipments, made once and copied into each test's fresh data folder:
    ' P/I P001 of customer ACME (F01: A-100 100 PCS, price 2.5, cost 1.5; F02: B-200 20 PCS, price 10, cost 6) and
    ' P/I P002 of customer BETA (F01: C-300 50 PCS, price 4, cost 2; F02: D-400 10 PCS, price 12, cost 8), each shipped
    ' in full in batch 1 with its invoice, and both batches combined into one shipment.
    Private Shared Cache As String

    Private Shared Function Shipments() As TestSupport
        ' The shipments are made once per test process and cached; the GUI collection runs its
        ' tests one at a time, so two tests never build the cache at once.
        If Cache Is Nothing Then
            ' A GUID-named temporary folder keeps concurrent test processes from sharing or
            ' deleting each other's copy.
            Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "accounts-shipments-" & Guid.NewGuid().ToString("N"))
            ' The making runs in its own TestSupport, disposed before any test uses the files, so
            ' its screen and module state never reach a test.
            Using s As New TestSupport()
                Dim exp0 = s.LoginExp()
                MakePi(s, exp0, "P001", "ACME", {New String() {"A-100", "100", "2.5", "F01", "1.5"}, New String() {"B-200", "20", "10", "F02", "6"}})
                MakePackingList(s, exp0, "P001", {New String() {"1", "1", "10", "10"}, New String() {"2", "11", "12", "10"}})
                MakeInvoice(s, exp0, "P001")
                MakePi(s, exp0, "P002", "BETA", {New String() {"C-300", "50", "4", "F01", "2"}, New String() {"D-400", "10", "12", "F02", "8"}})
                MakePackingList(s, exp0, "P002", {New String() {"1", "1", "5", "10"}, New String() {"2", "6", "6", "10"}})
                MakeInvoice(s, exp0, "P002")
                ' The combined shipment joins batch 1 of P001 and batch 1 of P002; it is made
                ' after both invoices, and R02 and R04 read it.
                s.Click(exp0.CmdPkg2A5)
                Dim c = s.Forms.ExpPkStm2
                s.Click(c.Cmd00)
                c.Text10.Text = "P001" : c.Text11.Text = "1" : c.Text12.Text = "0"
                c.Text13.Text = "P002" : c.Text14.Text = "1" : c.Text15.Text = "0"
                s.Key(c.Text10, Keys.PageDown)
                s.Click(c.Cmd011)
                ' The folder is created only after every screen step has succeeded, and Cache is
                ' set only after the copy, so a failed making leaves Cache Nothing and the next
                ' test tries again.
                IO.Directory.CreateDirectory(dir)
                For Each p In IO.Directory.GetFiles(s.DataDir)
                    IO.File.Copy(p, IO.Path.Combine(dir, IO.Path.GetFileName(p)))
                Next
            End Using
            Cache = dir
            ' The cached folder is deleted when the process exits, since no single test owns it.
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() If IO.Directory.Exists(dir) Then IO.Directory.Delete(dir, True)
        End If
        ' A fresh TestSupport after the making, so the module globals start again from their start values.
        Dim t As New TestSupport()
        ' Each test gets its own copy of every cached file, overwriting whatever the fresh data
        ' folder already holds, so changes made by one test never reach another.
        For Each p In IO.Directory.GetFiles(Cache)
            IO.File.Copy(p, t.FilePath(IO.Path.GetFileName(p)), True)
        Next
        Return t
    End Function

    Private Shared Function Login(ByVal t As TestSupport) As EXPALL
        Dim exp = t.LoginExp()
        ' Messages left over from logging in are cleared, so tests can assert the exact list of
        ' notices their own steps raised.
        t.Messages.Clear()
        Return exp
    End Function

    ' ---- the jobs' steps, as a user takes them ----

    ' R01/R02: the menu button, the P/I row, batch 1 in the InputBox, then 開始做 with the screen's defaults.
    Private Shared Function OpenPayables(ByVal t As TestSupport, ByVal button As Button, ByVal pino As String) As ExpAcnt1
        t.Click(button)
        Dim a = t.Forms.ExpAcnt1
        ' The batch answer goes into the queue before the row click that asks for it; R01's
        ' leading-zero test queues "01" the same way.
        t.Answers.Enqueue("1")
        ClickRow(a.DGd1, pino)
        t.Click(a.CmdPrt)
        Return a
    End Function

    ' A factory's line (double-click), then its entries and 存檔.
    Private Shared Sub AdjustFactory(ByVal a As ExpAcnt1, ByVal index As Integer, ByVal boxes As Dictionary(Of TextBox, String))
        ' The index is the factory's place in List2; the tests use 0 for F01 and 1 for F02.
        a.List2.SelectedIndex = index
        Raise(a.List2, "OnDoubleClick", EventArgs.Empty)
        For Each b In boxes
            ' Only the boxes given are changed; an empty dictionary opens the line again and saves
            ' it exactly as shown.
            b.Key.Text = b.Value
        Next
        Raise(a.CmdSave, "OnClick", EventArgs.Empty)
    End Sub

    ' R03-R05: the menu button, the row, batch 1, then 開始做 and 繼續做 (the workbook).
    Private Shared Sub PayablesToExcel(ByVal t As TestSupport, ByVal button As Button, ByVal form As Form, ByVal row As String)
        t.Click(button)
        t.Answers.Enqueue("1")
        ' The grid is looked up by name through the form's nested controls, so the same helper
        ' serves both ExpAcntToExcel and ExpAcntToExcelRt.
        ClickRow(DirectCast(form.Controls.Find("DGd1", True)(0), DataGridView), row)
        ' 開始做 and 繼續做 are reached through ExpModule1 and not through the form passed in.
        Raise(ExpModule1.CmdPrt, "OnClick", LeftClick)
        Raise(ExpModule1.CmdGo, "OnClick", LeftClick)
    End Sub

    ' R06: EXPALL CmdPayA7, search the P/I, click it, batch and date, 步驟2.開始轉入.
    Private Shared Sub PostReceivable(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal pino As String, ByVal batch As String, ByVal day As String)
        t.Click(exp.CmdPayA7)
        Dim f = t.Forms.ExpAR
        ' ExpModule1.Text1 holds the search text at 3, the batch at 1 and the date at 2; the
        ' search runs before the row click and the batch and date are filled after it, in that
        ' order.
        ExpModule1.Text1(3).Text = pino
        ' The button is found by name with a nested search, because its spelling is CMDAR02 while
        ' the posting button below is CmdAR01.
        Raise(f.Controls.Find("CMDAR02", True)(0), "OnClick", LeftClick)
        ClickRow(f.Dgd1, pino)
        ExpModule1.Text1(1).Text = batch
        ExpModule1.Text1(2).Text = day
        Raise(f.Controls.Find("CmdAR01", True)(0), "OnClick", LeftClick)
    End Sub

    ' R07 up to the choice: EXPALL CmdPayA8, customer and date, 步驟1 balances, click the open receivable.
    Private Shared Function ChooseSettlement(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal customer As String, ByVal day As String) As ExpAR
        t.Click(exp.CmdPayA8)
        Dim f = t.Forms.ExpAR
        ExpModule1.Text1(0).Text = customer
        ExpModule1.Text1(1).Text = day
        t.Click(f.CmdAR11)
        ' The first row of Dgd7 is taken as the open receivable; with only one posted receivable
        ' for the customer, that is the one.
        f.Dgd7.CurrentCell = f.Dgd7.Rows(0).Cells(0)
        Raise(f.Dgd7, "OnMouseClick", LeftClick)
        Return f
    End Function

    ' R07 to the end: optionally the amount received (the Dgd8 line, TextBox801, →), the bank account, 步驟3 save, 離開.
    Private Shared Sub Settle(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal customer As String, ByVal day As String, ByVal amount As String, ByVal bank As String)
        Dim f = ChooseSettlement(t, exp, customer, day)
        ' With no amount, the Dgd8 step is skipped and the settlement keeps the amount the screen
        ' proposes; Settlement_InFull relies on this to clear the whole balance.
        If amount IsNot Nothing Then
            f.Dgd8.CurrentCell = f.Dgd8.Rows(0).Cells(0)
            Raise(f.Dgd8, "OnMouseClick", LeftClick)
            f.TextBox801.Text = amount
            Raise(f.CmdAR15, "OnMouseClick", LeftClick)
        End If
        ' The bank account code is entered at step 3, before saving; 1101 is the code that R11
        ' later finds in the bank ledger.
        ExpModule1.Text1(2).Text = bank
        Raise(f.CmdAR14, "OnMouseClick", LeftClick)
        Raise(f.Cmd83, "OnMouseClick", LeftClick)
    End Sub

    ' A customer's open balance as the month-end statement (R08, EXPALL CmdPayA9) shows it; the screen is left open.
    Private Shared Function Statement(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal customer As String) As ExpAR
        t.Click(exp.CmdPayA9)
        Dim f = t.Forms.ExpAR
        ' The customer code is typed straight into the search box, and Cmd1103 runs the search.
        f.TextBox1101.Text = customer
        Raise(f.Cmd1103, "OnMouseClick", LeftClick)
        Return f
    End Function

    Private Shared Function Sum(ByVal rows As List(Of Dictionary(Of String, Object)), ByVal field As String) As Double
        ' Every row must hold a number in the field; a Null value makes CDbl throw. An empty list
        ' sums to 0.
        Return rows.Sum(Function(r) CDbl(r(field)))
    End Function

    ' ---- one test a job ----

    <Fact>
    Public Sub R01_FactoryPayables_SingleBatch_AdjustedAndPrinted()
        ' Costs trace as F01 100 x 1.5 = 150 and F02 20 x 6 = 120, so 270 in all; tax at 5 % is
        ' 7.5, rounded to 8, plus 6, giving 14, and a payable of 284.
        Using t = Shipments()
            Dim exp = Login(t)
            Dim a = OpenPayables(t, exp.CmdPayA0, "P001")
            Assert.Contains("總貨款: 270.00 應稅: 14.00 總應付: 284.00", a.Text)
            ' F01 gets SAMPLE 10 in Text13/Text14, which lands in OTINA; F02 gets FREIGHT 5 in
            ' Text17/Text18, which lands in OTOUTA.
            AdjustFactory(a, 0, New Dictionary(Of TextBox, String) From {{a.Text13, "SAMPLE"}, {a.Text14, "10"}})
            AdjustFactory(a, 1, New Dictionary(Of TextBox, String) From {{a.Text17, "FREIGHT"}, {a.Text18, "5"}})
            t.Click(a.CmdDo)
            Dim got = Rows(OTemAcntDir & "P001.MDB").OrderBy(Function(r) r("CODE")).ToList()
            Assert.Equal({"F01", "F02"}, got.Select(Function(r) CStr(r("CODE"))))
            Assert.Equal({150.0, 120.0}, got.Select(Function(r) CDbl(r("PSHAMT"))))
            Assert.Equal({158.0, 126.0}, got.Select(Function(r) CDbl(r("UNINVAMT"))))
            Assert.Equal({10.0, 0.0}, got.Select(Function(r) CDbl(r("OTINA"))))
            Assert.Equal({0.0, 5.0}, got.Select(Function(r) CDbl(r("OTOUTA"))))
            Dim texts = Printed(t)
            ' The printed amounts are the invoiced amounts adjusted by the charges: 158 - 10 = 148
            ' for F01 and 126 + 5 = 131 for F02.
            Assert.Equal({"148.0", "131.0"}, AfterEach(texts, "此單應付金額:"))
            Assert.Contains(" - SAMPLE", texts)
            ' After CmdDo the payables screen is hidden and the menu is shown again.
            Assert.False(a.Visible)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R01_FactoryPayables_PageDownSavesAnAddedChargeWithItsRemark()
        Using t = Shipments()
            Dim exp = Login(t)
            Dim a = OpenPayables(t, exp.CmdPayA0, "P001")
            a.List2.SelectedIndex = 1
            Raise(a.List2, "OnDoubleClick", EventArgs.Empty)
            ' The remark box Text16 is emptied on purpose: the charge must save with its remark
            ' blank, without the notice about text in a number box.
            a.Text16.Text = "" : a.Text17.Text = "FREIGHT" : a.Text18.Text = "5"
            ' PageDown in the amount box saves the line, without going through 存檔.
            t.Key(a.Text18, Keys.PageDown)
            Assert.DoesNotContain(t.Messages, Function(m) m.Contains("輸成文字"))
            Dim got = Rows(OTemAcntDir & "P001.MDB").OrderBy(Function(r) r("CODE")).ToList()
            Assert.Equal({0.0, 5.0}, got.Select(Function(r) CDbl(r("OTOUTA"))))
        End Using
    End Sub

    <Fact>
    Public Sub R01_FactoryPayables_InvoiceByAmount_KeepsThePercentOnTheNextSave()
        Using t = Shipments()
            Dim exp = Login(t)
            Dim a = OpenPayables(t, exp.CmdPayA0, "P001")
            ' F01 (150.0) invoiced by amount: no percent, 50 in 或者開多少金額; then opened again and saved as shown.
            AdjustFactory(a, 0, New Dictionary(Of TextBox, String) From {{a.Text10, ""}, {a.Text11, "50"}})
            AdjustFactory(a, 0, New Dictionary(Of TextBox, String))
            t.Click(a.CmdDo)
            Dim f01 = Rows(OTemAcntDir & "P001.MDB").First(Function(r) CStr(r("CODE")) = "F01")
            Assert.Equal(33.33, CDbl(f01("UNPCNT")))
            Assert.Equal(50.0, CDbl(f01("UNNETAMT")))
            Assert.Equal(53.0, CDbl(f01("UNINVAMT")))
        End Using
    End Sub

    <Fact>
    Public Sub R01_FactoryPayables_EnterOnTheClickedLastBox_Saves()
        Using t = Shipments()
            Dim exp = Login(t)
            Dim a = OpenPayables(t, exp.CmdPayA0, "P001")
            ' F02's line, 貼補費用金額二 filled, then a click on that (last) box and Enter.
            a.List2.SelectedIndex = 1
            Raise(a.List2, "OnDoubleClick", EventArgs.Empty)
            ' Text110 is the last entry box of the line; it is clicked before Enter, so the Enter
            ' arrives on a box that was focused by the mouse.
            a.Text110.Text = "5"
            Raise(a.Text110, "OnClick", LeftClick)
            t.Key(a.Text110, Keys.Enter)
            t.Click(a.CmdDo)
            Dim f02 = Rows(OTemAcntDir & "P001.MDB").First(Function(r) CStr(r("CODE")) = "F02")
            Assert.Equal(5.0, CDbl(f02("OTOUTB")))
        End Using
    End Sub

    <Fact>
    Public Sub R02_FactoryPayables_Combined_TakesEveryPackingList()
        Using t = Shipments()
            Dim exp = Login(t)
            Dim a = OpenPayables(t, exp.CmdPayA1, "P001")
            ' Combined over both P/Is: P002 adds F01 50 x 2 = 100 and F02 10 x 8 = 80, with tax 5
            ' and 4, so 270 + 180 = 450, 14 + 9 = 23 and 284 + 189 = 473.
            Assert.Contains("總貨款: 450.00 應稅: 23.00 總應付: 473.00", a.Text)
            t.Click(a.CmdDo)
            Dim got = Rows(OTemAcntDir & "P001.MDB")
            ' Two factories on each of two P/Is give four rows, one per factory per P/I.
            Assert.Equal(4, got.Count)
            Assert.Equal(450.0, Sum(got, "PSHAMT"))
            Assert.Equal(473.0, Sum(got, "UNINVAMT"))
            ' The slips are printed P/I by P/I, each factory in turn: P001's F01 and P002's F01,
            ' then P001's F02 and P002's F02.
            Assert.Equal({"158.0", "105.0", "126.0", "84.0"}, AfterEach(Printed(t), "此單應付金額:"))
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R01_FactoryPayables_BatchTypedWithALeadingZero_TakesThatBatch()
        Using t = Shipments()
            Dim exp = Login(t)
            t.Click(exp.CmdPayA0)
            Dim a = t.Forms.ExpAcnt1
            ' "01" must be read as batch 1, so the totals match the single-batch case above.
            t.Answers.Enqueue("01")
            ClickRow(a.DGd1, "P001")
            t.Click(a.CmdPrt)
            Assert.Contains("總貨款: 270.00 應稅: 14.00 總應付: 284.00", a.Text)
        End Using
    End Sub

    <Fact>
    Public Sub R03_FactoryPayablesToExcel_Single()
        Using t = Shipments()
            Dim exp = Login(t)
            PayablesToExcel(t, exp.CmdPayA2, t.Forms.ExpAcntToExcel, "P001")
            ' The program writes to a Windows path; t.FilePath maps it to the test's data folder.
            Dim cells = SheetText(t.FilePath("C:\EXCEL-ACNT\P001-1.XLSX"))
            Assert.Contains("A1=訂單 P001 第 1 批船貨款明細表", cells)
            Assert.Contains("K6=158.0", cells)
            Assert.Contains("K12=126.0", cells)
            ' The summary line repeats the traced totals 270 + 14 = 284.
            Assert.Contains("A16=出貨總金額: 270 +  總應稅: 14 =  總應付 : 284", cells)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R04_FactoryPayablesToExcel_Combined()
        Using t = Shipments()
            Dim exp = Login(t)
            PayablesToExcel(t, exp.CmdPayA3, t.Forms.ExpAcntToExcel, "P001")
            Dim cells = SheetText(t.FilePath("C:\EXCEL-ACNT\P001-1CMB.XLSX"))
            Assert.Contains("A1=訂單 P001 第 1 批船貨款明細表[合批]", cells)
            ' F01's payable over both P/Is: 158 (P001) + 105 (P002).
            Assert.Contains("H11= 此批應付款總額 ... NT$263.0", cells)
            Assert.Contains(cells, Function(c) c.Contains("總應付 : 473"))
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R04_FactoryPayablesToExcel_SearchBelowEveryNumber_ShowsTheFirstBatch()
        Using t = Shipments()
            Dim exp = Login(t)
            t.Click(exp.CmdPayA3)
            ' Cmd1(2) opens the number search used by the typed entry below.
            Raise(ExpModule1.Cmd1(2), "OnClick", LeftClick)
            ' "A" sorts below every order number, so the search must land on the first order and
            ' not report that no number of that series exists.
            ExpModule1.TxtNbr(4).Text = "A"
            t.Key(ExpModule1.TxtNbr(4), Keys.Enter)
            Assert.DoesNotContain(t.Messages, Function(m) m.Contains("找不到此種系列的編號"))
            Assert.Equal("P001", Trim(CStr(DirectCast(t.Forms.ExpAcntToExcel.Controls.Find("DGd1", True)(0), DataGridView).Rows(0).Cells(0).Value)))
        End Using
    End Sub

    <Fact>
    Public Sub R04_FactoryPayablesToExcel_NextPage_ShowsFifteenRows()
        Using t = Shipments()
            Dim exp = Login(t)
            t.Click(exp.CmdPayA3)
            ' Cmd1(1) is 下一頁; the assertion is that the new page replaces the old one and holds
            ' exactly fifteen rows.
            Raise(ExpModule1.Cmd1(1), "OnClick", LeftClick)
            Assert.Equal(15, DirectCast(t.Forms.ExpAcntToExcel.Controls.Find("DGd1", True)(0), DataGridView).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub R03_FactoryPayablesToExcel_EmptyOrderFile_ShowsTheNoticeThatReturns()
        ' A plain TestSupport without Shipments has no orders, so the screen shows only its notice
        ' button.
        Using t As New TestSupport()
            Dim exp = Login(t)
            t.Click(exp.CmdPayA2)
            Dim f = t.Forms.ExpAcntToExcel
            ' The notice button is found by the start of its text, and Single also proves that
            ' exactly one such button is shown.
            Dim notice = f.Controls.OfType(Of Button)().Single(Function(b) b.Text.StartsWith("訂單記錄檔目前沒有任何一筆資料"))
            Raise(notice, "OnClick", LeftClick)
            Assert.False(f.Visible)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R05_PayablesToExcel_WithStockInOut()
        Using t = Shipments()
            Dim exp = Login(t)
            PayablesToExcel(t, exp.CmdPayA5, t.Forms.ExpAcntToExcelRt, "P002")
            Dim cells = SheetText(t.FilePath("C:\EXCEL-ACNT\P002-1DETAIL.XLSX"))
            Assert.Contains("K6=105.0", cells)
            Assert.Contains("K12=84.0", cells)
            ' P002 alone: 100 + 80 = 180, tax 5 + 4 = 9, and 189 payable.
            Assert.Contains("A16=出貨總金額: 180 +  總應稅: 9 =  總應付 : 189", cells)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R05_PayablesToExcel_SearchBelowEveryNumber_StartsAtTheFirstOrder()
        Using t = Shipments()
            Dim exp = Login(t)
            t.Click(exp.CmdPayA5)
            Dim grid = DirectCast(t.Forms.ExpAcntToExcelRt.Controls.Find("DGd1", True)(0), DataGridView)
            Raise(ExpModule1.Cmd1(2), "OnClick", LeftClick)
            ' An exact order number puts that order on the first row of the page.
            ExpModule1.TxtNbr(4).Text = "P002"
            t.Key(ExpModule1.TxtNbr(4), Keys.Enter)
            Assert.Equal("P002", GridRows(grid)(0).Split(";"c)(0))
            ' "A" lies below every order number: the page starts at the first order, with no notice.
            ExpModule1.TxtNbr(4).Text = "A"
            t.Key(ExpModule1.TxtNbr(4), Keys.Enter)
            Assert.Equal("P001", GridRows(grid)(0).Split(";"c)(0))
            Assert.Empty(t.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub R05_PayablesToExcel_ZeroTypedInThePercent_StaysInItsBox()
        Using t = Shipments()
            Dim exp = Login(t)
            t.Click(exp.CmdPayA5)
            t.Answers.Enqueue("1")
            ClickRow(DirectCast(t.Forms.ExpAcntToExcelRt.Controls.Find("DGd1", True)(0), DataGridView), "P002")
            ' "10" of a 10 % invoice: the 0 is a digit of the percent, not a move to the next box.
            ExpModule1.Text5(1).Focus()
            ' D0 is the zero key on the main keyboard, typed as the second digit of "10".
            t.Key(ExpModule1.Text5(1), Keys.D0)
            Assert.True(ExpModule1.Text5(1).Focused)
        End Using
    End Sub

    <Fact>
    Public Sub R06_PostReceivables_OnePerCustomer()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            PostReceivable(t, exp, "P002", "1", "2026/12/02")
            ' Each posting ends with a single completion notice, and no other message is raised.
            Assert.Equal({"處理好了 !!!!", "處理好了 !!!!"}, t.Messages)
            ' The sale amounts: P001 100 x 2.5 + 20 x 10, P002 50 x 4 + 10 x 12.
            Dim acme = Rows(OTemAcntDirARC & "ACME.MDB")
            Assert.Single(acme)
            ' The receivable is booked under account 1211, the same code the settlement's journal
            ' later credits.
            Assert.Equal("1211", acme(0)("ACCT4"))
            Assert.Equal(450.0, CDbl(acme(0)("UNINVAMT")))
            ' The posting number is the posting day's digits followed by a four-digit sequence
            ' starting at 0001.
            Assert.Equal("202612010001", acme(0)("ARDATEPOSINO"))
            Assert.Equal(320.0, Sum(Rows(OTemAcntDirARC & "BETA.MDB"), "UNINVAMT"))
            ' The group file holds both customers: 450 + 320 = 770.
            Assert.Equal(770.0, Sum(Rows(OTemAcntDirARA & "ARGROUP.MDB"), "UNINVAMT"))
            ' After posting, the receivables screen is hidden and the menu is shown again.
            Assert.False(t.Forms.ExpAR.Visible)
            Assert.True(exp.Visible)
        End Using
    End Sub


    <Fact>
    Public Sub R06_PostReceivables_EmptyOrderFile_ShowsTheNoticeThatReturns()
        Using t As New TestSupport()
            Dim exp = Login(t)
            t.Click(exp.CmdPayA7)
            Dim f = t.Forms.ExpAR
            Dim notice = f.Controls.OfType(Of Button)().Single(Function(b) b.Text.StartsWith("訂單記錄檔目前沒有任何一筆資料"))
            Raise(notice, "OnClick", LeftClick)
            Assert.False(f.Visible)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R06_PostReceivables_SearchByPrefix_StartsAtTheFirstMatch()
        Using t = Shipments()
            Dim exp = Login(t)
            t.Click(exp.CmdPayA7)
            Dim f = t.Forms.ExpAR
            ' "P" matches both P001 and P002: the page starts at the first of them.
            ExpModule1.Text1(3).Text = "P"
            Raise(f.Controls.Find("CMDAR02", True)(0), "OnClick", LeftClick)
            ' Only the first row is checked, because it is where the page starts.
            Assert.Equal("P001", GridRows(f.Dgd1)(0).Split(";"c)(0))
        End Using
    End Sub
    <Fact>
    Public Sub R07_Settlement_LowersTheBalanceAndBooksTheBank()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            ' A negative amount is a receipt: the new line of -200 brings the 450 receivable down
            ' to 250.
            Settle(t, exp, "ACME", "2026/12/10", "-200", "1101")
            Dim acme = Rows(OTemAcntDirARC & "ACME.MDB")
            Assert.Equal({450.0, -200.0}, acme.Select(Function(r) CDbl(r("UNINVAMT"))).OrderByDescending(Function(x) x))
            ' The balance file holds the amount still open, 450 - 200 = 250.
            Assert.Equal(250.0, Sum(Rows(OTemAcntDirARCBal & "ACME.MDB"), "UNINVAMTAR"))
            Dim journal = Rows(OTemAcntDirARA & "AARJRN.MDB").OrderBy(Function(r) r("ACCT4")).ToList()
            Assert.Equal({"1101", "1211"}, journal.Select(Function(r) CStr(r("ACCT4"))))
            ' Debit bank 1101 by 200, credit receivable 1211 by 200; sorting by account makes the
            ' order of the two rows fixed.
            Assert.Equal({200.0, -200.0}, journal.Select(Function(r) CDbl(r("UNINVAMT"))))
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R07_Settlement_EmptyAmount_IsRefusedWithANotice()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            Dim f = ChooseSettlement(t, exp, "ACME", "2026/12/10")
            f.Dgd8.CurrentCell = f.Dgd8.Rows(0).Cells(0)
            Raise(f.Dgd8, "OnMouseClick", LeftClick)
            ' The user clears the amount box and clicks →: the amount is asked for again.
            f.TextBox801.Text = ""
            Raise(f.CmdAR15, "OnMouseClick", LeftClick)
            Assert.Contains("金額的地方要輸數字 !!!", t.Messages)
            Assert.True(f.TextBox801.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R07_Settlement_TwoCharacterBankCode_AsksForTheFormat()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            Dim f = ChooseSettlement(t, exp, "ACME", "2026/12/10")
            ' "11" is two characters, too short to be a bank account code.
            ExpModule1.Text1(2).Text = "11"
            Raise(f.CmdAR14, "OnMouseClick", LeftClick)
            Assert.Contains("所輸入的銀行代碼格式不符", t.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub R08_MonthEndStatement_ShowsTheBalanceAndItsEntries()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            Settle(t, exp, "ACME", "2026/12/10", "-200", "1101")
            Dim f = Statement(t, exp, "ACME")
            ' The balance box shows 250 without decimals, while the label shows it with two.
            Assert.Equal("250", f.TextBox1102.Text)
            Assert.Contains("250.00", f.Label1101.Text)
            f.Dgd11.CurrentCell = f.Dgd11.Rows(0).Cells(0)
            Raise(f.Dgd11, "OnMouseClick", LeftClick)
            ' The entries of the chosen month in Dgd12 are listed with their amount in the eighth
            ' field.
            Assert.Equal({"450.00", "-200.00"}, GridRows(f.Dgd12).Select(Function(r) r.Split(";"c)(7)))
            Raise(f.Cmd1105, "OnMouseClick", LeftClick)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R09_WriteOffJournal_ReversalRestoresTheBalance()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            Settle(t, exp, "ACME", "2026/12/10", "-200", "1101")
            t.Click(exp.CmdPayA10)
            Dim f = t.Forms.ExpAR
            ' The journal lists the settlement's two sides: -200 to the receivable and 200 to the
            ' bank.
            Assert.Equal({"-200.00", "200.00"}, GridRows(f.Dgd9).Select(Function(r) r.Split(";"c)(7)))
            ' Cmd906 deletes the journal entries, and Cmd907 then reverses them into the
            ' customer's file, leaving only the 450 receivable and an empty journal.
            Raise(f.Cmd906, "OnMouseClick", LeftClick)
            Assert.Contains("已刪除", t.Messages)
            Raise(f.Cmd907, "OnMouseClick", LeftClick)
            Assert.Equal({450.0}, Rows(OTemAcntDirARC & "ACME.MDB").Select(Function(r) CDbl(r("UNINVAMT"))))
            Assert.Empty(Rows(OTemAcntDirARA & "AARJRN.MDB"))
            ' The statement screen is reopened afterwards, and it too shows the restored balance.
            Assert.Equal("450", Statement(t, exp, "ACME").TextBox1102.Text)
        End Using
    End Sub

    <Fact>
    Public Sub R10_SubsidiaryLedger_ListsTheCustomersEntries()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            Settle(t, exp, "ACME", "2026/12/10", "-200", "1101")
            t.Click(exp.CmdPayA11)
            Dim f = t.Forms.ExpAR
            f.TextBox1001.Text = "ACME"
            Raise(f.Cmd1003, "OnMouseClick", LeftClick)
            ' After Cmd1003 the screen fills in the range itself: the posting year starting at
            ' month 01, day 01, through the settlement day.
            Assert.Equal({"2026", "01", "01", "2026", "12", "10"}, {f.TextBox1002.Text, f.TextBox1003.Text, f.TextBox1004.Text, f.TextBox1005.Text, f.TextBox1006.Text, f.TextBox1007.Text})
            Raise(f.Cmd1004, "OnMouseClick", LeftClick)
            Dim ledger = GridRows(f.Dgd10)
            Assert.Equal({"202612010001", "202612100001"}, ledger.Select(Function(r) r.Split(";"c)(0)))
            Assert.Equal({"450.00", "-200.00"}, ledger.Select(Function(r) r.Split(";"c)(7)))
            ' 刪除: the settlement line is chosen and deleted from the customer's ledger.
            f.Dgd10.CurrentCell = f.Dgd10.Rows(1).Cells(0)
            Raise(f.Dgd10, "OnMouseClick", LeftClick)
            ' Clicking the row copies its posting number and customer into the delete boxes;
            ' Cmd1006 deletes it, and Cmd1004 lists the ledger again to show what is left.
            Assert.Equal({"202612100001", "ACME"}, {f.TextBox1008.Text, f.TextBox1009.Text})
            Raise(f.Cmd1006, "OnMouseClick", LeftClick)
            Raise(f.Cmd1004, "OnMouseClick", LeftClick)
            Assert.Equal({"202612010001"}, GridRows(f.Dgd10).Select(Function(r) r.Split(";"c)(0)))
            Raise(f.Cmd1005, "OnMouseClick", LeftClick)
            ' Leaving with Cmd1005 must not bring the deleted settlement back into the customer's
            ' file.
            Assert.Equal({450.0}, Rows(OTemAcntDirARC & "ACME.MDB").Select(Function(r) CDbl(r("UNINVAMT"))))
            Assert.True(exp.Visible)
        End Using
    End Sub


    <Fact>
    Public Sub R10_SubsidiaryLedger_FromTheDayOfAnEntry_ListsItsEntries()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            Settle(t, exp, "ACME", "2026/12/10", "-200", "1101")
            t.Click(exp.CmdPayA11)
            Dim f = t.Forms.ExpAR
            f.TextBox1001.Text = "ACME"
            Raise(f.Cmd1003, "OnMouseClick", LeftClick)
            ' The search starts on the receivable's own day, 2026/12/01.
            f.TextBox1003.Text = "12"
            Raise(f.Cmd1004, "OnMouseClick", LeftClick)
            Assert.Equal({"202612010001", "202612100001"}, GridRows(f.Dgd10).Select(Function(r) r.Split(";"c)(0)))
        End Using
    End Sub

    <Fact>
    Public Sub R10_SubsidiaryLedger_NoSuchMonth_AsksForTheFormat()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            t.Click(exp.CmdPayA11)
            Dim f = t.Forms.ExpAR
            f.TextBox1001.Text = "ACME"
            Raise(f.Cmd1003, "OnMouseClick", LeftClick)
            ' Month 13 does not exist, so the range is refused with the date-format notice.
            f.TextBox1003.Text = "13"
            Raise(f.Cmd1004, "OnMouseClick", LeftClick)
            Assert.Contains("所輸入的日期格式不符", t.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub R10_SubsidiaryLedger_NextPage_ContinuesFromTheFifteenthEntry()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            ' Fifteen more entries of that day in ACME's ledger, copies of the receivable.
            Dim rs = t.OpenTable(OTemAcntDirARC & "ACME.MDB", "TABLE1")
            ' The receivable's own field values are captured first, so the copies below differ
            ' from it only in their sequence numbers.
            Dim first = Enumerable.Range(0, rs.Fields.Count).ToDictionary(Function(i) rs.Fields(i).Name, Function(i) rs.Fields(i).Value)
            For n = 2 To 16
                rs.AddNew()
                For Each kv In first : rs.Fields(kv.Key).Value = kv.Value : Next
                rs.Fields("ARDATEPOSI").Value = Format(n, "0000")
                ' The copies are numbered 0002 to 0016, giving sixteen entries on the same day.
                rs.Fields("ARDATEPOSINO").Value = "20261201" & Format(n, "0000")
                rs.Update()
            Next
            rs.Close()
            t.Click(exp.CmdPayA11)
            Dim f = t.Forms.ExpAR
            f.TextBox1001.Text = "ACME"
            Raise(f.Cmd1003, "OnMouseClick", LeftClick)
            Raise(f.Cmd1004, "OnMouseClick", LeftClick)
            ' Cmd1002 is the next page: it must start at the fifteenth entry, which leaves the
            ' last two of the sixteen.
            Raise(f.Cmd1002, "OnMouseClick", LeftClick)
            Assert.Equal({"202612010015", "202612010016"}, GridRows(f.Dgd10).Select(Function(r) r.Split(";"c)(0)))
        End Using
    End Sub
    <Fact>
    Public Sub R11_BankLedger_ListsTheDeposit()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            Settle(t, exp, "ACME", "2026/12/10", "-200", "1101")
            t.Click(exp.CmdPayA12)
            Dim f = t.Forms.ExpAR
            f.TextARBK01.Text = "1101"
            Raise(f.CmdARBK03, "OnMouseClick", LeftClick)
            Raise(f.CmdARBK04, "OnMouseClick", LeftClick)
            Dim ledger = GridRows(f.DgdARBK01)
            Assert.Single(ledger)
            ' The settlement's bank line has sequence 0002 on the settlement day, because its
            ' receivable line took 0001.
            Assert.Equal({"202612100002", "1101", "銀行存款", "ACME"}, ledger(0).Split(";"c).Take(4))
            Assert.Equal("200.00", ledger(0).Split(";"c)(7))
            ' 刪除: the deposit is chosen and deleted from the bank ledger.
            f.DgdARBK01.CurrentCell = f.DgdARBK01.Rows(0).Cells(0)
            Raise(f.DgdARBK01, "OnMouseClick", LeftClick)
            ' After the deposit is deleted the grid redraws empty, and CmdARBK05 then returns to
            ' the menu.
            Raise(f.CmdARBK06, "OnMouseClick", LeftClick)
            Assert.Empty(GridRows(f.DgdARBK01))
            Raise(f.CmdARBK05, "OnMouseClick", LeftClick)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub R12_AllCustomersBalance_AddsUpEveryCustomer()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            PostReceivable(t, exp, "P002", "1", "2026/12/02")
            Settle(t, exp, "ACME", "2026/12/10", "-200", "1101")
            t.Click(exp.CmdPayA13)
            Dim f = t.Forms.ExpAR
            Raise(f.CmdARBALL03, "OnMouseClick", LeftClick)
            ' Every customer's balance is added up: 250 + 320 = 570.
            Assert.Equal("570", f.TextBoxARBALL02.Text)
            ' An empty cell sits between the customer and the amount, so each row reads as
            ' "customer;;amount" once trailing separators are trimmed.
            Assert.Equal({"ACME;;250.00", "BETA;;320.00"}, GridRows(f.DgdARBALL02).Select(Function(r) r.TrimEnd(";"c)))
            Raise(f.CmdARBALL05, "OnMouseClick", LeftClick)
            Assert.True(exp.Visible)
        End Using
    End Sub

    ' ---- the rules the jobs rest on ----

    <Fact>
    Public Sub Payables_InvoicePercentOrNoInvoice_SetsTheInvoicedAmounts()
        Using t = Shipments()
            Dim exp = Login(t)
            Dim a = OpenPayables(t, exp.CmdPayA0, "P001")
            ' F01 invoices half of its 150 (tax rounded to whole units); F02 issues no invoice.
            AdjustFactory(a, 0, New Dictionary(Of TextBox, String) From {{a.Text10, "50"}})
            AdjustFactory(a, 1, New Dictionary(Of TextBox, String) From {{a.Text12, "N"}})
            Dim got = Rows(OTemAcntDir & "P001.MDB").OrderBy(Function(r) r("CODE")).ToList()
            Assert.Equal({75.0, 0.0}, got.Select(Function(r) CDbl(r("UNNETAMT"))))
            Assert.Equal({4.0, 0.0}, got.Select(Function(r) CDbl(r("UNTAXAMT"))))
            Assert.Equal({79.0, 0.0}, got.Select(Function(r) CDbl(r("UNINVAMT"))))
            Assert.Equal({"", "N"}, got.Select(Function(r) CStr(r("TFRMRK"))))
        End Using
    End Sub

    <Fact>
    Public Sub Receivables_PostingTheSameBatchTwice_KeepsOneReceivable()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            ' Posting the same batch again on a later day must not add a second receivable.
            PostReceivable(t, exp, "P001", "1", "2026/12/05")
            Assert.Equal({450.0}, Rows(OTemAcntDirARC & "ACME.MDB").Select(Function(r) CDbl(r("UNINVAMT"))))
        End Using
    End Sub

    <Fact>
    Public Sub Receivables_PostingWithABadDateOrAMissingBatch_IsRefused()
        Using t = Shipments()
            Dim exp = Login(t)
            ' The literal placeholder text is not a date, so nothing is posted.
            PostReceivable(t, exp, "P001", "1", "YYYY/MM/DD")
            Assert.Equal({"你所輸入的日期格式不符或批數沒填"}, t.Messages)
            t.Messages.Clear()
            ' Only batch 1 was made for P001, so batch 2 finds no batch file.
            ExpModule1.Text1(1).Text = "2"
            ExpModule1.Text1(2).Text = "2026/12/01"
            Raise(t.Forms.ExpAR.Controls.Find("CmdAR01", True)(0), "OnClick", LeftClick)
            Assert.Equal({"該批檔案不存在，請查明!!"}, t.Messages)
            ' Either outcome counts as nothing posted: no customer file at all, or a file with no
            ' rows.
            Assert.True(Not IO.File.Exists(t.FilePath(OTemAcntDirARC & "ACME.MDB")) OrElse Rows(OTemAcntDirARC & "ACME.MDB").Count = 0)
        End Using
    End Sub

    <Fact>
    Public Sub Settlement_WithoutADateOrWithABadBankCode_ChangesNothing()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            t.Messages.Clear()
            ' Choosing without a date brings up the date notice and leaves the settlement grid
            ' Dgd8 empty.
            Dim f = ChooseSettlement(t, exp, "ACME", "")
            Assert.Contains("請先輸入日期", t.Messages)
            Assert.Empty(GridRows(f.Dgd8))
            ExpModule1.Text1(1).Text = "2026/12/10"
            Raise(f.Dgd7, "OnMouseClick", LeftClick)
            ' 2101 is rejected as a bank code even though it has four characters; the tests accept
            ' only 1101.
            ExpModule1.Text1(2).Text = "2101"
            Raise(f.CmdAR14, "OnMouseClick", LeftClick)
            Assert.Contains("所輸入的銀行代碼格式不符", t.Messages)
            ' Leaving with Cmd83 after the refusals must leave the receivable and the statement
            ' balance at 450.
            Raise(f.Cmd83, "OnMouseClick", LeftClick)
            Assert.Equal({450.0}, Rows(OTemAcntDirARC & "ACME.MDB").Select(Function(r) CDbl(r("UNINVAMT"))))
            Assert.Equal("450", Statement(t, exp, "ACME").TextBox1102.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Settlement_InFull_ClearsTheCustomerFromTheBalances()
        Using t = Shipments()
            Dim exp = Login(t)
            PostReceivable(t, exp, "P001", "1", "2026/12/01")
            PostReceivable(t, exp, "P002", "1", "2026/12/02")
            ' Nothing as the amount settles the whole 450, so the customer's lines sum to 0 and
            ' its balance file is emptied.
            Settle(t, exp, "ACME", "2026/12/10", Nothing, "1101")
            Assert.Equal(0.0, Sum(Rows(OTemAcntDirARC & "ACME.MDB"), "UNINVAMT"))
            Assert.Empty(Rows(OTemAcntDirARCBal & "ACME.MDB"))
            t.Click(exp.CmdPayA13)
            Dim f = t.Forms.ExpAR
            Raise(f.CmdARBALL03, "OnMouseClick", LeftClick)
            ' With the first customer cleared, only BETA's 320 remains in the total and the grid.
            Assert.Equal("320", f.TextBoxARBALL02.Text)
            Assert.Equal({"BETA;;320.00"}, GridRows(f.DgdARBALL02).Select(Function(r) r.TrimEnd(";"c)))
        End Using
    End Sub

    ' An order record's column emptied to Null, as an older or imported order file holds it.
    Private Shared Sub EmptyOrderColumn(ByVal pino As String, ByVal column As String)
        Dim conn As New ADODB.Connection
        Dim rs As New ADODB.Recordset
        ' The order file lives under OperDir and opens with the same password as the other program
        ' databases.
        conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & OperDir & "PIRECORD.MDB;Jet OLEDB:Database Password=" & PSWD & ";")
        rs.Open("SELECT * FROM PIRECORD", conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rs.EOF
            ' Every record of the order is changed, so an order with several records has the
            ' column emptied in all of them.
            If Trim(CStr(rs.Fields("PINUMBER").Value)) = pino Then
                ' Each changed record is written back before moving on, because moving the keyset
                ' cursor off an edited record needs it stored first.
                rs.Fields(column).Value = DBNull.Value
                rs.Update()
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        conn.Close()
    End Sub

    <Fact>
    Public Sub R01_FactoryPayables_OrderWithAnEmptyCustomerOrderNumber_Opens()
        Using t = Shipments()
            Dim exp = Login(t)
            ' An empty customer order number must not stop the payables screen from opening with
            ' the usual totals.
            EmptyOrderColumn("P001", "CSODR")
            Dim a = OpenPayables(t, exp.CmdPayA0, "P001")
            Assert.Contains("總貨款: 270.00 應稅: 14.00 總應付: 284.00", a.Text)
        End Using
    End Sub


    ' The combined-shipment list of ExpAcntToExcelRt (PRTFORM CAC, Para CMB): 下一頁 shows one page of fifteen rows,
    ' not the old page with fifteen more under it.
    <Fact>
    Public Sub F77_CombinedListNextPage_ShowsFifteenRows()
        Using t = Shipments()
            Login(t)
            ' The module globals are set before the form is shown, so it loads as the
            ' combined-shipment list without the menu button.
            PRTFORM = "CAC" : Para = "CMB"
            Dim f = t.Forms.ExpAcntToExcelRt
            f.Show()
            Application.DoEvents()
            Dim grid = DirectCast(f.Controls.Find("DGd1", True)(0), DataGridView)
            ' The first page holds fifteen rows, and after 下一頁 the grid still holds fifteen, not
            ' thirty.
            Assert.Equal(15, grid.Rows.Count)
            Raise(ExpModule1.Cmd1(1), "OnClick", LeftClick)
            Assert.Equal(15, grid.Rows.Count)
        End Using
    End Sub

    ' The list redrawn by 下一頁 after the form was moved right keeps its grid at the form's own left edge.
    <Fact>
    Public Sub F90_ListRedrawnAfterTheFormMoved_KeepsTheGridAtTheFormsEdge()
        Using t = Shipments()
            Dim exp = Login(t)
            t.Click(exp.CmdPayA5)
            Dim f = t.Forms.ExpAcntToExcelRt
            ' Moving the form before 下一頁 checks that the redrawn grid is placed relative to the
            ' form, not shifted by the form's own position.
            f.Left = 300
            Raise(ExpModule1.Cmd1(1), "OnClick", LeftClick)
            Assert.Equal(20, DirectCast(f.Controls.Find("DGd1", True)(0), DataGridView).Left)
        End Using
    End Sub

End Class
