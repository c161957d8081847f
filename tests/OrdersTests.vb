' Tests of orders to factories: the EXPALL 訂單 buttons driven the way a user drives them,
' on a P/I with lines from two factories entered through the P/I screen (CmdPiA0 -> ExpPiQtStm), results read back
' from the Printer stand-in's PRINTnnn.txt, the Excel stand-in's workbooks and the program's databases.
Imports System.IO
Imports System.Linq
Imports PELNEREX
Imports PELNEREX.ProSinMdl01

<Collection("GUI")>
Public Class OrdersTests

    ' Maker number, quantity, price, description, factory, factory cost.
    Private Shared ReadOnly TwoFactoryLines As String()() = {
        New String() {"A-100", "100", "2.5", "RED WIDGET", "F01", "1.5"},
        New String() {"B-200", "20", "10", "BLUE GADGET", "F02", "6"},
        New String() {"C-300", "10", "4", "GREEN THING", "F01", "3"}}

    ' A P/I entered as a user does (CmdPiA0 -> ExpPiQtStm ODAD): number + customer, header (kind "S" = sample), then lines.
    Private Shared Sub MakePi(ByVal t As TestSupport, ByVal exp As EXPALL, ByVal no As String, Optional ByVal kind As String = "")
        t.Click(exp.CmdPiA0)
        Dim f = t.Forms.ExpPiQtStm
        f.Text30.Text = no : f.Text31.Text = "ACME"
        t.Click(f.Cmd010)
        f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30" : f.Text331.Text = kind
        t.Click(f.Cmd010)
        For Each it In TwoFactoryLines
            f.TxtNbr0.Text = it(0)
            t.Key(f.TxtNbr0, Keys.PageDown)
            t.Click(f.CmdHiLowRtn)
            f.Text18.Text = it(1) : f.Text19.Text = "PCS" : f.Text111.Text = it(2) : f.Text120.Text = it(3) : f.Text112.Text = it(4) : f.Text114.Text = it(5)
            t.Click(f.Cmd120)
        Next
        f.TxtNbr0.Text = ""
        t.Key(f.TxtNbr0, Keys.PageDown)
        t.Messages.Clear()
    End Sub

    ' A user's click on a grid row (the forms act on MouseClick / CellClick with the current cell there).
    Private Shared Sub RowClick(ByVal g As DataGridView, ByVal row As Integer)
        g.CurrentCell = g.Item(0, row)
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Application.DoEvents()
    End Sub

    Private Shared Sub CellClick(ByVal g As DataGridView, ByVal col As Integer, ByVal row As Integer)
        g.CurrentCell = g.Item(col, row)
        GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(g, {New DataGridViewCellEventArgs(col, row)})
        Application.DoEvents()
    End Sub

    Private Shared Function GridRows(ByVal g As DataGridView) As List(Of String)
        Return g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join(";", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(If(c.Value, ""))))).Where(Function(s) s.Trim(";"c) <> "").ToList()
    End Function

    Private Shared Function Ctl(ByVal f As Form, ByVal name As String) As Object
        Return f.Controls.Find(name, True)(0)
    End Function

    ' Rows of a program database read back through the program's own Jet helper, one "a;b;c" string per row.
    Private Shared Function Rows(ByVal mdb As String, ByVal sql As String) As List(Of String)
        Dim tb As New DataTable()
        ExpModule1.JetFill(tb, sql, "Provider=microsoft.jet.oledb.4.0; Data Source=" & mdb & "; Jet OLEDB:Database Password=" & PSWD & ";")
        Return tb.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(";", r.ItemArray.Select(Function(x) If(IsDBNull(x), "", CStr(x)).Trim()))).ToList()
    End Function

    ' Every non-empty cell of a workbook's first sheet as "row:col=value" lines, and its picture count, read with the Excel stand-in.
    Private Shared Function SheetText(ByVal file As String, Optional ByRef pictures As Integer = 0) As String
        Dim xl As New Microsoft.Office.Interop.Excel.Application()
        Dim ws = xl.Workbooks.Open(file).Worksheets(1)
        Dim v = DirectCast(ws.Range("A1", "L200").Value, Object(,))
        Dim sb As New Text.StringBuilder()
        For r = 1 To v.GetLength(0)
            For c = 1 To v.GetLength(1)
                If v(r, c) IsNot Nothing AndAlso CStr(v(r, c)).Trim() <> "" Then sb.Append(r & ":" & c & "=" & CStr(v(r, c)) & vbLf)
            Next
        Next
        pictures = ws.Shapes.Count
        xl.Quit()
        Return sb.ToString()
    End Function

    ' The Excel screens (ExpOdrP, ElleVanOdrp) after the menu button: pick the P/I, keep the options, confirm marks and
    ' dates, go: one workbook per factory in C:\EXCEL-ODR\<P/I>.
    Private Shared Sub ExcelOrders(ByVal t As TestSupport, ByVal f As Form)
        RowClick(Ctl(f, "DGd1"), 0)
        t.Click(Ctl(f, "CmdPrtSend"))
        t.Click(Ctl(f, "CmdToWord"))
        t.Click(Ctl(f, "CmdDo"))
        Assert.Contains("C:\EXCEL-ODR\P001", CStr(Ctl(f, "CmdEnd").Text))
        t.Click(Ctl(f, "CmdEnd"))
    End Sub

    ' O01: CmdOdrA0 -> ExpOdrPrt (ODPRNT). F01 gets a 10% discount and a fee; one print per factory with its own lines.
    <Fact>
    Public Sub O01_PrintPurchaseOrdersPerFactory()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            t.Click(exp.CmdOdrA0)
            Dim o = t.Forms.ExpOdrPrt
            RowClick(o.DGd1, 0)
            t.Click(o.CmdPrtSend)
            t.Click(o.CmdToWord)
            CellClick(o.DGd3, 0, 0)
            Assert.Equal("F01", o.PanText3.Controls("Text0").Text)
            o.PanText3.Controls("Text7").Text = "10"
            o.PanText3.Controls("Text12").Text = "SAMPLE FEE"
            o.PanText3.Controls("Text13").Text = "5"
            t.Click(o.PanText3.Controls("BtnSave"))
            t.Answers.Enqueue("OK")
            t.Click(o.CmdDo)
            Dim f01 = File.ReadAllText(t.FilePath("PRINT001.txt"))
            Dim f02 = File.ReadAllText(t.FilePath("PRINT002.txt"))
            Assert.False(File.Exists(t.FilePath("PRINT003.txt")))
            Assert.Contains("text=""F01 ", f01)
            Assert.Contains("訂貨日期:  " & CStr(Today), f01)
            Assert.Contains("text=""A-100""", f01) : Assert.Contains("text=""C-300""", f01) : Assert.DoesNotContain("B-200", f01)
            Assert.Contains("text=""150.00""", f01) : Assert.Contains("text=""30.00""", f01) : Assert.Contains("text=""180.00""", f01)
            Assert.Contains("text=""18.00""", f01) : Assert.Contains("扣除: SAMPLE FEE", f01) : Assert.Contains("NT$157.00", f01)
            Assert.Contains("1.所有產品及包裝都要標示產地.", f01)
            Assert.Contains("text=""F02 ", f02)
            Assert.Contains("text=""B-200""", f02) : Assert.DoesNotContain("A-100", f02) : Assert.Contains("text=""120.00""", f02)
            Assert.Equal({"P001;P"}, Rows(OperDir & "PIRECORD.MDB", "SELECT PINUMBER,PUMRK FROM PIRECORD"))
            t.Click(o.CmdEnd)
            Assert.True(exp.Visible)
        End Using
    End Sub

    ' O01 with whole-number prices: a factory cost below one half prints as 0 and the order still prints.
    <Fact>
    Public Sub O01_WholeNumberPriceBelowOneHalf()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdPiA0)
            Dim f = t.Forms.ExpPiQtStm
            f.Text30.Text = "P001" : f.Text31.Text = "ACME"
            t.Click(f.Cmd010)
            f.Text32.Text = "USA" : f.Text37.Text = "30" : f.Text38.Text = "30"
            t.Click(f.Cmd010)
            f.TxtNbr0.Text = "A-100"
            t.Key(f.TxtNbr0, Keys.PageDown)
            t.Click(f.CmdHiLowRtn)
            f.Text18.Text = "100" : f.Text19.Text = "PCS" : f.Text111.Text = "1" : f.Text120.Text = "RED WIDGET" : f.Text112.Text = "F01" : f.Text114.Text = "0.4"
            t.Click(f.Cmd120)
            f.TxtNbr0.Text = ""
            t.Key(f.TxtNbr0, Keys.PageDown)
            t.Click(exp.CmdOdrA0)
            Dim o = t.Forms.ExpOdrPrt
            RowClick(o.DGd1, 0)
            t.Click(o.CmdPrtSend)
            t.Click(o.CmdToWord)
            o.OptDci0.Checked = True
            t.Answers.Enqueue("OK")
            t.Click(o.CmdDo)
            Dim f01 = File.ReadAllText(t.FilePath("PRINT001.txt"))
            Assert.Contains("text=""A-100""", f01) : Assert.Contains("text=""0""", f01)
        End Using
    End Sub

    ' O01: a discount box left empty is not saved into the numeric DSCNT column; the panel stays open until a number is typed.
    <Fact>
    Public Sub O01_EmptyDiscountBoxIsNotSaved()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            t.Click(exp.CmdOdrA0)
            Dim o = t.Forms.ExpOdrPrt
            RowClick(o.DGd1, 0)
            t.Click(o.CmdPrtSend)
            t.Click(o.CmdToWord)
            CellClick(o.DGd3, 0, 0)
            o.PanText3.Controls("Text7").Text = ""
            t.Click(o.PanText3.Controls("BtnSave"))
            Assert.True(o.PanText3.Visible)
            o.PanText3.Controls("Text7").Text = "10"
            t.Click(o.PanText3.Controls("BtnSave"))
            Assert.False(o.PanText3.Visible)
            Assert.Equal("10", CStr(o.DGd3.Item(4, 0).Value))
        End Using
    End Sub

    ' O02: CmdOdrA1 -> ExpOdrP (ODPRNT), F02 marked for an English order; and for the ELLEVAN build -> ElleVanOdrp:
    ' a workbook per factory.
    <Fact>
    Public Sub O02_PurchaseOrdersToExcel()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            t.Click(exp.CmdOdrA1)
            Dim x = t.Forms.ExpOdrP
            RowClick(x.DGd1, 0)
            t.Click(x.CmdPrtSend)
            t.Click(x.CmdToWord)
            CellClick(x.DGd3, 2, 1)
            Assert.Equal("EN", x.DGd3.Item(2, 1).Value)
            t.Click(x.CmdDo)
            t.Click(x.CmdEnd)
            Dim f01 = SheetText(t.FilePath("C:\EXCEL-ODR\P001\F01.XLSX"))
            Dim f02 = SheetText(t.FilePath("C:\EXCEL-ODR\P001\F02.XLSX"))
            Assert.Contains("5:1=F01 ", f01)
            Assert.Contains("17:2=A-100" & vbLf, f01) : Assert.Contains("17:5=100" & vbLf, f01) : Assert.Contains("17:10=150.00" & vbLf, f01)
            Assert.Contains("18:2=C-300" & vbLf, f01) : Assert.DoesNotContain("B-200", f01)
            Assert.Contains("=  NT$180.00" & vbLf, f01) : Assert.Contains("總金額", f01)
            Assert.Contains("=PURCHASE ORDER" & vbLf, f02) : Assert.Contains("19:2=B-200" & vbLf, f02) : Assert.Contains("19:10=120.00" & vbLf, f02) : Assert.DoesNotContain("A-100", f02)
            Assert.Contains("=ORDER AMOUNT", f02) : Assert.Contains("=1. ALL PRODUCTS AND PACKING BOX MUST MARK MADE IN TAIWAN" & vbLf, f02)
            Assert.True(exp.Visible)

            File.Delete(t.FilePath("C:\EXCEL-ODR\P001\F01.XLSX")) : File.Delete(t.FilePath("C:\EXCEL-ODR\P001\F02.XLSX"))
            CaseType = "ELLEVAN"
            t.Click(exp.CmdOdrA1)
            ExcelOrders(t, t.Forms.ElleVanOdrp)
            f01 = SheetText(t.FilePath("C:\EXCEL-ODR\P001\F01.XLSX"))
            Assert.Contains("9:2=A-100" & vbLf, f01) : Assert.Contains("10:2=C-300" & vbLf, f01) : Assert.DoesNotContain("B-200", f01)
            Assert.Contains("=  NT$180.00" & vbLf, f01)
            Assert.Contains("9:2=B-200" & vbLf, SheetText(t.FilePath("C:\EXCEL-ODR\P001\F02.XLSX")))
        End Using
    End Sub



    ' O02 with a free line (factory cost 0) and prices shown without decimals: both builds still make the factory's sheet.
    <Fact>
    Public Sub O02_FreeLineWithNoDecimals()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            Dim rs = t.OpenTable(OPIDIR & "P001.MDB", "TABLE1")
            rs.Fields("CST").Value = 0 : rs.Update() : rs.Close()
            t.Click(exp.CmdOdrA1)
            Dim x = t.Forms.ExpOdrP
            RowClick(x.DGd1, 0)
            x.OptDci0.Checked = True
            t.Click(x.CmdPrtSend) : t.Click(x.CmdToWord) : t.Click(x.CmdDo) : t.Click(x.CmdEnd)
            Assert.Contains("=A-100" & vbLf, SheetText(t.FilePath("C:\EXCEL-ODR\P001\F01.XLSX")))
            File.Delete(t.FilePath("C:\EXCEL-ODR\P001\F01.XLSX"))
            CaseType = "ELLEVAN"
            t.Click(exp.CmdOdrA1)
            Dim ev = t.Forms.ElleVanOdrp
            RowClick(ev.DGd1, 0)
            ev.OptDci0.Checked = True
            t.Click(ev.CmdPrtSend) : t.Click(ev.CmdToWord) : t.Click(ev.CmdDo) : t.Click(ev.CmdEnd)
            Assert.Contains("9:2=A-100" & vbLf, SheetText(t.FilePath("C:\EXCEL-ODR\P001\F01.XLSX")))
        End Using
    End Sub

    ' O02 with lines whose second description line is blank and the third is not: each line's last row still carries
    ' its quantity and amount, and the first description is not repeated.
    <Fact>
    Public Sub O02_BlankSecondDescriptionLine_KeepsQuantityAndAmount()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            Dim rs = t.OpenTable(OPIDIR & "P001.MDB", "TABLE1")
            Do While Not rs.EOF
                rs.Fields("DES2").Value = "" : rs.Fields("DES3").Value = "BOXED" : rs.Update() : rs.MoveNext()
            Loop
            rs.Close()
            t.Click(exp.CmdOdrA1)
            Dim x = t.Forms.ExpOdrP
            RowClick(x.DGd1, 0)
            t.Click(x.CmdPrtSend) : t.Click(x.CmdToWord) : t.Click(x.CmdDo) : t.Click(x.CmdEnd)
            Dim f01 = SheetText(t.FilePath("C:\EXCEL-ODR\P001\F01.XLSX"))
            Assert.Contains("17:4=RED WIDGET" & vbLf, f01) : Assert.DoesNotContain("18:4=", f01)
            Assert.Contains("18:5=100" & vbLf, f01) : Assert.Contains("18:10=150.00" & vbLf, f01)
            Assert.Contains("20:5=10" & vbLf, f01) : Assert.Contains("20:10=30.00" & vbLf, f01)
        End Using
    End Sub
    ' O02 for the ELLEVAN build with F01 in English and F02 in Chinese: F02's letterhead has no address line left over
    ' from F01's English one.
    <Fact>
    Public Sub O02_EllevanChineseOrderAfterEnglish_NoEnglishAddressLine()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            CaseType = "ELLEVAN"
            t.Click(exp.CmdOdrA1)
            Dim f = t.Forms.ElleVanOdrp
            RowClick(Ctl(f, "DGd1"), 0)
            t.Click(Ctl(f, "CmdPrtSend"))
            t.Click(Ctl(f, "CmdToWord"))
            CellClick(Ctl(f, "DGd3"), 2, 0)
            Assert.Equal("EN", Ctl(f, "DGd3").Item(2, 0).Value)
            t.Click(Ctl(f, "CmdDo"))
            t.Click(Ctl(f, "CmdEnd"))
            Assert.Contains("Sample City", SheetText(t.FilePath("C:\EXCEL-ODR\P001\F01.XLSX")))
            Assert.DoesNotContain("Sample City", SheetText(t.FilePath("C:\EXCEL-ODR\P001\F02.XLSX")))
        End Using
    End Sub
    ' O03: CmdOdrA2 -> ExpOdrP (ODRPICTURE): the product picture from the picture folder goes into its factory's sheet.
    <Fact>
    Public Sub O03_OrdersWithPicturesToExcel()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            Using bm As New Drawing.Bitmap(40, 30)
                bm.Save(t.FilePath(PictDir & "A-100.JPG"), Drawing.Imaging.ImageFormat.Jpeg)
            End Using
            t.Click(exp.CmdOdrA2)
            ExcelOrders(t, t.Forms.ExpOdrP)
            Dim pics01, pics02 As Integer
            Dim f01 = SheetText(t.FilePath("C:\EXCEL-ODR\P001\F01.XLSX"), pics01)
            Dim f02 = SheetText(t.FilePath("C:\EXCEL-ODR\P001\F02.XLSX"), pics02)
            Assert.Equal(1, pics01) : Assert.Equal(0, pics02)
            Assert.Contains("=A-100" & vbLf, f01) : Assert.Contains("=RED WIDGET" & vbLf, f01) : Assert.Contains("=小計: NT$150.00" & vbLf, f01)
            Assert.Contains("=C-300" & vbLf, f01) : Assert.DoesNotContain("B-200", f01)
            Assert.Contains("=B-200" & vbLf, f02) : Assert.Contains("=小計: NT$120.00" & vbLf, f02)
        End Using
    End Sub

    ' O04: CmdOdrA3 -> ExpOdrPrt (FALST). Before the orders are made there is no factory to list; after, both are listed.
    <Fact>
    Public Sub O04_PrintOrderFactoryList()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            t.Click(exp.CmdOdrA3)
            Dim o = t.Forms.ExpOdrPrt
            RowClick(o.DGd1, 0)
            Assert.StartsWith("此訂單沒有一家工廠可印名錄", o.CmdReturn0.Text)
            t.Click(o.CmdReturn0)
            t.Click(exp.CmdOdrA1)
            ExcelOrders(t, t.Forms.ExpOdrP)
            t.Click(exp.CmdOdrA3)
            o = t.Forms.ExpOdrPrt
            t.Answers.Enqueue("OK")
            RowClick(o.DGd1, 0)
            Dim list = File.ReadAllText(t.FilePath("PRINT001.txt"))
            Assert.Contains("訂單 P001 工廠名錄報表", list)
            Assert.Contains("text=""F01""", list) : Assert.Contains("text=""F02""", list)
            t.Click(o.CmdReturn0)
            Assert.True(exp.Visible)
        End Using
    End Sub

    ' O05 (RT build): CmdOdrA4 -> ExpOdrPrt (ODCHOP). Mark B-200 alone (F01 has no marked line), then print only the marked line.
    <Fact>
    Public Sub O05_PrintSelectedOrderItems()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            CaseType = "RT"
            t.Click(exp.CmdOdrA4)
            Dim o = t.Forms.ExpOdrPrt
            t.Click(o.CmdChoose0)
            RowClick(o.DGd1, 0)
            Assert.Equal(3, GridRows(o.DGd1).Count)
            RowClick(o.DGd1, 2)
            Assert.Equal({"1;1;A-100;100;1.5;F01;", "3;3;C-300;10;3;F01;", "2;2;B-200;20;6;F02;*"}, GridRows(o.DGd1).Select(Function(r) String.Join(";", r.Split(";"c).Take(7))))
            t.Click(o.CmdReturn0)
            t.Click(exp.CmdOdrA4)
            o = t.Forms.ExpOdrPrt
            t.Click(o.CmdChoose1)
            RowClick(o.DGd1, 0)
            t.Click(o.CmdPrtSend)
            t.Click(o.CmdToWord)
            t.Answers.Enqueue("OK")
            t.Click(o.CmdDo)
            Dim f01 = File.ReadAllText(t.FilePath("PRINT001.txt"))
            Dim f02 = File.ReadAllText(t.FilePath("PRINT002.txt"))
            Assert.DoesNotContain("A-100", f01) : Assert.DoesNotContain("C-300", f01)
            Assert.Contains("text=""B-200""", f02) : Assert.Contains("text=""120.00""", f02)
        End Using
    End Sub

    ' O06: CmdOdrA5 -> ExpBackOdr (ODCHK): per line ordered / shipped / unshipped, and the unshipped totals.
    <Fact>
    Public Sub O06_OrderShipmentStatusQuery()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            t.Click(exp.CmdOdrA5)
            Dim b = t.Forms.ExpBackOdr
            t.Answers.Enqueue("N")
            RowClick(b.DGd1, 0)
            Assert.Equal({"1;1;A-100;;100;0;100;F01", "2;2;B-200;;20;0;20;F02", "3;3;C-300;;10;0;10;F01"}, GridRows(b.DGd1).Select(Function(r) String.Join(";", r.Split(";"c).Take(8))))
            Assert.Contains("US$490.00", b.LblExp0.Text) : Assert.Contains("NT$ 300.00", b.LblExp0.Text)
            t.Click(b.CmdReturn0)
            Assert.True(exp.Visible)
        End Using
    End Sub

    ' O07: CmdOdrA6 -> ExpCsFaListNew (CHRMK): the Chinese order terms are saved under GENERAL.
    <Fact>
    Public Sub O07_OrderTermsChinese()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdOdrA6)
            Dim c = t.Forms.ExpCsFaListNew
            Assert.Equal("1.所有產品及包裝都要標示產地.", c.Text130.Text)
            c.Text134.Text = "5.請附檢驗報告."
            t.Click(c.Cmd20)
            Assert.True(exp.Visible)
            Assert.Equal({"GENERAL;1.所有產品及包裝都要標示產地.;5.請附檢驗報告."}, Rows(OFctyDir & "FCTYLIST.MDB", "SELECT CODE,RMK01,RMK05 FROM FCTYLIST WHERE CODE='GENERAL'"))
        End Using
    End Sub

    ' O08: CmdOdrA7 -> ExpCsFaListNew (ENRMK): the English order terms are saved under ENGRMK.
    <Fact>
    Public Sub O08_OrderTermsEnglish()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdOdrA7)
            Dim c = t.Forms.ExpCsFaListNew
            Assert.StartsWith("1. ALL PRODUCTS", c.Text130.Text)
            c.Text134.Text = "5. INSPECTION REPORT REQUIRED."
            t.Click(c.Cmd20)
            Assert.True(exp.Visible)
            Assert.Equal({"ENGRMK;5. INSPECTION REPORT REQUIRED."}, Rows(OFctyDir & "FCTYLIST.MDB", "SELECT CODE,RMK05 FROM FCTYLIST WHERE CODE='ENGRMK'"))
        End Using
    End Sub

    ' O09: CmdOdrA8 -> ExpBackOdr (VSODR) on a sample P/I: record 15 of B-200 arrived.
    <Fact>
    Public Sub O09_RecordArrivalsForSampleOrder()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "S001", "S")
            t.Click(exp.CmdOdrA8)
            Dim b = t.Forms.ExpBackOdr
            RowClick(b.DGd1, 0)
            RowClick(b.DGd1, 1)
            b.Text20.Text = "15"
            t.Click(b.CmdSave)
            Assert.Contains("2;2;B-200;;20;15;5;F02", GridRows(b.DGd1)(0))
            t.Click(b.CmdReturn0)
            Assert.True(exp.Visible)
            Assert.Equal({"1;0", "2;15", "3;0"}, Rows(OPIDIR & "S001.MDB", "SELECT ITMREC,TSHQTY FROM TABLE1 ORDER BY ITMREC"))
        End Using
    End Sub

    ' With no P/I at all the order screens say there is nothing to print or export, and go back to the menu.
    <Fact>
    Public Sub NoPiMeansNothingToOrder()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            t.Click(exp.CmdOdrA0)
            Dim o = t.Forms.ExpOdrPrt
            Assert.StartsWith("目前系統中沒有一份 P/I, 無 訂單 可印", o.CmdEnd.Text)
            t.Click(o.CmdEnd)
            Assert.True(exp.Visible)
            t.Click(exp.CmdOdrA1)
            Assert.StartsWith("目前系統中沒有一份 P/I, 無 訂單 可轉 EXCEL", t.Forms.ExpOdrP.CmdEnd.Text)
        End Using
    End Sub

    ' A P/I number that does not exist finds nothing; a P/I that is neither sub nor sample takes no arrivals.
    <Fact>
    public Sub WrongPiNumberOrKindIsRefused()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            t.Click(exp.CmdOdrA0)
            Dim o = t.Forms.ExpOdrPrt
            t.Click(o.Cmd12)
            o.TxtNbr4.Text = "Z999"
            t.Key(o.TxtNbr4, Keys.Enter)
            Assert.Contains("找不到此種系列的編號", t.Messages.Last())
            Assert.Equal("P001", GridRows(o.DGd1)(0).Split(";"c)(0))
            t.Click(o.CmdReturn0)
            t.Click(exp.CmdOdrA8)
            RowClick(t.Forms.ExpBackOdr.DGd1, 0)
            Assert.Equal("這張 P/I 不是 副 P/I 也不是 樣品 P/I, 不能從這裡做 !!", t.Messages.Last())
            Assert.True(exp.Visible)
        End Using
    End Sub

    ' O01/O02: clicking a factory code whose order header has a Null column (here the currency) opens its edit panel
    ' in both order Excel builds and in the order print, the blank currency shown as the default.
    <Fact>
    Public Sub O02_NullColumnInOrderHeader_FactoryPanelOpens()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            For Each ellevan In {False, True}
                If ellevan Then CaseType = "ELLEVAN"
                t.Click(exp.CmdOdrA1)
                Dim f As Form = If(ellevan, CType(t.Forms.ElleVanOdrp, Form), t.Forms.ExpOdrP)
                RowClick(Ctl(f, "DGd1"), 0)
                t.Click(Ctl(f, "CmdPrtSend"))
                t.Click(Ctl(f, "CmdToWord"))
                Dim rs = t.OpenTable(OOdrAcntDir & "P001.MDB", "TABLE1")
                rs.Fields("CDLR").Value = DBNull.Value : rs.Update() : rs.Close()
                CellClick(Ctl(f, "DGd3"), 0, 0)
                Dim pan = DirectCast(Ctl(f, "PanText3"), Panel)
                Assert.True(pan.Visible)
                Assert.Equal("F01", pan.Controls("Text0").Text)
                Assert.Equal("NT$", pan.Controls("Text6").Text)
                t.Click(Ctl(f, "CmdEnd"))
            Next
            t.Click(exp.CmdOdrA0)
            Dim o = t.Forms.ExpOdrPrt
            RowClick(o.DGd1, 0)
            t.Click(o.CmdPrtSend)
            t.Click(o.CmdToWord)
            Dim r = t.OpenTable(OOdrAcntDir & "P001.MDB", "TABLE1")
            r.Fields("CDLR").Value = DBNull.Value : r.Update() : r.Close()
            CellClick(o.DGd3, 0, 0)
            Assert.Equal("NT$", o.PanText3.Controls("Text6").Text)
        End Using
    End Sub

    ' O09: the prompt quotes the clicked line's arrived quantity, not that of the last line read into the list.
    <Fact>
    Public Sub O09_PromptShowsTheClickedLinesQuantity()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "S001", "S")
            Dim rs = t.OpenTable(OPIDIR & "S001.MDB", "TABLE1")
            Do While Not rs.EOF
                If CInt(rs.Fields("ITMREC").Value) = 3 Then rs.Fields("TSHQTY").Value = 5 : rs.Update()
                rs.MoveNext()
            Loop
            rs.Close()
            t.Click(exp.CmdOdrA8)
            Dim b = t.Forms.ExpBackOdr
            RowClick(b.DGd1, 0)
            RowClick(b.DGd1, 0)
            Assert.Equal("0", b.Text20.Text)
            Assert.Equal("原先到貨數量 0 !! 要改成 :", b.Label20.Text)
        End Using
    End Sub


    ' O06 after the form was moved right: the P/I list (下一頁) and the clicked P/I's lines keep the grid at the
    ' form's own left edge.
    <Fact>
    Public Sub F90_ShipmentStatusAfterTheFormMoved_KeepsTheGridAtTheFormsEdge()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "P001")
            t.Click(exp.CmdOdrA5)
            Dim b = t.Forms.ExpBackOdr
            b.Left = 300
            t.Click(b.Cmd11)
            Assert.Equal(20, b.DGd1.Left)
            t.Answers.Enqueue("N")
            RowClick(b.DGd1, 0)
            Assert.Equal(20, b.DGd1.Left)
        End Using
    End Sub

    ' O09 after the form was moved right: the sample P/I's lines keep the grid at the form's own left edge.
    <Fact>
    Public Sub F90_ArrivalsAfterTheFormMoved_KeepsTheGridAtTheFormsEdge()
        Using t As New TestSupport()
            Dim exp = t.LoginExp()
            MakePi(t, exp, "S001", "S")
            t.Click(exp.CmdOdrA8)
            Dim b = t.Forms.ExpBackOdr
            b.Left = 300
            RowClick(b.DGd1, 0)
            Assert.Equal(20, b.DGd1.Left)
        End Using
    End Sub

End Class
