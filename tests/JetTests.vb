' Tests of the Jet replacement in stubs/Jet: the Jet rules the jobs rest on, each through a program path that
' depends on it, on databases the program's own table-building code makes. (From a fresh folder to the default user's
' login through the USERLIST seek is StartTests' DefaultUserLogsInWithoutPassword; a quotation added, modified and
' deleted, read back after a restart, is QuotesTests'.)
Imports System.Data
Imports System.Linq
Imports System.Reflection
Imports PELNEREX
Imports PELNEREX.ProSinMdl01

<Collection("GUI")>
Public Class JetTests
    Private Const All As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function Rows(ByVal t As TestSupport, ByVal mdb As String, ByVal sql As String) As String()
        Return t.Query(mdb, sql).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("/", r.ItemArray.Select(Function(v) CStr(v)))).ToArray()
    End Function

    ' A click on a run-time button of the CMBALL forms (their handlers take the mouse arguments a real click brings).
    Private Shared Sub MouseClick(ByVal target As Control)
        Try
            target.GetType().GetMethod("OnClick", All, Nothing, {GetType(EventArgs)}, Nothing).Invoke(target, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        Application.DoEvents()
    End Sub

    ' A click on a grid row of a CMBALL form: the row becomes current and the form's DGd1_MouseClick runs.
    Private Shared Sub RowClick(ByVal grid As DataGridView, ByVal row As Integer)
        grid.CurrentCell = grid.Rows(row).Cells(0)
        Dim frm = grid.FindForm()
        Try
            frm.GetType().GetMethod("DGd1_MouseClick", All).Invoke(frm, {grid, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        Application.DoEvents()
    End Sub

    ' 本廠成品檔 (CMBALL CmdMaStmA0, FrmA000Stm) 新增資料: maker number, in-house number, name and retail price, saved with PageDown.
    Private Shared Sub AddFinishedGood(ByVal t As TestSupport, ByVal nbr As String, ByVal ournbr As String, ByVal name As String, ByVal price As String)
        MouseClick(ExpModule1.Cmd0(0))
        ExpModule1.TxtNbr(0).Text = nbr
        t.Key(ExpModule1.TxtNbr(0), Keys.PageDown)
        ExpModule1.Text1(1).Text = ournbr
        ExpModule1.Text1(21).Text = name
        ExpModule1.Text1(32).Text = price
        t.Key(ExpModule1.Text1(21), Keys.PageDown)
    End Sub

    ' Seek on a compound index: printing a quotation writes each line to the quotation history (ItemToQtstatu seeks
    ' QTSTATU's PINUMBER index on quotation number and line number together, adding a row only when the pair is new),
    ' so a second print of the same quotation rewrites its two rows instead of adding two more, and line 2 does not
    ' land on line 1's row.
    <Fact>
    Public Sub CompoundIndexSeek_QuotationPrintedTwiceKeepsOneHistoryRowPerLine()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            QuotesTests.MakeQuotation(t, "Q001", "ACME", {
                New String() {"A-100", "100", "2.5", "RED WIDGET", "F01", "50"},
                New String() {"B-200", "20", "10", "BLUE GADGET", "F02", "200"}})
            t.Click(exp.CmdQtA1)
            Dim f = t.Forms.ExpPiQtStm
            f.DGd1.CurrentCell = f.DGd1.Item(0, 0)
            GetType(DataGridView).GetMethod("OnCellMouseClick", All).Invoke(f.DGd1, {New DataGridViewCellMouseEventArgs(0, 0, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
            For n = 1 To 2
                t.Click(f.Cmd04)
                Dim p = t.Forms.ExpPiQtPrt
                p.OptDocKind0.Checked = True
                t.Click(p.CmdDocKind)
                t.Answers.Enqueue("OK")                                   ' the print dialog
                t.Click(p.CmdPrtSend)
                If p.CmdDo.Visible Then t.Click(p.CmdDo)
                If p.CmdAray0.Visible Then t.Click(p.CmdAray0)
                t.Click(p.CmdEnd)
            Next
            Assert.True(IO.File.Exists(t.FilePath("PRINT002.txt")))
            Assert.Equal({"Q001/1/A-100/ACME", "Q001/2/B-200/ACME"},
                         Rows(t, OperDir & "QTSTATU.MDB", "SELECT PINUMBER, ORCN, NBR, CSTM FROM QTSTATU ORDER BY ORCN"))
        End Using
    End Sub

    ' MovePrevious to BOF: the factory list's PageUp (ExpCsFaListNew Cmd10) steps back up to 15 rows from the page's
    ' first code; from the third code it reaches BOF after two steps and MoveNext brings it back to the first code. The
    ' code search takes the same step when the code typed sorts before every code (message [3]).
    <Fact>
    Public Sub MovePreviousToBof_FactoryListPageUpStopsAtTheFirstFactory()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA1)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd03)
            Dim first = CStr(f.DGd1.Rows(0).Cells(0).Value)
            Dim third = CStr(f.DGd1.Rows(2).Cells(0).Value)
            t.Click(f.Cmd12)
            f.TxtNbr1.Text = third
            t.Key(f.TxtNbr1, Keys.Enter)
            Assert.Equal(third, CStr(f.DGd1.Rows(0).Cells(0).Value))
            t.Click(f.Cmd10)
            Assert.Equal(first, CStr(f.DGd1.Rows(0).Cells(0).Value))
            Assert.Equal(third, CStr(f.DGd1.Rows(2).Cells(0).Value))
            t.Click(f.Cmd12)
            f.TxtNbr1.Text = "0"
            t.Key(f.TxtNbr1, Keys.Enter)
            Assert.Equal("找不到此種系列的編號 [3] ! 請再試別的 !! ", t.Messages.Last())
            Assert.Equal(first, CStr(f.DGd1.Rows(0).Cells(0).Value))
        End Using
    End Sub

    ' Update of a changed field: a finished good's maker number (the key of the NBR index the form keeps) and retail
    ' price changed in 修改資料, with "only this record" for the number (FrmA000Stm A000ItemSave2, FF "N"); the form
    ' opened again from the menu lists the item under its new number, after the other, with the new price and its name
    ' kept, and the other item untouched.
    <Fact>
    Public Sub UpdateOfAChangedField_FinishedGoodRenumberedAndRepricedIsReadBackAfterReopening()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            AddFinishedGood(t, "P100", "OWN1", "WIDGET", "99")
            AddFinishedGood(t, "P200", "OWN2", "GADGET", "120")
            MouseClick(ExpModule1.Cmd0(1))
            RowClick(t.Forms.FrmA000Stm.DGd1, 0)
            Assert.Equal("P100", ExpModule1.Text1(0).Text)
            ExpModule1.Text1(0).Text = "P300"
            ExpModule1.Text1(32).Text = "150"
            t.Answers.Enqueue("Y")                                        ' the edited values are the group's
            t.Answers.Enqueue("N")                                        ' P100 becomes P300, no new item
            t.Key(ExpModule1.Text1(32), Keys.PageDown)
            MouseClick(ExpModule1.Cmd0(7))
            Assert.False(t.Forms.FrmA000Stm.Visible)

            t.Click(cmb.CmdMaStmA0)
            MouseClick(ExpModule1.Cmd0(1))
            Dim grid = t.Forms.FrmA000Stm.DGd1
            Assert.Equal({"P200", "P300"}, {CStr(grid.Rows(0).Cells(0).Value), CStr(grid.Rows(1).Cells(0).Value)})
            Assert.Equal({"P200/OWN2/GADGET/120", "P300/OWN1/WIDGET/150"},
                         Rows(t, ProdDir & "A000.MDB", "SELECT NBR, OURNBR, PRODES, RPRC FROM A000 ORDER BY NBR"))
        End Using
    End Sub

    ' Delete then Requery: deleting the only finished good (刪除資料, PageDown) requeries the table, finds no row left
    ' (RecordCount 0) and renews the form to its command bar instead of listing; the file is then empty, and 修改資料
    ' says there is nothing to change.
    <Fact>
    Public Sub DeleteThenRequery_DeletingTheOnlyFinishedGoodEmptiesTheListAndRenewsTheForm()
        Using t As New TestSupport()
            Dim cmb = t.LoginCmb()
            t.Click(cmb.CmdMaStmA0)
            AddFinishedGood(t, "P100", "OWN1", "WIDGET", "99")
            MouseClick(ExpModule1.Cmd0(2))
            RowClick(t.Forms.FrmA000Stm.DGd1, 0)
            t.Key(ExpModule1.Text1(0), Keys.PageDown)
            Assert.Empty(Rows(t, ProdDir & "A000.MDB", "SELECT NBR FROM A000"))
            Assert.True(ExpModule1.Cmd0(0).Visible AndAlso ExpModule1.Cmd0(0).Text = "新增資料")
            Assert.False(t.Forms.FrmA000Stm.DGd1.Visible)
            MouseClick(ExpModule1.Cmd0(1))
            Assert.Contains("沒有任何資料 !  請先添加資料 !!", t.Messages.Last())
        End Using
    End Sub
End Class
