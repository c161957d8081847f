' Lets the user pick a customer Excel file, inspects its first worksheet and lays out a screen for
' mapping the sheet's columns to import fields. ChoseFile reads the installed Excel version to
' decide whether .xlsx files are offered, then calls ChkXlsFileStru. ChkXlsFileStru gets the first
' sheet's name through Excel Interop and reads the rows through an ADO connection opened with
' HDR=No, so every row, headers included, comes back as data. FieldChk must run on the open
' recordset to set FldQty, the column count capped at 20. FldQty bounds every per-column loop and
' how many of the numbered Label3n/Text3n/Text4n/Label4n/Cmd1n controls are shown.
Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

    Private CHOFILE, WkSheet As String

    Private oXL As Microsoft.Office.Interop.Excel.Application
  Private oBook As Microsoft.Office.Interop.Excel.Workbook
  Private oSheet As Microsoft.Office.Interop.Excel.Worksheet
  
    Private XXX As Object

    ''' <summary>
    ''' FldQty is the sheet's column count, from 0 to 20. FromFld and FldMark hold the 1-based row
    ''' number of the first row accepted by the scan in ChkXlsFileStru. BlankQty counts
    ''' whitespace-only cells in the current row and is reset after each row.
    ''' </summary>
    Private FldQty, FromFld, FldMark, BlankQty As Double

    Private AllFieldHaveA, AllFieldHaveB As String

    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents TextPiNo As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Excel is started only to read its version number. A version above 10 adds *.XLSX to the
    ''' dialog filter, and ChkXlsFileStru later uses the same value to pick the OLE DB provider.
    ''' </summary>
    Public Sub ChoseFile()
    ControlHide()
    oXL = New Microsoft.Office.Interop.Excel.Application
    ExcelVer = oXL.Version
    oXL = Nothing
    FDialog1.Title = "請選客戶EXCEL工作表的路徑及資料夾"
    If ExcelVer > 10 Then
      FDialog1.Filter = "請於選到的路徑去找檔案 |*.XLS;*.XLSX"
    Else
      FDialog1.Filter = "請於選到的路徑去找檔案 |*.XLS"
    End If
    FDialog1.FileName = ""
    FDialog1.ShowDialog()
    CHOFILE = FDialog1.FileName
    ' A cancelled dialog leaves FileName empty, so only the exit button is shown, enlarged to
    ' carry the message. Otherwise the sheet is analysed first and the start and exit buttons are
    ' placed side by side below it.
    If Trim(CHOFILE) = "" Then
      CmdEnd.Visible = True
      CmdEnd.Top = ScrRate * 2500
      CmdEnd.Left = ScrRate2 * 2500
      CmdEnd.Height = ScrRate * 800
      CmdEnd.Width = ScrRate2 * 6600
      CmdEnd.Text = "你沒有選任何檔案 !!  請於此點一下 !!"

    Else
      Call ChkXlsFileStru()
      CmdDo.Visible = True
      CmdDo.Top = ScrRate * 6000
      CmdDo.Left = 0
      CmdDo.Height = ScrRate * 600
      CmdDo.Width = ScrRate2 * 4800
      CmdDo.Text = "點此一下開始匯入"
      CmdEnd.Visible = True
      CmdEnd.Top = ScrRate * 6000
      CmdEnd.Left = ScrRate2 * 4800
      CmdEnd.Height = ScrRate * 600
      CmdEnd.Width = ScrRate2 * 4800
      CmdEnd.Text = "點此一下離開"

    End If


  End Sub


  Public Sub ChkXlsFileStru()

    ' Interop is used only to learn the first worksheet's name. ADO addresses a sheet as [Name$],
    ' so that name is needed before the query at the Rs3.Source line.
    oXL = New Microsoft.Office.Interop.Excel.Application
    oBook = oXL.Workbooks.Open(CHOFILE)
    oSheet = oBook.Worksheets(1)
    WkSheet = oSheet.Name
    oBook.Close()
    oXL.Quit()

    Conn3 = New ADODB.Connection
    Rs3 = New ADODB.Recordset
    Mdb3 = CHOFILE
    SqlString3 = WkSheet & "$"

    ' Excel above version 10 uses the ACE 12.0 provider, which reads both .xls and .xlsx; older
    ' versions use Jet 4.0 with Excel 8.0 format. HDR=No stops the first row from becoming field
    ' names.
    If ExcelVer > 10 Then
      Conn3.Open("Provider=microsoft.ACE.oledb.12.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 12.0; HDR=No;"" ")

    Else
      Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & CHOFILE & ";Extended Properties=""Excel 8.0; HDR=No;"" ")

    End If

    Rs3.CursorType = 2
    Rs3.LockType = 3
    ' A client-side cursor (3) gives a real RecordCount, which the empty-sheet check and FieldChk
    ' both rely on.
    Rs3.CursorLocation = 3
    Rs3.ActiveConnection = Conn3
    Rs3.Source = "SELECT * FROM [" & WkSheet & "$]"
    Rs3.Open()

    If Rs3.RecordCount = 0 Then
      MsgBox("此份 EXCEL 表沒有任何資料 !! 不用轉 !!!")
      Rs3.Close()
      Conn3.Close()
      RsOp3 = "N"
      Me.Close()
      EXPALL.Show()
      Exit Sub
    End If

    ' FieldChk must run before the scan because FldQty bounds the column loops below.
    Call FieldChk()

    Dim I, J, K, P As Double

    I = 1
    BlankQty = 0
    AllFieldHaveA = "N"
    AllFieldHaveB = "N"
    Rs3.MoveFirst()
    ' Finds the first row whose last column is non-null and not "0" and which has no
    ' whitespace-only cell. XXX is overwritten on every column, so only the last column's value
    ' decides. Example: row 1 is a title with only column A filled, so its last cell is null and
    ' it is skipped; row 2 has every header filled, so FldMark = 2. MoveLast followed by MoveNext
    ' forces EOF and ends the loop at the first match. If no row matches, FldMark keeps its
    ' previous value.
    Do While Not Rs3.EOF
      For J = 0 To FldQty - 1   ' 一行有幾個欄位
        If Not IsDBNull(Rs3.Fields(J).Value) Then   ''欄位有資料
          XXX = CStr(Rs3.Fields(J).Value)
          If Trim(Rs3.Fields(J).Value) = "" Then
            BlankQty = BlankQty + 1
          End If
        Else   '''空白
          XXX = "0"
        End If
      Next
      If XXX <> "0" And BlankQty = 0 Then
        FromFld = I
        FldMark = I
        Rs3.MoveLast()
        Rs3.MoveNext()
      Else
        Rs3.MoveNext()
      End If
      I = I + 1
      BlankQty = 0
    Loop
    ' Move(FldMark) from the first record lands on the row after the matched one. With FldMark = 2
    ' that is row 3, which fills Text3n; the following row fills Text4n. This gives two sample
    ' rows per column. Each EOF check stops a short sheet from filling past its end.
    Rs3.MoveFirst()
    Rs3.Move(FldMark)
    If Not Rs3.EOF Then
      For K = 0 To FldQty - 1
        If Not IsDBNull(Rs3.Fields(K).Value) Then   ''欄位有資料

          Me.Controls("Text3" & K).Text = Rs3.Fields(K).Value
        Else
          Me.Controls("Text3" & K).Text = ""
        End If
      Next K
      Rs3.MoveNext()
    End If
    If Not Rs3.EOF Then
      For P = 0 To FldQty - 1
        If Not IsDBNull(Rs3.Fields(P).Value) Then   ''欄位有資料

          Me.Controls("Text4" & P).Text = Rs3.Fields(P).Value
        Else
          Me.Controls("Text4" & P).Text = ""
        End If
      Next P
    End If
    Rs3.Close()
    Conn3.Close()
    RsOp3 = "N"

    Label30.Text = " A 欄"
    Label31.Text = " B 欄"
    Label32.Text = " C 欄"
    Label33.Text = " D 欄"
    Label34.Text = " E 欄"
    Label35.Text = " F 欄"
    Label36.Text = " G 欄"
    Label37.Text = " H 欄"
    Label38.Text = " I 欄"
    Label39.Text = " J 欄"
    Label310.Text = " K 欄"
    Label311.Text = " L 欄"
    Label312.Text = " M 欄"
    Label313.Text = " N 欄"
    Label314.Text = " O 欄"
    Label315.Text = " P 欄"
    Label316.Text = " Q 欄"
    Label317.Text = " R 欄"
    Label318.Text = " S 欄"
    Label319.Text = " T 欄"

    ' Each column P gets one screen row at top ScrRate*300*(P+1), so column A (P=0) sits at 300
    ' and column C at 900. From left to right the row holds the column letter, the two sample
    ' values, the light-blue Label4n box and its Cmd1n button. The names are built by string
    ' concatenation, so P=10 gives Label310.
    For P = 0 To FldQty - 1
      Me.Controls("Label3" & P).Visible = True
      Me.Controls("Label3" & P).Top = ScrRate * 300 + (ScrRate * 300 * P)
      Me.Controls("Label3" & P).Left = ScrRate2 * 0
      Me.Controls("Label3" & P).Height = ScrRate * 300
      Me.Controls("Label3" & P).Width = ScrRate2 * 600
      Me.Controls("Text3" & P).Visible = True
      Me.Controls("Text3" & P).Top = ScrRate * 300 + (ScrRate * 300 * P)
      Me.Controls("Text3" & P).Left = ScrRate2 * 600
      Me.Controls("Text3" & P).Height = ScrRate * 300
      Me.Controls("Text3" & P).Width = ScrRate2 * 1500
      Me.Controls("Text4" & P).Visible = True
      Me.Controls("Text4" & P).Top = ScrRate * 300 + (ScrRate * 300 * P)
      Me.Controls("Text4" & P).Left = ScrRate2 * 2100
      Me.Controls("Text4" & P).Height = ScrRate * 300
      Me.Controls("Text4" & P).Width = ScrRate2 * 1500
    Next P

    For P = 0 To FldQty - 1
      Me.Controls("Label4" & P).Visible = True
      Me.Controls("Label4" & P).BackColor = System.Drawing.Color.LightBlue
      Me.Controls("Label4" & P).Top = ScrRate * 300 + (ScrRate * 300 * P)
      Me.Controls("Label4" & P).Left = ScrRate2 * 4500
      Me.Controls("Label4" & P).Height = ScrRate * 300
      Me.Controls("Label4" & P).Width = ScrRate2 * 1500
      Me.Controls("Cmd1" & P).Visible = True
      Me.Controls("Cmd1" & P).Top = ScrRate * 300 + (ScrRate * 300 * P)
      Me.Controls("Cmd1" & P).Left = ScrRate2 * 6000
      Me.Controls("Cmd1" & P).Height = ScrRate * 300
      Me.Controls("Cmd1" & P).Width = ScrRate2 * 1500

    Next P
    Label40.BorderStyle = BorderStyle.FixedSingle
    Label41.BorderStyle = BorderStyle.FixedSingle
    Label42.BorderStyle = BorderStyle.FixedSingle
    Label43.BorderStyle = BorderStyle.FixedSingle
    Label44.BorderStyle = BorderStyle.FixedSingle
    Label45.BorderStyle = BorderStyle.FixedSingle
    Label46.BorderStyle = BorderStyle.FixedSingle
    Label47.BorderStyle = BorderStyle.FixedSingle
    Label48.BorderStyle = BorderStyle.FixedSingle
    Label49.BorderStyle = BorderStyle.FixedSingle
    Label410.BorderStyle = BorderStyle.FixedSingle
    Label411.BorderStyle = BorderStyle.FixedSingle
    Label412.BorderStyle = BorderStyle.FixedSingle
    Label413.BorderStyle = BorderStyle.FixedSingle
    Label414.BorderStyle = BorderStyle.FixedSingle
    Label415.BorderStyle = BorderStyle.FixedSingle
    Label416.BorderStyle = BorderStyle.FixedSingle
    Label417.BorderStyle = BorderStyle.FixedSingle
    Label418.BorderStyle = BorderStyle.FixedSingle
    Label419.BorderStyle = BorderStyle.FixedSingle
    Label420.BorderStyle = BorderStyle.FixedSingle
    Label421.BorderStyle = BorderStyle.FixedSingle
    Label422.BorderStyle = BorderStyle.FixedSingle
    Label423.BorderStyle = BorderStyle.FixedSingle
    Cmd10.Text = "A 對到"
    Cmd11.Text = "B 對到"
    Cmd12.Text = "C 對到"
    Cmd13.Text = "D 對到"
    Cmd14.Text = "E 對到"
    Cmd15.Text = "F 對到"
    Cmd16.Text = "G 對到"
    Cmd17.Text = "H 對到"
    Cmd18.Text = "I 對到"
    Cmd19.Text = "J 對到"
    Cmd110.Text = "K 對到"
    Cmd111.Text = "L 對到"
    Cmd112.Text = "M 對到"
    Cmd113.Text = "N 對到"
    Cmd114.Text = "O 對到"
    Cmd115.Text = "P 對到"
    Cmd116.Text = "Q 對到"
    Cmd117.Text = "R 對到"
    Cmd118.Text = "S 對到"
    Cmd119.Text = "T 對到"

    ' The FALIST mode stops here, without the target-field list or the P/I/QT number entry.
    If ExpTableStru.PIQT = "FALIST" Then Exit Sub

    ' These are the target field names offered for mapping. The fourth entry reads BARCODE for
    ' CSXLSTOCSTMBARCODE and factory number otherwise. The cost entry becomes factory quote for
    ' FAXLSTOSTM and WORKSHEET.
    Combo1.Items.Add("客戶序號")
    Combo1.Items.Add("原廠編號")
    Combo1.Items.Add("公司編號")
    If ExpTableStru.PIQT = "CSXLSTOCSTMBARCODE" Then
      Combo1.Items.Add("BARCODE號")
    Else
      Combo1.Items.Add("工廠編號")
    End If

    Combo1.Items.Add("客戶編號")
    Combo1.Items.Add("廠牌")
    Combo1.Items.Add("文字型式")
    Combo1.Items.Add("數字型式")
    Combo1.Items.Add("年份")
    Combo1.Items.Add("產品品名")
    Combo1.Items.Add("產品單位")
    Combo1.Items.Add("數量")
    Combo1.Items.Add("單價")
    Combo1.Items.Add("一箱數量")
    Combo1.Items.Add("一箱材積")
    Combo1.Items.Add("工廠代碼")
    If ExpTableStru.PIQT = "FAXLSTOSTM" Or ExpTableStru.PIQT = "WORKSHEET" Then
      Combo1.Items.Add("工廠報價")
    Else
      Combo1.Items.Add("成本")
    End If

    Combo1.Items.Add("不用轉的欄位")
    Combo1.Items.Add("品名 2行")
    Combo1.Items.Add("品名 3行")
    Combo1.Items.Add("一箱淨重")
    Combo1.Items.Add("一箱毛重")
    Combo1.Items.Add("數/材")
    Combo1.Items.Add("工廠廠牌")

    Combo1.Items.Add("PI 品名 ")
    Combo1.Visible = True
    Combo1.Top = ScrRate * 600
    Combo1.Left = ScrRate2 * 7500
    Combo1.Width = ScrRate2 * 1600
    Combo1.Text = "對應欄位清單"
    ' Only imports into an existing P/I or quotation show the prompt and the empty box where the
    ' user types that document's number.
    If ExpTableStru.PIQT = "CSXLSINPI" Or ExpTableStru.PIQT = "CSXLSINQT" Then
      Label20.Visible = True
      Label20.Top = ScrRate * 4600
      Label20.Left = ScrRate2 * 8000
      Label20.Height = ScrRate * 800
      Label20.Width = ScrRate2 * 1600
      If ExpTableStru.PIQT = "CSXLSINPI" Then
        Label20.Text = "客戶 EXCEL 要轉到何 P/I 請輸入到下方的空白中:"
      Else
        Label20.Text = "客戶 EXCEL 要轉到何 QT 請輸入到下方的空白中:"
      End If
      TextPiNo.Visible = True
      TextPiNo.Top = ScrRate * 5500
      TextPiNo.Left = ScrRate2 * 8000
      TextPiNo.Height = ScrRate * 300
      TextPiNo.Width = ScrRate2 * 1600
      TextPiNo.Text = ""
    End If
  End Sub
  Public Sub FieldChk()
  On Error GoTo L0
    Dim I As Double
    Rs3.MoveFirst()
    ' Positions on a row in the body of the sheet: the 20th record when there are more than 21,
    ' the second when there are 4 to 21, and the first otherwise. This keeps the read on an
    ' existing record.
    If Rs3.RecordCount > 21 Then
      Rs3.Move(19)
    Else
      If Rs3.RecordCount > 3 Then
        Rs3.MoveNext()

      End If
    End If
    For I = 0 To 19  ''表第2,第3行  i=0 第一個欄位
      ''欄位有資料
      If Not IsDBNull(Rs3.Fields(I).Value) Then
        XXX = Rs3.Fields(I).Value
      Else
        XXX = "not fit"
      End If
    Next
L0:
    ' Both branches assign I. Any error, not only 3265, therefore ends the count at the column
    ' where it happened.
    If Err.Number = 3265 Then
      FldQty = I
    Else
      FldQty = I

    End If


  End Sub
End Class
