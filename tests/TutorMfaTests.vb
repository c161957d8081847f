' Tests of the licence screens, the tutorials and the manufacturing edition (CMBALL and
' its forms), driven the way the menus drive them, on data the program itself makes.
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports PELNEREX
Imports PELNEREX.ProSinMdl01

''' <summary>
''' Joins the xUnit collection GUI, whose tests never run in parallel with each other. These tests
''' share the process's current directory, Application.OpenForms and the module globals that
''' TestSupport resets.
''' </summary>
<Collection("GUI")>
Public Class TutorMfaTests

    ' Clicks a run-time button whose handler takes the mouse arguments a real click brings.
    Private Shared Sub MouseClick(ByVal target As Control)
        ' Looks up OnClick(EventArgs) but passes a MouseEventArgs, which fits that signature. A
        ' handler that casts its e to MouseEventArgs then gets a left click at (1,1) instead of
        ' failing on the plain EventArgs that t.Click sends.
        Dim m = target.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing)
        Try
            m.Invoke(target, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        Catch ex As TargetInvocationException
            ' The handler's own exception is rethrown with its original stack, so a failing test
            ' shows it rather than the reflection wrapper.
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        ' DoEvents lets the messages the handler posted be handled before the next step reads the
        ' screen.
        Application.DoEvents()
    End Sub

    ' Picks a grid row as a click on it does: the row becomes current and the form's DGd1_MouseClick runs.
    Private Shared Sub GridClick(ByVal grid As DataGridView, ByVal row As Integer)
        ' The row is made current first, as a real click would, so a handler that reads the grid's
        ' current row sees it. Rows past the data are the page's empty padding rows, which some
        ' tests click on purpose.
        grid.CurrentCell = grid.Rows(row).Cells(0)
        Dim frm = grid.FindForm()
        ' Calls the form's handler directly, with the grid as sender and a left click at (5,5), so
        ' the grid's own hit-testing plays no part.
        Dim m = frm.GetType().GetMethod("DGd1_MouseClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            m.Invoke(frm, {grid, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        Application.DoEvents()
    End Sub

    ' A button the form keeps in a private field (made at run time, not by the designer).
    Private Shared Function FormControl(ByVal frm As Form, ByVal name As String) As Control
        ' Reads the field by its exact declared name on the form's own type, public or not, and
        ' casts it to Control.
        Return DirectCast(frm.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(frm), Control)
    End Function

    ' 本廠成品檔: a new finished good through 新增資料, its number and the entry page saved with PageDown.
    Private Shared Sub AddFinishedGood(ByVal t As TestSupport, ByVal nbr As String, ByVal name As String, ByVal price As String)
        ' Cmd0(0) starts 新增, and the number is accepted with PageDown before the page's boxes are
        ' filled. Text1(21) and Text1(32) take the name and the price, stored as PRODES and RPRC,
        ' and PageDown in the name box saves. For example, AddFinishedGood(t, "P200", "GADGET",
        ' "120") yields the A000 row P200 / GADGET / 120.
        MouseClick(ExpModule1.Cmd0(0))
        ExpModule1.TxtNbr(0).Text = nbr
        t.Key(ExpModule1.TxtNbr(0), Keys.PageDown)
        ExpModule1.Text1(21).Text = name
        ExpModule1.Text1(32).Text = price
        t.Key(ExpModule1.Text1(21), Keys.PageDown)
    End Sub

    ' 物料總擋: a new material, page one (number, unit, factory, price, name) and page two saved with PageDown.
    Private Shared Sub AddMaterial(ByVal t As TestSupport, ByVal nbr As String, ByVal name As String, ByVal price As String)
        ' Every material gets unit PC, factory F001 (stored as SFCTY), the price in Text1(5)
        ' (SCST) and the name in Text1(8) (MATNME01). PageDown on page one moves to page two,
        ' where Text1(41) F002 is stored as FCTY1 and PageDown saves. F001 is why the order
        ' exports below land in F001.XLSX.
        MouseClick(ExpModule1.Cmd0(0))
        ExpModule1.TxtNbr(0).Text = nbr
        t.Key(ExpModule1.TxtNbr(0), Keys.PageDown)
        ExpModule1.Text1(2).Text = "PC"
        ExpModule1.Text1(4).Text = "F001"
        ExpModule1.Text1(5).Text = price
        ExpModule1.Text1(8).Text = name
        t.Key(ExpModule1.Text1(8), Keys.PageDown)
        ExpModule1.Text1(41).Text = "F002"
        t.Key(ExpModule1.Text1(41), Keys.PageDown)
    End Sub

    ' 非MRP外購物料訂單製作: the order header saved with PageDown, then one line per material.
    Private Shared Sub AddOrder(ByVal t As TestSupport, ByVal cmb As CMBALL, ByVal order As String, ByVal lines As String()())
        ' CmdMaPuA3 opens the entry form, and PageDown in Text3(0) saves the header. Each line is
        ' then a material number accepted with PageDown and a quantity saved with PageDown in
        ' Text1(0); an empty lines array leaves only the header. Lines M001×100 and M002×40 at
        ' prices 12.5 and 3 give an order amount of 1250 + 120 = 1370.
        t.Click(cmb.CmdMaPuA3)
        ExpModule1.Text3(0).Text = order
        t.Key(ExpModule1.Text3(0), Keys.PageDown)
        For Each l In lines
            ExpModule1.TxtNbr(0).Text = l(0)
            ExpModule1.TxtNbr(2).Text = "N"
            t.Key(ExpModule1.TxtNbr(0), Keys.PageDown)
            ExpModule1.Text1(0).Text = l(1)
            t.Key(ExpModule1.Text1(0), Keys.PageDown)
        Next
    End Sub

    <Fact>
    Public Sub FinishedGoods_TwoItemsAddedFromCmball_AreListedAndKeptAfterRestart()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            ' CmdMaStmA0 opens FrmA000Stm, and Cmd0(7) closes it back to CMBALL.
            t.Click(cmb.CmdMaStmA0)
            Dim frm = t.Forms.FrmA000Stm
            AddFinishedGood(t, "P100", "WIDGET", "99")
            AddFinishedGood(t, "P200", "GADGET", "120")
            MouseClick(ExpModule1.Cmd0(7))
            Assert.False(frm.Visible)
            Assert.True(cmb.Visible)

            ' Read with TestSupport.Rows straight from the program's A000.MDB, ordered by NBR, so
            ' P100 comes first.
            Dim got = TestSupport.Rows(ProdDir & "A000.MDB", "SELECT NBR, PRODES, RPRC FROM A000 ORDER BY NBR")
            Assert.Equal({"P100", "P200"}, got.Select(Function(r) CStr(r("NBR"))).ToArray())
            Assert.Equal({"WIDGET", "GADGET"}, got.Select(Function(r) CStr(r("PRODES"))).ToArray())
            Assert.Equal(120.0, CDbl(got(1)("RPRC")))

            ' Opened again from the menu, 修改資料 lists both in the grid.
            t.Click(cmb.CmdMaStmA0)
            ' Cmd0(1) is 修改資料. frm is fetched again because the default instance may be a new form
            ' once the earlier one was closed.
            MouseClick(ExpModule1.Cmd0(1))
            frm = t.Forms.FrmA000Stm
            Assert.Equal("P100", frm.DGd1.Rows(0).Cells(0).Value)
            ' In the list, column 0 holds the number and column 5 the name.
            Assert.Equal("GADGET", frm.DGd1.Rows(1).Cells(5).Value)
        End Using
    End Sub

    <Fact>
    Public Sub FinishedGoods_ModifyOnEmptyFile_AsksToAddFirst()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            ' 修改資料 on an empty A000 only reports that there is nothing yet and asks for data to be
            ' added first.
            MouseClick(ExpModule1.Cmd0(1))
            Assert.Contains("沒有任何資料 !  請先添加資料 !!", t.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub FinishedGoods_DeleteOfShownItem_RemovesOnlyIt()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            Dim frm = t.Forms.FrmA000Stm
            AddFinishedGood(t, "P100", "WIDGET", "99")
            AddFinishedGood(t, "P200", "GADGET", "120")
            ' Cmd0(2) is 刪除. Row 1 (P200) is picked, and PageDown in Text1(0) carries out the
            ' delete. With nothing queued, the watcher answers any dialog with its first button.
            MouseClick(ExpModule1.Cmd0(2))
            GridClick(frm.DGd1, 1)
            t.Key(ExpModule1.Text1(0), Keys.PageDown)
            Dim got = TestSupport.Rows(ProdDir & "A000.MDB", "SELECT NBR FROM A000")
            Assert.Equal({"P100"}, got.Select(Function(r) CStr(r("NBR"))).ToArray())
        End Using
    End Sub

    ' 修改資料 of a finished good with a pack of 12: the price changed, with No to "take the edited values for the
    ' whole 本廠編號 group", keeps the group's stored values, the pack among them.
    <Fact>
    Public Sub FinishedGoods_PriceChangedKeepingTheGroupsValues_KeepsThePack()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            MouseClick(ExpModule1.Cmd0(0))
            ExpModule1.TxtNbr(0).Text = "P100"
            t.Key(ExpModule1.TxtNbr(0), Keys.PageDown)
            ExpModule1.Text1(21).Text = "WIDGET"
            ExpModule1.Text1(25).Text = "12"
            ExpModule1.Text1(32).Text = "99"
            t.Key(ExpModule1.Text1(21), Keys.PageDown)
            MouseClick(ExpModule1.Cmd0(1))
            GridClick(t.Forms.FrmA000Stm.DGd1, 0)
            ExpModule1.Text1(32).Text = "150"
            ' Queued before PageDown so the watcher answers the group question the save asks; with
            ' nothing queued, it would take the first button.
            t.Answers.Enqueue("N")
            t.Key(ExpModule1.Text1(32), Keys.PageDown)
            Dim got = TestSupport.Rows(ProdDir & "A000.MDB", "SELECT PACK, RPRC FROM A000").Single()
            Assert.Equal(12.0, CDbl(got("PACK")))
            Assert.Equal(150.0, CDbl(got("RPRC")))
        End Using
    End Sub

    ' 修改資料 with a single finished good: 下一頁 stays on it (the page's first and last keys are the same).
    <Fact>
    Public Sub FinishedGoods_NextPageWithOneItem_StaysOnIt()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            AddFinishedGood(t, "P100", "WIDGET", "99")
            MouseClick(ExpModule1.Cmd0(1))
            ' Cmd1(1) is 下一頁. With P100 the only item, the redrawn page must still start with it.
            MouseClick(ExpModule1.Cmd1(1))
            Assert.Equal("P100", t.Forms.FrmA000Stm.DGd1.Rows(0).Cells(0).Value)
        End Using
    End Sub

    <Fact>
    Public Sub Bom_PartsAddedToAFinishedGood_AreWrittenToTheBomAndTheMaterialMaster()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            AddFinishedGood(t, "P100", "WIDGET", "99")
            MouseClick(ExpModule1.Cmd0(7))

            ' CmdMaStmA1 opens the BOM form. Cmd0(0) lists the finished goods, and the click on
            ' row 0 picks P100 as the product whose parts are entered.
            t.Click(cmb.CmdMaStmA1)
            Dim frm = t.Forms.FrmExpBom01
            MouseClick(ExpModule1.Cmd0(0))
            GridClick(frm.DGd1, 0)
            ' For each part, Cmd1(2) adds a line, and TxtNbr(1), (2) and (3) take the part number,
            ' the value stored as P0nNME and the quantity P0nAQ. PageDown there opens the new
            ' material's pages: Text1(8) takes the name, and PageDown in Text1(41) saves page two,
            ' so each part also lands in MAT1.
            For Each part In {({"M001", "D01", "4", "SCREW M3"}), ({"M002", "D02", "2", "NUT M3"})}
                MouseClick(ExpModule1.Cmd1(2))
                ExpModule1.TxtNbr(1).Text = part(0)
                ExpModule1.TxtNbr(2).Text = part(1)
                ExpModule1.TxtNbr(3).Text = part(2)
                t.Key(ExpModule1.TxtNbr(1), Keys.PageDown)
                ExpModule1.Text1(8).Text = part(3)
                t.Key(ExpModule1.Text1(8), Keys.PageDown)
                t.Key(ExpModule1.Text1(41), Keys.PageDown)
            Next
            ' Grid column 1 shows each line's part number; the second part is on row 1.
            Assert.Equal("M002", frm.DGd1.Rows(1).Cells(1).Value)
            MouseClick(ExpModule1.CmdReturn(4))

            ' ABOM01 keeps one row per finished good, with its parts in numbered column sets: M001
            ' in P01NBR with P01AQ 4, and M002 in P02NBR with P02NME D02.
            Dim bom = TestSupport.Rows(ProdDir & "ABOM01.MDB", "SELECT * FROM ABOM01").Single()
            Assert.Equal("P100", bom("PRONBR"))
            Assert.Equal("M001", bom("P01NBR"))
            Assert.Equal(4.0, CDbl(bom("P01AQ")))
            Assert.Equal("M002", bom("P02NBR"))
            Assert.Equal("D02", bom("P02NME"))
            ' Ordered by number, so M001 comes first with SCREW M3, then M002 with NUT M3.
            Dim mats = TestSupport.Rows(ProdDir & "MAT1.MDB", "SELECT MATNBR, MATNME01 FROM MAT1 ORDER BY MATNBR")
            Assert.Equal({"SCREW M3", "NUT M3"}, mats.Select(Function(r) CStr(r("MATNME01"))).ToArray())
        End Using
    End Sub

    ' A click on an empty row of the finished-goods list (新增) or of the BOM list (修改) deletes nothing.
    <Fact>
    Public Sub Bom_ClickOnAnEmptyListRow_DeletesNothing()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            AddFinishedGood(t, "P100", "WIDGET", "99")
            AddFinishedGood(t, "P200", "GADGET", "120")
            MouseClick(ExpModule1.Cmd0(7))
            t.Click(cmb.CmdMaStmA1)
            Dim frm = t.Forms.FrmExpBom01
            MouseClick(ExpModule1.Cmd0(0))
            ' Row 5 is a padding row of the two-product list in 新增, and the click on it must not
            ' delete a product.
            GridClick(frm.DGd1, 5)
            ' Then P100 is picked properly and returned from, which leaves its ABOM01 row.
            MouseClick(ExpModule1.Cmd0(0))
            GridClick(frm.DGd1, 0)
            MouseClick(ExpModule1.CmdReturn(4))
            MouseClick(ExpModule1.Cmd0(1))
            ' In 修改, the BOM list has one entry, so row 3 is padding too. Afterwards both products
            ' and the one BOM row remain.
            GridClick(frm.DGd1, 3)
            Dim goods = TestSupport.Rows(ProdDir & "A000.MDB", "SELECT NBR FROM A000 ORDER BY NBR")
            Assert.Equal({"P100", "P200"}, goods.Select(Function(r) CStr(r("NBR"))).ToArray())
            Assert.Equal("P100", TestSupport.Rows(ProdDir & "ABOM01.MDB", "SELECT PRONBR FROM ABOM01").Single()("PRONBR"))
        End Using
    End Sub

    ' 刪除 of a BOM's only part, confirmed: the part goes and the list is shown again.
    <Fact>
    Public Sub Bom_OnlyPartDeleted_LeavesTheBomEmpty()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            AddFinishedGood(t, "P100", "WIDGET", "99")
            MouseClick(ExpModule1.Cmd0(7))
            t.Click(cmb.CmdMaStmA1)
            Dim frm = t.Forms.FrmExpBom01
            MouseClick(ExpModule1.Cmd0(0))
            GridClick(frm.DGd1, 0)
            ' One part, M001 with quantity 4, is entered. TxtNbr(2) is left as it is, and the
            ' material pages are saved with PageDown without a name.
            MouseClick(ExpModule1.Cmd1(2))
            ExpModule1.TxtNbr(1).Text = "M001"
            ExpModule1.TxtNbr(3).Text = "4"
            t.Key(ExpModule1.TxtNbr(1), Keys.PageDown)
            t.Key(ExpModule1.Text1(8), Keys.PageDown)
            t.Key(ExpModule1.Text1(41), Keys.PageDown)
            ' Cmd1(4) is 刪除. The Y is queued before the row click so the watcher confirms the
            ' dialog that click opens.
            MouseClick(ExpModule1.Cmd1(4))
            t.Answers.Enqueue("Y")
            GridClick(frm.DGd1, 0)
            MouseClick(ExpModule1.CmdReturn(4))
            ' The ABOM01 row stays; only its first part column is emptied.
            Assert.Equal("", TestSupport.Rows(ProdDir & "ABOM01.MDB", "SELECT P01NBR FROM ABOM01").Single()("P01NBR"))
        End Using
    End Sub

    ' 下一頁 [A000] on the last page of the finished-goods list (one product) shows that page again.
    <Fact>
    Public Sub Bom_NextPageOnTheLastFinishedGoodsPage_ShowsItAgain()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            AddFinishedGood(t, "P100", "WIDGET", "99")
            MouseClick(ExpModule1.Cmd0(7))
            t.Click(cmb.CmdMaStmA1)
            Dim frm = t.Forms.FrmExpBom01
            ' The BOM form's finished-goods list; its first cell is kept to compare after 下一頁.
            MouseClick(ExpModule1.Cmd0(0))
            Dim first = frm.DGd1.Rows(0).Cells(0).Value
            MouseClick(ExpModule1.Cmd1(1))
            Assert.Equal(first, frm.DGd1.Rows(0).Cells(0).Value)
            ' The grid keeps 15 rows although one product is on file, because pages are padded to
            ' a fixed 15.
            Assert.Equal(15, frm.DGd1.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub MaterialMaster_TwoMaterialsAdded_AreStoredAndListed()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            ' CmdMaStmA3 opens FrmMegaMaStm, the material master.
            t.Click(cmb.CmdMaStmA3)
            Dim frm = t.Forms.FrmMegaMaStm
            AddMaterial(t, "M001", "SCREW M3", "12.5")
            AddMaterial(t, "M002", "NUT M3", "3")

            ' SELECT * so the fixed values AddMaterial typed can be checked: SFCTY F001 and SCST
            ' 12.5 on M001, and FCTY1 F002 on M002.
            Dim got = TestSupport.Rows(ProdDir & "MAT1.MDB", "SELECT * FROM MAT1 ORDER BY MATNBR")
            Assert.Equal(2, got.Count)
            Assert.Equal("F001", got(0)("SFCTY"))
            Assert.Equal(12.5, CDbl(got(0)("SCST")))
            Assert.Equal("F002", got(1)("FCTY1"))
            MouseClick(ExpModule1.Cmd0(1))
            ' 修改 lists the materials, with the name in column 3.
            Assert.Equal("M002", frm.DGd1.Rows(1).Cells(0).Value)
            Assert.Equal("NUT M3", frm.DGd1.Rows(1).Cells(3).Value)
            ' CmdReturn(0) leaves the list, and Cmd0(5) closes the form back to CMBALL.
            MouseClick(ExpModule1.CmdReturn(0))
            MouseClick(ExpModule1.Cmd0(5))
            Assert.False(frm.Visible)
            Assert.True(cmb.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub MaterialMaster_BlankRowClickedInModify_DeletesNoMaterial()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA3)
            Dim frm = t.Forms.FrmMegaMaStm
            AddMaterial(t, "M001", "SCREW M3", "12.5")
            AddMaterial(t, "M002", "NUT M3", "3")

            ' 修改: the list has two materials, row 2 is an empty padding row of the page.
            MouseClick(ExpModule1.Cmd0(1))
            ' Row 2 is past the two materials, and the click on it must leave MAT1 as it was.
            GridClick(frm.DGd1, 2)

            Dim got = TestSupport.Rows(ProdDir & "MAT1.MDB", "SELECT MATNBR FROM MAT1 ORDER BY MATNBR")
            Assert.Equal({"M001", "M002"}, got.Select(Function(r) CStr(r("MATNBR"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Suppliers_TwoAddedAndOneChanged_AreStored()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaPuA0)
            Dim frm = t.Forms.FrmSfaLcsList
            ' Supplier codes are accepted with Enter, not PageDown. Text1(1) is stored as SNME and
            ' Text1(29) as SCSTDLR, and PageDown in Text1(1) saves.
            For Each f In {({"F001", "ACME"}), ({"F002", "BOLTS"})}
                MouseClick(ExpModule1.Cmd0(0))
                ExpModule1.TxtNbr(0).Text = f(0)
                t.Key(ExpModule1.TxtNbr(0), Keys.Enter)
                ExpModule1.Text1(1).Text = f(1)
                ExpModule1.Text1(29).Text = "NT$"
                t.Key(ExpModule1.Text1(1), Keys.PageDown)
            Next
            MouseClick(ExpModule1.CmdReturn(0))
            ' 修改 with row 1 picked edits F002, and Text1(6) becomes its TEL1.
            MouseClick(ExpModule1.Cmd0(1))
            GridClick(frm.DGd1, 1)
            ExpModule1.Text1(6).Text = "02-1234"
            t.Key(ExpModule1.Text1(6), Keys.PageDown)

            ' Suppliers live in TABLE1 of CHPARTFA.MDB under LmfaDir, ordered here by CODE so that
            ' row 1 is F002.
            Dim got = TestSupport.Rows(LmfaDir & "CHPARTFA.MDB", "SELECT CODE, SNME, TEL1, SCSTDLR FROM TABLE1 ORDER BY CODE")
            Assert.Equal({"ACME", "BOLTS"}, got.Select(Function(r) CStr(r("SNME"))).ToArray())
            Assert.Equal("02-1234", got(1)("TEL1"))
            Assert.Equal("NT$", got(0)("SCSTDLR"))
            MouseClick(ExpModule1.CmdReturn(0))
            MouseClick(ExpModule1.Cmd0(5))
            Assert.True(cmb.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Suppliers_ExistingCodeTypedWithATrailingSpace_ShowsAndKeepsTheStoredSupplier()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaPuA0)
            MouseClick(ExpModule1.Cmd0(0))
            ExpModule1.TxtNbr(0).Text = "F001"
            t.Key(ExpModule1.TxtNbr(0), Keys.Enter)
            ExpModule1.Text1(1).Text = "ACME"
            t.Key(ExpModule1.Text1(1), Keys.PageDown)
            ' The code typed again with a trailing space must find F001, show its stored name and
            ' save the telephone into that row. The file must keep exactly one row, not gain a
            ' second supplier "F001 ".
            ExpModule1.TxtNbr(0).Text = "F001 "
            t.Key(ExpModule1.TxtNbr(0), Keys.Enter)
            Assert.Equal("ACME", ExpModule1.Text1(1).Text)
            ExpModule1.Text1(6).Text = "02-1234"
            t.Key(ExpModule1.Text1(6), Keys.PageDown)

            Dim got = TestSupport.Rows(LmfaDir & "CHPARTFA.MDB", "SELECT CODE, SNME, TEL1 FROM TABLE1")
            Assert.Equal(1, got.Count)
            Assert.Equal("ACME", got(0)("SNME"))
            Assert.Equal("02-1234", got(0)("TEL1"))
        End Using
    End Sub

    <Fact>
    Public Sub NonMrpOrder_EnteredChangedPrintedAndExported()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA3)
            AddMaterial(t, "M001", "SCREW M3", "12.5")
            AddMaterial(t, "M002", "NUT M3", "3")
            ' Cmd0(5) closes the material master so the order form can be opened from CMBALL.
            MouseClick(ExpModule1.Cmd0(5))

            AddOrder(t, cmb, "MO001", {({"M001", "100"}), ({"M002", "40"})})
            MouseClick(ExpModule1.CmdReturn(0))
            Assert.True(cmb.Visible)
            ' Each order has its own MDB under MatStkOdrDir, named after its number; ITMREC
            ' numbers its lines.
            Dim lines = TestSupport.Rows(MatStkOdrDir & "MO001.MDB", "SELECT MATNBR, BEODRQ FROM TABLE1 ORDER BY ITMREC")
            Assert.Equal({"M001", "M002"}, lines.Select(Function(r) CStr(r("MATNBR"))).ToArray())
            Assert.Equal(40.0, CDbl(lines(1)("BEODRQ")))
            ' The header total in PMAODRCD.MDB under StkDir, which is the 1370 worked out for
            ' AddOrder's two lines.
            Assert.Equal(1370.0, CDbl(TestSupport.Rows(StkDir & "PMAODRCD.MDB", "SELECT ODRAMT FROM TABLE1").Single()("ODRAMT")))

            ' 修刪: the order is picked from the list, its first line from the order, quantity changed.
            t.Click(cmb.CmdMaPuA4)
            Dim stm = t.Forms.FrmNoMrpMatOdrStm
            GridClick(stm.DGd1, 0)
            GridClick(stm.DGd1, 0)
            ExpModule1.Text1(0).Text = "150"
            t.Key(ExpModule1.Text1(0), Keys.PageDown)
            Assert.Equal(150.0, CDbl(TestSupport.Rows(MatStkOdrDir & "MO001.MDB", "SELECT BEODRQ FROM TABLE1 WHERE MATNBR='M001'").Single()("BEODRQ")))
            ' Closed before the next menu item, which opens another form on the same order.
            stm.Close()

            ' 印表: order picked, per-factory data made, printed on the Printer stand-in.
            t.Click(cmb.CmdMaPuA6)
            Dim prt = t.Forms.FrmNoMrpMatOdrPrt
            GridClick(prt.DGd1, 0)
            ' CmdPrtSend and CmdToWord are made at run time and reached only through their fields.
            ' They lead through the print form's pages to CmdDo, whose dialog is answered OK.
            MouseClick(FormControl(prt, "CmdPrtSend"))
            MouseClick(FormControl(prt, "CmdToWord"))
            t.Answers.Enqueue("OK")
            MouseClick(ExpModule1.CmdDo)
            ' The output is read from the single PRINT*.txt file the run leaves in the data
            ' folder; Single() fails if a second print job ran.
            Dim printed = File.ReadAllText(Directory.GetFiles(t.DataDir, "PRINT*.txt").Single())
            Assert.Contains("物 料 採 購 單", printed)
            Assert.Contains("MRP NO. MO001", printed)
            Assert.Contains("M002", printed)
            prt.Close()

            ' 轉 EXCEL: the same order to a workbook per factory.
            t.Click(cmb.CmdMaPuA7)
            Dim xl = t.Forms.FrmNoMrpMatOdrp
            GridClick(xl.DGd1, 0)
            MouseClick(FormControl(xl, "CmdPrtSend"))
            MouseClick(FormControl(xl, "CmdToWord"))
            MouseClick(ExpModule1.CmdDo)
            ' One workbook per factory under C:\EXCEL-ODR\<order>\, found in the data folder
            ' through FilePath. F001 is the factory AddMaterial gives every material.
            Dim book = t.FilePath("C:\EXCEL-ODR\MO001\F001.XLSX")
            Dim cells As New List(Of String)
            ' NPOI opens the workbook. Rows never written come back as Nothing and are skipped,
            ' and every cell's text is gathered so the check does not depend on the layout.
            Using wb = NPOI.SS.UserModel.WorkbookFactory.Create(book)
                Dim sh = wb.GetSheetAt(0)
                For r As Integer = 0 To sh.LastRowNum
                    If sh.GetRow(r) Is Nothing Then Continue For
                    For Each c In sh.GetRow(r).Cells
                        cells.Add(c.ToString())
                    Next
                Next
            End Using
            Assert.Contains("M001", cells)
        End Using
    End Sub

    <Fact>
    Public Sub NonMrpOrder_ZeroPriceWithNoDecimals_IsPrintedAndExported()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA3)
            AddMaterial(t, "M001", "SCREW M3", "0")
            MouseClick(ExpModule1.Cmd0(5))
            AddOrder(t, cmb, "MO001", {({"M001", "100"})})
            MouseClick(ExpModule1.CmdReturn(0))

            ' 小數點位數 不要 with a price of 0: the formatted price is empty, the amount still 0.
            t.Click(cmb.CmdMaPuA6)
            Dim prt = t.Forms.FrmNoMrpMatOdrPrt
            GridClick(prt.DGd1, 0)
            ' OptDci0 picks 不要 for 小數點位數. With a price of 0, both the print and the export must
            ' still finish: the print holds the material name, and the workbook exists.
            prt.OptDci0.Checked = True
            MouseClick(FormControl(prt, "CmdPrtSend"))
            MouseClick(FormControl(prt, "CmdToWord"))
            t.Answers.Enqueue("OK")
            MouseClick(ExpModule1.CmdDo)
            Assert.Contains("SCREW M3", File.ReadAllText(Directory.GetFiles(t.DataDir, "PRINT*.txt").Single()))
            prt.Close()

            t.Click(cmb.CmdMaPuA7)
            Dim xl = t.Forms.FrmNoMrpMatOdrp
            GridClick(xl.DGd1, 0)
            xl.OptDci0.Checked = True
            MouseClick(FormControl(xl, "CmdPrtSend"))
            MouseClick(FormControl(xl, "CmdToWord"))
            MouseClick(ExpModule1.CmdDo)
            Assert.True(File.Exists(t.FilePath("C:\EXCEL-ODR\MO001\F001.XLSX")))
        End Using
    End Sub

    <Fact>
    Public Sub NonMrpOrder_DiscountTypedIntoEmptyBox_IsStoredAsTyped()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA3)
            AddMaterial(t, "M001", "SCREW M3", "12.5")
            MouseClick(ExpModule1.Cmd0(5))
            AddOrder(t, cmb, "MO001", {({"M001", "100"})})
            MouseClick(ExpModule1.CmdReturn(0))

            ' 印表: the factory picked on the discount page, 5 typed into the emptied 折扣% box.
            t.Click(cmb.CmdMaPuA6)
            Dim prt = t.Forms.FrmNoMrpMatOdrPrt
            GridClick(prt.DGd1, 0)
            MouseClick(FormControl(prt, "CmdPrtSend"))
            MouseClick(FormControl(prt, "CmdToWord"))
            ' On the discount page, row 0 (F001) is made current, and DGd3_CellClick is called
            ' with the matching cell (0,0), as a click on it does.
            prt.DGd3.CurrentCell = prt.DGd3.Rows(0).Cells(0)
            prt.GetType().GetMethod("DGd3_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(prt, {prt.DGd3, New DataGridViewCellEventArgs(0, 0)})
            Dim box = ExpModule1.Text3(7)
            ' The box is emptied, then typing is imitated. KeyDown for 5 comes first, as the key
            ' arrives before the text changes, then SelectedText puts the 5 at the caret, because
            ' a raised KeyDown inserts no character. Enter stores it, so DSCNT for F001 in the
            ' order's file under NoMrpAcntDir must be 5.
            box.Text = ""
            t.Key(box, Keys.D5)
            box.SelectedText = "5"
            t.Key(box, Keys.Enter)
            Assert.Equal("5", box.Text)
            Assert.Equal(5.0, CDbl(TestSupport.Rows(NoMrpAcntDir & "MO001.MDB", "SELECT DSCNT FROM TABLE1 WHERE CODE='F001'").Single()("DSCNT")))
        End Using
    End Sub

    ' 修刪 插項: a line inserted in front of the first takes number 1, and each line after it moves
    ' down by one.
    <Fact>
    Public Sub NonMrpOrder_LineInsertedBeforeTheFirst_RenumbersTheOthersByOne()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA3)
            AddMaterial(t, "M001", "SCREW M3", "12.5")
            AddMaterial(t, "M002", "NUT M3", "3")
            AddMaterial(t, "M003", "WASHER M3", "1")
            MouseClick(ExpModule1.Cmd0(5))
            AddOrder(t, cmb, "MO001", {({"M001", "100"}), ({"M002", "40"})})
            MouseClick(ExpModule1.CmdReturn(0))

            t.Click(cmb.CmdMaPuA4)
            Dim stm = t.Forms.FrmNoMrpMatOdrStm
            GridClick(stm.DGd1, 0)
            MouseClick(ExpModule1.Cmd0(3))
            GridClick(stm.DGd1, 0)
            ' The inserted line is typed as in AddOrder: the material accepted with PageDown, then
            ' quantity 7 saved with PageDown.
            ExpModule1.TxtNbr(0).Text = "M003"
            ExpModule1.TxtNbr(2).Text = "N"
            t.Key(ExpModule1.TxtNbr(0), Keys.PageDown)
            ExpModule1.Text1(0).Text = "7"
            t.Key(ExpModule1.Text1(0), Keys.PageDown)
            stm.Close()
            Dim lines = TestSupport.Rows(MatStkOdrDir & "MO001.MDB", "SELECT MATNBR, ITMREC FROM TABLE1 ORDER BY ITMREC")
            Assert.Equal({"M003", "M001", "M002"}, lines.Select(Function(r) CStr(r("MATNBR"))).ToArray())
            Assert.Equal({1.0, 2.0, 3.0}, lines.Select(Function(r) CDbl(r("ITMREC"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub NonMrpOrder_NumberAlreadyUsed_IsRefusedAndBackToCmball()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            AddOrder(t, cmb, "MO001", {})
            MouseClick(ExpModule1.CmdReturn(0))
            ' The same number a second time is refused at the header's PageDown: the form hides,
            ' CMBALL is shown, and PMAODRCD keeps a single header row.
            AddOrder(t, cmb, "MO001", {})
            Assert.Contains("系統中已經有此物料訂單號了", t.Messages.Last())
            Assert.False(t.Forms.FrmNoMrpMatOdrStm.Visible)
            Assert.True(cmb.Visible)
            Assert.Single(TestSupport.Rows(StkDir & "PMAODRCD.MDB", "SELECT MAODNBR FROM TABLE1"))
        End Using
    End Sub

    <Fact>
    Public Sub NonMrpOrder_StockOrderNotYetClosed_IsListedAsNotClosed()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            ' 庫存訂單: the header's stock mark (Text3(9)) is S.
            t.Click(cmb.CmdMaPuA3)
            ExpModule1.Text3(0).Text = "MO001"
            ' Text3(9) is filled before the header's PageDown so the header is saved with it, as
            ' JOINMSTK.
            ExpModule1.Text3(9).Text = "S"
            t.Key(ExpModule1.Text3(0), Keys.PageDown)
            MouseClick(ExpModule1.CmdReturn(0))
            Assert.Equal("S", CStr(TestSupport.Rows(StkDir & "PMAODRCD.MDB", "SELECT JOINMSTK FROM TABLE1").Single()("JOINMSTK")))

            ' The order list shows it as not closed, not the blank date 12/30/1899 as a closing date.
            t.Click(cmb.CmdMaPuA4)
            ' DGd1(4, 0) is column 4 of row 0; the column index comes first.
            Assert.Equal("尚未結案, 庫存訂單", CStr(t.Forms.FrmNoMrpMatOdrStm.DGd1(4, 0).Value))
        End Using
    End Sub

    <Fact>
    Public Sub BuyByTransfer_ShowsThePurchasePage_AndNothingRegisters()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ' The registration values before and after are compared rather than fixed, so the
            ' check holds whatever the fresh trial wrote.
            Dim before = TestSupport.Rows("C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB", "SELECT REGKEY, AUT, EXPIRYDATE FROM REGDATA").Single()
            t.Click(exp.CmdTfrBuy)
            Dim frm = t.Forms.BuyRegist
            Assert.True(frm.BtnCfm.Visible)
            Assert.True(frm.Web1.Visible)
            ' The page is asked for with the machine's data, which GETPCDATA put into TxtToWeb.
            Assert.Contains("{", frm.TxtToWeb.Text)
            ' BtnCfm gives the not-registered message, hides BuyRegist, and leaves REGKEY and
            ' EXPIRYDATE as they were.
            t.Click(frm.BtnCfm)
            Assert.Contains("你的註冊或並未成功", t.Messages.Last())
            Assert.False(frm.Visible)
            Dim after = TestSupport.Rows("C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB", "SELECT REGKEY, AUT, EXPIRYDATE FROM REGDATA").Single()
            Assert.Equal(before("REGKEY"), after("REGKEY"))
            Assert.Equal(before("EXPIRYDATE"), after("EXPIRYDATE"))
        End Using
    End Sub

    <Fact>
    Public Sub FreeEdition_RegisterWithoutKey_IsRefused()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ' CmdSeed opens BuyRegist for the free edition with an empty key box, and BtnReg with
            ' no key is refused and the form hidden.
            t.Click(exp.CmdSeed)
            Dim frm = t.Forms.BuyRegist
            Assert.Equal("請點此註冊(免費版)", frm.BtnReg.Text)
            Assert.Equal("", frm.TxtKey.Text)
            t.Click(frm.BtnReg)
            Assert.Contains("你沒有輸入產品金鑰", t.Messages.Last())
            Assert.False(frm.Visible)
        End Using
    End Sub
    <Fact>
    Public Sub NonMrpOrder_ClosedThenCancelled_MovesItsQuantityIntoAndOutOfTheMaterialMaster()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA3)
            AddMaterial(t, "M001", "SCREW M3", "12.5")
            MouseClick(ExpModule1.Cmd0(5))
            AddOrder(t, cmb, "MO001", {({"M001", "100"})})
            MouseClick(ExpModule1.CmdReturn(0))

            ' CmdMaPuA5, then a click on MO001, expands the order, reported as 已經展好了.
            t.Click(cmb.CmdMaPuA5)
            GridClick(t.Forms.FrmNoMrpMatOdrStm.DGd1, 0)
            Assert.Contains("已經展好了", t.Messages.Last())

            ' The Y is queued for the closing question. Closing stamps MRPCLOSE with today and
            ' puts the order's 100 into ODRQ of M001 in MAT1.
            t.Answers.Enqueue("Y")
            t.Click(cmb.CmdMaPuA8)
            GridClick(t.Forms.FrmNoMrpMatOdrStm.DGd1, 0)
            Assert.Contains("已經結案了", t.Messages.Last())
            Assert.Equal(Today, CDate(TestSupport.Rows(StkDir & "PMAODRCD.MDB", "SELECT MRPCLOSE FROM TABLE1").Single()("MRPCLOSE")))
            Assert.Equal(100.0, CDbl(TestSupport.Rows(ProdDir & "MAT1.MDB", "SELECT ODRQ FROM MAT1").Single()("ODRQ")))

            ' Cancelling, also confirmed with Y, takes the 100 back out of ODRQ. It resets
            ' MRPCLOSE to 12/30/1899, day zero of OLE Automation dates, which is how a blank date
            ' reads back.
            t.Answers.Enqueue("Y")
            t.Click(cmb.CmdMaPuA9)
            GridClick(t.Forms.FrmNoMrpMatOdrStm.DGd1, 0)
            Assert.Contains("已經撤銷了", t.Messages.Last())
            Assert.Equal(#12/30/1899#, CDate(TestSupport.Rows(StkDir & "PMAODRCD.MDB", "SELECT MRPCLOSE FROM TABLE1").Single()("MRPCLOSE")))
            Assert.Equal(0.0, CDbl(TestSupport.Rows(ProdDir & "MAT1.MDB", "SELECT ODRQ FROM MAT1").Single()("ODRQ")))
            Assert.True(cmb.Visible)
        End Using
    End Sub
    <Fact>
    Public Sub BuyFromCmball_RefusedWithoutTheVendor_ReturnsToCmball()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            ' From CMBALL, BtnCfm's refusal must bring CMBALL back and leave EXPALL hidden.
            t.Click(cmb.CmdTfrBuy)
            Dim frm = t.Forms.BuyRegist
            Assert.True(frm.BtnCfm.Visible)
            t.Click(frm.BtnCfm)
            Assert.Contains("你的註冊或並未成功", t.Messages.Last())
            Assert.False(frm.Visible)
            Assert.True(cmb.Visible)
            Assert.False(t.Forms.EXPALL.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ReportTutorial_StepsGoOnAsTheUserClicksWhereThePointerWouldHaveClicked()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            ' Tutorial login, then CmdDoBig, then CmdRpt0 opens ReportTutor in place of EXPALL.
            t.Click(exp.CmdBig)
            t.Click(exp.CmdDoBig)
            t.Click(exp.CmdRpt0)
            Dim rt = t.Forms.ReportTutor
            Assert.True(rt.Visible)
            Assert.False(exp.Visible)
            ' The welcome page's 下一頁 makes the demo lists and shows step 1 of the P/I.
            MouseClick(rt.CmdNextPage)
            Assert.Equal("PIC-PITEST", rt.Text30.Text)
            Assert.True(rt.CmdNextStep.Visible)
            ' The demo lists include the customer TEST in CSTMLIST.MDB under OCstmDir.
            Assert.Single(TestSupport.Rows(OCstmDir & "CSTMLIST.MDB", "SELECT SNME FROM CSTMLIST WHERE SNME='TEST'"))
            ' The step buttons, and where the program clicked for the user (Cmd010, CmdSave) the user clicks.
            For Each b In {rt.CmdNextStep, rt.CmdNextPage, rt.Cmd010, rt.CmdNextStep, rt.CmdNextPage, rt.CmdSave}
                MouseClick(b)
            Next
            ' The saved P/I in PIRECORD.MDB holds the title TEST and the country KUWAIT, and the
            ' P/I also gets its own MDB under OPIDIR.
            Dim pi = TestSupport.Rows(OperDir & "PIRECORD.MDB", "SELECT TLE, COUNTRY FROM PIRECORD WHERE PINUMBER='PIC-PITEST'").Single()
            Assert.Equal("TEST", pi("TLE"))
            Assert.Equal("KUWAIT", pi("COUNTRY"))
            Assert.True(File.Exists(t.FilePath(OPIDIR & "PIC-PITEST.MDB")))
            ' Closing the tutorial's window brings the main menu back.
            rt.Close()
            ' Closing ReportTutor brings EXPALL back.
            Assert.True(exp.Visible)
        End Using
    End Sub

    ' The tutorial's P/I for a customer with a second and a third term keeps each term in its own column.
    <Fact>
    Public Sub ReportTutorial_CustomerWithThirdTerm_PiKeepsItAsTerm3()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            t.Click(exp.CmdBig)
            t.Click(exp.CmdDoBig)
            t.Click(exp.CmdRpt0)
            Dim rt = t.Forms.ReportTutor
            MouseClick(rt.CmdNextPage)
            ' Edited after the first 下一頁 has made the demo customer and before the P/I steps read
            ' it.
            Dim rs = t.OpenTable(OCstmDir & "CSTMLIST.MDB", "CSTMLIST")
            ' Walks to the row whose trimmed SNME is TEST.
            Do Until Trim(rs.Fields("SNME").Value) = "TEST"
                rs.MoveNext()
            Loop
            rs.Fields("TERM2").Value = "NET 30"
            rs.Fields("TERM3").Value = "NO PARTIAL"
            rs.Update()
            rs.Close()
            For Each b In {rt.CmdNextStep, rt.CmdNextPage, rt.Cmd010, rt.CmdNextStep, rt.CmdNextPage, rt.CmdSave}
                MouseClick(b)
            Next
            ' Each term comes through to its own PIRECORD column: NET 30 in TERM2 and NO PARTIAL
            ' in TERM3.
            Dim pi = TestSupport.Rows(OperDir & "PIRECORD.MDB", "SELECT TERM2, TERM3 FROM PIRECORD WHERE PINUMBER='PIC-PITEST'").Single()
            Assert.Equal("NET 30", pi("TERM2"))
            Assert.Equal("NO PARTIAL", pi("TERM3"))
        End Using
    End Sub

    ' The report tutorial led through the P/I (three lines typed, the rest made by the program) and the quotation's first
    ' line to its currency step: every step button and every button the pointer would have clicked, in order.
    Private Shared Function ReachCurrencyStep(ByVal t As TestSupport) As ReportTutor
        Dim exp = t.StartExp()
        t.Click(exp.CmdBig)
        t.Click(exp.CmdDoBig)
        t.Click(exp.CmdRpt0)
        Dim rt = t.Forms.ReportTutor
        ' nextLine holds the same six clicks and is used twice; each pass ends with the price
        ' lookup CmdHiLowRtn.
        Dim nextLine As Control() = {rt.CmdNextPage, rt.Cmd120, rt.CmdNextPage, rt.Cmd115, rt.CmdNextPage, rt.CmdHiLowRtn}
        ' Clicks are replayed in list order. The P/I pages and their save (CmdSave) come first,
        ' then the quotation's lines, which end with CmdOdQtSt0, Cmd12, CmdOdQtSt1 and Cmd20 to
        ' reach the currency box Text710.
        Dim steps As New List(Of Control) From {rt.CmdNextPage, rt.CmdNextStep, rt.CmdNextPage, rt.Cmd010, rt.CmdNextStep, rt.CmdNextPage,
            rt.CmdSave, rt.CmdNextPage, rt.Cmd115, rt.CmdNextStep, rt.CmdNextStep, rt.CmdNextPage, rt.CmdHiLowRtn}
        steps.AddRange(Enumerable.Repeat(Of Control)(rt.CmdNextStep, 6))
        steps.AddRange(nextLine)
        steps.AddRange(nextLine)
        steps.AddRange({rt.CmdNextPage, rt.Cmd120, rt.CmdNextPage, rt.Cmd010, rt.CmdNextPage, rt.CmdSave, rt.CmdNextPage, rt.Cmd115,
            rt.CmdNextPage, rt.CmdHiLowRtn, rt.CmdOdQtSt0, rt.Cmd12, rt.CmdOdQtSt1, rt.Cmd20})
        For Each b In steps
            MouseClick(b)
        Next
        ' The currency step is reached: quotation PIC-QTTEST is on screen, and Text710 shows the
        ' current currency NT$.
        Assert.Equal("PIC-QTTEST", rt.Text30.Text)
        Assert.True(rt.Text710.Visible)
        Assert.Equal("NT$", rt.Text710.Text)
        Return rt
    End Function

    <Fact>
    Public Sub ReportTutorial_CurrencyLeftUnchanged_SaysSoAndGoesOnToTheVolumeStep()
        Using t As New TestSupport()
            Dim rt = ReachCurrencyStep(t)
            ' Cmd22 with the currency left as NT$ says 你沒變更幣別 and skips the item frame. It keeps
            ' PiQtMfaDlr, and Text832 points to the volume step.
            MouseClick(rt.Cmd22)
            Assert.Equal("你沒變更幣別", t.Messages.Last())
            Assert.False(rt.FrameItemType.Visible)
            Assert.Equal("NT$", ExpTableStru.PiQtMfaDlr)
            Assert.Equal("接下來請你將滑鼠移到[要修改材積請點此按鈕]", rt.Text832.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ReportTutorial_NewCurrencyWithOption1_TakesTheTypedCode()
        Using t As New TestSupport()
            Dim rt = ReachCurrencyStep(t)
            rt.Text710.Text = "US$"
            ' A changed code makes Cmd22 show FrameItemType. OptItem0 with Cmd24 takes the typed
            ' US$, labels Text183 幣別US$, and sets the rate to 30.1.
            MouseClick(rt.Cmd22)
            Assert.True(rt.FrameItemType.Visible)
            rt.OptItem0.Checked = True
            MouseClick(rt.Cmd24)
            Assert.Equal("US$", ExpTableStru.PiQtMfaDlr)
            Assert.Equal("幣別US$", rt.Text183.Text)
            Assert.Equal(30.1, ExpTableStru.PiQtMfaRate)
        End Using
    End Sub

    ' The quotation history looked up with only the country box filled: a row of that country is found, so no
    ' "country did not buy" warning.
    <Fact>
    Public Sub ReportTutorial_QuotationHistoryByCountryOnly_FindsTheCountrysRow()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            t.Click(exp.CmdBig)
            t.Click(exp.CmdDoBig)
            t.Click(exp.CmdRpt0)
            Dim rt = t.Forms.ReportTutor
            Dim nextLine As Control() = {rt.CmdNextPage, rt.Cmd120, rt.CmdNextPage, rt.Cmd115, rt.CmdNextPage, rt.CmdHiLowRtn}
            Dim steps As New List(Of Control) From {rt.CmdNextPage, rt.CmdNextStep, rt.CmdNextPage, rt.Cmd010, rt.CmdNextStep, rt.CmdNextPage,
                rt.CmdSave, rt.CmdNextPage, rt.Cmd115, rt.CmdNextStep, rt.CmdNextStep, rt.CmdNextPage, rt.CmdHiLowRtn}
            steps.AddRange(Enumerable.Repeat(Of Control)(rt.CmdNextStep, 6))
            steps.AddRange(nextLine)
            steps.AddRange(nextLine)
            steps.AddRange({rt.CmdNextPage, rt.Cmd120, rt.CmdNextPage, rt.Cmd010, rt.CmdNextPage, rt.CmdSave, rt.CmdNextPage, rt.Cmd115,
                rt.CmdNextPage, rt.CmdHiLowRtn})
            For Each b In steps
                MouseClick(b)
            Next
            ' The customer box is emptied and only the country typed. Only the messages after
            ' "before" are checked, so warnings from the earlier steps do not count.
            rt.TxtCstm.Text = ""
            rt.TxtCnty.Text = "KUWAIT"
            Dim before = t.Messages.Count
            MouseClick(rt.CmdOdQtSt0)
            Assert.DoesNotContain(t.Messages.Skip(before), Function(m) m.Contains("此國家此編號該客戶沒有買過"))
            ' The history grid is shown.
            Assert.True(rt.DGd1.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ReportTutorial_VolumeUnitOnlyRelabelledToCbm_TakesTheFreightPerCbm()
        Using t As New TestSupport()
            Dim rt = ReachCurrencyStep(t)
            ' The currency is kept with Cmd22, then Cmd21 opens the volume step. Text711 shows
            ' unit 1, FRTCAC is 1, and MFRT is non-zero, so the factor below is checked on a real
            ' number.
            MouseClick(rt.Cmd22)
            MouseClick(rt.Cmd21)
            Assert.Equal("1", rt.Text711.Text)
            Assert.Equal("1", ExpTableStru.FRTCAC)
            Assert.NotEqual(0.0, CDbl(ExpTableStru.MFRT))
            ' Unit 2 is typed, Cmd23 shows the item frame, and OptItem0 with Cmd25 applies it, so
            ' Text187 reads 材積2. CBM. For example, an MFRT of 2 must give a PiQtUseMfrt of 70.63
            ' (2 × 35.315), compared to 6 decimal places.
            rt.Text711.Text = "2"
            MouseClick(rt.Cmd23)
            Assert.True(rt.FrameItemType.Visible)
            rt.OptItem0.Checked = True
            MouseClick(rt.Cmd25)
            Assert.Equal("材積2. CBM", rt.Text187.Text)
            ' Freight is quoted per CFT, so one CBM (35.315 CFT) costs 35.315 times as much.
            Assert.Equal(CDbl(ExpTableStru.MFRT) * ExpTableStru.CbmToCftRate, ExpTableStru.PiQtUseMfrt, 6)
        End Using
    End Sub

    ' 修改資料 in the MEGA edition, the in-house number kept: with the measure box cleared and the retail price changed,
    ' the save asks about the group as usual (Yes: the edited values) and stores the new price and a measure of 0
    ' (the item added in the standard layout with a measure of 5).
    <Fact>
    Public Sub F52_MegaModifyWithTheMeasureBoxCleared_SavesThePriceAndMeasure0()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            MouseClick(ExpModule1.Cmd0(0))
            ExpModule1.TxtNbr(0).Text = "P100"
            t.Key(ExpModule1.TxtNbr(0), Keys.PageDown)
            ExpModule1.Text1(21).Text = "WIDGET"
            ' Added in the standard layout: Text1(23) is the measure (5), and Text1(32) is the
            ' retail price.
            ExpModule1.Text1(23).Text = "5"
            ExpModule1.Text1(32).Text = "99"
            t.Key(ExpModule1.Text1(21), Keys.PageDown)
            ' CaseType MEGA is set only now, so the same item is listed and opened in the MEGA
            ' layout, where the measure box is Text1(14) and the retail price is Text1(31).
            CaseType = "MEGA"
            MouseClick(ExpModule1.Cmd0(1))
            GridClick(t.Forms.FrmA000Stm.DGd1, 0)
            ExpModule1.Text1(14).Text = ""
            ExpModule1.Text1(31).Text = "150"
            ' Y takes the edited values for the group, so the cleared box must become MEA 0 and
            ' the price RPRC 150.
            t.Answers.Enqueue("Y")
            t.Key(ExpModule1.Text1(31), Keys.PageDown)
            Dim got = TestSupport.Rows(ProdDir & "A000.MDB", "SELECT MEA, RPRC FROM A000").Single()
            Assert.Equal(0.0, CDbl(got("MEA")))
            Assert.Equal(150.0, CDbl(got("RPRC")))
        End Using
    End Sub

    ' The same in the standard layout (pack box cleared, retail price changed).
    <Fact>
    Public Sub F52_ModifyWithThePackBoxCleared_SavesThePriceAndPack0()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            MouseClick(ExpModule1.Cmd0(0))
            ExpModule1.TxtNbr(0).Text = "P100"
            t.Key(ExpModule1.TxtNbr(0), Keys.PageDown)
            ExpModule1.Text1(21).Text = "WIDGET"
            ExpModule1.Text1(25).Text = "12"
            ExpModule1.Text1(32).Text = "99"
            t.Key(ExpModule1.Text1(21), Keys.PageDown)
            MouseClick(ExpModule1.Cmd0(1))
            GridClick(t.Forms.FrmA000Stm.DGd1, 0)
            ' The cleared pack box must be saved as PACK 0 together with the new price of 150.
            ExpModule1.Text1(25).Text = ""
            ExpModule1.Text1(32).Text = "150"
            t.Answers.Enqueue("Y")
            t.Key(ExpModule1.Text1(32), Keys.PageDown)
            Dim got = TestSupport.Rows(ProdDir & "A000.MDB", "SELECT PACK, RPRC FROM A000").Single()
            Assert.Equal(0.0, CDbl(got("PACK")))
            Assert.Equal(150.0, CDbl(got("RPRC")))
        End Using
    End Sub

    ' 修改資料 after the form was moved right: 下一頁 redraws the list with the grid at the form's own left edge.
    <Fact>
    Public Sub F53_ListRedrawnAfterTheFormMoved_KeepsTheGridAtTheFormsEdge()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            AddFinishedGood(t, "P100", "WIDGET", "99")
            MouseClick(ExpModule1.Cmd0(1))
            Dim frm = t.Forms.FrmA000Stm
            ' The form's Left is its screen position, while DGd1.Left is measured inside the form.
            ' After the redraw it must still be 20, not shifted by the form's 300.
            frm.Left = 300
            MouseClick(ExpModule1.Cmd1(1))
            Assert.Equal(20, frm.DGd1.Left)
        End Using
    End Sub

    ' 詞庫添修 (the parts-name list) opened after the form was moved right: its grid too sits at the form's own left
    ' edge.
    <Fact>
    Public Sub F53_PartNameListAfterTheFormMoved_KeepsTheGridAtTheFormsEdge()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            Dim frm = t.Forms.FrmA000Stm
            frm.Left = 300
            ' Cmd0(6) is 詞庫添修, and its list too must place DGd1 at 20 inside the moved form.
            MouseClick(ExpModule1.Cmd0(6))
            Assert.Equal(20, frm.DGd1.Left)
        End Using
    End Sub

    ' The temporary order-record file: SelreliaTempLodrcd makes TEMPLODRD.MDB and its TABLE1.
    <Fact>
    Public Sub F60_TempOrderRecordFile_IsMadeWithItsTable()
        Using t As New TestSupport()
            t.LoginCmb()
            ' SelreliaTempLodrcd is called straight from its module after LoginCmb. The file under
            ' ProdTempDir must then open table-direct with TABLE1's 11 fields.
            MfaBrarorexA.SelreliaTempLodrcd()
            Dim rs = t.OpenTable(ProdTempDir & "TEMPLODRD.MDB", "TABLE1")
            Assert.Equal(11, rs.Fields.Count)
            rs.Close()
        End Using
    End Sub

    ' One order MO001 of one material, entered from CMBALL as a user does.
    Private Shared Sub OneLineOrderForPrint(ByVal t As TestSupport, ByVal cmb As CMBALL)
        ' The material's factory is F001, and order MO001 has one line, M001 × 100 at 12.5.
        t.Click(cmb.CmdMaStmA3)
        AddMaterial(t, "M001", "SCREW M3", "12.5")
        MouseClick(ExpModule1.Cmd0(5))
        AddOrder(t, cmb, "MO001", {({"M001", "100"})})
        MouseClick(ExpModule1.CmdReturn(0))
    End Sub

    ' 印表: our company A000 (the print page's default) has a contact line too wide at 11 and at 10
    ' points but not at 9: it is printed at 9, with the fax-to-e-mail gap as wide as the tel-to-fax gap.
    <Fact>
    Public Sub F55_ContactLineTooWideAt10Points_IsPrintedAt9WithEvenGaps()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            OneLineOrderForPrint(t, cmb)
            t.Click(cmb.CmdMaPuA6)
            Dim prt = t.Forms.FrmNoMrpMatOdrPrt
            GridClick(prt.DGd1, 0)
            MouseClick(FormControl(prt, "CmdPrtSend"))
            MouseClick(FormControl(prt, "CmdToWord"))
            ' The company row A000 is written into CHPARTFA after CmdPrtSend and CmdToWord have
            ' opened their pages and before CmdDo, so the print run reads it from the file.
            Dim rs = t.OpenTable(LmfaDir & "CHPARTFA.MDB", "TABLE1")
            rs.AddNew()
            rs.Fields("CODE").Value = "A000"
            rs.Fields("NAME").Value = "PELNEREX TRADING CO."
            rs.Fields("ADD1").Value = "12 MINSHENG E. RD."
            rs.Fields("ADD2").Value = "TAIPEI"
            rs.Fields("TEL1").Value = "+886 (02) 2715-3000 EXT. 2345"
            rs.Fields("FAX1").Value = "+886 (02) 2715-3001"
            rs.Fields("EMAIL1").Value = "INTERNATIONAL.PURCHASING@PELNEREX.COM.TW"
            rs.Update()
            rs.Close()
            t.Answers.Enqueue("OK")
            MouseClick(ExpModule1.CmdDo)

            Dim printed = File.ReadAllLines(Directory.GetFiles(t.DataDir, "PRINT*.txt").Single())
            ' Finds the first print line of the form TEXT x=… size=… text="<prefix>…, capturing x
            ' and size. Regex.Escape makes the prefix match literally, and FirstOrDefault gives
            ' Nothing when no line matches.
            Dim item = Function(start As String) printed.Select(Function(l) Regex.Match(l, "^TEXT x=(\S+) .* size=(\S+) .* text=""" & Regex.Escape(start))).FirstOrDefault(Function(m) m.Success)
            Dim tel = item("TEL: "), fax = item("FAX: "), mail = item("E-MAIL: ")
            Assert.NotNull(tel)
            ' Each of TEL, FAX and E-MAIL is printed at 9 points.
            Assert.Equal({"9", "9", "9"}, {tel.Groups(2).Value, fax.Groups(2).Value, mail.Groups(2).Value})
            ' The form's private Graphics g is used so that the texts are measured on the same
            ' Graphics the form holds.
            Dim g = DirectCast(prt.GetType().GetField("g", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(prt), Drawing.Graphics)
            Dim f9 As New Drawing.Font("TIMES NEW ROMAN", 9)
            ' MeasureString returns pixels, and ×15 scales them to the print file's x units (15
            ' per pixel, as twips at 96 DPI). The joined TEL+FAX string is measured once instead
            ' of adding two widths, so MeasureString's padding is counted only once.
            Dim telW = g.MeasureString("TEL: +886 (02) 2715-3000 EXT. 2345", f9).Width * 15
            Dim telFaxW = g.MeasureString("TEL: +886 (02) 2715-3000 EXT. 2345FAX: +886 (02) 2715-3001", f9).Width * 15
            ' 567 is taken as the x where the TEL text starts, so what is left of FAX's x after it
            ' and TEL's width is one gap. Doing the same for E-MAIL with both TEL and FAX
            ' subtracted leaves two gaps, which must equal twice the first within 1; a gap of 300,
            ' for example, allows 599 to 601.
            Dim gapBeforeFax = CDbl(fax.Groups(1).Value) - 567 - telW
            Dim gapsBeforeMail = CDbl(mail.Groups(1).Value) - 567 - telFaxW
            Assert.True(gapBeforeFax > 0)
            Assert.InRange(gapsBeforeMail, 2 * gapBeforeFax - 1, 2 * gapBeforeFax + 1)
        End Using
    End Sub

    ' 轉 EXCEL: the ten shipping-mark lines typed on the marks page each stand once in the header.
    <Fact>
    Public Sub F56_ExcelOrderHeader_HoldsEachShippingMarkLineOnce()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            OneLineOrderForPrint(t, cmb)
            t.Click(cmb.CmdMaPuA7)
            Dim xl = t.Forms.FrmNoMrpMatOdrp
            GridClick(xl.DGd1, 0)
            MouseClick(FormControl(xl, "CmdPrtSend"))
            ' Text8(2) to Text8(11) are the ten mark boxes on the page CmdPrtSend opened. Box i
            ' gets MARK LINE i−1, so the lines run from 1 to 10.
            For i As Integer = 2 To 11
                ExpModule1.Text8(i).Text = "MARK LINE " & (i - 1)
            Next
            MouseClick(FormControl(xl, "CmdToWord"))
            MouseClick(ExpModule1.CmdDo)

            Dim cells As New List(Of String)
            Using wb = NPOI.SS.UserModel.WorkbookFactory.Create(t.FilePath("C:\EXCEL-ODR\MO001\F001.XLSX"))
                Dim sh = wb.GetSheetAt(0)
                For r As Integer = 0 To sh.LastRowNum
                    If sh.GetRow(r) Is Nothing Then Continue For
                    For Each c In sh.GetRow(r).Cells
                        cells.Add(c.ToString())
                    Next
                Next
            End Using
            For n As Integer = 1 To 10
                Assert.Equal(1, cells.Where(Function(c) c = "MARK LINE " & n).Count())
            Next
        End Using
    End Sub

    ' The report tutorial's quotation line: the price lookup (CmdHiLowRtn) on a factory product whose date and number columns are empty
    ' fills the boxes but leaves the stored product as it was.
    <Fact>
    Public Sub F68_PriceLookupOfAProductWithEmptyColumns_LeavesTheStoredProductUnchanged()
        Using t As New TestSupport()
            Dim exp = t.StartExp()
            t.Click(exp.CmdBig)
            t.Click(exp.CmdDoBig)
            t.Click(exp.CmdRpt0)
            Dim rt = t.Forms.ReportTutor
            Dim nextLine As Control() = {rt.CmdNextPage, rt.Cmd120, rt.CmdNextPage, rt.Cmd115, rt.CmdNextPage, rt.CmdHiLowRtn}
            Dim steps As New List(Of Control) From {rt.CmdNextPage, rt.CmdNextStep, rt.CmdNextPage, rt.Cmd010, rt.CmdNextStep, rt.CmdNextPage,
                rt.CmdSave, rt.CmdNextPage, rt.Cmd115, rt.CmdNextStep, rt.CmdNextStep, rt.CmdNextPage, rt.CmdHiLowRtn}
            steps.AddRange(Enumerable.Repeat(Of Control)(rt.CmdNextStep, 6))
            steps.AddRange(nextLine)
            steps.AddRange(nextLine)
            ' The same clicks as ReachCurrencyStep, stopped before the quotation's first price
            ' lookup so the product's stored values can be emptied first.
            steps.AddRange({rt.CmdNextPage, rt.Cmd120, rt.CmdNextPage, rt.Cmd010, rt.CmdNextPage, rt.CmdSave, rt.CmdNextPage, rt.Cmd115,
                rt.CmdNextPage})
            For Each b In steps
                MouseClick(b)
            Next
            ' The quotation's first line: factory AMPLE, product 07-0331-G1-0101, its quote date and price never set.
            Assert.Equal("AMPLE", rt.Text60.Text)
            ' The factory's product file lives under OFctyDir, named after the factory. The
            ' product row is found by its trimmed NBR, and its QDTE and QPRC are set to Null.
            Dim mdb = OFctyDir & "AMPLE.MDB"
            Dim rs = t.OpenTable(mdb, "TABLE1")
            Do Until Trim(rs.Fields("NBR").Value) = "07-0331-G1-0101"
                rs.MoveNext()
            Loop
            rs.Fields("QDTE").Value = DBNull.Value
            rs.Fields("QPRC").Value = DBNull.Value
            rs.Update()
            rs.Close()
            ' The lookup fills Text116 with 100. The row must still read back Null in both
            ' columns, so the lookup wrote nothing to it.
            MouseClick(rt.CmdHiLowRtn)
            Assert.Equal("100", rt.Text116.Text)
            Dim row = TestSupport.Rows(mdb, "SELECT QDTE, QPRC FROM TABLE1 WHERE NBR='07-0331-G1-0101'").Single()
            Assert.True(IsDBNull(row("QDTE")))
            Assert.True(IsDBNull(row("QPRC")))
        End Using
    End Sub

    ' 印表: supplier F001 is on file and the marks are typed on the marks page. The block is too wide
    ' at 11 points; with long mark lines it fits at 10, with a long supplier line and no marks only
    ' at 9. It is printed, its order-number and supplier rows at that size; so too after our own
    ' contact line (A000, as in F55) was printed at 9.
    <Theory>
    <InlineData("CHIN YANG FASTENER CO., LTD.", "04-2359-1234", "04-2359-5678", "PELNEREX (DIAMOND)|KAOHSIUNG, TAIWAN|C/NO.: 1 - UP|MADE IN TAIWAN R.O.C", False, "10")>
    <InlineData("CHIN YANG INDUSTRIAL CO., LTD.", "+886-4-2359-1234 EXT. 305", "+886-4-2359-5678", "", False, "9")>
    <InlineData("CHIN YANG FASTENER CO., LTD.", "04-2359-1234", "04-2359-5678", "PELNEREX (DIAMOND)|KAOHSIUNG, TAIWAN|C/NO.: 1 - UP|MADE IN TAIWAN R.O.C", True, "10")>
    Public Sub F55_OrderBlockTooWideAt11Points_IsPrintedSmaller(ByVal supplier As String, ByVal tel As String, ByVal fax As String, ByVal marks As String, ByVal ourContact As Boolean, ByVal size As String)
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            OneLineOrderForPrint(t, cmb)
            ' Supplier F001 is written before the print form opens. With ourContact, a company row
            ' A000 is added too, so that case also covers the block printed after our own contact
            ' line.
            Dim rs = t.OpenTable(LmfaDir & "CHPARTFA.MDB", "TABLE1")
            rs.AddNew()
            rs.Fields("CODE").Value = "F001"
            rs.Fields("NAME").Value = supplier
            rs.Fields("ADD1").Value = "NO. 1250, SEC. 4, TAIWAN BLVD,"
            rs.Fields("ADD2").Value = "XITUN DIST., TAICHUNG CITY"
            rs.Fields("TEL1").Value = tel
            rs.Fields("FAX1").Value = fax
            rs.Fields("SCSTDLR").Value = "NT$"
            rs.Update()
            If ourContact Then
                rs.AddNew()
                rs.Fields("CODE").Value = "A000"
                rs.Fields("NAME").Value = "PELNEREX TRADING CO."
                rs.Fields("ADD1").Value = "12 MINSHENG E. RD."
                rs.Fields("ADD2").Value = "TAIPEI"
                rs.Fields("TEL1").Value = "+886 (02) 2715-3000 EXT. 2345"
                rs.Fields("FAX1").Value = "+886 (02) 2715-3001"
                rs.Fields("EMAIL1").Value = "INTERNATIONAL.PURCHASING@PELNEREX.COM.TW"
                rs.Update()
            End If
            rs.Close()
            t.Click(cmb.CmdMaPuA6)
            Dim prt = t.Forms.FrmNoMrpMatOdrPrt
            GridClick(prt.DGd1, 0)
            MouseClick(FormControl(prt, "CmdPrtSend"))
            ' The marks are split on |. An empty string splits into one empty line, so in the
            ' second case all ten boxes stay empty; the four-line cases fill boxes 2 to 5 and
            ' leave boxes 6 to 11 empty.
            Dim lines = marks.Split("|"c)
            For i As Integer = 2 To 11
                ExpModule1.Text8(i).Text = If(i - 2 < lines.Length, lines(i - 2), "")
            Next
            MouseClick(FormControl(prt, "CmdToWord"))
            t.Answers.Enqueue("OK")
            MouseClick(ExpModule1.CmdDo)

            Dim printed = File.ReadAllLines(Directory.GetFiles(t.DataDir, "PRINT*.txt").Single())
            ' Finds the first TEXT line whose text begins with the given string. The order row and
            ' the supplier row are matched with the exact spacing the program prints: two spaces
            ' after the colon, and none after TEL: or FAX:.
            Dim row = Function(text As String) printed.FirstOrDefault(Function(l) l.StartsWith("TEXT ") AndAlso l.Contains(" text=""" & text))
            Dim order = row("訂單號碼:  MO001"), supplierRow = row("供應廠商:  " & supplier & " TEL:" & tel & " FAX:" & fax)
            Assert.NotNull(order)
            Assert.NotNull(supplierRow)
            ' The spaces around size= keep size=10 from matching a longer number. Both rows must
            ' carry the block's size: 10 with the long marks, 9 with the long supplier line.
            Assert.Contains(" size=" & size & " ", order)
            Assert.Contains(" size=" & size & " ", supplierRow)
        End Using
    End Sub
End Class
