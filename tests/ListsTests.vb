' Tests of factories, customers, the master product file, statistics and system settings
' and the other classes in the lists area, driven the way the EXPALL menu drives them.
Imports System.Linq
Imports PELNEREX
Imports PELNEREX.ProSinMdl01

' The program-made data several tests start from, built once (on first use) and deleted after the class:
' "products": factory MEGA's products ITEM-001 (BLUE CUP, 12) and ITEM-002 (RED CUP, 15), added through F07;
' "deals": P/Is P001 (A-100 100 x 2.5, B-200 20 x 10) and P002 (A-100 40 x 2.2) for customer ACME (country USA),
' both P/Is' purchase orders printed.
Public Class ListsData
    Implements IDisposable

    ''' <summary>
    ''' Maps each data-set name ("products", "deals", "sixteen") to the directory its build left
    ''' behind. The fixture is shared by every test in ListsTests, so a set is built by whichever
    ''' test asks for it first and reused by the rest.
    ''' </summary>
    Private ReadOnly Dirs As New Dictionary(Of String, String)

    ''' <summary>
    ''' Builds a named data set only on its first request: a fresh TestSupport runs the build
    ''' action, and t.Keep() hands back the directory, which is remembered here. Later calls with
    ''' the same name skip the build entirely and return the stored directory, so a second build
    ''' action passed under an existing name is ignored.
    ''' </summary>
    Friend Function Files(ByVal name As String, ByVal build As Action(Of TestSupport)) As String
        ' The check comes before the Using so that a TestSupport session is only created when
        ' there is something to build.
        If Not Dirs.ContainsKey(name) Then
            Using t As New TestSupport()
                build(t)
                ' Keep is called inside the Using, before the session is disposed, so the
                ' directory it returns outlives the session and can be opened again by later
                ' TestSupport instances.
                Dirs(name) = t.Keep()
            End Using
        End If
        Return Dirs(name)
    End Function

    ''' <summary>
    ''' Runs once, after the last test of the class, because xUnit disposes an IClassFixture when
    ''' the class finishes. Every directory built through Files is deleted recursively.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each d In Dirs.Values
            Try
                ' Only IOException is swallowed, so one directory that is still locked does not
                ' stop the others from being deleted. Any other exception still propagates out of
                ' Dispose.
                IO.Directory.Delete(d, True)
            Catch ex As IO.IOException
            End Try
        Next
    End Sub
End Class

''' <summary>
''' The "GUI" collection puts these tests in one xUnit collection with the others that use it, so
''' they run one after another and never in parallel, as they share the program's forms and global
''' state.
''' </summary>
<Collection("GUI")>
Public Class ListsTests
    Implements IClassFixture(Of ListsData)

    ''' <summary>
    ''' The shared ListsData that xUnit injects into every test instance. It is the only state
    ''' carried from one test to the next.
    ''' </summary>
    Private ReadOnly Data As ListsData

    Public Sub New(ByVal data As ListsData)
        Me.Data = data
    End Sub

    ' A test session on the "products" data (see ListsData), logged in.
    Private Function WithProducts() As TestSupport
        ' Returns a new session on the shared "products" directory. The build lambda runs at most
        ' once per class: it logs in itself and adds the two MEGA products. Callers still have to
        ' call LoginExp on the session they get back.
        Return New TestSupport(Data.Files("products", Sub(t) TwoProducts(t, t.LoginExp())))
    End Function

    ' A test session on the "deals" data (see ListsData), logged in.
    Private Function WithDeals() As TestSupport
        ' The "deals" build creates two P/Is for ACME through QuotesTests.MakePi and then prints
        ' each one's purchase orders. The tests below take the deal history, the statistics and
        ' the high/low prices from these prints, so both prints are part of the data set.
        Return New TestSupport(Data.Files("deals", Sub(t)
                                                       Dim exp = t.LoginExp()
                                                       QuotesTests.MakePi(t, "P001", "ACME", TwoLines)
                                                       ' P002 carries a single A-100 line at 40 x 2.2 with
                                                       ' factory cost 45, against P001's 100 x 2.5 at cost
                                                       ' 50. The statistics and high/low tests below depend
                                                       ' on exactly these numbers.
                                                       QuotesTests.MakePi(t, "P002", "ACME", {New String() {"A-100", "40", "2.2", "RED WIDGET", "MEGA", "45"}})
                                                       PrintOrders(t, exp, "P001")
                                                       PrintOrders(t, exp, "P002")
                                                   End Sub))
    End Function


    ' Clicks a grid cell the way the mouse does: the cell becomes current, then CellMouseClick runs.
    Private Shared Sub GridClick(ByVal grid As DataGridView, ByVal row As Integer, ByVal col As Integer)
        ' The cell is made current before the event because the form's CellMouseClick handlers
        ' read the current cell rather than the event arguments.
        grid.CurrentCell = grid.Rows(row).Cells(col)
        ' OnCellMouseClick is protected, so it is found and invoked through reflection. This
        ' raises the same CellMouseClick event that a real click raises, without needing a window
        ' on screen.
        Dim m = GetType(DataGridView).GetMethod("OnCellMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Try
            m.Invoke(grid, {New DataGridViewCellMouseEventArgs(col, row, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))})
        Catch ex As Reflection.TargetInvocationException
            ' Reflection wraps any exception the handler throws in TargetInvocationException.
            ' Rethrowing the inner one through ExceptionDispatchInfo keeps its original stack, so
            ' a test sees the program's own exception type, as Record.Exception does elsewhere.
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        ' DoEvents runs whatever the handler posted to the message queue, for example focus
        ' changes or form loads, before the test goes on to read the controls.
        Application.DoEvents()
    End Sub

    ' Clicks a grid row the way ExpMix's MouseClick handlers expect: the row becomes current first.
    Private Shared Sub GridMouseClick(ByVal grid As DataGridView, ByVal row As Integer)
        ' Column 0 is made current first, because ExpMix's MouseClick handlers take the row from
        ' CurrentCell.
        grid.CurrentCell = grid.Rows(row).Cells(0)
        ' Looks OnMouseClick up on Control, not on DataGridView, so the plain MouseClick event
        ' fires instead of CellMouseClick. These are the handlers ExpMix and ExpOdrPrt are wired
        ' to.
        Dim m = GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Try
            m.Invoke(grid, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        Catch ex As Reflection.TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        Application.DoEvents()
    End Sub

    ' The grid row whose first cell holds the value.
    Private Shared Function GridRow(ByVal grid As DataGridView, ByVal key As String) As Integer
        For r As Integer = 0 To grid.Rows.Count - 1
            ' Value & "" turns a Nothing cell into "" before CStr, and Trim removes any padding
            ' the program stores. The key "A000" therefore still matches a cell that holds "A000
            ' ".
            If Trim(CStr(grid.Rows(r).Cells(0).Value & "")) = key Then Return r
        Next
        ' -1 means the key was not found. The helpers that take this row index read grid.Rows(-1),
        ' which throws, so a missing key shows up as an exception rather than a click on the wrong
        ' row.
        Return -1
    End Function

    ' ---------------------------------------------------------------- Factories (F01-F11)

    <Fact>
    Public Sub F01_AddFactory_IsStored()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ' CmdFaA0 opens ExpCsFaListNew in add mode. Cmd00 then starts a new entry, and Enter
            ' in TxtNbr0 checks the code against FCTYLIST.
            t.Click(exp.CmdFaA0)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd00)
            f.TxtNbr0.Text = "NEWFA"
            t.Key(f.TxtNbr0, Keys.Enter)
            Assert.Equal("NEWFA", f.Text10.Text)
            f.Text11.Text = "NEW"
            f.Text12.Text = "NEW FACTORY CO"
            ' Cmd20 is the save press. The factory row is read back straight from FCTYLIST.MDB
            ' rather than through the form, so the test checks what was actually written.
            t.Click(f.Cmd20)
            Dim got = TestSupport.Rows(OFctyDir & "FCTYLIST.MDB", "SELECT * FROM FCTYLIST WHERE CODE='NEWFA'")
            Assert.Single(got)
            Assert.Equal("NEW FACTORY CO", got(0)("NAME"))
            Assert.True(f.LblNbr0.Visible)      ' asks for the next code
        End Using
    End Sub

    <Fact>
    Public Sub F01_AddFactory_BranchOfficeIsStored()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA0)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd00)
            f.TxtNbr0.Text = "NEWFA"
            t.Key(f.TxtNbr0, Keys.Enter)
            f.Text12.Text = "NEW FACTORY CO"
            f.Text119.Text = "NEW FACTORY SOUTH PLANT"
            t.Click(f.Cmd20)
            ' Only Text119 is filled besides the name. The assertion shows that this box is stored
            ' in the SUBNAME column.
            Dim row = TestSupport.Rows(OFctyDir & "FCTYLIST.MDB", "SELECT * FROM FCTYLIST WHERE CODE='NEWFA'")(0)
            Assert.Equal("NEW FACTORY SOUTH PLANT", row("SUBNAME"))
        End Using
    End Sub

    <Fact>
    Public Sub F01_ExistingCode_OpensTheStoredFactoryInsteadOfAddingOne()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA0)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd00)
            f.TxtNbr0.Text = "MEGA"
            t.Key(f.TxtNbr0, Keys.Enter)
            ' Entering an existing code opens that stored factory for editing instead of starting
            ' a new one. The Single check afterwards confirms that the lookup itself did not write
            ' a duplicate MEGA row.
            Assert.Equal("這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!", f.LblExp0.Text)
            Assert.Equal("東方", f.Text11.Text)
            Assert.Single(TestSupport.Rows(OFctyDir & "FCTYLIST.MDB", "SELECT * FROM FCTYLIST WHERE CODE='MEGA'"))
        End Using
    End Sub

    <Fact>
    Public Sub F01_RowWithoutCode_IsRemovedWhenTheListOpens()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ' Adds a FCTYLIST row with only NAME set, so its CODE stays Null. Opening the list
            ' through CmdFaA0 must remove such rows, and the query for CODE IS NULL must then come
            ' back empty.
            Dim rs = t.OpenTable(OFctyDir & "FCTYLIST.MDB", "FCTYLIST")
            rs.AddNew()
            rs.Fields("NAME").Value = "NO CODE CO"
            rs.Update()
            rs.Close()
            t.Click(exp.CmdFaA0)
            Assert.Empty(TestSupport.Rows(OFctyDir & "FCTYLIST.MDB", "SELECT * FROM FCTYLIST WHERE CODE IS NULL"))
        End Using
    End Sub

    <Fact>
    Public Sub F02_ModifyFactory_ChosenFromTheList()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA1)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd01)
            ' GridRow finds MEGA wherever it sits in the list, so the test does not depend on the
            ' sort order. The click loads that factory into the edit boxes before Text12 is
            ' overwritten.
            GridClick(f.DGd1, GridRow(f.DGd1, "MEGA"), 0)
            f.Text12.Text = "MEGA RENAMED CO"
            t.Click(f.Cmd20)
            Assert.Equal("MEGA RENAMED CO", TestSupport.Rows(OFctyDir & "FCTYLIST.MDB", "SELECT * FROM FCTYLIST WHERE CODE='MEGA'")(0)("NAME"))
        End Using
    End Sub

    <Fact>
    Public Sub F03_DeleteFactory_AndSystemCodesAreKept()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA1)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd02)
            ' TEST is an ordinary code and is deleted. A000 is a system code, so the second delete
            ' is refused with the system-code message and the row stays.
            GridClick(f.DGd1, GridRow(f.DGd1, "TEST"), 0)
            t.Click(f.Cmd20)
            GridClick(f.DGd1, GridRow(f.DGd1, "A000"), 0)
            t.Click(f.Cmd20)
            Assert.Contains("這些是系統要使用的代碼, 不能刪除 !! ", t.Messages)
            ' CODE is converted with CStr for each row, so the Contains and DoesNotContain checks
            ' compare strings against the codes left in the table.
            Dim codes = TestSupport.Rows(OFctyDir & "FCTYLIST.MDB", "SELECT * FROM FCTYLIST").Select(Function(r) CStr(r("CODE"))).ToList()
            Assert.DoesNotContain("TEST", codes)
            Assert.Contains("A000", codes)
            Assert.Contains("MEGA", codes)
        End Using
    End Sub

    <Fact>
    Public Sub F04_QueryFactories_ListsThemAndShowsOne()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA1)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd03)
            ' Both seeded factories must be listed in the query grid, and clicking AMPLE must load
            ' its code into Text10.
            Assert.True(GridRow(f.DGd1, "MEGA") >= 0)
            Assert.True(GridRow(f.DGd1, "AMPLE") >= 0)
            GridClick(f.DGd1, GridRow(f.DGd1, "AMPLE"), 0)
            Assert.Equal("AMPLE", f.Text10.Text)
        End Using
    End Sub

    <Fact>
    Public Sub F05_PrintFactoryDirectory_WritesThePrintFile()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA3)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd04)
            ' The "OK" answer is queued before CmdPrt because the print step asks a question. The
            ' print itself is checked in PRINT001.txt, which holds the report title and both
            ' factory codes.
            t.Answers.Enqueue("OK")
            t.Click(f.CmdPrt)
            Dim print = IO.File.ReadAllText(t.FilePath("PRINT001.txt"))
            Assert.Contains("text=""工廠名錄""", print)
            Assert.Contains("MEGA", print)
            Assert.Contains("AMPLE", print)
        End Using
    End Sub

    <Fact>
    Public Sub F05_PrintFactoryDirectory_LeavesAnEmptyFieldEmpty()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA3)
            Dim f = t.Forms.ExpCsFaListNew
            ' The first FCTYLIST row, whichever it is, gets a Null FAX1. Its CODE is kept so the
            ' same row can be read back after printing. The print must leave the Null as it is
            ' rather than write a placeholder into the table.
            Dim rs = t.OpenTable(OFctyDir & "FCTYLIST.MDB", "FCTYLIST")
            rs.Fields("FAX1").Value = DBNull.Value
            rs.Update()
            Dim code = rs.Fields("CODE").Value
            rs.Close()
            t.Click(f.Cmd04)
            t.Answers.Enqueue("OK")
            t.Click(f.CmdPrt)
            Dim got = TestSupport.Rows(OFctyDir & "FCTYLIST.MDB", "SELECT * FROM FCTYLIST WHERE CODE='" & code & "'")
            Assert.True(IsDBNull(got(0)("FAX1")))
        End Using
    End Sub

    <Fact>
    Public Sub F06_FactoryCurrencyAndVolumeSettings_AreStored()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA2)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd01)
            GridClick(f.DGd1, GridRow(f.DGd1, "AMPLE"), 0)
            ' Text126 only shows the hint for the volume unit. The values typed next are stored as
            ' CSTDLR "US$", CFTCBM "2" and TAXRATE 0.1, and TAXRATE is compared to six decimal
            ' places.
            Assert.Equal("材積計算: CFT 輸 1 , CBM 輸 2", f.Text126.Text)
            f.Text122.Text = "US$"
            f.Text123.Text = "2"
            f.Text125.Text = "0.1"
            t.Click(f.Cmd20)
            Dim row = TestSupport.Rows(OFctyDir & "FCTYLIST.MDB", "SELECT * FROM FCTYLIST WHERE CODE='AMPLE'")(0)
            Assert.Equal("US$", row("CSTDLR"))
            Assert.Equal("2", row("CFTCBM"))
            Assert.Equal(0.1, CDbl(row("TAXRATE")), 6)
        End Using
    End Sub

    ' An older factory file without NAME2, ADD3 and ADD4 is upgraded to hold the whole fourth address line (ExpTableStru.AdoFaList
    ' made ADD4 3 characters wide, so the save failed).
    <Fact>
    Public Sub F06_OlderFactoryFile_IsUpgradedToHoldTheWholeFourthAddressLine()
        Using t As New TestSupport()
            t.LoginExp()
            Dim mdb = OFctyDir & "FCTYLIST.MDB"
            ' The restart happens before the columns are dropped, so the older layout is made
            ' while the program has the file closed. It is then met at the next login.
            t.Restart()
            ' a factory file from before NAME2, ADD3 and ADD4 were added
            Dim cat As New ADOX.Catalog
            ' ADOX is used because column deletes are schema changes. It goes through the Jet 4.0
            ' provider against the same MDB the program opens.
            cat.ActiveConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mdb & ";"
            For Each c In {"NAME2", "ADD3", "ADD4"}
                cat.Tables("FCTYLIST").Columns.Delete(c)
            Next
            ' The catalog's connection is closed explicitly so the file is released before the
            ' program opens it again. Without this, its own open of FCTYLIST.MDB would meet the
            ' still-open connection.
            CType(cat.ActiveConnection, ADODB.Connection).Close()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA2)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd01)
            GridClick(f.DGd1, GridRow(f.DGd1, "AMPLE"), 0)
            f.Text121.Text = "NO. 8 INDUSTRIAL RD"
            t.Click(f.Cmd20)
            ' The full 19-character address must come back from ADD4, which shows that the
            ' re-added column is wide enough for the whole text.
            Assert.Equal("NO. 8 INDUSTRIAL RD", TestSupport.Rows(mdb, "SELECT * FROM FCTYLIST WHERE CODE='AMPLE'")(0)("ADD4"))
        End Using
    End Sub

    ' F07's steps: a factory code, its currency screen, then the command bar of its product file.
    Private Shared Function OpenFcty(ByVal t As TestSupport, ByVal button As Control, ByVal code As String) As ExpCsFaListNew
        t.Click(button)
        Dim f = t.Forms.ExpCsFaListNew
        ' TextMfaCode names the factory whose product file is opened. Enter accepts the code, and
        ' Cmd015 confirms the currency screen and reaches the product command bar.
        f.TextMfaCode.Text = code
        t.Key(f.TextMfaCode, Keys.Enter)
        t.Click(f.Cmd015)
        Return f
    End Function

    Private Shared Sub AddProduct(ByVal t As TestSupport, ByVal f As ExpCsFaListNew, ByVal nbr As String, ByVal des As String, ByVal price As String)
        ' Cmd00 is only pressed when the number prompt is hidden. After a save the form already
        ' shows the prompt for the next number, as F01 checks, so TwoProducts can add its second
        ' product without pressing Cmd00 again.
        If Not f.LblNbr0.Visible Then t.Click(f.Cmd00)
        f.TxtNbr0.Text = nbr
        t.Key(f.TxtNbr0, Keys.Enter)
        f.Text17.Text = des
        ' Each product gets the unit "PCS" and the given price string. F07 below reads the price
        ' back as NOWPRC, for example 15 for ITEM-002.
        f.Text117.Text = "PCS"
        f.Text118.Text = price
        t.Click(f.Cmd20)
    End Sub

    ' Two products of factory MEGA, added through F07; the form is closed again.
    Private Shared Sub TwoProducts(ByVal t As TestSupport, ByVal exp As EXPALL)
        Dim f = OpenFcty(t, exp.CmdFaA4, "MEGA")
        AddProduct(t, f, "ITEM-001", "BLUE CUP", "12")
        AddProduct(t, f, "ITEM-002", "RED CUP", "15")
        ' CmdReturn0 closes the form and returns to EXPALL. The "products" build leaves the form
        ' closed before Keep, and F07 checks that the menu is visible again.
        t.Click(f.CmdReturn0)
    End Sub

    ' A product of 10 pieces in a 2 CBM pack, switched to CFT: PACK is converted once and MEA is the new PACK per piece.
    <Fact>
    Public Sub F06_VolumeUnitChange_ConvertsPackOnceAndMeaFollowsIt()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            Dim f = OpenFcty(t, exp.CmdFaA4, "MEGA")
            t.Click(f.Cmd00)
            f.TxtNbr0.Text = "ITEM-001"
            t.Key(f.TxtNbr0, Keys.Enter)
            f.Text17.Text = "BLUE CUP" : f.Text117.Text = "PCS" : f.Text118.Text = "12"
            ' Text119 is 10, Text120 is 2, and Text135 is 2. With these values the stored row
            ' starts in CBM, as the comment above the test describes.
            f.Text119.Text = "10" : f.Text120.Text = "2" : f.Text135.Text = "2"
            t.Click(f.Cmd20)
            t.Click(f.CmdReturn0)
            t.Click(exp.CmdFaA4)
            f = t.Forms.ExpCsFaListNew
            f.TextMfaCode.Text = "MEGA"
            t.Key(f.TextMfaCode, Keys.Enter)
            ' Text61 set to "1" picks CFT, which the settings hint labels as 1. After Cmd015,
            ' OptItem2 must be checked, and Cmd016 converts the product file.
            f.Text61.Text = "1"
            t.Click(f.Cmd015)
            Assert.True(f.OptItem2.Checked)
            t.Click(f.Cmd016)
            Dim row = TestSupport.Rows(OFctyDir & "MEGA.MDB", "SELECT * FROM TABLE1")(0)
            Assert.Equal("1", row("CFTCBM"))
            ' PACK must now read 71, converted from the 2 CBM pack. MEA must read 7, which is 71
            ' split over the 10 pieces, stored as 7 rather than 7.1. A second conversion of PACK
            ' would give a far larger number.
            Assert.Equal(71.0, CDbl(row("PACK")))
            Assert.Equal(7.0, CDbl(row("MEA")))
        End Using
    End Sub

    <Fact>
    Public Sub F07_AddFactoryProducts_BuildsFactoryAndMasterFiles()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            TwoProducts(t, exp)
            Assert.True(exp.Visible)
            Dim fcty = TestSupport.Rows(OFctyDir & "MEGA.MDB", "SELECT * FROM TABLE1 ORDER BY NBR")
            ' ORDER BY NBR fixes the row order, so ITEM-001 is always at index 0. This lets the
            ' assertions use fixed indexes: ITEM-001 for DES1, ITEM-002 for NOWPRC and FCTY.
            Assert.Equal({"ITEM-001", "ITEM-002"}, fcty.Select(Function(r) CStr(r("NBR"))).ToArray())
            Assert.Equal("BLUE CUP", fcty(0)("DES1"))
            Assert.Equal(15.0, CDbl(fcty(1)("NOWPRC")))
            Assert.Equal("MEGA", fcty(1)("FCTY"))
            ' Saving into the factory file also writes AUTODATA in ALLGROUP.MDB, so both
            ' descriptions must appear in the master file as well.
            Dim master = TestSupport.Rows(OperDir & "ALLGROUP.MDB", "SELECT * FROM AUTODATA ORDER BY NBR")
            Assert.Equal({"BLUE CUP", "RED CUP"}, master.Select(Function(r) CStr(r("DES1"))).ToArray())
        End Using
    End Sub

    ' The SASO number box (Text133) is what a new product's SASONBR keeps, not the CFT/CBM box.
    <Fact>
    Public Sub F07_NewProduct_KeepsItsSasoNumber()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            Dim f = OpenFcty(t, exp.CmdFaA4, "MEGA")
            t.Click(f.Cmd00)
            f.TxtNbr0.Text = "ITEM-001"
            t.Key(f.TxtNbr0, Keys.Enter)
            f.Text17.Text = "BLUE CUP"
            ' SASO-7 goes into Text133 and must come back from SASONBR. Single also fails if the
            ' save wrote the product twice.
            f.Text133.Text = "SASO-7"
            t.Click(f.Cmd20)
            Dim fcty = TestSupport.Rows(OFctyDir & "MEGA.MDB", "SELECT * FROM TABLE1 WHERE NBR='ITEM-001'")
            Assert.Equal("SASO-7", fcty.Single()("SASONBR"))
        End Using
    End Sub

    <Fact>
    Public Sub F07_EmptyFactoryCode_ReturnsToTheMenu()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA4)
            Dim f = t.Forms.ExpCsFaListNew
            ' An empty factory code is refused with a message, and the form returns to the EXPALL
            ' menu instead of opening any product file.
            f.TextMfaCode.Text = ""
            t.Key(f.TextMfaCode, Keys.Enter)
            Assert.Contains("你沒有輸入工廠代碼 !!!", t.Messages)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub F08_ModifyFactoryProduct()
        Using t = WithProducts()
            Dim exp = t.LoginExp()
            Dim f = OpenFcty(t, exp.CmdFaA5, "MEGA")
            t.Click(f.Cmd01)
            ' Query mode lists the factory's products. Clicking ITEM-002 loads its stored
            ' description, RED CUP, before the new name is saved over it.
            GridClick(f.DGd1, GridRow(f.DGd1, "ITEM-002"), 0)
            Assert.Equal("RED CUP", f.Text17.Text)
            f.Text17.Text = "GREEN CUP"
            t.Click(f.Cmd20)
            Assert.Equal("GREEN CUP", TestSupport.Rows(OFctyDir & "MEGA.MDB", "SELECT * FROM TABLE1 WHERE NBR='ITEM-002'")(0)("DES1"))
        End Using
    End Sub

    <Fact>
    Public Sub F09_DeleteFactoryProduct_OnlyWhenConfirmed()
        Using t = WithProducts()
            Dim exp = t.LoginExp()
            Dim f = OpenFcty(t, exp.CmdFaA6, "MEGA")
            t.Click(f.Cmd02)
            GridClick(f.DGd1, GridRow(f.DGd1, "ITEM-002"), 0)
            ' Each delete press asks for confirmation. "N" keeps ITEM-002 and "Y" removes
            ' ITEM-001, so exactly ITEM-002 remains in TABLE1.
            t.Answers.Enqueue("N")
            t.Click(f.Cmd20)
            GridClick(f.DGd1, GridRow(f.DGd1, "ITEM-001"), 0)
            t.Answers.Enqueue("Y")
            t.Click(f.Cmd20)
            Assert.Equal({"ITEM-002"}, TestSupport.Rows(OFctyDir & "MEGA.MDB", "SELECT * FROM TABLE1").Select(Function(r) CStr(r("NBR"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub F11_QueryFactoryProducts_ShowsThemInTheGrid()
        Using t = WithProducts()
            Dim exp = t.LoginExp()
            Dim f = OpenFcty(t, exp.CmdFaA8, "MEGA")
            t.Click(f.Cmd03)
            ' Both products of the shared "products" set are expected in the grid. The click on
            ' ITEM-001 must show its description, BLUE CUP.
            Assert.True(GridRow(f.DGd1, "ITEM-001") >= 0)
            Assert.True(GridRow(f.DGd1, "ITEM-002") >= 0)
            GridClick(f.DGd1, GridRow(f.DGd1, "ITEM-001"), 0)
            Assert.Equal("BLUE CUP", f.Text17.Text)
        End Using
    End Sub

    ' ---------------------------------------------------------------- Customers (C01-C05)

    <Fact>
    Public Sub C01_AddCustomer_IsStored()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdCstmA0)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd00)
            f.TxtNbr0.Text = "ACME"
            t.Key(f.TxtNbr0, Keys.Enter)
            ' For a code not yet in CSTMLIST, the label shows the new-entry prompt. This is the
            ' opposite of the existing-code prompt in the factory test.
            Assert.Equal("這是一筆新的資料, 請依序輸入, 輸完後按 PAGEDOWN 鍵存檔 !!", f.LblExp0.Text)
            f.Text11.Text = "ACME TRADING LTD"
            t.Click(f.Cmd20)
            ' Customers are keyed by SNME, and the name typed into Text11 is stored in NAMEA.
            Dim got = TestSupport.Rows(OCstmDir & "CSTMLIST.MDB", "SELECT * FROM CSTMLIST WHERE SNME='ACME'")
            Assert.Single(got)
            Assert.Equal("ACME TRADING LTD", got(0)("NAMEA"))
        End Using
    End Sub

    <Fact>
    Public Sub C02_ModifyTheCompanyLetterheadA000()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdCstmA1)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd01)
            GridClick(f.DGd1, GridRow(f.DGd1, "A000"), 0)
            ' A000 is the system letterhead code. It starts as "SAMPLE TRADING CO., LTD." and can
            ' be edited, although C03 shows it cannot be deleted.
            Assert.Equal("SAMPLE TRADING CO., LTD.", f.Text11.Text)
            f.Text11.Text = "PELNEREX EXPORT CO., LTD."
            t.Click(f.Cmd20)
            Assert.Equal("PELNEREX EXPORT CO., LTD.", TestSupport.Rows(OCstmDir & "CSTMLIST.MDB", "SELECT * FROM CSTMLIST WHERE SNME='A000'")(0)("NAMEA"))
        End Using
    End Sub

    <Fact>
    Public Sub C03_DeleteCustomer_ButNotTheLetterhead()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdCstmA2)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd02)
            GridClick(f.DGd1, GridRow(f.DGd1, "A000"), 0)
            t.Click(f.Cmd20)
            Assert.Contains("這些是系統要使用的代碼, 不能刪除 !! ", t.Messages)
            GridClick(f.DGd1, GridRow(f.DGd1, "TEST"), 0)
            t.Click(f.Cmd20)
            ' The seeded list holds A000 and TEST. After the refused A000 delete and the TEST
            ' delete, only A000 is left.
            Assert.Equal({"A000"}, TestSupport.Rows(OCstmDir & "CSTMLIST.MDB", "SELECT * FROM CSTMLIST").Select(Function(r) CStr(r("SNME"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub C04_QueryCustomers_ListsThemAndShowsOne()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdCstmA1)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd03)
            Assert.True(GridRow(f.DGd1, "A000") >= 0)
            GridClick(f.DGd1, GridRow(f.DGd1, "TEST"), 0)
            ' Clicking the TEST customer must load its full name into Text11.
            Assert.Equal("TEST CO., LTD.", f.Text11.Text)
        End Using
    End Sub

    <Fact>
    Public Sub C05_PrintCustomerDirectory_WritesThePrintFile()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdCstmA3)
            Dim f = t.Forms.ExpCsFaListNew
            ' No answer is queued here because the customer directory prints straight to
            ' PRINT001.txt. The file must hold the report title and both seeded names.
            t.Click(f.Cmd04)
            Dim print = IO.File.ReadAllText(t.FilePath("PRINT001.txt"))
            Assert.Contains("text=""客戶名錄報表""", print)
            Assert.Contains("SAMPLE TRADING CO., LTD.", print)
            Assert.Contains("TEST CO., LTD.", print)
        End Using
    End Sub

    ' ---------------------------------------------------------------- Master product file (G01-G05)

    <Fact>
    Public Sub G01_ModifyMasterProduct()
        Using t = WithProducts()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA1)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd01)
            GridClick(f.DGd1, GridRow(f.DGd1, "ITEM-002"), 0)
            ' In the master-product edit screen the description box is Text47, not Text17 as in
            ' the factory screen. ITEM-002 shows RED CUP until it is changed.
            Assert.Equal("RED CUP", f.Text47.Text)
            f.Text47.Text = "PINK CUP"
            t.Click(f.Cmd20)
            Assert.Equal("PINK CUP", TestSupport.Rows(OperDir & "ALLGROUP.MDB", "SELECT * FROM AUTODATA WHERE NBR='ITEM-002'")(0)("DES1"))
        End Using
    End Sub

    ' A new original number typed with a leading space is stored trimmed, as the duplicate check and the list seek it.
    <Fact>
    Public Sub G01_RenamedMasterProduct_IsStoredUnderTheTrimmedNumber()
        Using t = WithProducts()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA1)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd01)
            GridClick(f.DGd1, GridRow(f.DGd1, "ITEM-002"), 0)
            ' A number typed with a leading space must be stored as "ITEM-009" exactly, so the
            ' WHERE NBR='ITEM-009' lookup finds one row.
            f.Text40.Text = " ITEM-009"
            t.Click(f.Cmd20)
            Assert.Single(TestSupport.Rows(OperDir & "ALLGROUP.MDB", "SELECT * FROM AUTODATA WHERE NBR='ITEM-009'"))
        End Using
    End Sub

    <Fact>
    Public Sub G02_DeleteMasterProduct()
        Using t = WithProducts()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA2)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd02)
            GridClick(f.DGd1, GridRow(f.DGd1, "ITEM-001"), 0)
            t.Answers.Enqueue("Y")
            t.Click(f.Cmd20)
            ' Of the two master rows only ITEM-002 may survive. The confirmation answer "Y" is
            ' queued before the delete press.
            Assert.Equal({"ITEM-002"}, TestSupport.Rows(OperDir & "ALLGROUP.MDB", "SELECT * FROM AUTODATA").Select(Function(r) CStr(r("NBR"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub G03_QueryMasterProducts()
        Using t = WithProducts()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA1)
            Dim f = t.Forms.ExpCsFaListNew
            t.Click(f.Cmd03)
            Assert.True(GridRow(f.DGd1, "ITEM-001") >= 0)
            GridClick(f.DGd1, GridRow(f.DGd1, "ITEM-002"), 0)
            Assert.Equal("RED CUP", f.Text47.Text)
        End Using
    End Sub

    <Fact>
    Public Sub G05_AddProductBigCategory()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA3)
            Dim f = t.Forms.ExpCsFaListNew
            f.TxtNbr1.Text = "CUPS"
            ' CUPS is not yet in the big-category file, so Enter warns that it will be treated as
            ' a new category. PageDown in Text141 then saves it.
            t.Key(f.TxtNbr1, Keys.Enter)
            Assert.Contains("大分類檔找不到此種系列的分類 ! 將當作新的分類進入資料編輯模式 !! ", t.Messages)
            f.Text141.Text = "CUPS AND MUGS"
            f.Text146.Text = "杯類"
            t.Key(f.Text141, Keys.PageDown)
            ' BIGCLASS starts empty, so Single checks that exactly one row was written, with CODE
            ' "CUPS" and the English line in DESEN1.
            Dim got = TestSupport.Rows(OperDir & "BIGCLASS.MDB", "SELECT * FROM TABLE1")
            Assert.Single(got)
            Assert.Equal("CUPS", got(0)("CODE"))
            Assert.Equal("CUPS AND MUGS", got(0)("DESEN1"))
        End Using
    End Sub

    <Fact>
    Public Sub G05_AddProductBigCategory_KeepsTheTypedChineseLine()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA3)
            Dim f = t.Forms.ExpCsFaListNew
            f.TxtNbr1.Text = "CUPS"
            t.Key(f.TxtNbr1, Keys.Enter)
            f.Text141.Text = "CUPS AND MUGS"
            f.Text146.Text = "杯類"
            t.Key(f.Text141, Keys.PageDown)
            Dim got = TestSupport.Rows(OperDir & "BIGCLASS.MDB", "SELECT * FROM TABLE1")
            ' The Chinese line from Text146 is checked separately, in DESCH1.
            Assert.Equal("杯類", got(0)("DESCH1"))
        End Using
    End Sub

    <Fact>
    Public Sub G05_BigCategorySearch_PrefixOfTheFirstCategoryFindsIt()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA3)
            Dim f = t.Forms.ExpCsFaListNew
            f.TxtNbr1.Text = "CUPS"
            t.Key(f.TxtNbr1, Keys.Enter)
            f.Text141.Text = "CUPS AND MUGS"
            t.Key(f.Text141, Keys.PageDown)
            ' The not-found warning from creating CUPS is cleared first, so the assertion below
            ' only sees messages from the "CU" search. A prefix of the first stored category must
            ' find it.
            t.Messages.Clear()
            f.TxtNbr1.Text = "CU"
            t.Key(f.TxtNbr1, Keys.Enter)
            Assert.DoesNotContain("大分類檔找不到此種系列的分類 ! 將當作新的分類進入資料編輯模式 !! ", t.Messages)
        End Using
    End Sub

    ' ---------------------------------------------------------------- System

    <Fact>
    Public Sub Y03_RepairMasterFile_KeepsItsRows()
        Using t = WithProducts()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA2)
            Dim r = t.Forms.ExpFileRepair
            ' The "Y" answers the question about asking all workstations to leave before
            ' repairing. The last two messages must be that question and the finished notice, in
            ' that order.
            t.Answers.Enqueue("Y")
            t.Click(r.Cmd00)
            Assert.Equal({"請通知所有工作站跳出系統 !!!  是否現在進行維修 !!", "維修好了  !!!!"}, t.Messages.Skip(t.Messages.Count - 2).ToArray())
            Assert.True(exp.Visible)
            ' The two products survive the repair, and no ALLGROUPOLD.MDB copy is left behind in
            ' the data directory.
            Assert.Equal(2, TestSupport.Rows(OperDir & "ALLGROUP.MDB", "SELECT * FROM AUTODATA").Count)
            Assert.False(IO.File.Exists(t.FilePath(OperDir & "ALLGROUPOLD.MDB")))
        End Using
    End Sub

    <Fact>
    Public Sub Y03_RepairEmptyQuoteHistory_Finishes()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA2)
            Dim r = t.Forms.ExpFileRepair
            t.Answers.Enqueue("Y")
            ' Cmd03 repairs the quote history, which is empty in a fresh session. The repair must
            ' still reach the finished notice and return to the menu.
            t.Click(r.Cmd03)
            Assert.Equal("維修好了  !!!!", t.Messages.Last())
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Y02_ProgramUpdate_SaysNothingWhenNotNetworkDeployed()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ' The message count is taken after login, so only messages raised by CmdMtnA1 could
            ' change it. The update check must stay silent here.
            Dim before = t.Messages.Count
            t.Click(exp.CmdMtnA1)
            Assert.Equal(before, t.Messages.Count)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Y04_ChangeExchangeRate_IsStored()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA3)
            Dim m = t.Forms.ExpMix
            t.Click(m.Cmd40)
            ' The exchange grid is keyed by currency code. Clicking US$ loads its rate 30.1, which
            ' is changed to 31.5 and saved with Cmd015.
            GridMouseClick(m.DGd1, GridRow(m.DGd1, "US$"))
            Assert.Equal("30.1", m.Text11.Text)
            m.Text11.Text = "31.5"
            t.Click(m.Cmd015)
            ' Cmd13 starts a new currency. EUR with rate 35 is saved the same way, and NT$ must
            ' keep its rate of 1.
            t.Click(m.Cmd13)
            m.Text10.Text = "EUR"
            m.Text11.Text = "35"
            m.Text12.Text = "EURO"
            t.Click(m.Cmd015)
            Dim rates = TestSupport.Rows(OperDir & "EXCHANGE.MDB", "SELECT * FROM TABLE1").ToDictionary(Function(r) CStr(r("DLR")), Function(r) CDbl(r("RATE")))
            Assert.Equal(31.5, rates("US$"))
            Assert.Equal(35.0, rates("EUR"))
            Assert.Equal(1.0, rates("NT$"))
        End Using
    End Sub

    ' A new currency with its rate box left blank is not stored: no crash, no blank placeholder row.
    <Fact>
    Public Sub Y04_NewCurrencyWithBlankRate_StoresNoRow()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA3)
            Dim m = t.Forms.ExpMix
            t.Click(m.Cmd40)
            Dim before = TestSupport.Rows(OperDir & "EXCHANGE.MDB", "SELECT * FROM TABLE1").Count
            t.Click(m.Cmd13)
            m.Text10.Text = "EUR"
            m.Text11.Text = ""
            t.Click(m.Cmd015)
            ' DLR is trimmed before the check, so a saved code of spaces would also count as
            ' blank. The row count must not change either.
            Dim codes = TestSupport.Rows(OperDir & "EXCHANGE.MDB", "SELECT * FROM TABLE1").Select(Function(r) Trim(CStr(r("DLR")))).ToList()
            Assert.Equal(before, codes.Count)
            Assert.DoesNotContain("", codes)
        End Using
    End Sub

    <Fact>
    Public Sub Y05_SalesTaxRate_IsStoredAndUsed()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA3)
            Dim m = t.Forms.ExpMix
            t.Click(m.Cmd41)
            ' "ABC" is not a number. Saving it must not produce a message containing ABC, and the
            ' settings form must stay open.
            m.Text20.Text = "ABC"
            t.Click(m.CmdSave)
            Assert.DoesNotContain(t.Messages, Function(x) x.Contains("ABC"))
            Assert.True(m.Visible)
            m.Text20.Text = "0.07"
            t.Click(m.CmdSave)
            Assert.Contains("系統的稅率已經改成 0.07 了 !!!!", t.Messages)
            ' Mtax, the module's tax rate, and the TAXRATE column in DISTSIN.MDB must both hold
            ' 0.07 after the save. Both are compared to six decimal places.
            Assert.Equal(0.07, CDbl(Mtax), 6)
            Assert.Equal(0.07, CDbl(TestSupport.Rows("C:\TOPEXP\DISTSIN.MDB", "SELECT * FROM DISTLIST")(0)("TAXRATE")), 6)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Y06_AddProductUnit_IsStored()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA3)
            Dim m = t.Forms.ExpMix
            t.Click(m.Cmd42)
            t.Click(m.Cmd13)
            m.Text10.Text = "DOZ"
            m.Text11.Text = "DZN"
            ' The new unit DOZ is stored with CUNIT DZN, and the existing pair PCS to PCE must be
            ' left as it was.
            t.Key(m.Text11, Keys.PageDown)
            Dim units = TestSupport.Rows(DistDir & "UNITFILE\UNITSTD.MDB", "SELECT * FROM TABLE1").ToDictionary(Function(r) CStr(r("UNIT")), Function(r) CStr(r("CUNIT")))
            Assert.Equal("DZN", units("DOZ"))
            Assert.Equal("PCE", units("PCS"))
        End Using
    End Sub

    <Fact>
    Public Sub Y08_NumberFieldLabel_IsStored()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA7)
            Dim m = t.Forms.ExpMix
            t.Click(m.Cmd44)
            ' The first grid row's key is read as text before the click, because the edit that
            ' follows is matched back to it.
            Dim first = CStr(m.DGd1.Rows(0).Cells(0).Value)
            GridMouseClick(m.DGd1, 0)
            m.Text11.Text = "OUR ITEM NO."
            t.Key(m.Text11, Keys.PageDown)
            ' ITMREC may be stored as a number while the grid shows it as text. The row is matched
            ' either by its string form or by its value's ToString, so "1" matches both the text
            ' "1" and the number 1.
            Dim row = TestSupport.Rows(OperDir & "FLDSNAME.MDB", "SELECT * FROM TABLE1").First(Function(r) CStr(r("ITMREC")) = first OrElse CDbl(r("ITMREC")).ToString() = first)
            Assert.Equal("OUR ITEM NO.", row("ENG"))
        End Using
    End Sub

    <Fact>
    Public Sub Y12_UpgradeToProjectEdition_IsStored()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA9)
            Dim m = t.Forms.ExpMix
            ' The edition box starts at OldVer. Saving "PROJ" must store VERCASE PROJ and set AUT
            ' to "4".
            Assert.Equal(OldVer, m.Text1100.Text)
            m.Text1100.Text = "PROJ"
            t.Click(m.Cmd020)
            Dim dist = TestSupport.Rows("C:\TOPEXP\DISTSIN.MDB", "SELECT * FROM DISTLIST")(0)
            Assert.Equal("PROJ", dist("VERCASE"))
            Assert.Equal("4", CStr(dist("AUT")))
        End Using
    End Sub

    <Fact>
    Public Sub Y13_CartonLabels_AreBuiltAndHandedToTheWindowsRawPrinter()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA10)
            ' Form2 is found among the open forms, since TestSupport.Forms has no entry for it.
            ' Its text boxes are used by their index in the Controls collection.
            Dim f = Application.OpenForms.OfType(Of Form2)().Single()
            Dim boxes = f.Controls.OfType(Of TextBox)().ToList()
            boxes(0).Text = "C/NO. 1"
            boxes(1).Text = "BLUE CUP"
            ' Boxes 6 and 7 get 3 and 5, and the status label later reads 5, the value typed into
            ' box 7.
            boxes(6).Text = "3"
            boxes(7).Text = "5"
            Dim print = f.Controls.OfType(Of Button)().Single(Function(b) b.Text = "開始列印")
            t.Click(print)
            Assert.Contains("請先選擇印表機", t.Messages)
            ' The first print press is refused because no printer is set. The private printerName
            ' field is then set through reflection, so the second press goes on to the raw
            ' printer.
            GetType(Form2).GetField("printerName", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, "TSC")
            ' winspool.drv is a Windows DLL: under Mono the hand-over to RawPrinterHelper fails to load it.
            Dim ex = Record.Exception(Sub() t.Click(print))
            Assert.IsType(Of DllNotFoundException)(ex)
            Dim status = f.Controls.OfType(Of Label)().Single(Function(l) l.Text.StartsWith("列印箱號"))
            ' The label has already been updated when the printer call throws, which shows the
            ' carton number is prepared before the hand-over.
            Assert.Equal("列印箱號: 5", status.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Y01_NewUserWithoutTheAddFactoryRight_IsRefused()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA0)
            Dim m = t.Forms.ExpMix
            t.Click(m.Cmd00)
            m.Text70.Text = "CLERK"
            m.Text71.Text = "pw1"
            m.Text72.Text = "1"
            ' PageDown saves the new user CLERK with password pw1 and the value "1" in Text72. The
            ' user grid must then list CLERK.
            t.Key(m.Text72, Keys.PageDown)
            Assert.True(GridRow(m.DGd3, "CLERK") >= 0)
            t.Click(m.Cmd02)
            GridMouseClick(m.DGd3, GridRow(m.DGd3, "CLERK"))
            t.Click(m.Cmd12)
            ' Cmd12 shows the rights of group 02, where box 0 starts as "Y". A click toggles it to
            ' "N", and Cmd04 saves.
            Assert.Equal("Y", m.Text80.Text)
            t.Click(m.Text80)
            Assert.Equal("N", m.Text80.Text)
            t.Click(m.Cmd04)
            Dim user = TestSupport.Rows(AlldtaDir & "EXPALL.MDB", "SELECT * FROM USERLIST").Single(Function(r) CStr(r("USERNAME")) = "CLERK")
            ' By the naming rule in the comment on the last rights test, group 02 box 0 is R020
            ' and box 1 is R021. Only the clicked box changes.
            Assert.Equal("N", user("R020"))
            Assert.Equal("Y", user("R021"))
            exp.Text10.Text = "CLERK"
            exp.Text11.Text = "pw1"
            ' Logging in as CLERK sets PwdOk to "Y". The add-factory button CmdFaA0 is then
            ' refused with only the no-rights message, while the print-directory button CmdFaA3
            ' still opens the list.
            t.Click(exp.BtnEnter)
            Assert.Equal("Y", PwdOk)
            t.Messages.Clear()
            t.Click(exp.CmdFaA0)
            Assert.Equal({"你沒有權力使用此功能"}, t.Messages.ToArray())
            t.Click(exp.CmdFaA3)
            Assert.True(t.Forms.ExpCsFaListNew.Visible)
        End Using
    End Sub

    ' A user whose record holds an empty (Null) right is amended (ExpMix.UserAddAmendProcedures: the Null fill called Update on another recordset).
    <Fact>
    Public Sub Y01_AmendUserWithANullRight_IsStored()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            Dim rs = t.OpenTable(AlldtaDir & "EXPALL.MDB", "USERLIST")
            ' The loop assumes a USER row exists. It walks the recordset until it reaches that
            ' row, then blanks R020.
            Do While CStr(rs.Fields("USERNAME").Value) <> "USER"
                rs.MoveNext()
            Loop
            rs.Fields("R020").Value = DBNull.Value
            rs.Update()
            rs.Close()
            t.Click(exp.CmdMtnA0)
            Dim m = t.Forms.ExpMix
            t.Click(m.Cmd01)
            GridMouseClick(m.DGd3, GridRow(m.DGd3, "USER"))
            m.Text71.Text = "pw2"
            ' Only the password is changed. PageDown is pressed in Text72 to save, and the Null
            ' R020 must come back as an empty string rather than stopping the save.
            t.Key(m.Text72, Keys.PageDown)
            Dim user = TestSupport.Rows(AlldtaDir & "EXPALL.MDB", "SELECT * FROM USERLIST").Single(Function(r) CStr(r("USERNAME")) = "USER")
            Assert.Equal("pw2", user("PWD"))
            Assert.Equal("", user("R020"))
        End Using
    End Sub


    ' A rights box writes the column it shows: R<group as two digits><box>, for groups 10-12 and boxes 10-14 too.
    <Fact>
    Public Sub Y01_RightsOfGroupTwelveAndOfBoxTen_AreStored()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA0)
            Dim m = t.Forms.ExpMix
            t.Click(m.Cmd02)
            GridMouseClick(m.DGd3, GridRow(m.DGd3, "USER"))
            ' Cmd112 shows group 12, so a click on Text80 (box 0) writes R120. Cmd12 shows group
            ' 02, so a click on Text810 (box 10) writes R0210.
            t.Click(m.Cmd112)
            t.Click(m.Text80)
            t.Click(m.Cmd12)
            t.Click(m.Text810)
            Dim user = TestSupport.Rows(AlldtaDir & "EXPALL.MDB", "SELECT * FROM USERLIST").Single(Function(r) CStr(r("USERNAME")) = "USER")
            Assert.Equal("N", user("R120"))
            Assert.Equal("N", user("R0210"))
        End Using
    End Sub
    ' A click with the mouse arguments a real button click brings (ExpMix's Cmd3 handler takes MouseEventArgs).
    Private Shared Sub MouseClick(ByVal target As Control)
        ' The lookup asks for the OnClick overload that takes EventArgs and searches the control's
        ' runtime type. A MouseEventArgs is then passed in its place, which that parameter
        ' accepts, so handlers that cast to MouseEventArgs get one.
        Dim m = target.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing)
        Try
            m.Invoke(target, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
        Catch ex As Reflection.TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub Y07_CompanyLogo_IsRegisteredInTheSignatureFile()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ' A blank 120 x 40 bitmap stands in for the logo. The form reads its width, and
            ' "原來圖片寬度: 120" reports the 120 back.
            Using logo As New Drawing.Bitmap(120, 40)
                logo.Save(t.FilePath("C:\TOPEXP\COMPANYLOGO.BMP"))
            End Using
            t.Click(exp.CmdMtnA8)
            Dim m = t.Forms.ExpMix
            Assert.Equal("設定公司 LOGO [EXCEL]", ExpModule1.Cmd3(0).Text)
            ' Cmd3 is the control array kept in ExpModule1. Index 0 must be the Excel logo button,
            ' index 22 saves, and the saved row is found by PICNAME.
            MouseClick(ExpModule1.Cmd3(0))
            Assert.Equal("原來圖片寬度: 120", m.Label24.Text)
            m.Text20.Text = "0.5"
            m.Text22.Text = "10"
            MouseClick(ExpModule1.Cmd3(22))
            Dim row = TestSupport.Rows("C:\TOPEXP\SIGNFILE.MDB", "SELECT * FROM TABLE1").Single(Function(r) CStr(r("PICNAME")) = "COMPANYLOGO")
            Assert.Equal("C:\TOPEXP\", row("PICPATH"))
            ' Text20 becomes PICERATEWIDTH 0.5 and Text22 becomes PICELEFT 10. PICPATH is the
            ' folder of the bitmap, with its trailing backslash.
            Assert.Equal(0.5, CDbl(row("PICERATEWIDTH")))
            Assert.Equal(10.0, CDbl(row("PICELEFT")))
        End Using
    End Sub

    ' The English-order signature (Excel) can be reset: its preview sheet is built like the other Excel types.
    <Fact>
    Public Sub Y07_EnglishOrderSignatureExcel_CanBeReset()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            Using sign As New Drawing.Bitmap(120, 40)
                sign.Save(t.FilePath("C:\TOPEXP\ODRENSIGN.BMP"))
            End Using
            t.Click(exp.CmdMtnA8)
            ' Cmd3(3) picks the English-order signature and Cmd3(21) resets it. After the reset
            ' PicRateW must equal the 0.5 typed, and Cmd3(20) must be visible, as for the other
            ' Excel types.
            MouseClick(ExpModule1.Cmd3(3))
            t.Forms.ExpMix.Text20.Text = "0.5"
            MouseClick(ExpModule1.Cmd3(21))
            Assert.Equal(CDbl(0.5), CDbl(PicRateW))
            Assert.True(ExpModule1.Cmd3(20).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Y09_DepartmentLanPath_IsSavedAndItsFolderMade()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA4)
            Dim n = t.Forms.NetPath
            t.Click(n.CmdSet1)
            ' Text1(1) is the department name of slot 1. The queued answer is the server folder,
            ' and the program appends Topexp01 for slot 1.
            ExpModule1.Text1(1).Text = "SALES"
            t.Answers.Enqueue("D:\SERVER")
            t.Click(n.CmdSetNet)
            Dim dist = TestSupport.Rows("C:\TOPEXP\DISTSIN.MDB", "SELECT * FROM DISTLIST")(0)
            ' Saving stores the full folder with its trailing backslash, records the department,
            ' and creates the folder, which is checked through t.FilePath.
            Assert.Equal("D:\SERVER\Topexp01\", dist("NTDIR1"))
            Assert.Equal("SALES", dist("NTDPT1"))
            Assert.True(IO.Directory.Exists(t.FilePath("D:\SERVER\Topexp01")))
        End Using
    End Sub

    <Fact>
    Public Sub Y09_NoFolderChosen_SavesNothing()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA4)
            Dim n = t.Forms.NetPath
            t.Click(n.CmdSet2)
            ' No answer is queued, so no server folder is chosen. The form only shows the reminder
            ' about the Topexp02 name, and NTDIR2 stays empty.
            t.Click(n.CmdSetNet)
            Assert.Contains("資料夾名稱處請保留 Topexp02 不要更改 !!!", t.Messages)
            Assert.Equal("", CStr(TestSupport.Rows("C:\TOPEXP\DISTSIN.MDB", "SELECT * FROM DISTLIST")(0)("NTDIR2")))
        End Using
    End Sub

    <Fact>
    Public Sub Y09_DecliningAnotherFolder_KeepsTheSavedPath()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA4)
            Dim n = t.Forms.NetPath
            t.Click(n.CmdSet1)
            t.Answers.Enqueue("D:\SERVER")
            t.Click(n.CmdSetNet)
            ' The second save picks D:\OTHER, which differs from the stored path, so the program
            ' asks whether to replace it. "N" keeps D:\SERVER\Topexp01 and no Topexp01 folder is
            ' made under D:\OTHER.
            t.Answers.Enqueue("D:\OTHER")
            t.Answers.Enqueue("N")
            t.Click(n.CmdSetNet)
            Assert.Contains("你所選的伺服器資料夾和存檔中的不是同一資料夾你確定要以現在的取代嗎 ?", t.Messages)
            Assert.Equal("D:\SERVER\Topexp01\", TestSupport.Rows("C:\TOPEXP\DISTSIN.MDB", "SELECT * FROM DISTLIST")(0)("NTDIR1"))
            Assert.False(IO.Directory.Exists(t.FilePath("D:\OTHER\Topexp01")))
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Y10_PicturePath_IsSaved()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdMtnA5)
            Dim n = t.Forms.NetPath
            t.Click(n.CmdSet2)
            t.Answers.Enqueue("E:\PICS")
            t.Click(n.CmdSetNet)
            ' For picture slot 2 the program appends PICTURE2 to the chosen E:\PICS and stores the
            ' result in PICDIR2.
            Assert.Equal("E:\PICS\PICTURE2\", TestSupport.Rows("C:\TOPEXP\DISTSIN.MDB", "SELECT * FROM DISTLIST")(0)("PICDIR2"))
            Assert.True(IO.Directory.Exists(t.FilePath("E:\PICS\PICTURE2")))
        End Using
    End Sub

    <Fact>
    Public Sub Y11_NetworkPathHelp_ShowsTheHelpFileOrSaysWhereToGetIt()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Messages.Clear()
            t.Click(exp.CmdMtnA6)
            Assert.Equal({"請到我們的網站: https://www.vendor-site.example 去下載新的操作說明檔 !"}, t.Messages.ToArray())
            ' Without LanSetUp.Mht the program only says where to get the help file. Once a file
            ' exists, it is handed to the help viewer, and the viewer's own error is the only
            ' message left.
            IO.File.WriteAllText(t.FilePath("C:\EXPCHT\EXPLAIN\LanSetUp.Mht"), "MIME-Version: 1.0")
            t.Messages.Clear()
            t.Click(exp.CmdMtnA6)
            ' The file goes to Help.ShowHelp; Mono's help viewer is not installed here, which Mono says.
            Assert.StartsWith("The help viewer could not load.", t.Messages.Single())
        End Using
    End Sub

    <Fact>
    Public Sub Y03_CopyAllData_CopiesEveryDatabaseToTheChosenFolder()
        Using t = WithProducts()
            Dim exp = t.LoginExp()
            ' Both folders are made under t.DataDir. Every MDB found there is copied into "data",
            ' which then serves as the source folder for the copy-all command.
            Dim target = IO.Path.Combine(t.DataDir, "backup")
            IO.Directory.CreateDirectory(target)
            Dim source = IO.Path.Combine(t.DataDir, "data")
            IO.Directory.CreateDirectory(source)
            For Each f In IO.Directory.GetFiles(t.DataDir, "*.MDB")
                IO.File.Copy(f, IO.Path.Combine(source, IO.Path.GetFileName(f)))
            Next
            t.Click(exp.CmdMtnA2)
            Dim r = t.Forms.ExpFileRepair
            ' The two answers are queued in the order the program asks for them: the source folder
            ' first, then the target.
            t.Answers.Enqueue(source)
            t.Answers.Enqueue(target)
            t.Click(r.Cmd023)
            Assert.Contains("Finished !!", t.Messages)
            Dim copied = IO.Path.Combine(target, OperDir & "ALLGROUP.MDB")
            Assert.True(IO.File.Exists(copied))
            ' The copy must keep the relative OperDir layout under the target, and the copied
            ' ALLGROUP.MDB must still hold both products.
            Assert.Equal(2, TestSupport.Rows(copied, "SELECT * FROM AUTODATA").Count)
        End Using
    End Sub

    ''' <summary>
    ''' Each line is number, quantity, price, description, factory and factory cost, in that order.
    ''' The fields are passed unchanged to QuotesTests.MakePi.
    ''' </summary>
    Private Shared ReadOnly TwoLines As String()() = {
        New String() {"A-100", "100", "2.5", "RED WIDGET", "MEGA", "50"},
        New String() {"B-200", "20", "10", "BLUE GADGET", "AMPLE", "200"}}

    ' Prints the purchase orders of the first P/I in the list (EXPALL CmdOdrA0 -> ExpOdrPrt), which records the deals.
    Private Shared Sub PrintOrders(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal pino As String)
        t.Click(exp.CmdOdrA0)
        Dim o = t.Forms.ExpOdrPrt
        ' The P/I is picked by its number in ExpOdrPrt's grid. The later steps send the orders to
        ' Word, with the "OK" queued for the confirmation, and then close the form.
        GridMouseClick(o.DGd1, GridRow(o.DGd1, pino))
        t.Click(o.CmdPrtSend)
        t.Click(o.CmdToWord)
        t.Answers.Enqueue("OK")
        t.Click(o.CmdDo)
        t.Click(o.CmdEnd)
    End Sub


    ' The visible grid rows of a DataGridView, cells joined by "|", blank rows left out.
    Private Shared Function GridLines(ByVal g As DataGridView, ByVal cols As Integer) As List(Of String)
        Dim result As New List(Of String)
        For r = 0 To g.Rows.Count - 1
            ' Each of the first cols cells is trimmed, with Nothing read as "". A row whose cells
            ' are all empty joins to "" and is skipped, such as the grid's empty new-row line.
            Dim cells = Enumerable.Range(0, cols).Select(Function(k) CStr(g.Rows(r).Cells(k).Value & "").Trim()).ToArray()
            If String.Join("", cells) <> "" Then result.Add(String.Join("|", cells))
        Next
        Return result
    End Function

    <Fact>
    Public Sub G06_QuotationHistoryOverview_ListsQuotedLines()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA4)
            Dim f = t.Forms.ExpOdQtStatuChk
            t.Click(f.Cmd03)
            ' every quoted price is recorded, the P/Is' included
            Assert.Equal({"A-100|A-100|P001|1|2.5", "A-100|A-100|P002|1|2.2", "B-200|B-200|P001|2|10"}, GridLines(f.DGd1, 7).Select(Function(s) String.Join("|", s.Split("|"c).Where(Function(x, k) k < 4 OrElse k = 6))).OrderBy(Function(s) s).ToArray())
            ' Column 7 lies outside the 7 columns GridLines reads, so the customer is checked on
            ' its own, in the first row.
            Assert.Equal("ACME", f.DGd1.Rows(0).Cells(7).Value)
            t.Click(f.CmdReturn0)
            t.Click(f.Cmd05)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub G06_NoQuotationYet_SaysSoAndReturns()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA4)
            ' With no quotation history, the overview shows the no-data message and goes straight
            ' back to the menu without opening.
            Assert.Contains("產品報價記錄目前沒有資料 !!  ", t.Messages)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub G07_DealHistoryOverview_ListsOrderedLines()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA5)
            Dim f = t.Forms.ExpOdQtStatuChk
            t.Click(f.Cmd03)
            ' The deal date is today's date in M/d/yyyy form, so a print on the same day matches
            ' text such as "1/5/2024".
            Dim d = Today.ToString("M/d/yyyy")
            ' Eight columns give number, number, P/I, line, date, quantity, price and customer.
            ' For example, P002's line is A-100 at 40 x 2.2 for ACME.
            Assert.Equal({"A-100|A-100|P001|1|" & d & "|100|2.5|ACME", "A-100|A-100|P002|1|" & d & "|40|2.2|ACME", "B-200|B-200|P001|2|" & d & "|20|10|ACME"}, GridLines(f.DGd1, 8).OrderBy(Function(s) s).ToArray())
        End Using
    End Sub


    ' More than 15 quoted lines show the clicked line's product below the grid; A-100 has only B-200 after it in
    ' the master file, so the walk over its same-number products reaches the end of the file.
    <Fact>
    Public Sub G06_ClickedLine_ShowsItsProductNearTheEndOfTheMasterFile()
        Using t As New TestSupport(Data.Files("sixteen", Sub(s)
                                                             s.LoginExp()
                                                             ' Sixteen lines alternate between the two TwoLines
                                                             ' rows by i Mod 2, giving eight A-100 and eight
                                                             ' B-200. This is more than the 15 the behaviour
                                                             ' needs.
                                                             QuotesTests.MakePi(s, "P001", "ACME", Enumerable.Range(0, 16).Select(Function(i) TwoLines(i Mod 2)).ToArray())
                                                         End Sub))
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA4)
            Dim f = t.Forms.ExpOdQtStatuChk
            t.Click(f.Cmd03)
            ' The row is made current before the plain click, because the grid's Click handler
            ' reads the current row.
            f.DGd1.CurrentCell = f.DGd1.Rows(GridRow(f.DGd1, "A-100")).Cells(0)
            t.Click(f.DGd1)
            Assert.Equal({"A-100", ""}, {f.Label20.Text, f.Label21.Text})
            Assert.Equal("RED WIDGET", f.Label212.Text)
        End Using
    End Sub

    ' A second repair press while the form stays open finds the history file already closed by the first.
    <Fact>
    Public Sub G06_RepairPressedTwice_RepairsAgain()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA4)
            Dim f = t.Forms.ExpOdQtStatuChk
            t.Click(f.Cmd04)
            t.Click(f.Cmd04)
            ' Each of the two repair presses must end with its own finished notice, so the count
            ' is exactly 2.
            Assert.Equal(2, t.Messages.Where(Function(s) s = "維修好了 !!!").Count())
        End Using
    End Sub
    <Fact>
    Public Sub G08_HighLowPriceByCountryAndFactory()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA6)
            Dim m = t.Forms.ExpMdbChk
            m.TxtCstm.Text = "ACME"
            m.TxtCnty.Text = "USA"
            m.TxtFcty.Text = "MEGA"
            ' The filters for customer, country and factory are filled before the product is
            ' clicked, so the click shows prices restricted to ACME, USA and MEGA.
            GridMouseClick(m.DGd1, GridRow(m.DGd1, "A-100"))
            Assert.Equal("RED WIDGET", m.Label212.Text)
            ' country USA: highest 2.5 (P001), lowest and latest 2.2 (P002)
            Assert.Equal({"2.5000", "2.2000", "2.2000"}, {m.Text422.Text, m.Text429.Text, m.Text436.Text})
            ' factory MEGA: highest cost 50, lowest and latest 45
            Assert.Equal({"MEGA", "東方", "50.000", "45.000", "45.000"}, {m.Text442.Text, m.Text443.Text, m.Text445.Text, m.Text447.Text, m.Text449.Text})
        End Using
    End Sub

    ' "Next page" on the last page (its first key is also the key after the page) stays on that page.
    <Fact>
    Public Sub G08_NextPageOnTheLastPage_StaysThere()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdAllA6)
            Dim m = t.Forms.ExpMdbChk
            t.Click(m.Cmd11)
            t.Click(m.Cmd11)
            ' There are only two numbers, A-100 and B-200, so the page after the first starts at
            ' B-200. A second next-page press must stay there.
            Assert.Equal("B-200", m.DGd1.Rows(0).Cells(0).Value)
        End Using
    End Sub

    ' T01-T03: ExpStat recalculates ("重算全部") for a customer, factory or the total, then queries ("查詢全部").
    Private Shared Function Statistics(ByVal t As TestSupport, ByVal button As Control, ByVal key As String) As ExpStat
        t.Click(button)
        Dim s = t.Forms.ExpStat
        t.Click(s.Cmd03)
        ' An empty key leaves TxtCstm untouched, for the total. The same box takes a customer code
        ' for T01 and a factory code for T02.
        If key <> "" Then s.TxtCstm.Text = key
        t.Click(s.CmdDo)
        ' The recalculation must report DONE before the form is reopened through the same button
        ' and used for the query pass.
        Assert.Contains("DONE !!!!!!", t.Messages)
        t.Click(button)
        s = t.Forms.ExpStat
        t.Click(s.Cmd02)
        If key <> "" Then s.TxtCstm.Text = key
        t.Click(s.CmdDo)
        Return s
    End Function

    <Fact>
    Public Sub T01_OrdersReceivedByCustomer_AreSummedAndExported()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            Dim s = Statistics(t, exp.CmdStatA0, "ACME")
            ' Per number the columns are number, amount and quantity. A-100 is 100 x 2.5 + 40 x
            ' 2.2 = 250 + 88 = 338 over 140 pieces, and B-200 is 20 x 10 = 200 over 20 pieces.
            Assert.Equal({"A-100|338|140", "B-200|200|20"}, GridLines(s.DGd1, 3).ToArray())
            t.Click(s.Cmd19)
            ' The export name joins the customer code with ALLAmt.XLSX and is shown on CmdEnd. The
            ' file is then opened from C:\EXCEL-STAT through t.FilePath.
            Assert.EndsWith("檔名: ACMEALLAmt.XLSX", s.CmdEnd.Text)
            Dim cells As New List(Of String)
            Using fs = IO.File.OpenRead(t.FilePath("C:\EXCEL-STAT\ACMEALLAmt.XLSX"))
                Dim sheet = New NPOI.XSSF.UserModel.XSSFWorkbook(fs).GetSheetAt(0)
                For r = 0 To sheet.LastRowNum
                    ' Rows that were never created come back as Nothing from GetRow and are
                    ' skipped. Every cell of the others is collected as text.
                    If sheet.GetRow(r) Is Nothing Then Continue For
                    For Each c In sheet.GetRow(r).Cells
                        cells.Add(c.ToString())
                    Next
                Next
            End Using
            Assert.Contains("A-100", cells)
            Assert.Contains("338", cells)
        End Using
    End Sub

    <Fact>
    Public Sub T02_OrdersPlacedByFactory()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            Dim s = Statistics(t, exp.CmdStatA1, "MEGA")
            ' Only A-100 is made by MEGA, while B-200 is from AMPLE, so the factory statistics
            ' hold just the A-100 line with its 338 and 140.
            Assert.Equal({"A-100|338|140"}, GridLines(s.DGd1, 3).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub T03_AnnualTotalOrders()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            Dim s = Statistics(t, exp.CmdStatA2, "")
            Assert.Equal({"A-100|338|140", "B-200|200|20"}, GridLines(s.DGd1, 3).ToArray())
        End Using
    End Sub

    ' 10 of A-100 shipped on each P/I (cost 50 and 45): the shipped cost adds up to 950.
    <Fact>
    Public Sub T01_ShippedCost_IsSummedOverThePis()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            For Each pino In {"P001", "P002"}
                Dim rs = t.OpenTable(OPIDIR & pino & ".MDB", "TABLE1")
                Do Until rs.EOF
                    ' A-100 appears once in each P/I. BQ01 set to 10 in each gives 10 x 50 + 10 x
                    ' 45 = 500 + 450 = 950 at factory cost.
                    If rs.Fields("NBR").Value = "A-100" Then rs.Fields("BQ01").Value = 10 : rs.Update()
                    rs.MoveNext()
                Loop
                rs.Close()
            Next
            Dim s = Statistics(t, exp.CmdStatA0, "ACME")
            Assert.Contains("SHIP COST NT$ 950", s.Text)
        End Using
    End Sub

    ' A choice in the Excel column map's field list: pick the item, press Enter.
    Private Shared Sub ComboPick(ByVal c As ComboBox, ByVal index As Integer)
        c.SelectedIndex = index
        ' After the item is selected, a carriage-return key press is raised through the protected
        ' OnKeyPress, which is what accepts the choice in the field list.
        GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    Private Shared Function FactoryBook(ByVal t As TestSupport) As String
        ' The header row is followed by two items. M-1 has price 3.5 and M-2 has price 8, and both
        ' prices become numeric cells.
        Return Book(t, "MEGA-PRICES.xlsx", {New Object() {"ITEM NO.", "DESCRIPTION", "UNIT", "PRICE"}, New Object() {"M-1", "STEEL PIPE", "PCS", 3.5}, New Object() {"M-2", "BRASS VALVE", "SET", 8}})
    End Function

    ' A workbook the user chooses: one sheet, the rows given (a header row first).
    Private Shared Function Book(ByVal t As TestSupport, ByVal name As String, ByVal data As Object()()) As String
        Dim p = t.FilePath(name)
        Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook()
        Dim sh = wb.CreateSheet("SHEET1")
        For r = 0 To data.Length - 1
            Dim row = sh.CreateRow(r)
            For c = 0 To data(r).Length - 1
                ' Strings become text cells and anything else is converted with CDbl to a numeric
                ' cell, so the value 8 is stored as the number 8.
                If TypeOf data(r)(c) Is String Then row.CreateCell(c).SetCellValue(CStr(data(r)(c))) Else row.CreateCell(c).SetCellValue(CDbl(data(r)(c)))
            Next
        Next
        Using fs = IO.File.Create(p)
            wb.Write(fs)
        End Using
        Return p
    End Function

    <Fact>
    Public Sub F12_FactoryExcel_IsImportedIntoFactoryAndMasterFiles()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ' CaseType is set to VELNETRO before the button is pressed.
            ' F12_OtherCustomerBuilds_OpenNothing shows that without it the button opens no
            ' ExpExcelToAdo form.
            CaseType = "VELNETRO"
            t.Click(exp.CmdFaA9)
            Dim x = t.Forms.ExpExcelToAdo
            t.Click(x.Cmd40)
            x.Text80.Text = "MEGA"
            ' The workbook is built and its path queued in one step. The path is consumed when
            ' CmdChoose0 raises the file dialog.
            t.Answers.Enqueue(FactoryBook(t))                    ' the file dialog
            t.Click(x.CmdChoose0)
            Dim map = {1, 9, 10, 16}                              ' A..D: maker number, name, unit, factory price
            For col = 0 To 3
                ' Cmd10 to Cmd13 pick sheet columns A to D in turn. Each is followed by ComboPick,
                ' which assigns that column a field index from map.
                t.Click(x.Controls("Cmd1" & col))
                ComboPick(x.Combo1, map(col))
            Next
            t.Click(x.CmdDo)
            Assert.Contains(" 工廠的 EXCEL 工作表已經轉入   MEGA   去了 !!!", t.Messages)
            ' The imported rows must land in MEGA's product file with number, description and
            ' unit, and must also appear in the master file's AUTODATA.
            Assert.Equal({"M-1|STEEL PIPE|PCS", "M-2|BRASS VALVE|SET"}, TestSupport.Rows(OFctyDir & "MEGA.MDB", "SELECT * FROM TABLE1 ORDER BY NBR").Select(Function(r) r("NBR") & "|" & r("DES1") & "|" & r("UNIT")).ToArray())
            Assert.Equal({"M-1", "M-2"}, TestSupport.Rows(OperDir & "ALLGROUP.MDB", "SELECT * FROM AUTODATA ORDER BY NBR").Select(Function(r) CStr(r("NBR"))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub F12_OtherCustomerBuilds_OpenNothing()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdFaA9)
            ' Without that CaseType, pressing the import button leaves Para at "FALISTIN" and
            ' opens no ExpExcelToAdo form.
            Assert.Equal("FALISTIN", Para)
            Assert.False(Application.OpenForms.OfType(Of ExpExcelToAdo)().Any())
        End Using
    End Sub

    <Fact>
    Public Sub C06_CustomerBarcodeExcel_AddsTheNewItemsWithTheirBarcodes()
        Using t = WithDeals()                                     ' ACME's own product file is there
            Dim exp = t.LoginExp()
            CaseType = "VELNETRO"
            t.Click(exp.CmdCstmA9)
            Dim x = t.Forms.ExpExcelToAdo
            t.Click(x.Cmd40)
            x.Text80.Text = "ACME"
            t.Answers.Enqueue(Book(t, "ACME-BARCODE.xlsx", {New Object() {"ITEM NO.", "BARCODE"}, New Object() {"A-100", "9312345000017"}, New Object() {"N-300", "9312345000024"}}))
            t.Click(x.CmdChoose0)
            Dim map = {1, 3}                                      ' A: maker number, B: barcode
            For col = 0 To 1
                t.Click(x.Controls("Cmd1" & col))
                ComboPick(x.Combo1, map(col))
            Next
            t.Click(x.CmdDo)
            ' The import reports its counts in one message. A-100 and B-200 already exist in
            ' ACME.MDB from the deals, N-300 is new, and B-200 is not in the sheet.
            Assert.Contains("客戶的 BARCODE 已經轉入客戶檔了 !! 共: 加了 1 筆,  BARCODE 更正了 0 筆 客戶編號 更正了 0 筆 !!!", t.Messages)
            Dim items = TestSupport.Rows(OCstmDir & "ACME.MDB", "SELECT * FROM TABLE1").ToDictionary(Function(r) CStr(r("NBR")), Function(r) CStr(r("BARCODENBR")))
            Assert.Equal({"A-100", "B-200", "N-300"}, items.Keys.OrderBy(Function(k) k).ToArray())
            Assert.Equal("9312345000017", items("A-100"))            ' the item already there takes its new barcode
            Assert.Equal("9312345000024", items("N-300"))
        End Using
    End Sub

    <Fact>
    Public Sub C06_UnknownCustomer_IsRefused()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            CaseType = "VELNETRO"
            t.Click(exp.CmdCstmA9)
            Dim x = t.Forms.ExpExcelToAdo
            t.Click(x.Cmd40)
            x.Text80.Text = "NOBODY"
            t.Click(x.CmdChoose0)
            ' NOBODY has no customer file, so choosing a sheet is refused and the menu shows
            ' again, with no dialog answer consumed.
            Assert.Contains("系統中沒有 NOBODY 這個客戶檔, 無法匯 !!", t.Messages)
            Assert.True(exp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub C07_SecondDealOnASharedCompanyNumber_KeepsItsNewPrice()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ' Each array holds a P/I number followed by pairs of item and price. P001 holds A-100
            ' at 2.5 and B-200 at 10, and P002 holds B-200 at 9.9.
            Dim docs = {New String() {"P001", "A-100", "2.5", "B-200", "10"}, New String() {"P002", "B-200", "9.9"}}
            For Each doc In docs
                t.Click(exp.CmdPiA0)
                Dim f = t.Forms.ExpPiQtStm
                f.Text30.Text = doc(0) : f.Text31.Text = "ACME"
                t.Click(f.Cmd010)
                f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
                t.Click(f.Cmd010)
                For i = 1 To doc.Length - 1 Step 2
                    f.TxtNbr0.Text = doc(i)
                    t.Key(f.TxtNbr0, Keys.PageDown)
                    ' PageDown on the number opens the high/low price view, and CmdHiLowRtn
                    ' returns from it to the line boxes that are filled next.
                    t.Click(f.CmdHiLowRtn)
                    f.Text11.Text = "X-1"                             ' both items share one company number
                    f.Text18.Text = "10" : f.Text19.Text = "PCS" : f.Text111.Text = doc(i + 1) : f.Text120.Text = "ITEM " & doc(i)
                    f.Text112.Text = "MEGA" : f.Text114.Text = "1"
                    t.Click(f.Cmd120)
                Next
                f.TxtNbr0.Text = ""
                ' PageDown on an empty number ends the P/I's line entry before the next document
                ' starts.
                t.Key(f.TxtNbr0, Keys.PageDown)
            Next
            PrintOrders(t, exp, "P001")
            PrintOrders(t, exp, "P002")
            ' PUP holds the customer price of each item in ACME.MDB. After both prints, B-200 must
            ' hold P002's 9.9, not P001's 10, even though A-100 and B-200 share company number
            ' X-1.
            Dim pup = TestSupport.Rows(OCstmDir & "ACME.MDB", "SELECT * FROM TABLE1").ToDictionary(Function(r) CStr(r("NBR")), Function(r) CDbl(r("PUP")))
            Assert.Equal(9.9, pup("B-200"))                           ' the item just dealt keeps its new price
        End Using
    End Sub

    ' ---------------------------------------------------------------- Deal history search and paging (G07)

    ' Opens the deal history (EXPALL CmdAllA5 -> ExpOdQtStatuChk) and shows its first page.
    Private Shared Function DealHistory(ByVal t As TestSupport, ByVal exp As EXPALL) As ExpOdQtStatuChk
        t.Click(exp.CmdAllA5)
        Dim f = t.Forms.ExpOdQtStatuChk
        ' Cmd03 fills the grid's first page, so callers can read rows or page on from it straight
        ' away.
        t.Click(f.Cmd03)
        Return f
    End Function

    ' Adds to the deal history a copy of the first stored row of the number, dated days later (earlier when days is
    ' negative, which sorts it after the row in the number-date order), with its own ITMREC.
    Private Shared Sub CopyDealRow(ByVal t As TestSupport, ByVal nbr As String, ByVal itmrec As Double, ByVal days As Integer)
        ' The loop assumes at least one row has the number. It stops at the first one in stored
        ' order.
        Dim rs = t.OpenTable(OperDir & "ODSTATU.MDB", "ODSTATU")
        Do While CStr(rs.Fields("OURNBR").Value) <> nbr
            rs.MoveNext()
        Loop
        ' All field values of that row are taken by name before AddNew moves the recordset to a
        ' new blank row.
        Dim first = Enumerable.Range(0, rs.Fields.Count).ToDictionary(Function(i) rs.Fields(i).Name, Function(i) rs.Fields(i).Value)
        rs.AddNew()
        For Each kv In first : rs.Fields(kv.Key).Value = kv.Value : Next
        rs.Fields("ITMREC").Value = itmrec
        ' A negative days value dates the copy earlier, for example -1 is yesterday. In the
        ' number-date order that puts it after the original row, which is how the paging tests
        ' build an older second B-200.
        rs.Fields("NODRDTE").Value = Today.AddDays(days)
        rs.Update()
        rs.Close()
    End Sub

    ' Deletes the first stored deal history row whose field holds the value.
    Private Shared Sub DeleteDealRow(ByVal t As TestSupport, ByVal field As String, ByVal value As Object)
        Dim rs = t.OpenTable(OperDir & "ODSTATU.MDB", "ODSTATU")
        ' The comparison is on the field values themselves, so ITMREC is matched numerically (91)
        ' and OURNBR as text ("B-200"). A value that is never found walks the recordset past its
        ' end.
        Do While rs.Fields(field).Value <> value
            rs.MoveNext()
        Loop
        rs.Delete()
        rs.Close()
    End Sub

    ' In the number-country order, a search by number with only a customer entered finds that customer's rows.
    <Fact>
    Public Sub G07_SearchByNumberAndCustomer_InCountryOrder_FindsTheCustomer()
        Using t = WithDeals()
            Dim f = DealHistory(t, t.LoginExp())
            f.TxtCstm.Text = "ACME"
            ' Cmd13 switches the grid to the number-country order before the search. Only the
            ' customer box is filled, and the found rows must start at A-100.
            t.Click(f.Cmd13)
            f.TxtNbr1.Text = "A-100"
            t.Key(f.TxtNbr1, Keys.Enter)
            Assert.DoesNotContain(t.Messages, Function(m) m.Contains("沒有買過"))
            Assert.Equal("A-100", f.DGd1.Rows(0).Cells(0).Value)
        End Using
    End Sub

    ' A search for the last number with a customer who never bought it says so and shows that number.
    <Fact>
    Public Sub G07_SearchForTheLastNumberWithACustomerWhoNeverBoughtIt_SaysSo()
        Using t = WithDeals()
            Dim f = DealHistory(t, t.LoginExp())
            f.TxtCstm.Text = "OTHER"
            f.TxtNbr1.Text = "B-200"
            t.Key(f.TxtNbr1, Keys.Enter)
            ' B-200 is the last number, and OTHER never bought it. The search must say so and
            ' still leave B-200 at the top of the grid.
            Assert.Contains("此編號該客戶沒有買過 !!!!", t.Messages)
            Assert.Equal("B-200", f.DGd1.Rows(0).Cells(0).Value)
        End Using
    End Sub

    ' The page's last row (an older second B-200, the last number) is deleted before the next page is asked for: the
    ' next page starts at the B-200 row left.
    <Fact>
    Public Sub G07_NextPage_AfterThePagesLastRowWasDeleted_StartsAtItsNumber()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            ' The copy dated a day earlier becomes the last row of the first page. It is deleted
            ' only after that page is shown, so the next-page press has to work from a key that no
            ' longer exists.
            CopyDealRow(t, "B-200", 91, -1)
            Dim f = DealHistory(t, exp)
            DeleteDealRow(t, "ITMREC", 91)
            t.Click(f.Cmd11)
            Assert.Equal("B-200", f.DGd1.Rows(0).Cells(0).Value)
        End Using
    End Sub

    ' The same through the PageDown key on the grid.
    <Fact>
    Public Sub G07_PageDownKey_AfterThePagesLastRowWasDeleted_StartsAtItsNumber()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            CopyDealRow(t, "B-200", 91, -1)
            Dim f = DealHistory(t, exp)
            DeleteDealRow(t, "ITMREC", 91)
            ' The same deleted-row case as the previous test, but through the grid's PageDown key
            ' handler instead of the Cmd11 button.
            t.Key(f.DGd1, Keys.PageDown)
            Assert.Equal("B-200", f.DGd1.Rows(0).Cells(0).Value)
        End Using
    End Sub

    ' Three B-200 rows (two older copies): the next page starts at the first of them; that row is deleted, and the
    ' previous page then starts at the first row of the list.
    <Fact>
    Public Sub G07_PageUpKey_AfterThePagesFirstRowWasDeleted_GoesBackToTheFirstRow()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            CopyDealRow(t, "B-200", 91, -1)
            CopyDealRow(t, "B-200", 92, -2)
            Dim f = DealHistory(t, exp)
            t.Click(f.Cmd11)
            Assert.Equal("B-200", f.DGd1.Rows(0).Cells(0).Value)
            ' After the next page starts at B-200, the first stored B-200 row is deleted. PageUp
            ' must then go back to the list's first row, A-100.
            DeleteDealRow(t, "OURNBR", "B-200")
            t.Key(f.DGd1, Keys.PageUp)
            Assert.Equal("A-100", f.DGd1.Rows(0).Cells(0).Value)
        End Using
    End Sub

    ' With only two deal lines, the next page stays on the first.
    <Fact>
    Public Sub G07_NextPage_WithTwoLines_StartsAtTheFirst()
        Using t = WithDeals()
            Dim exp = t.LoginExp()
            ' Deleting the first stored A-100 row leaves two deal lines, A-100 and B-200. Both fit
            ' on one page, so the next-page press keeps A-100 first with B-200 under it.
            DeleteDealRow(t, "OURNBR", "A-100")
            Dim f = DealHistory(t, exp)
            t.Click(f.Cmd11)
            Assert.Equal("A-100", f.DGd1.Rows(0).Cells(0).Value)
            Assert.Equal("B-200", f.DGd1.Rows(1).Cells(0).Value)
        End Using
    End Sub

End Class
