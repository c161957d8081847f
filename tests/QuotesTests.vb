' Quotation and proforma-invoice jobs (Q01-Q19, P01-P23), driven from EXPALL after login the way a
' user runs them: ExpPiQtStm (add, modify, record, recalculation), ExpPiQtPrt (print documents, read back from the
' Printer stand-in's PRINTnnn.txt), ExpPiQtP (Excel documents, read back from the Excel stand-in's workbook),
' ExpMix (copy and conversion) and ExpExcelToAdo (customer Excel import).
Imports System.Data
Imports System.IO
Imports System.Linq
Imports PELNEREX

Public Class QuotesTests
    Private Const All As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public

    Private Shared ReadOnly TwoLines As String()() = {
        New String() {"A-100", "100", "2.5", "RED WIDGET", "F01", "50"},
        New String() {"B-200", "20", "10", "BLUE GADGET", "F02", "200"}}

    ' Makes a P/I the way a user does from the logged-in main menu (EXPALL CmdPiA0, ExpPiQtStm in ODAD mode) and
    ' returns to the menu. pino: the P/I number; customer: the customer's short name (its customer file is made);
    ' lines(i) = {maker number, quantity, unit price, description, factory code, factory cost (CST)}; factory code
    ' and cost may be "". Country USA, US$ at rates 30/30. Rows land in C:\TOPEXP\OPERATE\PI-FILE\<pino>.MDB TABLE1,
    ' the header in C:\TOPEXP\OPERATE\PIRECORD.MDB.
    Friend Shared Sub MakePi(ByVal t As TestSupport, ByVal pino As String, ByVal customer As String, ByVal lines As String()())
        MakeDoc(t, t.Forms.EXPALL.CmdPiA0, pino, customer, lines)
    End Sub

    ' The same for a quotation (EXPALL CmdQtA0, QTAD): QT-FILE\<no>.MDB and QTRECORD.MDB.
    Friend Shared Sub MakeQuotation(ByVal t As TestSupport, ByVal no As String, ByVal customer As String, ByVal lines As String()())
        MakeDoc(t, t.Forms.EXPALL.CmdQtA0, no, customer, lines)
    End Sub

    Private Shared Sub MakeDoc(ByVal t As TestSupport, ByVal button As Control, ByVal no As String, ByVal customer As String, ByVal lines As String()())
        t.Click(button)
        Dim f = t.Forms.ExpPiQtStm
        f.Text30.Text = no : f.Text31.Text = customer
        t.Click(f.Cmd010)
        f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
        t.Click(f.Cmd010)
        For Each it In lines
            EnterLine(t, f, it)
        Next
        f.TxtNbr0.Text = ""
        t.Key(f.TxtNbr0, Keys.PageDown)
    End Sub

    ' One line on the item-number screen: number, PageDown, the price-history screen, the item screen, save.
    Private Shared Sub EnterLine(ByVal t As TestSupport, ByVal f As ExpPiQtStm, ByVal it As String())
        f.TxtNbr0.Text = it(0)
        t.Key(f.TxtNbr0, Keys.PageDown)
        t.Click(f.CmdHiLowRtn)
        f.Text18.Text = it(1) : f.Text19.Text = "PCS" : f.Text111.Text = it(2) : f.Text120.Text = it(3)
        If it.Length > 4 Then f.Text112.Text = it(4)
        If it.Length > 5 Then f.Text114.Text = it(5)
        t.Click(f.Cmd120)
    End Sub

    ' The modify screen (CmdQtA1 / CmdPiA1): the document's row in the record list opens its item list.
    Private Shared Function OpenModify(ByVal t As TestSupport, ByVal button As Control, ByVal row As Integer) As ExpPiQtStm
        t.Click(button)
        Dim f = t.Forms.ExpPiQtStm
        GridClick(f.DGd1, row)
        Return f
    End Function

    ' A user's click on a grid row: the current cell moves there and CellMouseClick is raised.
    Private Shared Sub GridClick(ByVal g As DataGridView, ByVal row As Integer)
        g.CurrentCell = g.Item(0, row)
        GetType(DataGridView).GetMethod("OnCellMouseClick", All).Invoke(g, {New DataGridViewCellMouseEventArgs(0, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
    End Sub

    ' A choice in the Excel column map's field list: pick the item, press Enter.
    Private Shared Sub ComboPick(ByVal c As ComboBox, ByVal index As Integer)
        c.SelectedIndex = index
        GetType(Control).GetMethod("OnKeyPress", All).Invoke(c, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    Private Shared Function Rows(ByVal t As TestSupport, ByVal mdb As String, ByVal sql As String) As String()
        Return t.Query(t.FilePath(mdb), sql).Rows.Cast(Of DataRow)().Select(Function(r) String.Join("/", r.ItemArray.Select(Function(v) CStr(v)))).ToArray()
    End Function

    ' Print the open document (ExpPiQtStm modify screen, Cmd04) as document kind doc; returns the printed text.
    Private Shared Function PrintDoc(ByVal t As TestSupport, ByVal f As ExpPiQtStm, ByVal doc As Integer, ByVal ParamArray answers As String()) As String
        t.Click(f.Cmd04)
        Dim p = t.Forms.ExpPiQtPrt
        DirectCast(p.FramDocKind.Controls("OptDocKind" & doc), RadioButton).Checked = True
        t.Click(p.CmdDocKind)
        For Each a In answers
            t.Answers.Enqueue(a)
        Next
        If doc = 4 Then t.Click(p.OptKind2)
        t.Answers.Enqueue("OK")                                   ' the print dialog
        t.Click(p.CmdPrtSend)
        If p.CmdDo.Visible Then t.Click(p.CmdDo)
        If p.CmdAray0.Visible Then t.Click(p.CmdAray0)
        t.Answers.Clear()
        Dim text = PrintedText(t)
        t.Click(p.CmdEnd)                                         ' back to the modify screen
        Return text
    End Function

    ' The text of every page printed so far; the print files are removed, so the next print starts anew.
    Private Shared Function PrintedText(ByVal t As TestSupport) As String
        Dim text = String.Join(vbLf, Directory.GetFiles(t.DataDir, "PRINT*.txt").OrderBy(Function(x) x).Select(Function(x) File.ReadAllText(x)))
        For Each x In Directory.GetFiles(t.DataDir, "PRINT*.txt")
            File.Delete(x)
        Next
        Return text
    End Function

    ' Convert the open document to Excel (Cmd05) as document kind doc; returns the workbook's text (what Excel shows).
    Private Shared Function ExcelDoc(ByVal t As TestSupport, ByVal f As ExpPiQtStm, ByVal doc As Integer, ByVal ParamArray answers As String()) As String
        t.Click(f.Cmd05)
        Dim p = t.Forms.ExpPiQtP
        DirectCast(p.FramDocKind.Controls("OptDocKind" & doc), RadioButton).Checked = True
        t.Click(p.CmdDocKind)
        For Each a In answers
            t.Answers.Enqueue(a)
        Next
        If doc = 4 Then t.Click(p.OptKind2)
        If p.CmdPrtSend.Visible Then t.Click(p.CmdPrtSend)
        If p.CmdDo.Visible Then t.Click(p.CmdDo)
        If p.CmdAray0.Visible Then t.Click(p.CmdAray0)
        t.Answers.Clear()
        Dim book = CType(GetType(ExpPiQtP).GetField("oBook", All).GetValue(p), Microsoft.Office.Interop.Excel.Workbook)
        Dim text = ""
        If book IsNot Nothing Then
            Dim path = t.FilePath("shown.xlsx")
            book.SaveAs(path)
            text = BookText(path)
            File.Delete(path)
        End If
        t.Click(p.CmdEnd)
        Return text
    End Function

    Private Shared Function BookText(ByVal path As String) As String
        Dim sb As New Text.StringBuilder
        Using fs = File.OpenRead(path)
            Dim sh = NPOI.SS.UserModel.WorkbookFactory.Create(fs).GetSheetAt(0)
            For r = 0 To sh.LastRowNum
                If sh.GetRow(r) IsNot Nothing Then sb.AppendLine(String.Join("|", sh.GetRow(r).Cells.Select(Function(c) c.ToString().Trim()).Where(Function(s) s <> "")))
            Next
        End Using
        Return sb.ToString()
    End Function

    Private Shared Function Visible(ByVal name As String) As Boolean
        Return Application.OpenForms.Cast(Of Form)().Any(Function(x) x.Visible AndAlso x.Name = name)
    End Function

    <Fact>
    Public Sub Q01_AddQuotation()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdQtA0)
            Dim f = t.Forms.ExpPiQtStm
            f.Text30.Text = "Q001" : f.Text31.Text = "ACME"
            t.Click(f.Cmd010)
            t.Click(f.Cmd010)                                     ' a first try with no country and rates 0 is refused
            Assert.Contains("輸入規則不合", String.Join("|", t.Messages))
            Assert.Empty(Rows(t, "C:\TOPEXP\OPERATE\QTRECORD.MDB", "SELECT PINUMBER FROM QTRECORD"))
            f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
            t.Click(f.Cmd010)
            EnterLine(t, f, TwoLines(0))
            ProSinMdl01.CaseType = "RT"                           ' the RT build prices a line given directly the same way
            EnterLine(t, f, TwoLines(1))
            t.Key(f.TxtNbr0, Keys.PageDown)                       ' empty numbers end the entry
            Assert.True(Visible("EXPALL"))
            Assert.Equal({"Q001/ACME/USA/30/30"}, Rows(t, "C:\TOPEXP\OPERATE\QTRECORD.MDB", "SELECT PINUMBER, TLE, COUNTRY, RATE, QRAT FROM QTRECORD"))
            Assert.Equal({"1/A-100/RED WIDGET/100/2.5/F01/50", "2/B-200/BLUE GADGET/20/10/F02/200"},
                         Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB", "SELECT ITMREC, NBR, DES1, QTY, QUP, FCTY, CST FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub

    ' An item number pasted from a sheet cell brings its line break along: "A1" & CR LF is saved as "A1".
    <Fact>
    Public Sub Q01_ItemNumberPastedWithLineBreak()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdQtA0)
            Dim f = t.Forms.ExpPiQtStm
            f.Text30.Text = "Q001" : f.Text31.Text = "ACME"
            t.Click(f.Cmd010)
            f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
            t.Click(f.Cmd010)
            EnterLine(t, f, {"A1" & vbCrLf, "100", "2.5", "RED WIDGET", "F01", "50"})
            t.Key(f.TxtNbr0, Keys.PageDown)
            Assert.True(Visible("EXPALL"))
            Assert.Equal({"1/A1/100"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB", "SELECT ITMREC, NBR, QTY FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub

    ' A quotation number typed with spaces around it is stored trimmed, the same as the file it names.
    <Fact>
    Public Sub Q01_NumberTypedWithSpaces_IsStoredTrimmed()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdQtA0)
            Dim f = t.Forms.ExpPiQtStm
            f.Text30.Text = " Q001 " : f.Text31.Text = "ACME"
            t.Click(f.Cmd010)
            f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
            t.Click(f.Cmd010)
            EnterLine(t, f, TwoLines(0))
            t.Key(f.TxtNbr0, Keys.PageDown)
            Assert.True(Visible("EXPALL"))
            Assert.Equal({"Q001/ACME"}, Rows(t, "C:\TOPEXP\OPERATE\QTRECORD.MDB", "SELECT PINUMBER, TLE FROM QTRECORD"))
            Assert.Equal({"1/A-100/100"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB", "SELECT ITMREC, NBR, QTY FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub

    ' A new quotation whose rate box is left blank is refused with the rule message, not stopped by a cast error.
    <Fact>
    Public Sub Q01_BlankRate_IsRefusedWithTheRuleMessage()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdQtA0)
            Dim f = t.Forms.ExpPiQtStm
            f.Text30.Text = "Q001" : f.Text31.Text = "ACME"
            t.Click(f.Cmd010)
            f.Text32.Text = "USA" : f.Text37.Text = "" : f.Text38.Text = "30"
            t.Click(f.Cmd010)
            Assert.Contains("輸入規則不合", String.Join("|", t.Messages))
            Assert.Empty(Rows(t, "C:\TOPEXP\OPERATE\QTRECORD.MDB", "SELECT PINUMBER FROM QTRECORD"))
        End Using
    End Sub

    ' Q01 for an item whose customer row carries another company number than the master, while another customer row
    ' carries the master's (with a cost in a foreign currency): the master wins, the history is taken over onto the
    ' item's own row and the line is saved.
    <Fact>
    Public Sub Q01_CustomerRowWithOtherCompanyNumber_TakesTheMastersHistory()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            Dim cstm = ProSinMdl01.OCstmDir & "ACME.MDB"
            Dim rs = t.OpenTable(t.FilePath(cstm), "TABLE1")
            rs.MoveFirst()
            Do While Not rs.EOF
                If Trim(CStr(rs.Fields("NBR").Value)) = "A-100" Then
                    rs.Fields("OURNBR").Value = "OLD-1"
                Else
                    rs.Fields("OURNBR").Value = "A-100"
                    rs.Fields("HCOST").Value = 12
                    rs.Fields("HFCRY").Value = "NT$"
                End If
                rs.Update()
                rs.MoveNext()
            Loop
            rs.Close()
            t.Messages.Clear()
            MakeQuotation(t, "Q002", "ACME", {TwoLines(0)})
            Assert.Contains("不一樣 ! 必須以總檔為準", String.Join("|", t.Messages))
            Assert.Equal({"1/A-100/100"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q002.MDB", "SELECT ITMREC, NBR, QTY FROM TABLE1 ORDER BY ITMREC"))
            Assert.Equal({"A-100/A-100", "B-200/A-100"}, Rows(t, cstm, "SELECT NBR, OURNBR FROM TABLE1 ORDER BY NBR"))
        End Using
    End Sub

    ' Q01's quotation history (CmdOdQtSt0) for a number that only begins the first stored item number: that item is
    ' found and shown, with no "not found" message.
    <Fact>
    Public Sub Q01_HistoryForTheStartOfTheFirstNumber_FindsIt()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "3"
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            t.Click(exp.CmdQtA0)
            Dim f = t.Forms.ExpPiQtStm
            f.Text30.Text = "Q002" : f.Text31.Text = "ACME"
            t.Click(f.Cmd010)
            f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
            t.Click(f.Cmd010)
            f.TxtNbr0.Text = "A-1"
            t.Key(f.TxtNbr0, Keys.PageDown)
            t.Click(f.CmdHiLowRtn)
            t.Messages.Clear()
            t.Click(f.CmdOdQtSt0)
            Assert.DoesNotContain(t.Messages, Function(m) m.Contains("找不到"))
            Assert.Equal("A-100", CStr(f.DGd1.Rows(0).Cells(1).Value))
        End Using
    End Sub

    ' Q01 with freight per CFT (10) and cost code 2, on a second line of a known item: F1 on the profit field while
    ' the cost is blank shows the help without a crash; the carton panel with dimensions of one piece (50 x 40 x 30
    ' cm, 12 a carton) gives 0.06 CBM a piece and 0.72 a carton; the volume unit is changed to CBM (Cmd21, "2", Cmd23,
    ' option 1 "relabel only", Cmd25), so the freight per CBM is 10 * 35.315. Cost 300 (10 US$ at rate 30) and 10 %
    ' profit price the line at 11 + 353.15 * 0.06 = 32.19.
    <Fact>
    Public Sub Q01_PieceVolumeAndCbmUnit_PriceTheFreightPerPiece()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdQtA0)
            Dim f = t.Forms.ExpPiQtStm
            f.Text30.Text = "Q001" : f.Text31.Text = "ACME"
            t.Click(f.Cmd010)
            f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
            f.Text39.Text = "10" : f.Text313.Text = "2"
            t.Click(f.Cmd010)
            EnterLine(t, f, TwoLines(0))                          ' the item and its factory are known from here on
            f.TxtNbr0.Text = "A-100"
            t.Key(f.TxtNbr0, Keys.PageDown)
            t.Click(f.CmdHiLowRtn)
            f.Text18.Text = "100" : f.Text19.Text = "PCS" : f.Text120.Text = "RED WIDGET"
            f.Text110.Text = "10" : f.Text111.Text = "" : f.Text113.Text = ""
            t.Click(f.Text110)
            t.Key(f.Text110, Keys.F1)                             ' the help while the cost is still blank
            f.Text113.Text = "300"
            t.Click(f.Cmd119)                                     ' 50 x 40 x 30 cm for one piece, 12 a carton, in CBM
            f.Text70.Text = "50" : f.Text71.Text = "40" : f.Text72.Text = "30"
            f.Text73.Text = "1" : f.Text74.Text = "2" : f.Text75.Text = "12" : f.Text76.Text = "2"
            t.Click(f.Cmd118)
            Assert.Equal({"0.06", "12", "0.72"}, {f.Text115.Text, f.Text116.Text, f.Text117.Text})
            t.Click(f.Cmd21)
            f.Text711.Text = "2"
            t.Click(f.Cmd23)
            f.OptItem0.Checked = True
            t.Click(f.Cmd25)
            t.Click(f.Cmd120)
            f.TxtNbr0.Text = ""
            t.Key(f.TxtNbr0, Keys.PageDown)
            Assert.Equal({"1/A-100/1/0/2.5", "2/A-100/2/0.06/32.19"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB", "SELECT ITMREC, NBR, CFTCBM, MEA, QUP FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub

    ' Q01 by factory item number (box 3 only, then the factory code) for an item whose factory row leaves a
    ' description line empty (Null): the row fills the item screen and the line is saved.
    <Fact>
    Public Sub Q01_FactoryItemNumberWithEmptyDescriptionLine_FillsTheLine()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakeQuotation(t, "Q001", "ACME", {TwoLines(0)})
            Dim rs = t.OpenTable(t.FilePath(ProSinMdl01.OFctyDir & "F01.MDB"), "TABLE1")
            rs.MoveFirst()
            rs.Fields("FCTYNBR").Value = "FX-1"
            rs.Fields("DES2").Value = DBNull.Value
            rs.Update()
            rs.Close()
            t.Click(exp.CmdQtA0)
            Dim f = t.Forms.ExpPiQtStm
            f.Text30.Text = "Q002" : f.Text31.Text = "ACME"
            t.Click(f.Cmd010)
            f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
            t.Click(f.Cmd010)
            f.TxtNbr0.Text = "" : f.TxtNbr3.Text = "FX-1"
            t.Key(f.TxtNbr0, Keys.PageDown)
            f.Text80.Text = "F01"
            t.Key(f.Text80, Keys.Enter)
            t.Click(f.CmdHiLowRtn)
            f.Text18.Text = "10"
            t.Click(f.Cmd120)
            f.TxtNbr0.Text = ""
            t.Key(f.TxtNbr0, Keys.PageDown)
            Assert.Equal({"1/A-100/FX-1/RED WIDGET/10"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q002.MDB", "SELECT ITMREC, NBR, FCTYNBR, DES1, QTY FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub

    ' Q02 (P02 runs the same screens on a P/I), then Q03 and Q05 printed from the modified quotation.
    <Fact>
    Public Sub Q02_Q03_Q05_ModifyAndPrintQuotation()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            Dim f = OpenModify(t, exp.CmdQtA1, 0)
            GridClick(f.DGd1, 0)                                  ' modify mode: line 1
            f.Text18.Text = "150"
            t.Click(f.Cmd120)
            t.Click(f.Cmd02)                                      ' delete mode: line 2, confirmed
            GridClick(f.DGd1, 1)
            t.Click(f.Cmd03)                                      ' insert mode: after line 1
            GridClick(f.DGd1, 0)
            EnterLine(t, f, {"C-300", "5", "7", "GREEN THING", "F01", "3"})
            t.Click(f.Cmd00)                                      ' add mode: at the end
            EnterLine(t, f, {"D-400", "8", "3", "BLACK BOX", "F01", "1"})
            t.Click(f.CmdReturn1)
            Assert.Contains("你確定要刪除這筆資料", String.Join("|", t.Messages))
            Assert.Equal({"1/A-100/150", "2/C-300/5", "3/D-400/8"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB", "SELECT ITMREC, NBR, QTY FROM TABLE1 ORDER BY ITMREC"))
            Assert.Contains("US$434.00", f.LblExp3.Text)          ' 150*2.5 + 5*7 + 8*3
            Dim quote = PrintDoc(t, f, 0)                         ' Q03
            Assert.Contains("text=""QUOTATION""", quote)
            Assert.Contains("text=""OUR REF: Q001""", quote)
            Assert.Contains("text=""GREEN THING""", quote)
            Assert.DoesNotContain("BLUE GADGET", quote)
            Dim pft = PrintDoc(t, t.Forms.ExpPiQtStm, 2)          ' Q05 (the print form returned to the modify screen)
            Assert.Contains("報價單成本利潤分析表", pft)
            Assert.Contains("text=""D-400""", pft)
            Assert.True(t.Forms.ExpPiQtStm.Visible)
        End Using
    End Sub

    ' Q02 on a quotation whose line numbers have gaps (2, 5, 9, as a file left by an older version can have them):
    ' the modify screen renumbers the lines 1, 2, 3 in their order and its total counts every line.
    <Fact>
    Public Sub Q02_LineNumbersWithGaps_AreRenumberedInOrder()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakeQuotation(t, "Q001", "ACME", {TwoLines(0), TwoLines(1), New String() {"C-300", "5", "7", "GREEN THING", "F01", "3"}})
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB"), "TABLE1")
            rs.MoveFirst()
            For Each n In {2, 5, 9}
                rs.Fields("ITMREC").Value = n
                rs.Update()
                rs.MoveNext()
            Next
            rs.Close()
            Dim f = OpenModify(t, exp.CmdQtA1, 0)
            Assert.Equal({"1/A-100", "2/B-200", "3/C-300"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB", "SELECT ITMREC, NBR FROM TABLE1 ORDER BY ITMREC"))
            Assert.Contains("US$485.00", f.LblExp3.Text)          ' 100*2.5 + 20*10 + 5*7
        End Using
    End Sub

    ' Q05 with a line that has no factory cost: the line has no margin to show, and the sheet still prints it and the
    ' totals under it.
    <Fact>
    Public Sub Q05_LineWithoutCost_StillPrintsTheProfitSheet()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakeQuotation(t, "Q002", "ACME", {New String() {"A-100", "100", "2.5", "RED WIDGET", "F01", "50"},
                                              New String() {"E-500", "10", "4", "WHITE BOARD", "", ""}})
            Dim f = OpenModify(t, exp.CmdQtA1, 0)
            Dim pft = PrintDoc(t, f, 2)
            Assert.Contains("text=""E-500""", pft)
            Assert.Contains("可分析利潤", pft)
        End Using
    End Sub

    ' Q04 with the brand option: a line without a brand that follows a branded one takes no brand row.
    <Fact>
    Public Sub Q04_BrandOption_UnbrandedLineTakesNoBrandRow()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakeQuotation(t, "Q003", "ACME", {New String() {"A-100", "100", "2.5", "RED WIDGET", "F01", "50"},
                                              New String() {"B-200", "20", "10", "BLUE GADGET", "F01", "200"}})
            Dim f = OpenModify(t, exp.CmdQtA1, 0)
            GridClick(f.DGd1, 0)                                  ' line 1 gets a brand
            f.Text14.Text = "ACME"
            t.Click(f.Cmd120)
            t.Click(f.Cmd04)
            Dim p = t.Forms.ExpPiQtPrt
            p.OptDocKind1.Checked = True
            t.Click(p.CmdDocKind)
            p.OptBnd1.Checked = True
            t.Answers.Enqueue("Y") : t.Answers.Enqueue("Y") : t.Answers.Enqueue("OK")
            t.Click(p.CmdPrtSend)
            If p.CmdDo.Visible Then t.Click(p.CmdDo)
            If p.CmdAray0.Visible Then t.Click(p.CmdAray0)
            Dim text = PrintedText(t)
            Dim rowOf = Function(s As String) System.Text.RegularExpressions.Regex.Match(text, "y=(\d+)[^\n]*text=""" & System.Text.RegularExpressions.Regex.Escape(s) & """").Groups(1).Value
            Assert.Contains("text=""ACME", text)                 ' line 1: its brand row
            Assert.NotEqual("", rowOf("2."))
            Assert.Equal(rowOf("2."), rowOf("20"))               ' line 2: one row, its quantity beside its number
        End Using
    End Sub

    ' Q03 with a BMP company logo (SIGNFILE record COMPANYLOGO, left offset 10 pixels): the logo is moved right by
    ' the offset and printed at its own size (100 x 50 pixels = 1500 x 750 twips), not stretched.
    <Fact>
    Public Sub Q03_BmpLogo_IsShiftedByItsOffsetNotStretched()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            ProSinMdl01.SignPictureFile()
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\SIGNFILE.MDB"), "TABLE1")
            rs.AddNew()
            rs.Fields("ITMREC").Value = 1 : rs.Fields("PICNAME").Value = "COMPANYLOGO"
            rs.Fields("PICPLEFT").Value = 10 : rs.Fields("PICPTOP").Value = 0
            rs.Fields("PICPRATEWIDTH").Value = 1 : rs.Fields("PICPRATEHEIGHT").Value = 1
            rs.Update()
            rs.Close()
            Using logo As New Drawing.Bitmap(100, 50)
                logo.Save(t.FilePath("C:\TOPEXP\COMPANYLOGO.bmp"), Drawing.Imaging.ImageFormat.Bmp)
            End Using
            Dim f = OpenModify(t, exp.CmdQtA1, 0)
            Dim quote = PrintDoc(t, f, 0)
            Assert.Contains("PICTURE x=550 y=350 width=1500 height=750 pixels=100x50", quote)
        End Using
    End Sub

    ' P01, then the P/I print documents; the inquiry (P04) and the FOR/FOB/CIF sheet (P06) run the same code as
    ' the quotation's Q04 and Q06.
    <Fact>
    Public Sub P01_P03_P08_CreateAndPrintPi()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, "P001", "ACME", TwoLines)
            Assert.Equal({"P001/ACME"}, Rows(t, "C:\TOPEXP\OPERATE\PIRECORD.MDB", "SELECT PINUMBER, TLE FROM PIRECORD"))
            ' a P/I line also carries the invoice price UPINV, seeded from the quoted price
            Assert.Equal({"1/A-100/100/2.5/2.5/F01/50", "2/B-200/20/10/10/F02/200"},
                         Rows(t, "C:\TOPEXP\OPERATE\PI-FILE\P001.MDB", "SELECT ITMREC, NBR, QTY, QUP, UPINV, FCTY, CST FROM TABLE1 ORDER BY ITMREC"))
            Dim f = OpenModify(t, exp.CmdPiA1, 0)
            Dim pi = PrintDoc(t, f, 0)                            ' P03
            Assert.Contains("text=""PROFORMA INVOICE""", pi)
            Assert.Contains("TOTAL:  .......  450.00", pi)
            Dim enq = PrintDoc(t, t.Forms.ExpPiQtStm, 1, "Y", "Y") ' P04/Q04: one sheet per factory
            Assert.Contains("詢價單號碼:  P001", enq)
            Assert.Contains("[代碼]: F01", enq)
            Assert.Contains("[代碼]: F02", enq)
            Dim under = PrintDoc(t, t.Forms.ExpPiQtStm, 4, "80")  ' P07: 80 % of each price
            Assert.Contains("text=""2.00""", under)
            Assert.Contains("TOTAL:  .......  360.00", under)
            ProSinMdl01.CaseType = "RT"                           ' P06/Q06 are the RT build's
            Dim spp = PrintDoc(t, t.Forms.ExpPiQtStm, 3)
            Assert.Contains("PEDIDO NUMERO: P001", spp)
            Assert.Contains("FOR:  NT$", spp)
            ProSinMdl01.CaseType = "ELBEFEN"                      ' P08 is the ELBEFEN build's
            Assert.Contains("TOTAL:  .......  450.00", PrintDoc(t, t.Forms.ExpPiQtStm, 5))
        End Using
    End Sub

    ' P03: on the print screen's P/I fields (first page), Enter moves on by one field, not two.
    <Fact>
    Public Sub P03_EnterOnThePrintFields_MovesOneField()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, "P001", "ACME", TwoLines)
            Dim f = OpenModify(t, exp.CmdPiA1, 0)
            t.Click(f.Cmd04)
            Dim p = t.Forms.ExpPiQtPrt
            p.OptDocKind0.Checked = True
            t.Click(p.CmdDocKind)
            t.Click(p.CmdPrtSend)                                 ' the P/I fields to check before printing
            Dim field = GetType(ExpPiQtPrt).GetField("T1", All)
            Assert.Equal(0.0, CDbl(field.GetValue(p)))
            t.Key(p.Text10, Keys.Enter)
            Assert.Equal(1.0, CDbl(field.GetValue(p)))
            t.Key(p.Text11, Keys.Enter)
            Assert.Equal(2.0, CDbl(field.GetValue(p)))
        End Using
    End Sub

    ' P03 with a charge label whose amount box is left blank (the screen saves it as 0 and shows a stored 0 as
    ' spaces): the P/I still prints, the charge as 0.00.
    <Fact>
    Public Sub P03_ChargeWithBlankAmount_StillPrints()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, "P001", "ACME", TwoLines)
            Dim f = OpenModify(t, exp.CmdPiA1, 0)
            t.Click(f.Cmd04)
            Dim p = t.Forms.ExpPiQtPrt
            p.OptDocKind0.Checked = True
            t.Click(p.CmdDocKind)
            t.Answers.Enqueue("OK")                               ' the print dialog
            t.Click(p.CmdPrtSend)
            p.Text15.Text = "INSURANCE"
            p.Text111.Text = ""
            t.Click(p.CmdAray0)
            t.Answers.Clear()
            Dim pi = PrintedText(t)
            Assert.Contains("TOTAL:  .......  450.00", pi)
            Assert.Contains("text=""INSURANCE ", pi)                  ' the label as the screen pads it
            Assert.Contains("..... + 0.00""", pi)
        End Using
    End Sub

    ' P05 with the freight box left blank (rate box filled): the margin analysis still prints, freight counted
    ' as 0 (the print-screen twin of P14_BlankFreight_StillMakesTheSheet).
    <Fact>
    Public Sub P05_BlankFreight_StillPrints()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, "P001", "ACME", TwoLines)
            Dim f = OpenModify(t, exp.CmdPiA1, 0)
            t.Click(f.Cmd04)
            Dim p = t.Forms.ExpPiQtPrt
            p.OptDocKind2.Checked = True
            t.Click(p.CmdDocKind)
            t.Answers.Enqueue("OK")                               ' the print dialog
            t.Click(p.CmdPrtSend)
            p.Text51.Text = ""
            t.Click(p.CmdDo)
            t.Answers.Clear()
            Dim pft = PrintedText(t)
            Assert.Contains("官式發票成本利潤分析表", pft)
            Assert.Contains("text=""B-200""", pft)
        End Using
    End Sub

    ' A whole-number price under 0.5 with the no-decimal option: the P/I (P03) and its margin analysis (P05)
    ' still print, the line's amount and analysable total counted as 0.
    <Fact>
    Public Sub P03_P05_WholeNumberPriceUnderOneHalf_Prints()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, "P001", "ACME", {New String() {"A-100", "100", "0.3", "RED WIDGET", "F01", "5"}})
            Dim f = OpenModify(t, exp.CmdPiA1, 0)
            t.Click(f.Cmd04)
            Dim p = t.Forms.ExpPiQtPrt
            p.OptDocKind0.Checked = True
            t.Click(p.CmdDocKind)
            t.Answers.Enqueue("OK")                               ' the print dialog
            t.Click(p.CmdPrtSend)
            p.OptDci0.Checked = True
            t.Click(p.CmdAray0)
            t.Answers.Clear()
            Assert.Contains("text=""RED WIDGET""", PrintedText(t))
            t.Click(p.CmdEnd)
            t.Click(t.Forms.ExpPiQtStm.Cmd04)
            p = t.Forms.ExpPiQtPrt
            p.OptDocKind2.Checked = True
            t.Click(p.CmdDocKind)
            t.Answers.Enqueue("OK")
            t.Click(p.CmdPrtSend)
            p.OptDci0.Checked = True
            t.Click(p.CmdDo)
            t.Answers.Clear()
            Dim pft = PrintedText(t)
            Assert.Contains("官式發票成本利潤分析表", pft)
            Assert.Contains("P/I 可分析總額: 0", pft)
        End Using
    End Sub

    ' P03 with a signature picture (C:\JALMETRO\PIQTSIGN.BMP, 200 x 100 pixels, the 8-line block's shape or
    ' wider): the picture is scaled to fill the block at its own aspect ratio, 4800 x 2400 twips.
    <Fact>
    Public Sub P03_SignaturePicture_KeepsItsShape()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            Using bmp As New Drawing.Bitmap(200, 100)
                bmp.Save(t.FilePath("C:\JALMETRO\PIQTSIGN.BMP"), Drawing.Imaging.ImageFormat.Bmp)
            End Using
            MakePi(t, "P001", "ACME", TwoLines)
            Dim pi = PrintDoc(t, OpenModify(t, exp.CmdPiA1, 0), 0)
            Assert.Contains("width=4800 height=2400 pixels=200x100", pi)
        End Using
    End Sub

    ' P04 in the ST build takes only lines with a quantity: a P/I whose lines all have quantity 0 has no factory to
    ' ask. The user is told and sent back to the document choice; a yes to "print all" must not follow and stop on
    ' the empty inquiry list.
    <Fact>
    Public Sub P04_NoLineWithQuantity_ReturnsToTheDocumentChoice()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, "P001", "ACME", {New String() {"A-100", "0", "2.5", "RED WIDGET", "F01", "50"}})
            Dim f = OpenModify(t, exp.CmdPiA1, 0)
            ProSinMdl01.CaseType = "ST"
            t.Click(f.Cmd04)
            Dim p = t.Forms.ExpPiQtPrt
            DirectCast(p.FramDocKind.Controls("OptDocKind1"), RadioButton).Checked = True
            t.Click(p.CmdDocKind)
            t.Answers.Enqueue("Y") : t.Answers.Enqueue("Y")
            t.Click(p.CmdPrtSend)
            t.Answers.Clear()
            Assert.Contains("這張 PI 或 報價單都沒有工廠代碼, 無法詢價 !!!", t.Messages)
            Assert.DoesNotContain("你確定要將全部工廠詢價單一次印完 ?", t.Messages)
            Assert.True(p.FramDocKind.Visible)
        End Using
    End Sub

    ' The quotation's Excel documents; P10, P11, P12 and P15 run the same code on a P/I.
    <Fact>
    Public Sub Q07_Q14_QuotationToExcel()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            Dim f = OpenModify(t, exp.CmdQtA1, 0)
            ProSinMdl01.MAUT = "1"                                ' the simple edition has no Excel
            t.Click(f.Cmd05)
            Assert.Contains("此功能專業版以上才有", t.Messages)
            Assert.False(Visible("ExpPiQtP"))
            ProSinMdl01.MAUT = "4"
            Assert.Contains("1.|A-100|RED WIDGET|100|PCS|US$|2.50", ExcelDoc(t, f, 0))           ' Q07
            t.Click(t.Forms.ExpPiQtStm.Cmd05)                     ' Q08, for the factories the user picks: F02 only
            Dim x = t.Forms.ExpPiQtP
            x.OptDocKind1.Checked = True
            t.Click(x.CmdDocKind)
            t.Click(x.OptKind2)
            t.Answers.Enqueue("Y")
            t.Click(x.CmdPrtSend)
            x.DGd3.CurrentCell = x.DGd3.Item(1, 1)
            GetType(Control).GetMethod("OnMouseDoubleClick", All).Invoke(x.DGd3, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
            Assert.Equal("*", CStr(x.DGd3.Item(0, 1).Value))
            t.Click(x.CmdDo)
            Assert.Contains("B-200", BookText(t.FilePath("C:\EXCEL-ENQ\Q001\F02.xlsx")))
            Assert.False(File.Exists(t.FilePath("C:\EXCEL-ENQ\Q001\F01.xlsx")))
            t.Click(x.CmdEnd)
            ExcelDoc(t, t.Forms.ExpPiQtStm, 2)                    ' Q09: the program has no mail sender, only this notice
            Assert.Contains("此功能專案板才有, 且須具備自己架設的 SMTP 郵件伺服器", t.Messages)
            Assert.Contains("Amount: US$200.00", ExcelDoc(t, t.Forms.ExpPiQtStm, 7))          ' Q12
            Assert.Equal("", ExcelDoc(t, t.Forms.ExpPiQtStm, 9))  ' Q14 needs a project build: ENT is refused
            Assert.Contains("這個功能要專案版才有, 而且要有一些設備 !! ", t.Messages)
            ProSinMdl01.CaseType = "NTU"
            Dim cat = ExcelDoc(t, t.Forms.ExpPiQtStm, 9)
            Assert.Contains("CATALOG", cat)
            Assert.Contains("B-200", cat)
            ProSinMdl01.CaseType = "RT"                           ' Q10
            Assert.Contains("PEDIDO NUMERO: Q001", ExcelDoc(t, t.Forms.ExpPiQtStm, 3))
        End Using
    End Sub

    ' Q10 (RT) for a quotation with the default cost code 4, margin 20 and insurance 0.01: the CIF price is the landed
    ' cost divided by 1 - margin - insurance (as the FOB price, the print and the entry screen work it out), so it is
    ' above the FOB price, not below the cost. Cost 50 at rate 30: FOB 1.6667 / 0.8 = 2.08, CIF 1.6667 / 0.79 = 2.11.
    <Fact>
    Public Sub Q10_CostCode4WithInsurance_CifIsAboveFob()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "4"
            t.Click(exp.CmdQtA0)
            Dim f = t.Forms.ExpPiQtStm
            f.Text30.Text = "Q001" : f.Text31.Text = "ACME"
            t.Click(f.Cmd010)
            f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
            f.Text310.Text = "0.01" : f.Text312.Text = "20"
            t.Click(f.Cmd010)
            EnterLine(t, f, TwoLines(0))
            f.TxtNbr0.Text = ""
            t.Key(f.TxtNbr0, Keys.PageDown)
            Dim q = OpenModify(t, exp.CmdQtA1, 0)
            ProSinMdl01.CaseType = "RT"
            Dim sheet = ExcelDoc(t, q, 3)
            Assert.Contains("1.|100|A-100|RED WIDGET|F01|50.00|2.08|2.11|211.00", sheet)
            Assert.Contains("CIF: US$ 211.00", sheet)
        End Using
    End Sub

    ' Q08 in the ST build with brand lines (brand and model A on one row, model B on the last row): the last row's
    ' price is the P/I cost PICST, as on every other row that carries the totals, not the factory cost CST. Two
    ' items of one factory: the first is written by the looped path, the second row by row.
    <Fact>
    Public Sub Q08_StBrandLines_LastRowShowsThePiCost()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "4"
            t.Click(exp.CmdQtA0)
            Dim f = t.Forms.ExpPiQtStm
            f.Text30.Text = "Q001" : f.Text31.Text = "ACME"
            t.Click(f.Cmd010)
            f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
            t.Click(f.Cmd010)
            For Each nbr In {"A-100", "B-200"}
                f.TxtNbr0.Text = nbr
                t.Key(f.TxtNbr0, Keys.PageDown)
                t.Click(f.CmdHiLowRtn)
                f.Text18.Text = "100" : f.Text19.Text = "PCS" : f.Text111.Text = "2.5" : f.Text120.Text = "WIDGET"
                f.Text112.Text = "F01" : f.Text113.Text = "7" : f.Text114.Text = "5"      ' P/I cost 7, factory cost 5
                f.Text14.Text = "ACMEBRAND" : f.Text15.Text = "MODEL-A" : f.Text16.Text = "MODEL-B"
                t.Click(f.Cmd120)
            Next
            f.TxtNbr0.Text = ""
            t.Key(f.TxtNbr0, Keys.PageDown)
            Assert.Equal({"1/7/5/MODEL-B", "2/7/5/MODEL-B"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB", "SELECT ITMREC, PICST, CST, MODELB FROM TABLE1 ORDER BY ITMREC"))
            f = OpenModify(t, exp.CmdQtA1, 0)
            ProSinMdl01.CaseType = "ST"
            t.Click(f.Cmd05)
            Dim x = t.Forms.ExpPiQtP
            x.OptDocKind1.Checked = True
            t.Click(x.CmdDocKind)
            t.Click(x.OptBnd1)
            t.Click(x.OptKind2)
            t.Answers.Enqueue("Y")                                ' show the costs
            t.Click(x.CmdPrtSend)
            x.DGd3.CurrentCell = x.DGd3.Item(1, 0)
            GetType(Control).GetMethod("OnMouseDoubleClick", All).Invoke(x.DGd3, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
            t.Click(x.CmdDo)
            Dim lines = BookText(t.FilePath("C:\EXCEL-ENQ\Q001\F01.xlsx")).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal({"MODEL-B|100|PCS|7.00", "MODEL-B|100|PCS|7.00"}, lines.Where(Function(l) l.StartsWith("MODEL-B")).ToArray())
            t.Click(x.CmdEnd)
        End Using
    End Sub

    ' The P/I's Excel documents; P09 and P16 share their code with Q07 and Q13 (P16 below, P13 covers P09's).
    <Fact>
    Public Sub P09_P18_PiToExcel()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "4"
            MakePi(t, "P001", "ACME", TwoLines)
            Dim f = OpenModify(t, exp.CmdPiA1, 0)
            Assert.Contains("TOTAL:  .......  US$450.00", ExcelDoc(t, f, 4, "ABC"))   ' P13 with a mistyped percentage: full prices
            Assert.Contains("輸入的資料必須是數字", String.Join("|", t.Messages))
            Assert.Contains("TOTAL:  .......  US$360.00", ExcelDoc(t, t.Forms.ExpPiQtStm, 4, "80"))   ' P13
            ExcelDoc(t, t.Forms.ExpPiQtStm, 6)                                                ' P14 (Q11)
            Assert.Contains("官式發票成本利潤分析表", BookText(t.FilePath("C:\EXCEL-PFT\P001.XLSX")))
            Assert.Contains("2.|B-200|BLUE GADGET|20|PCS|10.00|200.00", ExcelDoc(t, t.Forms.ExpPiQtStm, 8))   ' P16 (Q13)
            ProSinMdl01.CaseType = "ELBEFEN"                                                   ' P17
            Assert.Contains("TOTAL:  .......  US$450.00", ExcelDoc(t, t.Forms.ExpPiQtStm, 5))
            ProSinMdl01.CaseType = "LAUREL"                                                    ' P18
            ExcelDoc(t, t.Forms.ExpPiQtStm, 9)
            Assert.Contains("MEA. & WEIGHT LIST", BookText(t.FilePath("C:\EXCEL-MEA\P001.XLSX")))
        End Using
    End Sub

    ' P14 with the freight box left blank (rate box filled): the margin sheet is still made, freight counted as 0.
    <Fact>
    Public Sub P14_BlankFreight_StillMakesTheSheet()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "4"
            MakePi(t, "P001", "ACME", TwoLines)
            Dim f = OpenModify(t, exp.CmdPiA1, 0)
            t.Click(f.Cmd05)
            Dim p = t.Forms.ExpPiQtP
            p.OptDocKind6.Checked = True
            t.Click(p.CmdDocKind)
            If p.CmdPrtSend.Visible Then t.Click(p.CmdPrtSend)
            p.Text51.Text = ""
            t.Click(p.CmdDo)
            Assert.Contains("官式發票成本利潤分析表", BookText(t.FilePath("C:\EXCEL-PFT\P001.XLSX")))
            t.Click(p.CmdEnd)
        End Using
    End Sub

    ' The brand choice on the P/I Excel screen (P09): "no brand" clicked stays chosen, and "brand" clicked after it
    ' too (ExpPiQtP.PrintOptions: the first option's handler was wired to the second option, and both cleared it).
    <Fact>
    Public Sub P09_BrandOptionClicked_StaysChosen()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "4"
            MakePi(t, "P001", "ACME", TwoLines)
            Dim f = OpenModify(t, exp.CmdPiA1, 0)
            t.Click(f.Cmd05)
            Dim p = t.Forms.ExpPiQtP
            p.OptDocKind0.Checked = True
            t.Click(p.CmdDocKind)
            t.Click(p.OptBnd2)
            Assert.True(p.OptBnd2.Checked)
            Assert.False(p.OptBnd1.Checked)
            t.Click(p.OptBnd1)
            Assert.True(p.OptBnd1.Checked)
            Assert.False(p.OptBnd2.Checked)
            t.Click(p.CmdEnd)
        End Using
    End Sub

    ' A customer's workbook: item number, description, quantity, unit, price; no title row.
    Private Shared Function CustomerBook(ByVal t As TestSupport, Optional ByVal lines As Integer = 2) As String
        Dim p = t.FilePath("ACME-ORDER.xlsx")
        Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook()
        Dim sh = wb.CreateSheet("ORDER")
        Dim data = {New Object() {"X-1", "STEEL PIPE", 50, "PCS", 3.5}, New Object() {"X-2", "BRASS VALVE", 12, "SET", 8}}
        For r = 0 To lines - 1
            Dim row = sh.CreateRow(r)
            For c = 0 To data(r).Length - 1
                If TypeOf data(r)(c) Is String Then row.CreateCell(c).SetCellValue(CStr(data(r)(c))) Else row.CreateCell(c).SetCellValue(CDbl(data(r)(c)))
            Next
        Next
        Using fs = File.Create(p)
            wb.Write(fs)
        End Using
        Return p
    End Function

    ' Q15/P19 path: column map for the customer (A..E to number, name, quantity, unit, price), then the import.
    Private Shared Function Import(ByVal t As TestSupport, ByVal button As Control, ByVal no As String, Optional ByVal lines As Integer = 2) As ExpExcelToAdo
        t.Click(button)
        Dim x = t.Forms.ExpExcelToAdo
        t.Click(x.Cmd40)
        x.Text80.Text = "ACME"
        t.Answers.Enqueue(CustomerBook(t, lines))                 ' the file dialog
        t.Click(x.CmdChoose0)
        Dim map = {1, 9, 11, 10, 12}
        For col = 0 To 4
            t.Click(x.Controls("Cmd1" & col))
            ComboPick(x.Combo1, map(col))
        Next
        x.TextPiNo.Text = no
        t.Click(x.CmdDo)
        Return x
    End Function

    ' Q15 (P19 is the same form with PIQT CSXLSINPI); an empty document number is refused first.
    <Fact>
    Public Sub Q15_P19_ImportCustomerExcel()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "4"
            Import(t, exp.CmdPiA5, "")
            Assert.Contains("PI 文件編號不能空白 !!!", t.Messages)
            Assert.True(Visible("EXPALL"))
            Import(t, exp.CmdQtA6, "Q010")
            Assert.Equal({"1/X-1/STEEL PIPE/50/PCS/3.5", "2/X-2/BRASS VALVE/12/SET/8"},
                         Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q010.MDB", "SELECT ITMREC, NBR, DES1, QTY, UNIT, QUP FROM TABLE1 ORDER BY ITMREC"))
            Assert.Empty(Directory.GetFiles(t.DataDir, "*PI-FILE*"))
            Assert.True(Visible("EXPALL"))
        End Using
    End Sub

    ' Q15 with a one-line order: the column screen's sample rows stop at the end of the sheet.
    <Fact>
    Public Sub Q15_ImportOneLineCustomerExcel()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "4"
            Import(t, exp.CmdQtA6, "Q011", 1)
            Assert.Equal({"1/X-1/STEEL PIPE/50/PCS/3.5"},
                         Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q011.MDB", "SELECT ITMREC, NBR, DES1, QTY, UNIT, QUP FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub

    ' Q15 with a date in the sheet's last column: the column screen reads the sheet and the line is imported.
    <Fact>
    Public Sub Q15_CustomerExcelEndingInADate_IsImported()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "4"
            Dim p = t.FilePath("ACME-DATED.xlsx")
            Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook()
            Dim row = wb.CreateSheet("ORDER").CreateRow(0)
            row.CreateCell(0).SetCellValue("X-1")
            row.CreateCell(1).SetCellValue("STEEL PIPE")
            Dim d = row.CreateCell(2)
            d.SetCellValue(New Date(2024, 5, 1))
            d.CellStyle = wb.CreateCellStyle()
            d.CellStyle.DataFormat = 14                           ' a date cell
            Using fs = File.Create(p)
                wb.Write(fs)
            End Using
            t.Click(exp.CmdQtA6)
            Dim x = t.Forms.ExpExcelToAdo
            t.Click(x.Cmd40)
            x.Text80.Text = "ACME"
            t.Answers.Enqueue(p)                                  ' the file dialog
            t.Click(x.CmdChoose0)
            Dim map = {1, 9, 17}                                  ' A: number, B: name, C (the date): not taken
            For col = 0 To 2
                t.Click(x.Controls("Cmd1" & col))
                ComboPick(x.Combo1, map(col))
            Next
            x.TextPiNo.Text = "Q012"
            t.Click(x.CmdDo)
            Assert.Equal({"1/X-1/STEEL PIPE"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q012.MDB", "SELECT ITMREC, NBR, DES1 FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub

    ' Q15 where a note line without a number (a long text) comes before an item with a short name: the item keeps
    ' only its own name.
    <Fact>
    Public Sub Q15_NoteLineBeforeItem_LeavesItsNameAlone()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "4"
            Dim p = t.FilePath("ACME-NOTE.xlsx")
            Dim wb As New NPOI.XSSF.UserModel.XSSFWorkbook()
            Dim sh = wb.CreateSheet("ORDER")
            sh.CreateRow(0).CreateCell(0).SetCellValue(" ")
            sh.GetRow(0).CreateCell(1).SetCellValue("DELIVERY IN TWO LOTS, THE FIRST ONE BY THE END OF MAY")
            sh.CreateRow(1).CreateCell(0).SetCellValue("X-1")
            sh.GetRow(1).CreateCell(1).SetCellValue("STEEL PIPE")
            Using fs = File.Create(p)
                wb.Write(fs)
            End Using
            t.Click(exp.CmdQtA6)
            Dim x = t.Forms.ExpExcelToAdo
            t.Click(x.Cmd40)
            x.Text80.Text = "ACME"
            t.Answers.Enqueue(p)                                  ' the file dialog
            t.Click(x.CmdChoose0)
            t.Click(x.Cmd10)
            ComboPick(x.Combo1, 1)                                ' A: number
            t.Click(x.Cmd11)
            ComboPick(x.Combo1, 9)                                ' B: name
            x.TextPiNo.Text = "Q013"
            t.Click(x.CmdDo)
            Assert.Equal({"X-1/STEEL PIPE/"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q013.MDB", "SELECT NBR, DES1, DES2 FROM TABLE1"))
        End Using
    End Sub

    ' Q15 into a quotation number already in use, cancelled at the overwrite question: back to the menu, the
    ' quotation as it was.
    <Fact>
    Public Sub Q15_ExistingNumberCancelled_KeepsTheQuotation()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "4"
            Import(t, exp.CmdQtA6, "Q010")
            t.Click(exp.CmdQtA6)
            Dim x = t.Forms.ExpExcelToAdo
            t.Click(x.Cmd40)
            x.Text80.Text = "ACME"
            t.Answers.Enqueue(CustomerBook(t, 1))                 ' the file dialog; ACME's column map is kept
            t.Click(x.CmdChoose0)
            x.TextPiNo.Text = "Q010"
            t.Answers.Enqueue("C")                                ' overwrite, append or cancel: cancel
            t.Click(x.CmdDo)
            Assert.True(Visible("EXPALL"))
            Assert.Equal({"X-1", "X-2"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q010.MDB", "SELECT NBR FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub

    ' Q16 (P20 is the same screen on PIRECORD).
    <Fact>
    Public Sub Q16_P20_RecordQueryModify()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            t.Click(exp.CmdQtA7)
            Dim f = t.Forms.ExpPiQtStm
            GridClick(f.DGd1, 0)
            Assert.Equal("ACME", f.Text31.Text)
            Assert.Equal("USA", f.Text32.Text)
            f.Text34.Text = "FOB TAIPEI"
            t.Click(f.CmdSave)
            Assert.Equal({"Q001/FOB TAIPEI"}, Rows(t, "C:\TOPEXP\OPERATE\QTRECORD.MDB", "SELECT PINUMBER, TERMS FROM QTRECORD"))
            Assert.True(Visible("EXPALL"))
        End Using
    End Sub

    ' A quotation stored without a date opens in the record screen with today's date, month.day, year.
    <Fact>
    Public Sub Q16_StoredDateBlank_ShowsTodaysDate()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\QTRECORD.MDB"), "QTRECORD")
            rs.Fields("DATE").Value = ""
            rs.Update()
            rs.Close()
            t.Click(exp.CmdQtA7)
            Dim f = t.Forms.ExpPiQtStm
            GridClick(f.DGd1, 0)
            Assert.Equal(Format(Today, "MM.dd, yyyy"), f.Text33.Text)
        End Using
    End Sub

    ' Q17 (P21 is the same screen on a P/I); a missing percentage is refused first.
    <Fact>
    Public Sub Q17_P21_RecalculatePrices()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "3"
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            t.Click(exp.CmdQtA8)
            Dim f = t.Forms.ExpPiQtStm
            GridClick(f.DGd1, 0)
            f.OptIndex0.Checked = True                            ' from the quoted price, all lines
            f.OptDes0.Checked = True
            t.Click(f.CmdPrt)
            Assert.Contains("你沒有輸入要以幾 % 來算 !!", t.Messages)
            Assert.Equal({"2.5", "10"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB", "SELECT QUP FROM TABLE1 ORDER BY ITMREC"))
            GridClick(f.DGd1, 0)
            f.OptIndex0.Checked = True
            f.OptDes0.Checked = True
            f.TextPcnt.Text = "110"
            t.Click(f.CmdPrt)
            Assert.Equal({"2.75", "11"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB", "SELECT QUP FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub


    ' Q17 from the factory cost on a quotation priced in whole numbers: a new price under 0.5 is stored as 0 and the
    ' run goes on to the next line.
    <Fact>
    Public Sub Q17_WholeNumberPriceUnderOneHalf_IsStoredAsZero()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "3"
            MakeQuotation(t, "Q001", "ACME", {New String() {"A-100", "100", "2.5", "RED WIDGET", "F01", "5"}, TwoLines(1)})
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\QTRECORD.MDB"), "QTRECORD")
            rs.Fields("AM").Value = "0"
            rs.Update()
            rs.Close()
            t.Click(exp.CmdQtA8)
            Dim f = t.Forms.ExpPiQtStm
            GridClick(f.DGd1, 0)
            f.OptIndex2.Checked = True
            f.OptKind0.Checked = True
            f.OptDes0.Checked = True
            f.TextPcnt.Text = "10"
            t.Click(f.CmdPrt)
            Assert.Equal({"0", "7"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB", "SELECT QUP FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub

    ' Q17 on a quotation whose stored formula is 3: the recalculation screen opens with formula 3 checked, and a run
    ' from the factory cost prices by formula 3, cost / rate * (1 + percent).
    <Fact>
    Public Sub Q17_StoredFormula_IsTheOneChecked()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "3"
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\QTRECORD.MDB"), "QTRECORD")
            rs.Fields("QCAC").Value = "3"
            rs.Update()
            rs.Close()
            t.Click(exp.CmdQtA8)
            Dim f = t.Forms.ExpPiQtStm
            GridClick(f.DGd1, 0)
            Assert.True(f.OptKind2.Checked)
            Assert.Equal("公式 3", f.OptKind2.Text)
            f.OptIndex2.Checked = True
            f.OptDes0.Checked = True
            f.TextPcnt.Text = "10"
            t.Click(f.CmdPrt)
            Assert.Equal({"1.83", "7.33"}, Rows(t, "C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB", "SELECT QUP FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub
    ' Q18 (P22 copies a P/I the same way), Q19 and P23; missing or unknown numbers are refused first.
    <Fact>
    Public Sub Q18_Q19_P22_P23_CopyAndConvert()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "3"
            t.Click(exp.CmdQtA10)
            Dim m = t.Forms.ExpMix
            m.TextQtNo.Text = "Q001" : m.TextPiNo.Text = ""
            t.Click(m.CmdPiOdr)
            Assert.Equal("報價單的編號或官式發票的編號都不能空白 !!!! , 請點此處離開", m.CmdEnd.Text)
            m.TextPiNo.Text = "P100"
            t.Click(m.CmdPiOdr)
            Assert.Contains("報價記錄檔沒有 Q001 這張報價單", m.CmdEnd.Text)
            Assert.Empty(Rows(t, "C:\TOPEXP\OPERATE\PIRECORD.MDB", "SELECT PINUMBER FROM PIRECORD"))
            t.Click(m.CmdEnd)
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            For Each pass In {"QTCOPY Q001 Q002", "QTTOPI Q002 P100", "PITOQT P100 Q003"}
                Dim a = pass.Split(" "c)
                If a(0) = "PITOQT" Then ProSinMdl01.CaseType = "RT"   ' P23 is the RT build's
                t.Click(If(a(0) = "QTCOPY", exp.CmdQtA9, If(a(0) = "QTTOPI", exp.CmdQtA10, exp.CMdPiA10)))
                m = t.Forms.ExpMix
                m.TextQtNo.Text = If(a(0) = "PITOQT", a(2), a(1))
                m.TextPiNo.Text = If(a(0) = "PITOQT", a(1), a(2))
                t.Click(m.CmdPiOdr)
                t.Click(m.CmdEnd)
                Assert.True(Visible("EXPALL"))
                Dim folder = If(a(2).StartsWith("Q"), "QT-FILE", "PI-FILE")
                Assert.Equal({"1/A-100/100/2.5", "2/B-200/20/10"}, Rows(t, "C:\TOPEXP\OPERATE\" & folder & "\" & a(2) & ".MDB", "SELECT ITMREC, NBR, QTY, QUP FROM TABLE1 ORDER BY ITMREC"))
            Next
            Assert.Equal({"Q001/ACME", "Q002/ACME", "Q003/ACME"}, Rows(t, "C:\TOPEXP\OPERATE\QTRECORD.MDB", "SELECT PINUMBER, TLE FROM QTRECORD ORDER BY PINUMBER"))
            Assert.Equal({"P100/ACME"}, Rows(t, "C:\TOPEXP\OPERATE\PIRECORD.MDB", "SELECT PINUMBER, TLE FROM PIRECORD"))
        End Using
    End Sub

    ' Q19's conversion is guarded by its own right (USERLIST R0010), not by the add-quotation right (R000).
    <Fact>
    Public Sub Q19_ConversionWithoutItsRight_IsRefused()
        Using t As New TestSupport()
            t.LoginExp()
            Dim rs = t.OpenTable(ExpTableStru.AlldtaDir & "EXPALL.MDB", "USERLIST")
            rs.MoveFirst()
            rs.Fields("R0010").Value = "N"
            rs.Update()
            rs.Close()
            t.Restart()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "3"
            t.Messages.Clear()
            t.Click(exp.CmdQtA10)
            Assert.Equal({"你沒有權力使用此功能"}, t.Messages.ToArray())
            Assert.False(Visible("ExpMix"))
        End Using
    End Sub

    ' The same lookup on the quotation screen (ExpPiQtStm): a second quotation's line for an item of factory F01.
    <Fact>
    Public Sub F68_QuotationPriceLookupOfAProductWithEmptyColumns_LeavesTheStoredProductUnchanged()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            QuotesTests.MakeQuotation(t, "Q001", "ACME", {New String() {"A-100", "100", "2.5", "RED WIDGET", "F01", "50"}})
            t.Click(exp.CmdQtA0)
            Dim f = t.Forms.ExpPiQtStm
            f.Text30.Text = "Q002" : f.Text31.Text = "ACME"
            t.Click(f.Cmd010)
            f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
            t.Click(f.Cmd010)
            f.TxtNbr0.Text = "A-100"
            t.Key(f.TxtNbr0, Keys.PageDown)
            Assert.Equal("F01", f.Text60.Text)
            Dim mdb = ProSinMdl01.OFctyDir & "F01.MDB"
            Dim rs = t.OpenTable(mdb, "TABLE1")
            Do Until Trim(rs.Fields("NBR").Value) = "A-100"
                rs.MoveNext()
            Loop
            rs.Fields("QDTE").Value = DBNull.Value
            rs.Fields("QPRC").Value = DBNull.Value
            rs.Update()
            rs.Close()
            t.Click(f.CmdHiLowRtn)
            Assert.Equal("50.0", f.Text114.Text)
            Dim row = TestSupport.Rows(mdb, "SELECT QDTE, QPRC FROM TABLE1 WHERE NBR='A-100'").Single()
            Assert.True(IsDBNull(row("QDTE")))
            Assert.True(IsDBNull(row("QPRC")))
        End Using
    End Sub

    ' F80: a quotation line whose second description is Null still converts to a P/I (QTTOPI); the Null reads as blank.
    <Fact>
    Public Sub F80_QuotationLineWithNullDescription_ConvertsToPi()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "3"
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            Dim rs = t.OpenTable(t.FilePath("C:\TOPEXP\OPERATE\QT-FILE\Q001.MDB"), "TABLE1")
            rs.MoveFirst()
            rs.Fields("DES2").Value = DBNull.Value
            rs.Update()
            rs.Close()
            t.Click(exp.CmdQtA10)
            Dim m = t.Forms.ExpMix
            m.TextQtNo.Text = "Q001" : m.TextPiNo.Text = "P100"
            t.Click(m.CmdPiOdr)
            t.Click(m.CmdEnd)
            Assert.Equal({"1/A-100/RED WIDGET/", "2/B-200/BLUE GADGET/"}, Rows(t, "C:\TOPEXP\OPERATE\PI-FILE\P100.MDB", "SELECT ITMREC, NBR, DESC1, DESC2 FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub


    ' P02 on the HKS build: a P/I line amendment is logged in LOGRECORD.MDB under a stamp that carries the seconds
    ' (yyyyMMddHHmmss, 14 digits), so two amendments within one minute get different stamps.
    <Fact>
    Public Sub F86_HksPiAmendment_LogStampCarriesTheSeconds()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, "P001", "ACME", TwoLines)
            ProSinMdl01.CaseType = "HKS"
            Dim f = OpenModify(t, exp.CmdPiA1, 0)
            GridClick(f.DGd1, 0)
            f.Text18.Text = "150"
            f.ChkToDbs.Checked = True                             ' the HKS modify screen leaves it unticked
            t.Click(f.Cmd120)
            Dim stamps = Rows(t, "C:\TOPEXP\OPERATE\LOGRECORD.MDB", "SELECT INDATE FROM TABLE1")
            Assert.Single(stamps)
            Assert.Matches("^\d{14}$", stamps(0))
        End Using
    End Sub

    ' Q17 with the window moved off the screen's left edge: the recalculation screen's boxes and buttons keep their
    ' places inside the form (the title above the go-on button, the end button right after it).
    <Fact>
    Public Sub F90_RecalculationScreen_ControlsNotShiftedByTheFormsPosition()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            ProSinMdl01.MAUT = "3"
            MakeQuotation(t, "Q001", "ACME", TwoLines)
            t.Click(exp.CmdQtA8)
            Dim f = t.Forms.ExpPiQtStm
            f.WindowState = FormWindowState.Normal
            f.Left = 300
            GridClick(f.DGd1, 0)
            Assert.Equal(300, f.Left)
            Assert.Equal(f.CmdPrt.Left, f.LblExp10.Left)
            Assert.Equal(f.CmdPrt.Right, f.CmdEnd.Left)
        End Using
    End Sub
End Class
