' Tests of shipping 1 (packing lists, jobs K01-K24), driven the way the EXPALL menu drives them, on a P/I the
' program itself makes (entered, ordered from its factory, packed), reading back the packing files, the Printer stand-in's
' print file and the workbook the Excel stand-in holds.
Imports System.Data
Imports System.IO
Imports System.Linq
Imports PELNEREX
Imports PELNEREX.ProSinMdl01

' The data, made once through the program: PiData holds P/I PI001, entered and ordered; PkData also its packing list
' 1PI001 made by K01's way (cartons 1-10 A100, 11-13 B200).
Public Class Ship1Data
    Implements IDisposable
    Public ReadOnly PiData, PkData As String

    Public Sub New()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            Ship1Tests.MakePi(t, exp)
            PiData = t.Keep()
            Dim f = Ship1Tests.AddPk(t, exp, {"1", "1", "10", "10"}, {"2", "11", "13", "10"})
            f.Text21.Text = ""
            t.Click(f.Cmd20)
            PkData = t.Keep()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(PiData, True)
        Directory.Delete(PkData, True)
    End Sub
End Class

<Collection("GUI")>
Partial Public Class Ship1Tests
    Implements IClassFixture(Of Ship1Data)
    Const PkMdb As String = "C:\TOPEXP\SHIPPING\PKG-FILE\1PI001.MDB"
    Private ReadOnly PiData, PkData As String

    Public Sub New(ByVal data As Ship1Data)
        PiData = data.PiData
        PkData = data.PkData
    End Sub

    ' ---- the data ----

    ' P/I PI001 entered (EXPALL CmdPiA0, ExpPiQtStm ODAD): A100 x 100 and B200 x 60, 10 PCS a carton, NW 8 / GW 9 KGS,
    ' 1.2 CFT a carton, US$2.50; then its factory order placed (CmdOdrA1, ExpOdrP), which marks the P/I ordered.
    Friend Shared Sub MakePi(ByVal t As TestSupport, ByVal exp As EXPALL)
        t.Click(exp.CmdPiA0)
        Dim f = t.Forms.ExpPiQtStm
        f.Text30.Text = "PI001" : f.Text31.Text = "ACME"
        t.Click(f.Cmd010)
        f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
        t.Click(f.Cmd010)
        For Each item In {"A100", "B200"}
            f.TxtNbr0.Text = item
            t.Click(f.Cmd115)
            t.Click(f.CmdHiLowRtn)
            f.Text18.Text = If(item = "A100", "100", "60") : f.Text19.Text = "PCS" : f.Text111.Text = "2.5" : f.Text112.Text = "FA1"
            f.Text114.Text = "1.5" : f.Text116.Text = "10" : f.Text117.Text = "1.2" : f.Text118.Text = "8" : f.Text119.Text = "9"
            f.Text120.Text = "WIDGET " & item : f.Text130.Text = "WIDGET " & item
            t.Click(f.Cmd120)
        Next
        f.TxtNbr0.Text = ""
        t.Click(f.Cmd115)
        t.Click(exp.CmdOdrA1)
        Dim o = t.Forms.ExpOdrP
        ClickRow(o.DGd1, 0)
        t.Click(o.CmdPrtSend)
        t.Click(o.CmdToWord)
        t.Click(o.CmdDo)
        t.Click(o.CmdEnd)
    End Sub

    ' K01's way: EXPALL CmdPkgA0 (PKAD), the P/I chosen in the grid, each line a P/I item number with its carton range; the
    ' number's Enter finds its full cartons, so ExpPkStm1 would click CmdItemType (MouseClickProcedore): the user clicks it.
    Friend Shared Function AddPk(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal ParamArray lines()() As String) As ExpPkStm1
        t.Click(exp.CmdPkgA0)
        Dim f = t.Forms.ExpPkStm1
        ClickRow(f.DGd1, 0)
        For Each l In lines
            t.Click(f.Text21) : f.Text21.Text = l(0) : t.Key(f.Text21, Keys.Enter)
            t.Click(f.Cmd20)
            t.Click(f.CmdItemType)
            f.Text10.Text = l(1) : f.Text11.Text = l(2) : f.Text12.Text = l(3)
            t.Key(f.Text10, Keys.PageDown)
        Next
        Return f
    End Function

    ' Logged in on a copy of the fixture's data, as the program's user finds it.
    Private Shared Function Login(ByVal t As TestSupport) As EXPALL
        Dim exp = t.LoginExp()
        t.Messages.Clear()
        Return exp
    End Function

    ' ---- user actions the TestSupport does not raise ----

    Private Shared Sub Raise(ByVal target As Object, ByVal onEvent As String, ByVal args As EventArgs)
        Dim m = target.GetType().GetMethod(onEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, {args.GetType()}, Nothing)
        Try
            m.Invoke(target, {args})
        Catch ex As Reflection.TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub

    ' A grid row clicked (the lists act on MouseClick).
    Private Shared Sub ClickRow(ByVal grid As DataGridView, ByVal row As Integer)
        grid.CurrentCell = grid.Rows(row).Cells(0)
        Raise(grid, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
    End Sub

    Private Shared Sub CellClick(ByVal grid As DataGridView, ByVal col As Integer, ByVal row As Integer)
        grid.CurrentCell = grid.Item(col, row)
        Raise(grid, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(col, row, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
    End Sub

    Private Shared Sub CellType(ByVal grid As DataGridView, ByVal col As Integer, ByVal row As Integer, ByVal value As String)
        grid.CurrentCell = grid.Item(col, row)
        grid.CurrentCell.Value = value
        Raise(grid, "OnCellEndEdit", New DataGridViewCellEventArgs(col, row))
    End Sub

    Private Shared Function GridRow(ByVal grid As DataGridView, ByVal col As Integer, ByVal value As String) As Integer
        Return grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) Trim(CStr(r.Cells(col).Value)) = value).Index
    End Function

    ' ---- the screens' ways in and the documents' ways out ----

    ' K02's way in: EXPALL CmdPkgA1 (PKAM), the P/I chosen, batch 1 accepted.
    Private Shared Function OpenPk(ByVal t As TestSupport, ByVal exp As EXPALL, Optional ByVal batch As String = "1") As ExpPkStm1
        t.Click(exp.CmdPkgA1)
        Dim f = t.Forms.ExpPkStm1
        t.Answers.Enqueue(batch)
        ClickRow(f.DGd1, 0)
        Return f
    End Function

    ' PKAM, Cmd04 (資料印表) opens ExpPkInvPrt; document k chosen, the shipping mark typed, the print dialog answered OK.
    ' Returns the non-empty texts the Printer stand-in recorded, one a line.
    Private Shared Function PrintDoc(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal k As Integer, Optional ByVal choose As Action(Of ExpPkInvPrt) = Nothing) As String
        t.Click(OpenPk(t, exp).Cmd04)
        Dim p = t.Forms.ExpPkInvPrt
        DirectCast(p.FramDocKind.Controls("OptDocKind" & k), RadioButton).Checked = True
        t.Click(p.CmdDocKind)
        t.Click(p.CmdPrtSend)
        p.Text80.Text = "ACME TRADING"
        If choose IsNot Nothing Then choose(p)
        t.Answers.Enqueue("OK")
        t.Click(p.CmdAray0)
        Dim printed = Directory.GetFiles(t.DataDir, "PRINT*.txt").Single()
        Return String.Join(vbLf, File.ReadAllLines(printed).Where(Function(l) l.StartsWith("TEXT ") AndAlso Not l.EndsWith(" text=""""")).Select(Function(l) l.Substring(l.IndexOf(" text=") + 7).TrimEnd(""""c)))
    End Function

    ' PKAM, Cmd05 (轉EXCEL) opens ExpPkInvP; document k chosen and made. Returns the form (its workbook stays open).
    Private Shared Function ExcelDoc(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal k As Integer, Optional ByVal choose As Action(Of ExpPkInvP) = Nothing) As ExpPkInvP
        t.Click(OpenPk(t, exp).Cmd05)
        Dim p = t.Forms.ExpPkInvP
        DirectCast(p.FramDocKind.Controls("OptDocKind" & k), RadioButton).Checked = True
        t.Click(p.CmdDocKind)
        t.Click(p.CmdPrtSend)
        p.Text80.Text = "ACME TRADING"
        If choose IsNot Nothing Then choose(p)
        t.Click(p.CmdAray0)
        Return p
    End Function

    ' The active sheet of the workbook the form left open for the user, as the Excel stand-in shows it: one line a row,
    ' "row: A=.. | B=..".
    Private Shared Function SheetText(ByVal form As Form) As String
        Dim xl = CType(form.GetType().GetField("oXL", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(form), Microsoft.Office.Interop.Excel.Application)
        Dim sb As New Text.StringBuilder()
        For r = 1 To 80
            Dim cells As New List(Of String)
            For c = 0 To 14
                Dim v = Trim(CStr(xl.Range(ChrW(AscW("A"c) + c) & r).Text))
                If v <> "" Then cells.Add(ChrW(AscW("A"c) + c) & "=" & v)
            Next
            If cells.Count > 0 Then sb.AppendLine(r & ": " & String.Join(" | ", cells))
        Next
        Return sb.ToString()
    End Function

    ' The packing list's lines as "cartons item quantity NW GW MEA", in line order.
    Private Shared Function PkLines(ByVal t As TestSupport) As String()
        Return t.Query(t.FilePath(PkMdb), "SELECT * FROM TABLE1 ORDER BY ITMREC").Rows.Cast(Of DataRow)().Select(
            Function(r) CStr(r("ITMREC") & ": " & r("PK1") & "-" & r("PK2") & " " & Trim(CStr(r("NBR"))) & " " & r("Q") & " " & r("TNW") & " " & r("TGW") & " " & r("TMEA"))).ToArray()
    End Function

    ' ---- K01-K02: ExpPkStm1 ----

    <Fact>
    Public Sub K01_AddPackingListFromPiItems()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            Dim f = AddPk(t, exp, {"1", "1", "10", "10"}, {"2", "11", "16", "10"})
            Assert.Equal("尾箱號/總箱數: 16 / 16", f.Label1100.Text)
            f.Text21.Text = ""
            t.Click(f.Cmd20)
            Assert.Equal({"1: 1-10 A100 100 80 90 12", "2: 11-16 B200 60 48 54 7.2"}, PkLines(t))
        End Using
    End Sub

    <Fact>
    Public Sub K01_QuantityOverThePiAndReversedCartonsAreRefused()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            AddPk(t, exp, {"1", "1", "11", "10"}, {"2", "8", "3", "10"})
            Assert.Equal({"此單只訂了 100, 無法出 110", "起始箱數沒有小等於於結束箱數"}, t.Messages.ToArray())
            Assert.Empty(PkLines(t))
        End Using
    End Sub

    ' K01 with letters typed into the record-number box: the box is read as not filled (old: CDbl threw on Enter,
    ' ExpPkStm1 PiItemFind1st/PiItemFind); the number typed next adds the line as usual.
    <Fact>
    Public Sub K01_LettersInTheRecordNumberBoxAreNotANumber()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA0)
            Dim f = t.Forms.ExpPkStm1
            ClickRow(f.DGd1, 0)
            t.Click(f.Text21) : f.Text21.Text = "A1" : t.Key(f.Text21, Keys.Enter)
            t.Click(f.Text21) : f.Text21.Text = "1" : t.Key(f.Text21, Keys.Enter)
            t.Click(f.Cmd20)
            t.Click(f.CmdItemType)
            f.Text10.Text = "1" : f.Text11.Text = "10" : f.Text12.Text = "10"
            t.Key(f.Text10, Keys.PageDown)
            f.Text21.Text = ""
            t.Click(f.Cmd20)
            Assert.Equal({"1: 1-10 A100 100 80 90 12"}, PkLines(t))
        End Using
    End Sub

    <Fact>
    Public Sub K02_ModifyPackingList_InsertEditDeleteLines()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            Dim f = OpenPk(t, exp)
            t.Click(f.Cmd03)
            ClickRow(f.DGd1, GridRow(f.DGd1, 3, "1"))
            f.Text21.Text = "2"
            t.Click(f.Cmd20)
            f.Text10.Text = "14" : f.Text11.Text = "15" : f.Text12.Text = "10"
            t.Key(f.Text10, Keys.PageDown)
            t.Click(f.Cmd01)
            ClickRow(f.DGd1, GridRow(f.DGd1, 3, "1"))
            f.Text11.Text = "9"
            t.Click(f.Cmd21)
            t.Click(f.Cmd02)
            ClickRow(f.DGd1, GridRow(f.DGd1, 3, "11"))
            t.Click(f.Cmd21)
            Assert.Equal({"1: 1-9 A100 90 72 81 10.8", "2: 14-15 B200 20 16 18 2.4"}, PkLines(t))
            Assert.Equal(">> 目前共: 11 箱   總材積: 13.2 CFT  總毛重: 99 KGS", f.LblExp3.Text)
        End Using
    End Sub

    ' Batches are made one after another: asking for batch 3 while only batch 1 exists is refused and batch 1 is opened.
    <Fact>
    Public Sub K02_SkippingABatchIsRefused()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA1)
            Dim f = t.Forms.ExpPkStm1
            t.Answers.Enqueue("3")
            ClickRow(f.DGd1, 0)
            Assert.Equal("做裝箱單必須一批一批的做, 不要跳過去 ! ", t.Messages.Last())
            Assert.Equal(">> 目前共: 13 箱   總材積: 15.6 CFT  總毛重: 117 KGS", f.LblExp3.Text)
            Assert.False(File.Exists(t.FilePath("C:\TOPEXP\SHIPPING\PKG-FILE\3PI001.MDB")))
        End Using
    End Sub

    ' Deleting every line: the last delete leaves no line, and the screen ends with the program's own notice
    ' (old: ExpPkStm1.PkItemAmd called MoveFirst on the empty lines and threw).
    <Fact>
    Public Sub K02_DeletingTheLastLineEndsWithNoLinesLeft()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            Dim f = OpenPk(t, exp)
            t.Click(f.Cmd02)
            ClickRow(f.DGd1, GridRow(f.DGd1, 3, "11"))
            t.Click(f.Cmd21)
            ClickRow(f.DGd1, GridRow(f.DGd1, 3, "1"))
            t.Click(f.Cmd21)
            Assert.Equal({"此項已經被刪除了 !!!", "此張裝箱單已經沒有資料了 !"}, t.Messages.Skip(t.Messages.Count - 2).ToArray())
            Assert.Empty(PkLines(t))
        End Using
    End Sub

    ' ---- K03-K08: ExpPkInvPrt ----

    <Fact>
    Public Sub K03_PrintPackingList_ThenBackToThePackingScreen()
        Using t As New TestSupport(PkData)
            Dim text = PrintDoc(t, Login(t), 0)
            Assert.Contains("PACKING LIST" & vbLf, text)
            Assert.Contains("WIDGET A100" & vbLf, text)
            Assert.Contains("TOTAL:      13CARTON                    N.W.:     104.00KGS          G.W.:     117.00KGS          MEA:      15.60CFT", text)
            Assert.Contains("SHIPPING MARK: ACME TRADING", text)
            Assert.Contains("SAY TOTAL:  THIRTEEN CARTON ONLY.", text)
            t.Click(t.Forms.ExpPkInvPrt.CmdEnd)
            Assert.True(t.Forms.ExpPkStm1.Visible)
            Assert.True(t.Forms.ExpPkStm1.Cmd04.Visible)
        End Using
    End Sub

    ' A new batch with no packing line yet, printed: the program says the batch is empty and prints nothing.
    <Fact>
    Public Sub K03_PrintingAnEmptyBatchIsRefused()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            Dim f = OpenPk(t, exp, "2")
            t.Click(f.Cmd04)
            Dim p = t.Forms.ExpPkInvPrt
            p.OptDocKind0.Checked = True
            t.Answers.Enqueue("2")
            t.Click(p.CmdDocKind)
            Assert.Equal("此批裝箱單沒有任何資料 !!!!!!!", t.Messages.Last())
            Assert.Empty(Directory.GetFiles(t.DataDir, "PRINT*.txt"))
        End Using
    End Sub

    ' Packing lines in PZAS (a spelling ChkWrongUnit accepts), checked against the packing data (CmdSameNo1), count
    ' in the pieces total like PZA.
    <Fact>
    Public Sub K03_PzasLinesCountInThePiecesTotal()
        Using t As New TestSupport(PkData)
            Dim rs = t.OpenTable(t.FilePath(PkMdb), "TABLE1")
            Do Until rs.EOF
                rs.Fields("UNIT").Value = "PZAS" : rs.Update() : rs.MoveNext()
            Loop
            rs.Close()
            t.Click(OpenPk(t, Login(t)).Cmd04)
            Dim p = t.Forms.ExpPkInvPrt
            p.OptDocKind0.Checked = True
            t.Click(p.CmdSameNo1)
            t.Click(p.CmdDocKind)
            Assert.Equal("130", p.Text40.Text)
        End Using
    End Sub


    ' On the packing-list print screen Up from the third shipping-mark box goes back to the second.
    <Fact>
    Public Sub K03_UpFromTheThirdMarkBoxGoesBackToTheSecond()
        Using t As New TestSupport(PkData)
            t.Click(OpenPk(t, Login(t)).Cmd04)
            Dim p = t.Forms.ExpPkInvPrt
            p.OptDocKind0.Checked = True
            t.Click(p.CmdDocKind)
            t.Click(p.Text52)
            p.Text52.Focus()
            t.Key(p.Text52, Keys.Up)
            Assert.Same(p.Text51, p.ActiveControl)
        End Using
    End Sub
    <Fact>
    Public Sub K04_PrintCommercialInvoice()
        Using t As New TestSupport(PkData)
            Dim text = PrintDoc(t, Login(t), 1)
            Assert.Contains("INVOICE NO. : PI001 [1] ", text)
            Assert.Contains("100" & vbLf & "PCS" & vbLf & "US$" & vbLf & "2.50" & vbLf & "US$" & vbLf & "250.00", text)
            Assert.Contains("30" & vbLf & "PCS", text)
            Assert.Contains("75.00", text)
            Assert.Contains("TOTAL:  .......  US$325.00", text)
            Assert.Contains("SAY TOTAL: U. S. DOLLARS THREE HUNDRED TWENTY-FIVE ONLY.", text)
        End Using
    End Sub

    ' The commercial invoice's print options show all four price choices, the preset 成交價 among them (old:
    ' ExpPkInvPrt.PkInvPrtKind made OptKind2 visible a second time and left OptKind3 hidden).
    <Fact>
    Public Sub K04_InvoicePrintOptionsShowThePresetPriceChoice()
        Using t As New TestSupport(PkData)
            t.Click(OpenPk(t, Login(t)).Cmd04)
            Dim p = t.Forms.ExpPkInvPrt
            p.OptDocKind1.Checked = True
            t.Click(p.CmdDocKind)
            Assert.True(p.OptKind3.Checked)
            Assert.True(p.OptKind3.Visible)
        End Using
    End Sub

    ' An invoice total of 100,000 is printed in words as ONE HUNDRED THOUSAND, not ONE HUNDRED.
    <Fact>
    Public Sub K04_PrintCommercialInvoiceOfOneHundredThousand()
        Using t As New TestSupport(PkData)
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\PI-FILE\PI001.MDB"), "TABLE1")
            rs.Fields("QUP").Value = 999.25 : rs.Fields("UPCBC").Value = 999.25 : rs.Fields("UPINV").Value = 999.25 : rs.Update() : rs.Close()
            Dim text = PrintDoc(t, Login(t), 1)
            Assert.Contains("TOTAL:  .......  US$100,000.00", text)
            Assert.Contains("SAY TOTAL: U. S. DOLLARS ONE HUNDRED THOUSAND ONLY.", text)
        End Using
    End Sub

    ' An item priced 0 on an invoice printed without decimals: it prints an amount of 0.00 and the total is the other item's (30 at 3, the price shown without decimals).
    <Fact>
    Public Sub K04_PrintCommercialInvoiceWithoutDecimalsAndAFreeItem()
        Using t As New TestSupport(PkData)
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\PI-FILE\PI001.MDB"), "TABLE1")
            rs.Fields("QUP").Value = 0 : rs.Fields("UPCBC").Value = 0 : rs.Fields("UPINV").Value = 0 : rs.Update() : rs.Close()
            Dim text = PrintDoc(t, Login(t), 1, Sub(p) p.OptDci0.Checked = True)
            Assert.Contains("TOTAL:  .......  US$90.00", text)
        End Using
    End Sub

    ' A charge whose amount box the user cleared on the invoice print screen: the invoice is still saved and printed.
    <Fact>
    Public Sub K04_ClearedChargeAmount_StillPrintsTheInvoice()
        Using t As New TestSupport(PkData)
            Dim printed = PrintDoc(t, Login(t), 1, Sub(p)
                                                       p.Text877.Text = "FREIGHT" : p.Text878.Text = ""
                                                   End Sub)
            Assert.Contains("FREIGHT..... + US$0.00", printed)
            Assert.Contains("TOTAL:  .......  US$325.00", printed)
        End Using
    End Sub

    <Fact>
    Public Sub K05_PrintWeightList()
        Using t As New TestSupport(PkData)
            Dim text = PrintDoc(t, Login(t), 2)
            Assert.Contains("WEIGHT LIST" & vbLf, text)
            Assert.Contains("30" & vbLf & "24.00" & vbLf & "27.00" & vbLf & "3.60", text)
            Assert.Contains("N.W.:     104.00          G.W.:     117.00          MEA:      15.60CFT", text)
        End Using
    End Sub

    <Fact>
    Public Sub K06_PrintShippingProforma()
        Using t As New TestSupport(PkData)
            Dim text = PrintDoc(t, Login(t), 3)
            Assert.Contains("PROFORMA INVOICE" & vbLf, text)
            Assert.Contains("TERMS OF PAYMENT: BY IRREVOCABLE L/C AT SIGHT IN OUR FAVOR.", text)
            Assert.Contains("250.00", text)
            Assert.Contains("TOTAL:  .......  US$325.00", text)
        End Using
    End Sub

    <Fact>
    Public Sub K07_PrintPostShipmentPriceList()
        Using t As New TestSupport(PkData)
            Dim text = PrintDoc(t, Login(t), 4)
            Assert.Contains("PRICE LIST" & vbLf, text)
            Assert.Contains("WIDGET B200" & vbLf & "PCS" & vbLf & "      " & vbLf & "2.50", text)
            Assert.DoesNotContain("US$325.00", text)
        End Using
    End Sub

    <Fact>
    Public Sub K08_PrintNcmRemarkInvoice_RtBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "RT"
            Dim text = PrintDoc(t, exp, 5)
            Assert.Contains("REC." & vbLf & "Nego./Oem No." & vbLf & "REMARKS" & vbLf & "DESCRIPTION" & vbLf & "QUANTITY", text)
            Assert.Contains("1." & vbLf & "A100" & vbLf & "WIDGET A100" & vbLf & "100" & vbLf & "PCS" & vbLf & "US$" & vbLf & "2.50" & vbLf & "US$" & vbLf & "250.00", text)
            Assert.Contains("TOTAL:  .......  US$325.00", text)
        End Using
    End Sub

    ' ---- K09-K13: ExpPkInvP ----

    <Fact>
    Public Sub K09_PackingListToExcel_ThenBackToThePackingScreen()
        Using t As New TestSupport(PkData)
            Dim p = ExcelDoc(t, Login(t), 4)
            Dim sheet = SheetText(p)
            Assert.Contains("5: A=PACKING LIST", sheet)
            Assert.Contains("| B=1 | C=A100 | E=WIDGET A100 | F=@10 | G=PCS | H=@8.00 | I=@9.00 | J=@1.20 | K=PI001", sheet)
            Assert.Contains("23: F=30 | H=24.00 | I=27.00 | J=3.60 | K=3", sheet)
            Assert.Contains("A=TOTAL:      13CARTON                    N.W.:      104.00KGS          G.W.:      117.00KGS          MEA:      15.60CFT", sheet)
            t.Click(p.CmdEnd)
            Assert.True(t.Forms.ExpPkStm1.Visible)
        End Using
    End Sub

    ' A new batch with no packing line yet, sent to Excel: the program says the batch is empty and goes back to the main menu.
    <Fact>
    Public Sub K09_AnEmptyBatchToExcelIsRefused()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            Dim f = OpenPk(t, exp, "2")
            t.Click(f.Cmd05)
            Dim p = t.Forms.ExpPkInvP
            p.OptDocKind4.Checked = True
            t.Answers.Enqueue("2")
            t.Click(p.CmdDocKind)
            Assert.Equal("此批裝箱單沒有任何資料 !!!!!!!", t.Messages.Last())
            Assert.True(exp.Visible)
        End Using
    End Sub

    ' Brand lines on and a second description line: the sheet shows that line's text.
    <Fact>
    Public Sub K09_PackingListWithBrandLines_KeepsTheSecondDescriptionLine()
        Using t As New TestSupport(PkData)
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\PI-FILE\PI001.MDB"), "TABLE1")
            Do While Not rs.EOF
                If Trim(CStr(rs.Fields("NBR").Value)) = "A100" Then
                    rs.Fields("DESP2").Value = "BLUE STEEL" : rs.Fields("BRAND").Value = "ACME"
                    rs.Update()
                End If
                rs.MoveNext()
            Loop
            rs.Close()
            Dim sheet = SheetText(ExcelDoc(t, Login(t), 4, Sub(p) p.OptBnd1.Checked = True))
            Assert.Contains("E=WIDGET A100", sheet)
            Assert.Contains("E=BLUE STEEL", sheet)
        End Using
    End Sub

    <Fact>
    Public Sub K10_CommercialInvoiceToExcel()
        Using t As New TestSupport(PkData)
            Dim sheet = SheetText(ExcelDoc(t, Login(t), 5))
            Assert.Contains("5: A=INVOICE", sheet)
            Assert.Contains("A=1. | B=A100 | D=WIDGET A100 | E=100 | F=PCS | G=US$ | H=2.50 | I=US$ | J=250.00", sheet)
            Assert.Contains("A=2. | B=B200 | D=WIDGET B200 | E=30 | F=PCS | H=2.50 | J=75.00", sheet)
            Assert.Contains("A=TOTAL:  .......  US$325.00", sheet)
        End Using
    End Sub

    ' A charge whose amount box the user cleared: the invoice is still made.
    <Fact>
    Public Sub K10_ChargeWithBlankAmount_StillMakesTheInvoice()
        Using t As New TestSupport(PkData)
            t.Click(OpenPk(t, Login(t)).Cmd05)
            Dim p = t.Forms.ExpPkInvP
            p.OptDocKind5.Checked = True
            t.Click(p.CmdDocKind)
            t.Click(p.CmdPrtSend)
            p.Text80.Text = "ACME TRADING"
            p.Text877.Text = "FREIGHT" : p.Text878.Text = ""
            t.Click(p.CmdAray0)
            Dim sheet = SheetText(p)
            Assert.Contains("5: A=INVOICE", sheet)
            Assert.Contains("A=FREIGHT..... + US$0.00", sheet)
            Assert.Contains("A=TOTAL:  .......  US$325.00", sheet)
        End Using
    End Sub

    ' A free item (price 0) on an invoice to Excel whose prices are shown without decimals: the invoice is still made.
    <Fact>
    Public Sub K10_FreeItemWithNoDecimals_StillMakesTheInvoice()
        Using t As New TestSupport(PkData)
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\PI-FILE\PI001.MDB"), "TABLE1")
            rs.Fields("QUP").Value = 0 : rs.Fields("UPCBC").Value = 0 : rs.Fields("UPINV").Value = 0 : rs.Update() : rs.Close()
            Dim sheet = SheetText(ExcelDoc(t, Login(t), 5, Sub(p) p.OptDci0.Checked = True))
            Assert.Contains("5: A=INVOICE", sheet)
            Assert.Contains("A=TOTAL:  .......  US$90.00", sheet)
        End Using
    End Sub

    <Fact>
    Public Sub K11_ShippingProformaToExcel()
        Using t As New TestSupport(PkData)
            Dim sheet = SheetText(ExcelDoc(t, Login(t), 6))
            Assert.Contains("5: A=PROFORMA INVOICE", sheet)
            Assert.Contains("E=30 | F=PCS | H=2.50 | J=75.00", sheet)
            Assert.Contains("A=TOTAL:  .......  US$325.00", sheet)
        End Using
    End Sub

    <Fact>
    Public Sub K12_PriceListToExcel()
        Using t As New TestSupport(PkData)
            Dim sheet = SheetText(ExcelDoc(t, Login(t), 7))
            Assert.Contains("5: A=PRICE LIST", sheet)
            Assert.Contains("A=2. | B=B200 | D=WIDGET B200 | F=PCS | H=2.50" & Environment.NewLine, sheet)
            Assert.DoesNotContain("325.00", sheet)
        End Using
    End Sub

    <Fact>
    Public Sub K13_AustraliaPackingListToExcel_SoikonBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "SOIKON"
            Dim p = ExcelDoc(t, exp, 0)
            Assert.Equal("澳洲的PACKING LIST 轉好了, 請點一下這裏 !!", p.CmdEnd.Text)
            Dim sheet = SheetText(p)
            Assert.Contains("1: A=PACKING LIST NO. PI001[1]", sheet)
            Assert.Contains("C=PI001 | D=A100 | E=A100 | F=A100 | I=WIDGET A100 | K=100 | M=TAIWAN", sheet)
            Assert.Contains("C=PI001 | D=B200 | E=B200 | F=B200 | I=WIDGET B200 | K=30 | M=TAIWAN", sheet)
            Assert.Contains("18: K=130", sheet)
        End Using
    End Sub

    ' The Australian invoice's shipper line carries the vessel typed in Text824, as the Australian packing list's does
    ' (old: ExpPkInvP.AustraliaTitle wrote the destination, Text826, on the invoice's shipper line).
    <Fact>
    Public Sub K13_AustraliaInvoiceToExcel_ShipperLineShowsTheVessel_SoikonBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "SOIKON"
            t.Click(OpenPk(t, exp).Cmd05)
            Dim p = t.Forms.ExpPkInvP
            p.OptDocKind1.Checked = True
            t.Click(p.CmdDocKind)
            p.Text824.Text = "EVER GIVEN" : p.Text825.Text = "KEELUNG" : p.Text826.Text = "SYDNEY"
            t.Click(p.CmdPrtSend)
            Dim sheet = SheetText(p)
            Assert.Contains("A=SHIPPER PER: EVER GIVEN" & Environment.NewLine, sheet)
        End Using
    End Sub

    ' ---- K14-K17: the packing screens B-E ----

    <Fact>
    Public Sub K14_PackingListFromChosenPiItems_SystemNumbersCartons()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA2)
            Dim f = t.Forms.PkFromPi
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            t.Click(f.BtnChAll)
            t.Click(f.BtnToPkg)
            t.Click(f.BtnDoToPk)
            Assert.Equal("目前共:16箱, 總材積:19.2CFT, 總毛重:144KGS 尾箱號:16", f.LabelNwGw.Text)
            Assert.Equal({"1: 1-10 A100 100 80 90 12", "2: 11-16 B200 60 48 54 7.2"}, PkLines(t))
            t.Click(f.BtnPrt)
            Dim p = t.Forms.ExpPkInvPrt
            t.Click(p.CmdDocKind)
            t.Click(p.CmdPrtSend)
            t.Answers.Enqueue("OK")
            t.Click(p.CmdAray0)
            Assert.Contains("TOTAL:      16CARTON", File.ReadAllText(Directory.GetFiles(t.DataDir, "PRINT*.txt").Single()))
            t.Click(p.CmdEnd)
            Assert.True(t.Forms.PkFromPi.Visible)
            Assert.Equal("目前共:16箱, 總材積:19.2CFT, 總毛重:144KGS 尾箱號:16", t.Forms.PkFromPi.LabelNwGw.Text)
        End Using
    End Sub

    ' A new packing list's first carton holds two items' leftovers (多樣一箱) under the carton number the user types.
    <Fact>
    Public Sub K14_TwoItemsInOneCartonWithTheTypedCartonNumber()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA2)
            Dim f = t.Forms.PkFromPi
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            CellType(f.DGd5, 8, 0, "40") : CellType(f.DGd5, 8, 1, "40")
            t.Click(f.BtnShowPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            t.Click(f.BtnPkAdd)
            t.Click(f.Btn2to1)
            CellClick(f.DGd5, 0, 0) : CellClick(f.DGd5, 0, 1)
            t.Click(f.BtnChoOk)
            f.Text10.Text = "5" : f.Text13.Text = "8" : f.Text14.Text = "9" : f.Text15.Text = "1.2" : f.Text16.Text = "A"
            t.Click(f.BtnCfmDo)
            Assert.Equal({"1: 5-0 A100 20 0 0 0", "2: 0-0 B200 20 8 9 1.2"}, PkLines(t))
            Assert.Equal({"A", ""}, t.Query(t.FilePath(PkMdb), "SELECT PKTL FROM TABLE1 ORDER BY ITMREC").Rows.Cast(Of DataRow)().Select(Function(r) Trim(CStr(r("PKTL")))).ToArray())
        End Using
    End Sub

    ' PkFromPi2 with the user's carton numbers; the first try asks for more than the P/I's 100 and is refused.
    <Fact>
    Public Sub K15_PackingListFromPiItems_UserNumbersCartons()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA3)
            Dim f = t.Forms.PkFromPi2
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            CellType(f.DGd5, 2, 0, "1") : CellType(f.DGd5, 3, 0, "11")
            CellClick(f.DGd5, 0, 0)
            Assert.StartsWith("此箱不能轉入裝箱單, 原因可能是: " & vbCrLf & "1. 未出貨只有 100無法出這麼多 110 !!", t.Messages.Single())
            CellType(f.DGd5, 3, 0, "10")
            CellType(f.DGd5, 2, 1, "21") : CellType(f.DGd5, 3, 1, "26")
            CellClick(f.DGd5, 0, 0) : CellClick(f.DGd5, 0, 1)
            t.Click(f.BtnDoToPk)
            Assert.Equal({"1: 1-10 A100 100 80 90 12", "2: 21-26 B200 60 48 54 7.2"}, PkLines(t))
        End Using
    End Sub

    ' A line given only its end carton is one carton: PK1 takes the end number, so quantity and weights are one carton's.
    <Fact>
    Public Sub K15_OnlyTheEndCartonGivenPacksOneCarton()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA3)
            Dim f = t.Forms.PkFromPi2
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            CellType(f.DGd5, 3, 0, "5")
            CellClick(f.DGd5, 0, 0)
            t.Click(f.BtnDoToPk)
            Assert.Equal({"1: 5-5 A100 10 8 9 1.2"}, PkLines(t))
        End Using
    End Sub

    ' A new batch has no packing line yet: the size button (放大編輯) switches the list's size instead of failing on
    ' the empty list (PkFromPi2.Rs1Buttons).
    <Fact>
    Public Sub K15_SizeButtonOnANewEmptyBatch()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA3)
            Dim f = t.Forms.PkFromPi2
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            t.Click(f.BtnChRs1Size)
            Assert.True(f.Visible)
            Assert.Empty(PkLines(t))
        End Using
    End Sub

    ' Once a P/I is chosen its list is emptied; a further click on the empty list does nothing (PkFromPi2.PkBthChooseAndShowNowPkPi).
    <Fact>
    Public Sub K15_ClickOnTheEmptiedPiList()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA3)
            Dim f = t.Forms.PkFromPi2
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            Assert.Equal(0, f.DGd2.Rows.Count)
            Raise(f.DGd2, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
            t.Key(f.ChosePkBth, Keys.Enter)
            Assert.True(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub K16_PackingListByPiSerial()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA7)
            Dim f = t.Forms.PkStmOneScreen
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            For Each l In {({"1", "1", "10"}), ({"2", "11", "16"})}
                f.Text21.Text = l(0)
                t.Key(f.Text21, Keys.PageDown)
                f.Text10.Text = l(1) : f.Text11.Text = l(2) : f.Text12.Text = "10"
                t.Key(f.Text10, Keys.PageDown)
            Next
            Assert.Equal({"1: 1-10 A100 100 80 90 12", "2: 11-16 B200 60 48 54 7.2"}, PkLines(t))
        End Using
    End Sub

    ' A P/I line number the P/I lacks, typed after a line was found, is refused (old: PkStmOneScreen.PiItemFind kept
    ' the last find's result and loaded that line again without a word).
    <Fact>
    Public Sub K16_ALineNumberThePiLacksIsNotFound()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA7)
            Dim f = t.Forms.PkStmOneScreen
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            f.Text21.Text = "1"
            t.Key(f.Text21, Keys.PageDown)
            Assert.Equal("A100", Trim(f.Text24.Text))
            f.Text21.Text = "9"
            t.Key(f.Text21, Keys.PageDown)
            Assert.Equal("訂單 PI001 中沒有這筆資料 !!", t.Messages.Last())
        End Using
    End Sub

    ' Deleting the only line: the screen ends with the program's own notice (old: PkStmOneScreen.PkItemAmd nested
    ' that branch under the rows-left test, so the screen stayed on a list with no lines and said nothing).
    <Fact>
    Public Sub K16_DeletingTheOnlyLineEndsWithNoLinesLeft()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA7)
            Dim f = t.Forms.PkStmOneScreen
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            f.Text21.Text = "1"
            t.Key(f.Text21, Keys.PageDown)
            f.Text10.Text = "1" : f.Text11.Text = "10" : f.Text12.Text = "10"
            t.Key(f.Text10, Keys.PageDown)
            t.Click(f.BtnPkDel)
            CellClick(f.DGd1, 0, 0)
            Assert.Equal("此張裝箱單已經沒有資料了 !", t.Messages.Last())
            Assert.Empty(PkLines(t))
            Assert.False(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub K17_PackingListWithMultiNumberSearch()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA8)
            Dim f = t.Forms.PkStmOneScreen2
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            f.Text22.Text = "B200"
            t.Key(f.Text22, Keys.Enter)
            Assert.Equal("2", f.Text21.Text)
            Assert.Equal("60", f.Text210.Text)
            f.Text26.Text = "6" : f.Text27.Text = "10"
            t.Key(f.Text27, Keys.Enter)
            t.Key(f.Text10, Keys.PageDown)
            Assert.Equal({"1: 1-6 B200 60 48 54 7.2"}, PkLines(t))
        End Using
    End Sub

    ' A carton count typed with the per-carton quantity left blank still fills the carton range (PkStmOneScreen2.PiItemFind):
    ' the blank quantity is left for the user to type instead of being turned into a number.
    <Fact>
    Public Sub K17_CartonCountWithABlankQuantityFillsTheCartonRange()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA8)
            Dim f = t.Forms.PkStmOneScreen2
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            f.Text22.Text = "B200"
            t.Key(f.Text22, Keys.Enter)
            f.Text26.Text = "6" : f.Text27.Text = ""
            t.Key(f.Text27, Keys.Enter)
            Assert.Equal({"1", "6", ""}, {f.Text10.Text, f.Text11.Text, f.Text12.Text})
        End Using
    End Sub

    ' Letters typed in the item-number box find no item (PkStmOneScreen2.DGd1_CellMouseClick).
    <Fact>
    Public Sub K17_LettersInTheItemNumberBoxAreNotANumber()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA8)
            Dim f = t.Forms.PkStmOneScreen2
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            f.TextRs1Seek.Text = "AB"
            t.Key(f.TextRs1Seek, Keys.Enter)
            Assert.Equal("沒有此序號 !!!!", t.Messages.Last())
        End Using
    End Sub

    ' Deleting the packing list's only line says the list is empty and closes the screen (PkStmOneScreen2.PkItemAmd).
    <Fact>
    Public Sub K17_DeletingTheOnlyLineClosesTheEmptyPackingList()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA8)
            Dim f = t.Forms.PkStmOneScreen2
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            f.Text22.Text = "B200"
            t.Key(f.Text22, Keys.Enter)
            f.Text26.Text = "6" : f.Text27.Text = "10"
            t.Key(f.Text27, Keys.Enter)
            t.Key(f.Text10, Keys.PageDown)
            Assert.Equal({"1: 1-6 B200 60 48 54 7.2"}, PkLines(t))
            t.Click(f.BtnPkDel)
            t.Answers.Enqueue("Y")
            CellClick(f.DGd1, 0, 0)
            Assert.Equal("此張裝箱單已經沒有資料了 !", t.Messages.Last())
            Assert.Empty(PkLines(t))
            Assert.False(f.Visible)
        End Using
    End Sub

    ' The RT build's screen (F): carton numbers, weights and measure typed by hand.
    <Fact>
    Public Sub K16_PackingListMultiNumber_RtBuild()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            CaseType = "RT"
            t.Click(exp.CmdPkgA7)
            Dim f = t.Forms.PkStmOneScreen2RT
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            f.Text22.Text = "B200"
            t.Key(f.Text22, Keys.Enter)
            Assert.Equal("60", f.Text28.Text)
            f.Text10.Text = "1" : f.Text11.Text = "6" : f.Text12.Text = "10" : f.Text13.Text = "8" : f.Text14.Text = "9" : f.Text15.Text = "1.2"
            t.Key(f.Text10, Keys.PageDown)
            Assert.Equal({"1: 1-6 B200 60 48 54 7.2"}, PkLines(t))
        End Using
    End Sub

    ' The RT screen's part-number search takes the number typed with a space before it
    ' (PkStmOneScreen2RT.Text2Events/PiItemFindForRd0/PiItemFind sought the untrimmed text and reported the item missing).
    <Fact>
    Public Sub K16_APartNumberTypedWithASpaceIsFound_RtBuild()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            CaseType = "RT"
            t.Click(exp.CmdPkgA7)
            Dim f = t.Forms.PkStmOneScreen2RT
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            f.Text22.Text = " B200"
            t.Key(f.Text22, Keys.Enter)
            Assert.Empty(t.Messages)
            Assert.Equal("60", f.Text28.Text)
            f.Text10.Text = "1" : f.Text11.Text = "6" : f.Text12.Text = "10" : f.Text13.Text = "8" : f.Text14.Text = "9" : f.Text15.Text = "1.2"
            t.Key(f.Text10, Keys.PageDown)
            Assert.Equal({"1: 1-6 B200 60 48 54 7.2"}, PkLines(t))
        End Using
    End Sub

    ' Deleting the only line of an RT packing list says the list is empty and hands back to the menu
    ' (PkStmOneScreen2RT.PkItemAmd reached that branch only while lines were left).
    <Fact>
    Public Sub K16_DeletingTheOnlyLineClosesTheEmptyList_RtBuild()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            CaseType = "RT"
            t.Click(exp.CmdPkgA7)
            Dim f = t.Forms.PkStmOneScreen2RT
            t.Click(f.BtnMainPi)
            ClickRow(f.DGd2, 0)
            t.Key(f.ChosePkBth, Keys.Enter)
            f.Text22.Text = "B200"
            t.Key(f.Text22, Keys.Enter)
            f.Text10.Text = "1" : f.Text11.Text = "6" : f.Text12.Text = "10" : f.Text13.Text = "8" : f.Text14.Text = "9" : f.Text15.Text = "1.2"
            t.Key(f.Text10, Keys.PageDown)
            t.Click(f.BtnPkDel)
            CellClick(f.DGd1, 0, 0)
            Assert.Empty(PkLines(t))
            Assert.Contains("此張裝箱單已經沒有資料了 !", t.Messages)
            Assert.False(f.Visible)
            Assert.True(exp.Visible)
        End Using
    End Sub

    ' ---- K18-K19: ExpPkStm2 (ADVISE, NOCMB) ----

    ' The P/I's factory is entered into the advice file (新增訂單, delivery place HOUSE), then its advice printed, one per order.
    <Fact>
    Public Sub K18_ShippingAdviceToFactories()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            t.Click(exp.CmdPkgA9)
            Dim f = t.Forms.ExpPkStm2
            t.Click(f.Cmd00)
            f.Text20.Text = "PI001"
            t.Key(f.Text20, Keys.PageDown)
            t.Click(f.Cmd04)
            t.Click(f.CmdPrt)
            f.Text20.Text = "PI001"
            t.Key(f.Text20, Keys.Enter)
            t.Answers.Enqueue("Y") : t.Answers.Enqueue("OK")
            t.Key(f.Text20, Keys.Enter)
            Assert.Equal("印好了, 請點一下這裏 !!", f.CmdEnd.Text)
            Dim adv = t.Query(t.FilePath("C:\TOPEXP\OPERATE\DADVISE.MDB"), "SELECT * FROM TABLE1 WHERE PINUMBER = 'PI001'").Rows.Cast(Of DataRow)().Single()
            Dim due = t.Query(t.FilePath("C:\TOPEXP\OPERATE\PIRECORD.MDB"), "SELECT DELDTE FROM PIRECORD WHERE PINUMBER = 'PI001'").Rows(0)("DELDTE")
            Assert.Equal({"FA1", "HOUSE", "*"}, {CStr(adv("FCTY")), CStr(adv("WSCODE")), CStr(adv("PTMK"))})
            Assert.Equal(due, adv("DELDTE"))
            Dim text = String.Join(vbLf, File.ReadAllLines(Directory.GetFiles(t.DataDir, "PRINT*.txt").Single()).Where(Function(l) l.StartsWith("TEXT ")).Select(Function(l) l.Substring(l.IndexOf(" text=") + 7).TrimEnd(""""c)))
            Assert.Contains("出 貨 通 知" & vbLf & "PI001" & vbLf, text)
            Assert.Contains(" 交 貨 期" & vbLf & "PI001" & vbLf & CStr(due) & vbLf & "交貨地點: XX 貨櫃場, 碼頭, 公司倉庫...等 ", text)
            t.Click(f.CmdEnd)
            Assert.Equal("印    表", f.Cmd04.Text)
            Assert.True(f.Cmd04.Visible)
        End Using
    End Sub


    ' The invoice is made first (to Excel, K10's way); its negotiation price is then edited in the item grid.
    <Fact>
    Public Sub K19_EditNegotiationPriceOfOneBatch()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            t.Answers.Enqueue("1")
            t.Click(ExcelDoc(t, exp, 5).CmdEnd)
            t.Click(t.Forms.ExpPkStm1.CmdReturn0)
            t.Click(exp.CmdPkgA10)
            Dim f = t.Forms.ExpPkStm2
            t.Click(f.Cmd01)
            t.Answers.Enqueue("1")
            ClickRow(f.DGd1, 0)
            Assert.Equal("目前在改  PI001  的 INVOICE  ", f.Text)
            t.Click(f.Cmd11)
            Assert.Equal("UPINV", f.DGd3.Columns(2).Name)
            CellType(f.DGd3, 2, 1, "2.4")
            Dim inv = t.Query(t.FilePath("C:\TOPEXP\SHIPPING\EXPINVO\PI001.MDB"), "SELECT UPINV FROM TABLE1 ORDER BY ITMREC")
            Assert.Equal({2.5, 2.4}, inv.Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r("UPINV"))).ToArray())
        End Using
    End Sub

    ' A batch typed as text is refused like a skipped one, and the last batch on file is opened instead.
    <Fact>
    Public Sub K19_ABatchTypedAsTextFallsBackToTheLastBatch()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            t.Click(ExcelDoc(t, exp, 5).CmdEnd)
            t.Click(t.Forms.ExpPkStm1.CmdReturn0)
            t.Click(exp.CmdPkgA10)
            Dim f = t.Forms.ExpPkStm2
            t.Click(f.Cmd01)
            t.Answers.Enqueue("A")
            ClickRow(f.DGd1, 0)
            Assert.Contains("做裝箱單必須一批一批的做, 不要跳過去 ! ", t.Messages)
            Assert.Equal("目前在改  PI001  的 INVOICE  ", f.Text)
        End Using
    End Sub

    ' ---- K20-K23: the ST family ----

    ' The invoice is made first (to Excel, K10's way): the negotiation data are edited on it.
    <Fact>
    Public Sub K20_EditNegotiationPriceAndDescription_StBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "STB"
            t.Answers.Enqueue("1") : t.Answers.Enqueue("Y")
            t.Click(ExcelDoc(t, exp, 5).CmdEnd)
            t.Click(t.Forms.ExpPkStm1.CmdReturn0)
            t.Click(exp.CmdPkgA3)
            Dim f = t.Forms.ExpStJalrinexInv
            t.Click(f.Cmd01)
            t.Answers.Enqueue("1")
            ClickRow(f.DGd1, 0)
            t.Click(f.Cmd24)
            ClickRow(f.DGd1, 0)
            Assert.Equal("2.5", f.Text12.Text)
            f.Text12.Text = "2.4" : f.Text14.Text = "WIDGET A100 NEG"
            t.Key(f.Text12, Keys.PageDown)
            Dim inv = t.Query(t.FilePath("C:\TOPEXP\SHIPPING\EXPINVO\1PI001.MDB"), "SELECT * FROM TABLE1 ORDER BY ITMREC")
            Assert.Equal(2.4, CDbl(inv.Rows(0)("UPINV")))
            Assert.Equal("WIDGET A100 NEG", Trim(CStr(inv.Rows(0)("DESE1"))))
            Assert.Equal(2.5, CDbl(inv.Rows(1)("UPINV")))
        End Using
    End Sub

    ' K20's JALRINEX screen of a two-line invoice: the next page at its end starts at the first line again
    ' (ExpStJalrinexInv.Cmd10To13Clicks stepped three lines back from the end, past the first, and read no line).
    <Fact>
    Public Sub K20_NextPageAtTheEndOfATwoLineInvoice_StBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "STB"
            t.Answers.Enqueue("1") : t.Answers.Enqueue("Y")
            t.Click(ExcelDoc(t, exp, 5).CmdEnd)
            t.Click(t.Forms.ExpPkStm1.CmdReturn0)
            t.Click(exp.CmdPkgA3)
            Dim f = t.Forms.ExpStJalrinexInv
            t.Click(f.Cmd01)
            t.Answers.Enqueue("1")
            ClickRow(f.DGd1, 0)
            t.Click(f.Cmd20)
            Dim first = {f.DGd1(1, 0).Value, f.DGd1(1, 1).Value}
            t.Click(f.Cmd11)
            Assert.Equal(first, {f.DGd1(1, 0).Value, f.DGd1(1, 1).Value})
        End Using
    End Sub

    ' K20's packing-list batch typed as text is refused like a skipped one (ExpStJalrinexInv.ChooseAndCmd4Clicks: CDbl threw).
    <Fact>
    Public Sub K20_ABatchTypedAsTextFallsBackToTheLastBatch_StBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "STB"
            t.Click(exp.CmdPkgA3)
            Dim f = t.Forms.ExpStJalrinexInv
            t.Click(f.Cmd03)
            ClickRow(f.DGd1, 0)
            t.Answers.Enqueue("A")
            t.Click(f.Cmd20)
            Assert.Contains("做裝箱單必須一批一批的做, 不要跳過去 ! ", t.Messages)
            Assert.Equal("1PI001", ExpTableStru.PKNO)
        End Using
    End Sub

    ' A new combination (合併, CmdPkg2A7 under ST: ExpStJalrinexInv CMB): Enter in the boxes Text153 to Text156 of the
    ' right column goes on to the next box (their clicks set the box number to 13-16, and the boxes took no keys).
    <Fact>
    Public Sub CombinationEntry_EnterInTheRightColumnGoesToTheNextBox_StBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "STA"
            t.Click(exp.CmdPkg2A7)
            Dim f = t.Forms.ExpStJalrinexInv
            t.Click(f.Cmd00)
            Dim boxes = {f.Text153, f.Text154, f.Text155, f.Text156, f.Text157}
            For i = 0 To 3
                t.Click(boxes(i)) : boxes(i).Focus()
                t.Key(boxes(i), Keys.Enter)
                Assert.Same(boxes(i + 1), f.ActiveControl)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub K21_CopyPiWithItsPackingList_StBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "STB"
            t.Click(exp.CmdPkgA4)
            Dim f = t.Forms.ExpMix
            f.TextQtNo.Text = "PI001" : f.TextPiNo.Text = "PI002"
            t.Click(f.CmdPiOdr)
            Assert.Equal("這張 P/I PI001 的 PI 及 PACKING 都已經複製到 PI002 中了 , 請點此處離開", f.CmdEnd.Text)
            Dim pk = t.Query(t.FilePath("C:\TOPEXP\SHIPPING\PKG-FILE\1PI002.MDB"), "SELECT PK1, PK2, NBR, Q, TGW FROM TABLE1 ORDER BY ITMREC")
            Assert.Equal({"1-10 A100 100 90", "11-13 B200 30 27"}, pk.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("PK1") & "-" & r("PK2") & " " & Trim(CStr(r("NBR"))) & " " & r("Q") & " " & r("TGW"))).ToArray())
            Dim pi = t.Query(t.FilePath("C:\TOPEXP\OPERATE\PI-FILE\PI002.MDB"), "SELECT NBR, QTY FROM TABLE1 ORDER BY ITMREC")
            Assert.Equal(2, pi.Rows.Count)
            Assert.Equal(1, t.Query(t.FilePath("C:\TOPEXP\OPERATE\PIRECORD.MDB"), "SELECT PINUMBER FROM PIRECORD WHERE PINUMBER = 'PI002'").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub K22_InvoiceWithTwoDescriptionsToExcel_StBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "ST"
            t.Click(exp.CmdPkgA5)
            Dim f = t.Forms.ExpPkinvPB
            ClickRow(f.DGd1, 0)
            Assert.Equal("INVOICE 轉(雙品名) EXCEL", f.OptDocKind5.Text)
            t.Answers.Enqueue("1")
            f.OptDocKind5.Checked = True
            t.Click(f.CmdDocKind)
            t.Click(f.CmdPrtSend)
            t.Click(f.CmdAray0)
            Dim sheet = SheetText(f)
            Assert.Contains("19: A=REC. | B=oem number | D=DESCRIPTION | E=DESCRIPTION2 | F=QUANTITY | H=UNIT PRICE | J=SUB TOTAL", sheet)
            Assert.Contains("A=1. | B=A100 | D=WIDGET A100 | E=WIDGET A100 | F=100 | G=PCS | H=US$ | I=2.50 | J=US$ | K=250.00", sheet)
            Assert.Contains("A=FINAL TOTAL:  ........  US$325.00", sheet)
        End Using
    End Sub

    ' A P/I whose customer order number was never filled is chosen: its empty fields are filled before they are read.
    <Fact>
    Public Sub K22_PiWithNoCustomerOrderNumberIsChosen_StBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "ST"
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\PIRECORD.MDB"), "PIRECORD")
            rs.Fields("CSODR").Value = DBNull.Value
            rs.Update()
            rs.Close()
            t.Click(exp.CmdPkgA5)
            Dim f = t.Forms.ExpPkinvPB
            ClickRow(f.DGd1, 0)
            Assert.Equal("INVOICE 轉(雙品名) EXCEL", f.OptDocKind5.Text)
            Assert.Equal("", ExpTableStru.MCSODR)
        End Using
    End Sub

    ' A charge whose amount box the user emptied is saved as 0 and the invoice is still made.
    <Fact>
    Public Sub K22_ChargeWithEmptyAmountIsSavedAsZero_StBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "ST"
            t.Click(exp.CmdPkgA5)
            Dim f = t.Forms.ExpPkinvPB
            ClickRow(f.DGd1, 0)
            t.Answers.Enqueue("1")
            f.OptDocKind5.Checked = True
            t.Click(f.CmdDocKind)
            t.Click(f.CmdPrtSend)
            f.Text877.Text = "FREIGHT" : f.Text878.Text = ""
            t.Click(f.CmdAray0)
            Dim rec = t.Query(t.FilePath("C:\TOPEXP\OPERATE\PIMORE.MDB"), "SELECT OTPI1, OTPIA1 FROM PIRECORD WHERE PINUMBER = 'PI001'")
            Assert.Equal("FREIGHT", Trim(CStr(rec.Rows(0)("OTPI1"))))
            Assert.Equal(0.0, CDbl(rec.Rows(0)("OTPIA1")))
            Dim sheet = SheetText(f)
            Assert.Contains("A=FREIGHT..... + US$0.00", sheet)
            Assert.Contains("A=FINAL TOTAL:  ........  US$325.00", sheet)
        End Using
    End Sub

    ' A free item (price 0) on an invoice whose prices are printed without decimals: the invoice is still made.
    <Fact>
    Public Sub K22_FreeItemWithNoDecimals_StBuild()
        Using t As New TestSupport(PkData)
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\PI-FILE\PI001.MDB"), "TABLE1")
            rs.Fields("QUP").Value = 0 : rs.Fields("UPCBC").Value = 0 : rs.Fields("UPINV").Value = 0 : rs.Update() : rs.Close()
            Dim exp = Login(t)
            CaseType = "ST"
            t.Click(exp.CmdPkgA5)
            Dim f = t.Forms.ExpPkinvPB
            ClickRow(f.DGd1, 0)
            t.Answers.Enqueue("1")
            f.OptDocKind5.Checked = True
            t.Click(f.CmdDocKind)
            t.Click(f.CmdPrtSend)
            f.OptDci0.Checked = True
            t.Click(f.CmdAray0)
            Dim sheet = SheetText(f)
            Assert.Contains("A=1. | B=A100 | D=WIDGET A100 | E=WIDGET A100 | F=100 | G=PCS | H=US$ | J=US$ | K=0.00", sheet)
            Assert.Contains("A=FINAL TOTAL:  ........  US$90.00", sheet)
        End Using
    End Sub

    ' An invoice total of 1,100,000: the amount in words reads MILLION and keeps THOUSAND after the hundred-thousands word.
    ' The signature picture (C:\TOPEXP\PKINSIGN.PNG) sits in the middle of the right half of the 11400-twip (570-point)
    ' sheet width: its centre at 427.5 points.
    <Fact>
    Public Sub K22_TotalOfOneMillionOneHundredThousandInWords_StBuild()
        Using t As New TestSupport(PkData)
            Using pic As New System.Drawing.Bitmap(200, 100)
                pic.Save(t.FilePath("C:\TOPEXP\PKINSIGN.PNG"), System.Drawing.Imaging.ImageFormat.Png)
            End Using
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\PI-FILE\PI001.MDB"), "TABLE1")
            rs.Fields("QUP").Value = 10999.25 : rs.Fields("UPCBC").Value = 10999.25 : rs.Fields("UPINV").Value = 10999.25 : rs.Update() : rs.Close()
            Dim exp = Login(t)
            CaseType = "ST"
            t.Click(exp.CmdPkgA5)
            Dim f = t.Forms.ExpPkinvPB
            ClickRow(f.DGd1, 0)
            t.Answers.Enqueue("1")
            f.OptDocKind5.Checked = True
            t.Click(f.CmdDocKind)
            t.Click(f.CmdPrtSend)
            t.Click(f.CmdAray0)
            Dim sheet = SheetText(f)
            Assert.Contains("A=FINAL TOTAL:  ........  US$1,100,000.00", sheet)
            Assert.Contains(" ONE MILLION ONE HUNDRED THOUSAND ONLY.", sheet)
        End Using
    End Sub

    ' A dummy packing list is made on a dummy P/I the way K01 makes one.
    <Fact>
    Public Sub K23_DummyPackingList_StBuild()
        Using t As New TestSupport(PiData)
            Dim exp = Login(t)
            CaseType = "STB"
            t.Click(exp.CmdPkgA6)
            Dim f = t.Forms.ExpPkStm1
            Assert.Equal("製作一份新裝箱單", f.Text)
            ClickRow(f.DGd1, 0)
            f.Text21.Text = "2"
            t.Click(f.Cmd20)
            f.Text10.Text = "1" : f.Text11.Text = "6" : f.Text12.Text = "10"
            t.Key(f.Text10, Keys.PageDown)
            Assert.Equal({"1: 1-6 B200 60 48 54 7.2"}, PkLines(t))
        End Using
    End Sub

    ' ---- K24: HKS ----

    <Fact>
    Public Sub K24_PackingListToExcelWithUnitPriceAndFactory_HksBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "HKS"
            t.Click(exp.CmdPkgA11)
            Dim f = t.Forms.ExpPkStm1
            t.Answers.Enqueue("1")
            ClickRow(f.DGd1, 0)
            t.Click(f.Cmd05)
            Dim p = t.Forms.ExpPkInvP
            Assert.Equal("裝箱單轉 EXCEL[附單價工廠]", p.OptDocKind8.Text)
            p.OptDocKind8.Checked = True
            t.Click(p.CmdDocKind)
            t.Click(p.CmdPrtSend)
            t.Click(p.CmdAray0)
            Dim sheet = SheetText(p)
            Assert.Contains("19: A=Pk No. | C=No. | E=DESCRIPTION | F=QUANTITY | H=NW/KGS | I=GW/KGS | J=MEA/CFT | K=U/Price | L=S/Total | M=MAKER", sheet)
            Assert.Contains("| C=A100 | E=WIDGET A100 | F=@10 | G=PCS | H=@8.00 | I=@9.00 | J=@1.20 | K=2.50 | L=250.00 | M=FA1", sheet)
            Assert.Contains("| C=B200 | E=WIDGET B200 | F=@10 | G=PCS | H=@8.00 | I=@9.00 | J=@1.20 | K=2.50 | L=75.00 | M=FA1", sheet)
            Assert.Contains("MEA:      15.60CFT          US$325.00", sheet)
        End Using
    End Sub

    ' The HKS packing list to Excel keeps each packing line's branch price (set from the P/I's price on the first pass).
    <Fact>
    Public Sub K24_PackingListToExcelKeepsTheBranchPrice_HksBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "HKS"
            t.Click(exp.CmdPkgA11)
            Dim f = t.Forms.ExpPkStm1
            t.Answers.Enqueue("1")
            ClickRow(f.DGd1, 0)
            t.Click(f.Cmd05)
            Dim p = t.Forms.ExpPkInvP
            p.OptDocKind8.Checked = True
            t.Click(p.CmdDocKind)
            t.Click(p.CmdPrtSend)
            t.Click(p.CmdAray0)
            Dim up = t.Query(t.FilePath(PkMdb), "SELECT UPBRANCH FROM TABLE1 ORDER BY ITMREC").Rows.Cast(Of DataRow)().Select(Function(r) CDbl(r("UPBRANCH"))).ToArray()
            Assert.Equal({2.5, 2.5}, up)
        End Using
    End Sub

    ' Remarks that run past the page end close the page with its number and start the next one.
    <Fact>
    Public Sub K24_RemarksPastThePageEndStartANewPage_HksBuild()
        Using t As New TestSupport(PkData)
            Dim exp = Login(t)
            CaseType = "HKS"
            t.Click(exp.CmdPkgA11)
            Dim f = t.Forms.ExpPkStm1
            t.Answers.Enqueue("1")
            ClickRow(f.DGd1, 0)
            t.Click(f.Cmd05)
            Dim p = t.Forms.ExpPkInvP
            p.OptDocKind8.Checked = True
            t.Click(p.CmdDocKind)
            t.Click(p.CmdPrtSend)
            For i = 33 To 72
                p.Controls("Text8" & i).Text = "REMARK " & i
            Next
            t.Click(p.CmdAray0)
            Dim sheet = SheetText(p)
            Assert.Contains("A=PAGE   1", sheet)
        End Using
    End Sub
End Class
