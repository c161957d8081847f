' Tests of 船務2 shipping 2 (combined shipments and negotiation documents, jobs L01-L16), driven the
' way the EXPALL menu drives them: the same globals, the same handlers, on data the program itself makes (two
' P/Is and their batch-1 packing lists, made once through the P/I and packing-list screens and copied into each
' test's fresh data folder), with the results read back from the databases, the Printer stand-in's print files
' and the Excel stand-in's workbooks.
Imports System.IO
Imports System.Linq
Imports PELNEREX
Imports PELNEREX.ProSinMdl01
Imports Excel = Microsoft.Office.Interop.Excel

' The program-made data the tests start from, built on first use and deleted after the class.
Public Class Ship2Data
    Implements IDisposable

    Private ReadOnly Dirs As New Dictionary(Of String, String)

    ' The files of a data folder state ("base": two P/Is and packing lists; "combined": and the combined shipment).
    Friend Function Files(ByVal name As String, ByVal build As Action(Of TestSupport)) As String
        If Not Dirs.ContainsKey(name) Then
            Dim dir = Path.Combine(Path.GetTempPath(), "pelnerex-ship2-" & name & "-" & Guid.NewGuid().ToString("N"))
            Using t As New TestSupport()
                build(t)
                Directory.CreateDirectory(dir)
                For Each f In Directory.GetFiles(t.DataDir)
                    File.Copy(f, Path.Combine(dir, Path.GetFileName(f)))
                Next
            End Using
            Dirs(name) = dir
        End If
        Return Dirs(name)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each d In Dirs.Values
            Try
                Directory.Delete(d, True)
            Catch ex As IOException
            End Try
        Next
    End Sub
End Class

<Collection("GUI")>
Public Class Ship2Tests
    Implements IClassFixture(Of Ship2Data)

    Private ReadOnly Data As Ship2Data

    Public Sub New(ByVal data As Ship2Data)
        Me.Data = data
    End Sub

    ' Two P/Is of two lines each: number, quantity, unit, price, pieces/CFT/NW/GW per carton, description.
    ' P001: 10 + 10 cartons, P002: 5 + 4 cartons; together 29 cartons, 43.5 CFT, 255 KGS, US$830.
    Private Shared ReadOnly Pi1 As Object()() = {New Object() {"A-100", 100, "PCS", 2.5, 10, 1.2, 8, 9, "WIDGET A"},
                                                 New Object() {"B-200", 50, "SETS", 4, 5, 2, 10, 11, "GADGET B"}}
    Private Shared ReadOnly Pi2 As Object()() = {New Object() {"C-300", 60, "PCS", 3, 12, 1.5, 6, 7, "GIZMO C"},
                                                 New Object() {"D-400", 40, "PCS", 5, 10, 1, 4, 5, "DOODAD D"}}
    Private Shared ReadOnly Items As String() = {"WIDGET A", "GADGET B", "GIZMO C", "DOODAD D"}

    ' ---------------------------------------------------------------- data the program makes

    ' A P/I through 官票 add (EXPALL CmdPiA0 -> ExpPiQtStm ODAD): header, one line per item, back to the menu.
    Private Shared Sub MakePi(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal pino As String, ByVal lines As Object()(), Optional ByVal saso As String = "")
        t.Click(exp.CmdPiA0)
        Dim f = t.Forms.ExpPiQtStm
        f.Text30.Text = pino : f.Text31.Text = "ABC"
        t.Click(f.Cmd010)
        f.Text32.Text = "USA" : f.Text34.Text = "FOB TAIWAN" : f.Text37.Text = "30" : f.Text38.Text = "30"
        f.Text316.Text = "ABC TRADING CO." : f.Text320.Text = "PO-" & pino
        t.Click(f.CmdSave)
        For Each it In lines
            f.TxtNbr0.Text = CStr(it(0))
            t.Click(f.Cmd115)
            t.Click(f.CmdHiLowRtn)
            f.Text18.Text = CStr(it(1)) : f.Text19.Text = CStr(it(2)) : f.Text111.Text = CStr(it(3)) : f.Text112.Text = "TEST"
            f.Text113.Text = "1" : f.Text114.Text = "1" : f.Text116.Text = CStr(it(4)) : f.Text117.Text = CStr(it(5))
            f.Text118.Text = CStr(it(6)) : f.Text119.Text = CStr(it(7)) : f.Text130.Text = CStr(it(8)) : f.Text120.Text = CStr(it(8))
            If saso <> "" Then f.Text141.Text = saso
            t.Click(f.Cmd120)
            f.Text10.Text = "" : f.Text11.Text = ""
            t.Key(f.Text10, Keys.PageDown)
        Next
        t.Click(f.CmdReturn0)
    End Sub

    ' Batch 1 of a P/I's packing list through 船務1 add (EXPALL CmdPkgA0 -> ExpPkStm1 PKAD): every line in full
    ' cartons (quantity / pieces per carton), numbered on from the line before; a blank line ends it.
    Private Shared Sub MakePackingList(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal pino As String, ByVal lines As Object()())
        t.Click(exp.CmdPkgA0)
        Dim k = t.Forms.ExpPkStm1
        ClickRow(t, k.DGd1, pino)
        Dim ctn As Integer = 0
        For n = 1 To lines.Length
            k.Text21.Text = CStr(n)
            t.Key(k.Text21, Keys.Enter)
            t.Click(k.Cmd20)
            t.Click(k.OptItem4)
            Dim cartons = CInt(lines(n - 1)(1)) \ CInt(lines(n - 1)(4))
            k.Text10.Text = CStr(ctn + 1) : k.Text11.Text = CStr(ctn + cartons) : k.Text12.Text = CStr(lines(n - 1)(4))
            t.Key(k.Text15, Keys.PageDown)
            ctn += cartons
        Next
        For Each b In {k.Text21, k.Text22, k.Text23, k.Text24, k.Text25}
            b.Text = ""
        Next
        t.Key(k.Text21, Keys.PageDown)
    End Sub

    ' On the combine screen (after 多批裝箱單合併出貨): P001 and P002 batch 1, department 0, saved with PageDown.
    ' (boxes: the screen's Text10 to Text15)
    Private Shared Sub EnterCombination(ByVal t As TestSupport, ParamArray ByVal boxes As TextBox())
        Dim values = {"P001", "1", "0", "P002", "1", "0"}
        For i = 0 To 5
            boxes(i).Text = values(i)
        Next
        t.Key(boxes(0), Keys.PageDown)
    End Sub

    ' L02's path: 系統內[跨系統]合併出貨 (CmdPkg2A5 -> ExpPkStm2 CMB), combination entered, 做合併作業 (Cmd011).
    Private Shared Sub Combine(ByVal t As TestSupport, ByVal exp As EXPALL)
        t.Click(exp.CmdPkg2A5)
        Dim f = t.Forms.ExpPkStm2
        t.Click(f.Cmd00)
        EnterCombination(t, f.Text10, f.Text11, f.Text12, f.Text13, f.Text14, f.Text15)
        t.Click(f.Cmd011)
    End Sub

    Private Function Base() As String
        Return Data.Files("base", Sub(t)
                                      Dim exp = t.LoginExp()
                                      MakePi(t, exp, "P001", Pi1)
                                      MakePackingList(t, exp, "P001", Pi1)
                                      MakePi(t, exp, "P002", Pi2)
                                      MakePackingList(t, exp, "P002", Pi2)
                                  End Sub)
    End Function

    Private Function Combined() As String
        Dim from = Base()
        Return Data.Files("combined", Sub(t)
                                          CopyInto(from, t)
                                          Combine(t, t.LoginExp())
                                      End Sub)
    End Function

    ' The HKS build's data: the SASO master entry SASO-1 (L13's path) and a third P/I whose lines carry SASO-1,
    ' with its packing list, made under CaseType HKS.
    Private Function Hks() As String
        Dim from = Base()
        Return Data.Files("hks", Sub(t)
                                     CopyInto(from, t)
                                     Dim exp = t.LoginExp()
                                     CaseType = "HKS"
                                     AddSasoMaster(t, exp)
                                     MakePi(t, exp, "P003", Pi1, "SASO-1")
                                     MakePackingList(t, exp, "P003", Pi1)
                                 End Sub)
    End Function

    ' L13's path: SASO 基本資料 (CmdPkg2A6 under HKS -> ExpCsFaListNew SASO), 新增資料, SASO-1 for factory TEST.
    Private Shared Sub AddSasoMaster(ByVal t As TestSupport, ByVal exp As EXPALL)
        t.Click(exp.CmdPkg2A6)
        Dim f = t.Forms.ExpCsFaListNew
        t.Click(f.Cmd00)
        f.TxtNbr0.Text = "SASO-1"
        t.Key(f.TxtNbr0, Keys.Enter)
        f.Text12.Text = "TEST" : f.Text13.Text = "SASO LAMP" : f.Text14.Text = "12 VOLT"
        t.Key(f.Text13, Keys.PageDown)
        t.Click(f.CmdReturn0)
    End Sub

    ' A fresh data folder holding a copy of a prepared state.
    Private Shared Function Start(ByVal state As String) As TestSupport
        Dim t As New TestSupport()
        CopyInto(state, t)
        Return t
    End Function

    Private Shared Sub CopyInto(ByVal state As String, ByVal t As TestSupport)
        For Each f In Directory.GetFiles(state)
            File.Copy(f, t.FilePath(Path.GetFileName(f)), True)
        Next
    End Sub

    ' ---------------------------------------------------------------- reading results back

    ' Clicks a grid row as the user does: the row becomes current and MouseClick is raised.
    Private Shared Sub ClickRow(ByVal t As TestSupport, ByVal grid As DataGridView, ByVal key As String)
        For Each r As DataGridViewRow In grid.Rows
            If Trim(CStr(If(r.Cells(0).Value, ""))) = key Then
                grid.CurrentCell = r.Cells(0)
                Dim m = GetType(DataGridView).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Try
                    m.Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
                Catch ex As Reflection.TargetInvocationException
                    Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                End Try
                Application.DoEvents()
                Exit Sub
            End If
        Next
        Throw New InvalidOperationException("no row " & key & " in " & grid.Name)
    End Sub

    ' The rows of a table of a program database, read through the Jet replacement after the job.
    Private Shared Function Rows(ByVal t As TestSupport, ByVal mdb As String, ByVal table As String) As List(Of Dictionary(Of String, Object))
        Dim conn As New ADODB.Connection
        conn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & mdb & ";")
        Dim rs As New ADODB.Recordset
        rs.Open(table, conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        Dim list As New List(Of Dictionary(Of String, Object))
        Do While Not rs.EOF
            Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For i = 0 To rs.Fields.Count - 1
                d(rs.Fields(i).Name) = rs.Fields(i).Value
            Next
            list.Add(d)
            rs.MoveNext()
        Loop
        rs.Close() : conn.Close()
        Return list
    End Function

    ' The texts the Printer stand-in printed (all PRINTnnn.txt files of the data folder), in order.
    Private Shared Function Printed(ByVal t As TestSupport) As List(Of String)
        Dim list As New List(Of String)
        For Each f In Directory.GetFiles(t.DataDir, "PRINT*.txt").OrderBy(Function(x) x)
            For Each l In File.ReadAllLines(f)
                If l.StartsWith("TEXT ") Then list.Add(l.Substring(l.IndexOf("text=""") + 6).TrimEnd(""""c).Replace("""""", """"))
            Next
        Next
        Return list
    End Function

    ' The filled cells of a worksheet (rows 1-400, columns A-Z), one string per row.
    Private Shared Function SheetText(ByVal sheet As Excel.Worksheet) As List(Of String)
        Dim list As New List(Of String)
        For r = 1 To 400
            Dim cells As New List(Of String)
            For c = 1 To 26
                Dim v = sheet.Cells(r, c).Value
                If v IsNot Nothing AndAlso CStr(v) <> "" Then cells.Add(CStr(v))
            Next
            If cells.Count > 0 Then list.Add(String.Join(" | ", cells))
        Next
        Return list
    End Function

    ' The worksheet a form left open in Excel for the user (its oSheet field).
    Private Shared Function OpenSheet(ByVal form As Form) As Excel.Worksheet
        Return DirectCast(form.GetType().GetField("oSheet", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(form), Excel.Worksheet)
    End Function

    Private Shared Sub AssertHasAll(ByVal text As IEnumerable(Of String), ParamArray ByVal wanted As String())
        Dim all = String.Join(vbLf, text)
        For Each w In wanted
            Assert.True(all.Contains(w), "missing """ & w & """ in:" & vbLf & all)
        Next
    End Sub

    ' ExpPkStm2 CMB: the saved combination picked from its list, which brings up the print and export buttons.
    Private Shared Function OpenCombination(ByVal t As TestSupport, ByVal exp As EXPALL) As ExpPkStm2
        t.Click(exp.CmdPkg2A4)
        Dim f = t.Forms.ExpPkStm2
        t.Click(f.Cmd00)
        ClickRow(t, f.DGd1, "P001")
        Return f
    End Function

    ' ---------------------------------------------------------------- one test a job

    <Fact>
    Public Sub L02_CombinesTwoPackingListsIntoOneShipment()
        Using t = Start(Base())
            Dim exp = t.LoginExp()
            Combine(t, exp)
            Assert.Contains("此筆資料的添加或修改已經存檔 !!", t.Messages)
            Assert.Contains("合併出貨的 PACKING LIST 做好了 !!!!", t.Messages)
            Dim rc = Rows(t, "C:\TOPEXP\SHIPPING\CMBRCRD.MDB", "CMBRCRD").Single()
            Assert.Equal({"P001", "1", "0", "P002", "1", "0"}, {rc("PI01"), rc("BTH01"), rc("DPT01"), rc("PI02"), rc("BTH02"), rc("DPT02")})
            Dim pk = Rows(t, "C:\TOPEXP\SHIPPING\CMBPK\1P001.MDB", "TABLE1")
            Assert.Equal({"P001", "P001", "P002", "P002"}, pk.Select(Function(r) CStr(r("PIODNB"))).ToArray())
            Assert.Equal(Items, pk.Select(Function(r) CStr(r("DES1"))).ToArray())
            Assert.Equal(250.0, pk.Sum(Function(r) CDbl(r("Q"))))
            Assert.Equal(29.0, pk.Sum(Function(r) CDbl(r("PK2")) - CDbl(r("PK1")) + 1))
        End Using
    End Sub

    <Fact>
    Public Sub L01_EditsTheCombinedNegotiationInvoice()
        Using t = Start(Combined())
            Dim exp = t.LoginExp()
            ' The combined invoice is made by its first print or export (the edit screen says so), here 轉傳 JALRINEX.
            Dim f = OpenCombination(t, exp)
            t.Click(f.Cmd017)
            Dim o = t.Forms.ExpOrigin
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend) : t.Click(o.CmdAray0) : t.Click(o.CmdEnd)
            ' 修改押匯文件專用系統[合併]: INVOICE修改單價品名編號, the combination, 改押匯品名, a new negotiation description.
            t.Click(exp.CmdPkg2A4)
            f = t.Forms.ExpPkStm2
            t.Click(f.Cmd01)
            ClickRow(t, f.DGd1, "P001")
            Assert.Equal(4, f.DGd3.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
            t.Click(f.Cmd12)
            Dim col = f.DGd3.Columns("DESE1").Index
            f.DGd3.CurrentCell = f.DGd3(col, 0)
            f.DGd3(col, 0).Value = "WIDGET A, NEGOTIATION"
            Dim endEdit = GetType(DataGridView).GetMethod("OnCellEndEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            endEdit.Invoke(f.DGd3, {New DataGridViewCellEventArgs(col, 0)})
            Dim inv = Rows(t, "C:\TOPEXP\SHIPPING\CMBINVO\P001.MDB", "TABLE1").OrderBy(Function(r) CDbl(r("ITMREC"))).ToList()
            Assert.Equal(4, inv.Count)
            Assert.Equal("WIDGET A, NEGOTIATION", CStr(inv(0)("DESE1")))
            Assert.Equal("GADGET B", CStr(inv(1)("DESE1")))
        End Using
    End Sub

    <Fact>
    Public Sub L03_PrintsTheCombinedPackingList()
        Using t = Start(Combined())
            Dim f = OpenCombination(t, t.LoginExp())
            t.Click(f.Cmd012)
            Dim p = t.Forms.ExpPkInvPrt
            p.OptDocKind0.Checked = True
            t.Click(p.CmdDocKind)
            t.Click(p.CmdPrtSend)
            t.Answers.Enqueue("OK")
            t.Click(p.CmdAray0)
            AssertHasAll(Printed(t), "PACKING LIST", "WIDGET A", "GADGET B", "GIZMO C", "DOODAD D", "29", "255.00", "43.50")
        End Using
    End Sub

    <Fact>
    Public Sub L04_PrintsTheCombinedInvoice()
        Using t = Start(Combined())
            Dim f = OpenCombination(t, t.LoginExp())
            t.Click(f.Cmd013)
            Dim p = t.Forms.ExpPkInvPrt
            p.OptDocKind1.Checked = True
            t.Click(p.CmdDocKind)
            t.Click(p.CmdPrtSend)
            t.Answers.Enqueue("OK")
            t.Click(p.CmdAray0)
            AssertHasAll(Printed(t), "INVOICE", "WIDGET A", "GADGET B", "GIZMO C", "DOODAD D", "830.00")
        End Using
    End Sub

    <Fact>
    Public Sub L05_PrintsTheJalrinexInvoiceOfBothLists()
        Using t = Start(Combined())
            Dim f = OpenCombination(t, t.LoginExp())
            t.Click(f.Cmd014)
            Dim o = t.Forms.ExpOrigin
            Assert.Equal("JALRINEX 印表 ", o.Text)
            o.OptDocKind3.Checked = True
            t.Click(o.CmdDocKind)
            t.Click(o.CmdPrtSend)
            t.Answers.Enqueue("OK")
            t.Click(o.CmdAray0)
            Dim text = Printed(t)
            AssertHasAll(text, "INVOICE", ">>>>> ORDER [PEDIDO] NO. P001[1] <<<<<", ">>>>> ORDER [PEDIDO] NO. P002[1] <<<<<", "TOTAL:  FOB TAIWAN.......  US$830.00")
            Assert.Equal(Items, text.Where(Function(s) Items.Contains(s)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub L05_AZeroPriceWithoutDecimalsPrintsTheJalrinexInvoice()
        Using t = Start(Combined())
            Dim exp = t.LoginExp()
            ' The combined invoice is made by its first export; then WIDGET A's JALRINEX price is set to 0 (a free line).
            Dim f = OpenCombination(t, exp)
            t.Click(f.Cmd017)
            Dim o = t.Forms.ExpOrigin
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend) : t.Click(o.CmdAray0) : t.Click(o.CmdEnd)
            t.Click(exp.CmdPkg2A4)
            f = t.Forms.ExpPkStm2
            t.Click(f.Cmd01)
            ClickRow(t, f.DGd1, "P001")
            t.Click(f.Cmd12)
            Dim col = f.DGd3.Columns("UPCBC").Index
            f.DGd3.CurrentCell = f.DGd3(col, 0)
            f.DGd3(col, 0).Value = 0
            Dim endEdit = GetType(DataGridView).GetMethod("OnCellEndEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            endEdit.Invoke(f.DGd3, {New DataGridViewCellEventArgs(col, 0)})
            ' JALRINEX print with no decimals (不要).
            f = OpenCombination(t, exp)
            t.Click(f.Cmd014)
            o = t.Forms.ExpOrigin
            o.OptDocKind3.Checked = True
            t.Click(o.CmdDocKind)
            t.Click(o.CmdPrtSend)
            o.OptDci0.Checked = True
            t.Answers.Enqueue("OK")
            t.Click(o.CmdAray0)
            AssertHasAll(Printed(t), "WIDGET A", "DOODAD D", "TOTAL:  FOB TAIWAN.......  US$580.00")
        End Using
    End Sub

    <Fact>
    Public Sub L06_ExportsTheCombinedPackingListToExcel()
        Using t = Start(Combined())
            Dim f = OpenCombination(t, t.LoginExp())
            t.Click(f.Cmd015)
            Dim p = t.Forms.ExpPkInvP
            p.OptDocKind4.Checked = True
            t.Click(p.CmdDocKind) : t.Click(p.CmdPrtSend) : t.Click(p.CmdAray0)
            AssertHasAll(SheetText(OpenSheet(p)), "PACKING LIST", "WIDGET A", "GADGET B", "GIZMO C", "DOODAD D", "29CARTON", "255.00KGS", "43.50CFT")
        End Using
    End Sub

    <Fact>
    Public Sub L07_ExportsTheCombinedInvoiceToExcel()
        Using t = Start(Combined())
            Dim f = OpenCombination(t, t.LoginExp())
            t.Click(f.Cmd016)
            Dim p = t.Forms.ExpPkInvP
            p.OptDocKind5.Checked = True
            t.Click(p.CmdDocKind) : t.Click(p.CmdPrtSend) : t.Click(p.CmdAray0)
            AssertHasAll(SheetText(OpenSheet(p)), "INVOICE", "WIDGET A", "GADGET B", "GIZMO C", "DOODAD D", "830.00", "EIGHT HUNDRED THIRTY")
        End Using
    End Sub

    <Fact>
    Public Sub L08_ExportsTheJalrinexInvoiceToExcel()
        Using t = Start(Combined())
            Dim f = OpenCombination(t, t.LoginExp())
            t.Click(f.Cmd017)
            Dim o = t.Forms.ExpOrigin
            Assert.True(o.OptDocKind4.Checked)
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend) : t.Click(o.CmdAray0)
            Dim sheet = SheetText(OpenSheet(o))
            AssertHasAll(sheet, "INVOICE", "BUYER'S NAME & ADDRESS", "ABC TRADING CO.", "WIDGET A", "GADGET B", "GIZMO C", "DOODAD D", "US$830.00")
            Assert.Equal("轉 好 了  !!!  請 點 一 下 這 裏 !!", o.CmdEnd.Text)
        End Using
    End Sub

    ' Deductions are taken off the total all together: 830 - 10 - 20 (OTAMT added the second to sixth deductions).
    <Fact>
    Public Sub L08_JalrinexExcelSubtractsEveryDeduction()
        Using t = Start(Combined())
            Dim f = OpenCombination(t, t.LoginExp())
            t.Click(f.Cmd017)
            Dim o = t.Forms.ExpOrigin
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend)
            o.Text893.Text = "DISCOUNT" : o.Text894.Text = "10"
            o.Text895.Text = "COMMISSION" : o.Text896.Text = "20"
            t.Click(o.CmdAray0)
            AssertHasAll(SheetText(OpenSheet(o)), "FINAL TOTAL:  FOB TAIWAN........  US$800.00")
        End Using
    End Sub

    ' A CMBMORE file from before OLN21 to OLN50 were added (新增 20050712) is upgraded when the combined shipment opens it,
    ' so the JALRINEX export can save those lines (AdoCmbMore had no upgrade step for them).
    <Fact>
    Public Sub L08_OlderCmbMoreFile_IsUpgradedForTheJalrinexExport()
        Using t = Start(Combined())
            t.Click(OpenCombination(t, t.LoginExp()).Cmd017)
            Dim o = t.Forms.ExpOrigin
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend) : t.Click(o.CmdAray0) : t.Click(o.CmdEnd)
            Dim mdb = PkDir & "CMBMORE.MDB"
            t.Restart()
            Dim cat As New ADOX.Catalog
            cat.ActiveConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mdb & ";"
            For n = 21 To 50
                cat.Tables("PIRECORD").Columns.Delete("OLN" & n)
            Next
            CType(cat.ActiveConnection, ADODB.Connection).Close()
            t.Click(OpenCombination(t, t.LoginExp()).Cmd017)
            o = t.Forms.ExpOrigin
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend) : t.Click(o.CmdAray0)
            Assert.Equal("轉 好 了  !!!  請 點 一 下 這 裏 !!", o.CmdEnd.Text)
        End Using
    End Sub

    <Fact>
    Public Sub L09_PrintsTheCombinedShippingOrder_Rt()
        Using t = Start(Combined())
            Dim exp = t.LoginExp()
            CaseType = "RT"
            t.Click(exp.CmdPkg2A4)
            Dim f = t.Forms.ExpPkStm2
            Assert.Equal("* S/O 申請書", f.Cmd04.Text)
            t.Click(f.Cmd04)
            ClickRow(t, f.DGd1, "P001")
            Dim o = t.Forms.ExpOrigin
            Assert.True(o.OptDocKind5.Checked)
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend)
            o.Text80.Text = "SAMPLE TRADING" : o.Text83.Text = "ABC TRADING CO."
            o.Text823.Text = "29" : o.Text824.Text = "CTNS" : o.Text825.Text = "255" : o.Text826.Text = "KGS"
            t.Answers.Enqueue("OK")
            t.Click(o.CmdAray0)
            AssertHasAll(Printed(t), "S/O 明 細 表", "SAMPLE TRADING", "ABC TRADING CO.", "29 CTNS", "255 KGS")
            Assert.Equal("印好了, 請點一下這裏 !!", o.CmdEnd.Text)
        End Using
    End Sub

    ' The S/O to Excel (開始轉EXCEL) writes every note line in the value columns B:E with column A left as the label cell.
    <Fact>
    Public Sub L09_ShippingOrderToExcelKeepsTheNoteLinesInColumnB_Rt()
        Using t = Start(Combined())
            Dim exp = t.LoginExp()
            CaseType = "RT"
            t.Click(exp.CmdPkg2A4)
            Dim f = t.Forms.ExpPkStm2
            t.Click(f.Cmd04)
            ClickRow(t, f.DGd1, "P001")
            Dim o = t.Forms.ExpOrigin
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend)
            o.Text852.Text = "NOTE 52" : o.Text853.Text = "NOTE 53" : o.Text854.Text = "NOTE 54"
            t.Click(o.CmdAray3)
            Dim sheet = OpenSheet(o)
            Dim rows = Enumerable.Range(1, 400).Where(Function(r) CStr(sheet.Range("B" & r).Value) Like "NOTE 5#").ToArray()
            Assert.Equal({"NOTE 52", "NOTE 53", "NOTE 54"}, rows.Select(Function(r) CStr(sheet.Range("B" & r).Value)).ToArray())
            Assert.All(rows, Sub(r) Assert.Equal("", CStr(sheet.Range("A" & r).Value)))
        End Using
    End Sub

    <Fact>
    Public Sub L10_PrintsTheCombinedInsuranceApplication_Rt()
        Using t = Start(Combined())
            Dim exp = t.LoginExp()
            CaseType = "RT"
            t.Click(exp.CmdPkg2A4)
            Dim f = t.Forms.ExpPkStm2
            t.Click(f.Cmd05)
            ClickRow(t, f.DGd1, "P001")
            Dim o = t.Forms.ExpOrigin
            Assert.True(o.OptDocKind6.Checked)
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend)
            o.Text813.Text = "830" : o.Text814.Text = "10"
            t.Answers.Enqueue("OK")
            t.Click(o.CmdAray0)
            ' Insured amount = invoice value plus the percentage: 830 + 83.
            AssertHasAll(Printed(t), "USD 830", "USD 913.00")
        End Using
    End Sub

    <Fact>
    Public Sub L10_InsuranceKeepsTheTransitPortsBeforeAndAfter_Rt()
        Using t = Start(Combined())
            Dim exp = t.LoginExp()
            CaseType = "RT"
            t.Click(exp.CmdPkg2A4)
            Dim f = t.Forms.ExpPkStm2
            t.Click(f.Cmd05)
            ClickRow(t, f.DGd1, "P001")
            Dim o = t.Forms.ExpOrigin
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend)
            o.Text825.Text = "KAOHSIUNG" : o.Text830.Text = "HONG KONG"
            t.Answers.Enqueue("OK")
            t.Click(o.CmdAray0)
            Dim row = Rows(t, OperDir & "PIMORE2.MDB", "PIRECORD").Single(Function(r) CStr(r("PINUMBER")) = "P001")
            Assert.Equal({"KAOHSIUNG", "HONG KONG"}, {CStr(row("B4TO2")), CStr(row("AFTO2"))})
        End Using
    End Sub

    ' 開始轉EXCEL(套用國泰): the Cathay sheet insures the invoice value plus the percentage, 830 + 20 % = 996.
    <Fact>
    Public Sub L10_CathayInsuranceSheetAddsThePercentage_Rt()
        Using t = Start(Combined())
            Dim exp = t.LoginExp()
            CaseType = "RT"
            Dim xl As New Excel.Application()
            xl.Workbooks.Add().SaveAs(t.FilePath(DistDir & "SHIPPING\BLANKINSU.XLSX"))
            t.Click(exp.CmdPkg2A4)
            Dim f = t.Forms.ExpPkStm2
            t.Click(f.Cmd05)
            ClickRow(t, f.DGd1, "P001")
            Dim o = t.Forms.ExpOrigin
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend)
            o.Text813.Text = "830" : o.Text814.Text = "20"
            t.Click(o.CmdAray4)
            Dim sheet = xl.Workbooks.Open(t.FilePath("C:\EXCELINSU\" & ExpTableStru.PKTRN & ExpTableStru.PINO & ".XLSX")).Worksheets(1)
            Assert.Equal("996.00", CStr(sheet.Range("O14").Value))
        End Using
    End Sub

    <Fact>
    Public Sub L12_CombinesTheShipmentInTheStScreen()
        Using t = Start(Base())
            Dim exp = t.LoginExp()
            CaseType = "STA"
            t.Click(exp.CmdPkg2A7)
            Dim f = t.Forms.ExpStJalrinexInv
            t.Click(f.Cmd00)
            ' With no combination on file the screen opens empty for a new one.
            Assert.Equal("", f.Text10.Text)
            EnterCombination(t, f.Text10, f.Text11, f.Text12, f.Text13, f.Text14, f.Text15)
            t.Click(f.Cmd011)
            Assert.Contains("合併出貨的 PACKING LIST 做好了 !!!!", t.Messages)
            Dim pk = Rows(t, "C:\TOPEXP\SHIPPING\CMBPK\1P001.MDB", "TABLE1")
            Assert.Equal(Items, pk.Select(Function(r) CStr(r("DES1"))).ToArray())
            Assert.True(File.Exists(t.FilePath("C:\TOPEXP\SHIPPING\CMBINVO\P001.MDB")))
        End Using
    End Sub

    <Fact>
    Public Sub L16_ShippingAdviceWithPackingDetailsToExcel()
        Using t = Start(Base())
            Dim exp = t.LoginExp()
            t.Click(exp.CmdPkg2A10)
            Dim f = t.Forms.ExpPkStmA
            Assert.Equal("新增記錄", f.Cmd00.Text)
            t.Click(f.Cmd00)
            f.Text10.Text = "P001" : f.Text11.Text = "1" : f.Text12.Text = "0"
            f.Text14.Text = "P002" : f.Text15.Text = "1" : f.Text16.Text = "0"
            t.Key(f.Text10, Keys.PageDown)
            t.Click(f.Cmd011)
            Assert.Contains("統計好了 !!", t.Messages)
            t.Click(f.Cmd48)
            Assert.True(f.OptDes0.Checked)
            t.Click(f.CmdPrt)
            Dim sheet = SheetText(New Excel.Application().Workbooks.Open(t.FilePath("C:\ADVPKG\1P001\TEST.XLSX")).Worksheets(1))
            AssertHasAll(sheet, "WIDGET A", "GADGET B", "GIZMO C", "DOODAD D", "P001", "P002")
        End Using
    End Sub

    ' L16 (有裝箱明細的出貨通知, ExpPkStmA PKBTHMEA) on a record whose order has no packing list for the batch named:
    ' the batch table stays empty, and the count ends with the program's own "nothing to count" message and the menu
    ' (ExpPkStmA.DoBthMeaShpOdrStat.vb: MoveFirst on the empty batch table raised error 3021 before that branch was reached).
    <Fact>
    Public Sub L16_AdviceWithoutAnyPackingListHasNothingToCount()
        Using t = Start(Base())
            Dim exp = t.LoginExp()
            t.Click(exp.CmdPkg2A10)
            Dim f = t.Forms.ExpPkStmA
            t.Click(f.Cmd00)
            f.Text10.Text = "P001" : f.Text11.Text = "2" : f.Text12.Text = "0"
            t.Key(f.Text10, Keys.PageDown)
            t.Click(f.Cmd011)
            Assert.Contains("沒有可統計的資料 !!!!!", t.Messages)
            Assert.True(t.Forms.EXPALL.Visible)
        End Using
    End Sub

    ' L16 with the lead P/I typed again with a trailing space: the save finds the record stored trimmed and updates it
    ' (ExpPkStmA.BthMeaRcrdSave appended a second record for the same P/I and batch).
    <Fact>
    Public Sub L16_SavingTheSameLeadPiAgainWithASpaceKeepsOneRecord()
        Using t = Start(Base())
            Dim exp = t.LoginExp()
            t.Click(exp.CmdPkg2A10)
            Dim f = t.Forms.ExpPkStmA
            t.Click(f.Cmd00)
            f.Text10.Text = "P001" : f.Text11.Text = "1" : f.Text12.Text = "0"
            t.Key(f.Text10, Keys.PageDown)
            f.Text10.Text = "P001 "
            t.Key(f.Text10, Keys.PageDown)
            Dim rc = Rows(t, "C:\TOPEXP\SHIPPING\PKMEA\BTHODR\MEARCRD.MDB", "TABLE1")
            Assert.Equal({"P001"}, rc.Select(Function(r) CStr(r("PI01"))).ToArray())
        End Using
    End Sub

    ' L16 with the lead P/I also in slot 27: the save fills slot 27's date from the P/I as it fills slot 1's
    ' (ExpTableStru.AdoPkBthMeaRcFile made DT27 a 2-character text column, so the save failed on the slot's date).
    <Fact>
    Public Sub L16_SlotTwentySevenGetsThePiDateAsSlotOneDoes()
        Using t = Start(Base())
            Dim exp = t.LoginExp()
            t.Click(exp.CmdPkg2A10)
            Dim f = t.Forms.ExpPkStmA
            t.Click(f.Cmd00)
            f.Text10.Text = "P001" : f.Text11.Text = "1" : f.Text12.Text = "0"
            f.Text1104.Text = "P001" : f.Text1105.Text = "1" : f.Text1106.Text = "0"
            t.Key(f.Text10, Keys.PageDown)
            Dim rc = Rows(t, "C:\TOPEXP\SHIPPING\PKMEA\BTHODR\MEARCRD.MDB", "TABLE1").Single()
            Assert.Equal(CDate(rc("DT01")), CDate(rc("DT27")))
        End Using
    End Sub

    ' L16 saved with PageDown from the box at position 50 (Text150) as from the first box.
    <Fact>
    Public Sub L16_PageDownInBoxFiftySavesTheRecord()
        Using t = Start(Base())
            t.Click(t.LoginExp().CmdPkg2A10)
            Dim f = t.Forms.ExpPkStmA
            t.Click(f.Cmd00)
            f.Text10.Text = "P001" : f.Text11.Text = "1" : f.Text12.Text = "0"
            t.Key(f.Text150, Keys.PageDown)
            Dim rc = Rows(t, "C:\TOPEXP\SHIPPING\PKMEA\BTHODR\MEARCRD.MDB", "TABLE1")
            Assert.Equal({"P001"}, rc.Select(Function(r) CStr(r("PI01"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub L11_RecalculatesTheNegotiationPricesOfTheStCombination()
        Using t = Start(Combined())
            Dim exp = t.LoginExp()
            CaseType = "STA"
            ' 修改押匯文件 2 [合併]: the combination's JALRINEX to Excel makes the ST combined invoice first.
            t.Click(exp.CmdPkg2A6)
            Dim f = t.Forms.ExpStJalrinexInv
            t.Click(f.Cmd00)
            ClickRow(t, f.DGd1, "P001")
            t.Click(f.Cmd017)
            Dim o = t.Forms.ExpOrigin
            Assert.Equal("JALRINEX 轉 EXCEL ", o.Text)
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend) : t.Click(o.CmdAray0) : t.Click(o.CmdEnd)
            ' INVOICE修改單價品名編號, the combination, 依 % 算押匯價 at 110 %.
            t.Click(exp.CmdPkg2A6)
            f = t.Forms.ExpStJalrinexInv
            t.Click(f.Cmd01)
            ClickRow(t, f.DGd1, "P001")
            t.Click(f.Cmd25)
            f.TextPcnt.Text = "110"
            t.Key(f.TextPcnt, Keys.Enter)
            Assert.Contains("算好了, 各 P/I 的 押匯價也改好了 !!!!!!!! 重算後金額 : 913.00", t.Messages)
            Assert.Equal({2.75, 4.4}, Rows(t, "C:\TOPEXP\OPERATE\PI-FILE\P001.MDB", "TABLE1").Select(Function(r) CDbl(r("UPINV"))).ToArray())
            Assert.Equal({3.3, 5.5}, Rows(t, "C:\TOPEXP\OPERATE\PI-FILE\P002.MDB", "TABLE1").Select(Function(r) CDbl(r("UPINV"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub L13_AddsSasoMasterData_Hks()
        Using t = Start(Base())
            Dim exp = t.LoginExp()
            CaseType = "HKS"
            AddSasoMaster(t, exp)
            Assert.True(t.Forms.EXPALL.Visible)
            Dim saso = Rows(t, "C:\TOPEXP\OPERATE\SASO.MDB", "TABLE1").Single()
            Assert.Equal({"SASO-1", "TEST", "SASO LAMP", "12 VOLT"}, {saso("SASONBR"), saso("FCTY"), saso("SDES1"), saso("SDES2")})
        End Using
    End Sub

    ' L13's 刪除資料: the only SASO entry, chosen from the list (as the grid click does) and deleted with PageDown,
    ' leaves an empty list instead of an error.
    <Fact>
    Public Sub L13_DeletesTheLastSasoEntry_Hks()
        Using t = Start(Base())
            Dim exp = t.LoginExp()
            CaseType = "HKS"
            AddSasoMaster(t, exp)
            t.Click(exp.CmdPkg2A6)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd02)
            f.TxtNbr0.Text = CStr(f.DGd1.Rows(0).Cells(0).Value)
            f.CsFaListItemSeek()
            t.Key(f.Text13, Keys.PageDown)
            Assert.Empty(Rows(t, "C:\TOPEXP\OPERATE\SASO.MDB", "TABLE1"))
        End Using
    End Sub

    <Fact>
    Public Sub L14_MakesTheSasoPackingListOfOneBatch_Hks()
        Using t = Start(Hks())
            Dim exp = t.LoginExp()
            CaseType = "HKS"
            ' 裝箱單輸 SASO 編號[單批] brings the P/I's SASO numbers onto the packing list; the user closes that
            ' screen and runs 產生SASO裝箱單[單批] on the same batch.
            t.Click(exp.CmdPkg2A7)
            Dim f = t.Forms.ExpPkStmA
            t.Click(f.Cmd00)
            t.Answers.Enqueue("1")
            ClickRow(t, f.DGd1, "P003")
            f.Close()
            t.Click(exp.CmdPkg2A7)
            f = t.Forms.ExpPkStmA
            t.Click(f.Cmd01)
            t.Answers.Enqueue("1")
            ClickRow(t, f.DGd1, "P003")
            Assert.Contains("裝箱單 1P003 的 SASO 裝箱單已經做好了 ! 要轉 EXCEL 請到 裝箱單修改程式去做 !", t.Messages)
            Dim pk = Rows(t, "C:\TOPEXP\SHIPPING\MOREPK\1P003.MDB", "TABLE1")
            Assert.Equal({"WIDGET A", "GADGET B"}, pk.Select(Function(r) CStr(r("DES1"))).ToArray())
            Assert.All(pk, Sub(r) Assert.Equal({"SASO-1", "SASO LAMP", "12 VOLT"}, {r("SASONBR"), r("SDES1"), r("SDES2")}))
        End Using
    End Sub

    <Fact>
    Public Sub L15_MakesTheSasoPackingListOfTheCombination_Hks()
        Using t = Start(Hks())
            Dim exp = t.LoginExp()
            CaseType = "HKS"
            ' The SASO numbers go onto P003's packing list (裝箱單輸 SASO 編號[單批]), P003 and P002 are combined as
            ' in L02, then SASO 船務作業[合併] 產生SASO裝箱單[合併] writes the combination's SASO lines.
            t.Click(exp.CmdPkg2A7)
            Dim f = t.Forms.ExpPkStmA
            t.Click(f.Cmd00)
            t.Answers.Enqueue("1")
            ClickRow(t, f.DGd1, "P003")
            f.Close()
            t.Click(exp.CmdPkg2A5)
            Dim c = t.Forms.ExpPkStm2
            t.Click(c.Cmd00)
            c.Text10.Text = "P003" : c.Text11.Text = "1" : c.Text12.Text = "0"
            c.Text13.Text = "P002" : c.Text14.Text = "1" : c.Text15.Text = "0"
            t.Key(c.Text10, Keys.PageDown)
            t.Click(c.Cmd011)
            t.Click(c.Cmd018) : t.Click(c.CmdReturn0)
            t.Click(exp.CmdPkg2A8)
            f = t.Forms.ExpPkStmA
            t.Click(f.Cmd01)
            ClickRow(t, f.DGd1, "P003")
            Assert.Contains("合併裝箱單 1P003 的 SASO 裝箱單已經做好了 ! 要轉 EXCEL 請到 裝箱單修改程式去做 !", t.Messages)
            Dim pk = Rows(t, "C:\TOPEXP\SHIPPING\MOREPK\1P003.MDB", "TABLE1")
            Assert.Equal({"WIDGET A", "GADGET B"}, pk.Select(Function(r) CStr(r("DES1"))).ToArray())
            Assert.All(pk, Sub(r) Assert.Equal("SASO LAMP", CStr(r("SDES1"))))
            Assert.True(t.Forms.EXPALL.Visible)
        End Using
    End Sub

    ' L15 (SASO 船務作業[合併], ExpPkStmA CMB): SASO裝箱單轉EXCEL[合併] on the saved combination returns to the
    ' screen's own menu, and 結束 then goes back to EXPALL (ExpPkStmA.LodQtRcdSeek.vb: the form was closed, so disposed, and
    ' then shown again, which throws).
    <Fact>
    Public Sub L15_SasoPackingListToExcelOfTheCombinationReturnsToTheMenu_Hks()
        Using t = Start(Combined())
            Dim exp = t.LoginExp()
            CaseType = "HKS"
            t.Click(exp.CmdPkg2A8)
            Dim f = t.Forms.ExpPkStmA
            t.Click(f.Cmd02)
            ClickRow(t, f.DGd1, "P001")
            Assert.False(f.IsDisposed)
            Assert.True(f.Cmd02.Visible)
            Assert.Equal("SASO裝箱單轉EXCEL[合併]", f.Cmd02.Text)
            t.Click(f.Cmd07)
            Assert.True(t.Forms.EXPALL.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub CombinationWithoutALeadingPiIsNotSaved()
        Using t = Start(Combined())
            Dim f = OpenCombination(t, t.LoginExp())
            f.Text10.Text = ""
            f.Text13.Text = "P003"
            t.Key(f.Text13, Keys.PageDown)
            Assert.Contains("為首的 P/I 編號, 批次 及 部門 不得空白 !!  此筆沒存檔 !!", t.Messages)
            Dim rc = Rows(t, "C:\TOPEXP\SHIPPING\CMBRCRD.MDB", "CMBRCRD").Single()
            Assert.Equal({"P001", "P002"}, {rc("PI01"), rc("PI02")})
        End Using
    End Sub

    ' PageDown saves the combination from any of its ninety boxes, here the department box of slot 17 (Text150).
    <Fact>
    Public Sub PageDownInBoxFiftySavesTheCombination()
        Using t = Start(Base())
            t.Click(t.LoginExp().CmdPkg2A5)
            Dim f = t.Forms.ExpPkStm2
            t.Click(f.Cmd00)
            f.Text10.Text = "P001" : f.Text11.Text = "1" : f.Text12.Text = "0"
            f.Text13.Text = "P002" : f.Text14.Text = "1" : f.Text15.Text = "0"
            t.Key(f.Text150, Keys.PageDown)
            Dim rc = Rows(t, "C:\TOPEXP\SHIPPING\CMBRCRD.MDB", "CMBRCRD").Single()
            Assert.Equal({"P001", "P002"}, {rc("PI01"), rc("PI02")})
        End Using
    End Sub

    <Fact>
    Public Sub AmendingACombinationKeepsItsThirtiethSlot()
        Using t = Start(Combined())
            Dim exp = t.LoginExp()
            Dim f = OpenCombination(t, exp)
            f.Text187.Text = "P009" : f.Text188.Text = "2" : f.Text189.Text = "3"
            t.Key(f.Text10, Keys.PageDown)
            t.Click(f.Cmd018)
            t.Click(f.CmdReturn0)
            ' Opened again from the menu and saved unchanged: slot 30 is loaded and written back as it was.
            f = OpenCombination(t, exp)
            Assert.Equal({"P009", "2", "3"}, {f.Text187.Text, f.Text188.Text, f.Text189.Text})
            t.Key(f.Text10, Keys.PageDown)
            Dim rc = Rows(t, "C:\TOPEXP\SHIPPING\CMBRCRD.MDB", "CMBRCRD").Single()
            Assert.Equal({"P009", "2", "3"}, {rc("PI30"), rc("BTH30"), rc("DPT30")})
        End Using
    End Sub

    <Fact>
    Public Sub CancellingThePrintDialogPrintsNothing()
        Using t = Start(Combined())
            Dim f = OpenCombination(t, t.LoginExp())
            t.Click(f.Cmd014)
            Dim o = t.Forms.ExpOrigin
            o.OptDocKind3.Checked = True
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend)
            t.Click(o.CmdAray0)
            Assert.Equal("你選了取消, 請點一下這裏回主畫面 !!", o.CmdEnd.Text)
            Assert.Empty(Directory.GetFiles(t.DataDir, "PRINT*.txt"))
            t.Click(o.CmdEnd)
            Assert.True(t.Forms.EXPALL.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ADocumentWithoutUseReturnsToTheMenu()
        Using t = Start(Combined())
            Dim f = OpenCombination(t, t.LoginExp())
            t.Click(f.Cmd014)
            Dim o = t.Forms.ExpOrigin
            o.OptDocKind8.Checked = True
            t.Click(o.CmdDocKind)
            Assert.Contains("YOU DIDN'T CHOOSE ANY ITEM !", t.Messages)
            Assert.False(o.Visible)
            Assert.True(t.Forms.EXPALL.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub InsuranceWithAnUnreadableInvoiceValueInsuresNothing_Rt()
        Using t = Start(Combined())
            Dim exp = t.LoginExp()
            CaseType = "RT"
            t.Click(exp.CmdPkg2A4)
            Dim f = t.Forms.ExpPkStm2
            t.Click(f.Cmd05)
            ClickRow(t, f.DGd1, "P001")
            Dim o = t.Forms.ExpOrigin
            t.Click(o.CmdDocKind) : t.Click(o.CmdPrtSend)
            o.Text813.Text = "830 USD" : o.Text814.Text = "10"
            t.Answers.Enqueue("OK")
            t.Click(o.CmdAray0)
            AssertHasAll(Printed(t), "USD 0.00")
        End Using
    End Sub


    ' Find 94: 新增合併單 with the lead P/I and batch typed with spaces around them is the combination already on file
    ' (stored trimmed), so saving it updates that record instead of adding a duplicate.
    <Fact>
    Public Sub F94_NewCombinationTypedWithSpacesUpdatesTheOneOnFile()
        Using t = Start(Combined())
            Dim f = OpenCombination(t, t.LoginExp())
            t.Click(f.Cmd010)
            f.Text10.Text = " P001" : f.Text11.Text = "1 " : f.Text12.Text = "0"
            f.Text13.Text = "P002" : f.Text14.Text = "1" : f.Text15.Text = "0"
            f.Text16.Text = "P009" : f.Text17.Text = "2" : f.Text18.Text = "0"
            t.Key(f.Text10, Keys.PageDown)
            Dim rc = Rows(t, "C:\TOPEXP\SHIPPING\CMBRCRD.MDB", "CMBRCRD").Single()
            Assert.Equal({"P001", "1", "P009"}, {rc("PI01"), rc("BTH01"), rc("PI03")})
        End Using
    End Sub



    ' Find 96: in 有裝箱明細的出貨通知 (ExpPkStmA PKBTHMEA), Down in the last box (position 119, Text1119) keeps the focus
    ' there, as Down in the last box of the other modes does, instead of sending it to the box at position 19 (Text119).
    <Fact>
    Public Sub F96_DownInTheLastAdviceBoxStaysInIt()
        Using t = Start(Base())
            t.Click(t.LoginExp().CmdPkg2A10)
            Dim f = t.Forms.ExpPkStmA
            t.Click(f.Cmd00)
            t.Click(f.Text189)
            For n = 1 To 30
                t.Key(f.Text189, Keys.Down)
            Next
            Assert.Same(f.Text1119, f.ActiveControl)
            t.Key(f.Text1119, Keys.Down)
            Assert.Same(f.Text1119, f.ActiveControl)
        End Using
    End Sub

End Class
