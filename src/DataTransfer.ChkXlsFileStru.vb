' Inspects a chosen Excel file and sets up the DataTransfer form's column-mapping screen from it.
' ChkXlsFileStru uses Excel automation only to learn the first worksheet's name, then reads that
' sheet through ADO. It calls FieldChk to count the columns, up to 20, and finds the first row
' whose last column has a value. The two rows after that row are shown as samples, one control row
' per column, and Combo1 is filled with target field names. FieldChk depends on Rs3 having been
' opened here, and Cmd1_Click records which column button was picked in DD.
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Win32
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label

    ''' <summary>
    ''' XXX holds the last cell read, or "0" for a null cell. FldQty is the column count from
    ''' FieldChk. FromFld and FldMark get the 1-based number of the first row whose last column is
    ''' filled. BlankQty counts whitespace-only cells in one row and is reset after each row.
    ''' </summary>
    Dim XXX As Object, FldQty, FromFld, FldMark, BlankQty As Double, AllFieldHaveA, AllFieldHaveB As String

    Public Sub ChkXlsFileStru()
        ' Excel is started only to read the first worksheet's name. The OLE DB query needs that
        ' name with a "$" suffix, and the workbook is closed and Excel quit before ADO opens the
        ' same file.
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
        ' A version above 10 uses the ACE 12 provider; anything else falls back to Jet 4.0 with
        ' Excel 8.0. HDR=No makes the first sheet row come back as data, with fields addressed
        ' only by position.
        If ExcelVer > 10 Then
            Conn3.Open("Provider=microsoft.ACE.oledb.12.0; Data Source=" & CHOFILE & ";" & _
           "Extended Properties=""Excel 12.0; HDR=No;"" ")
        Else
            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & CHOFILE & ";" & _
                       "Extended Properties=""Excel 8.0; HDR=No;"" ")
        End If
        ' A client-side keyset cursor gives a real RecordCount and allows the MoveFirst, MoveLast
        ' and Move jumps used below and in FieldChk.
        Rs3.CursorType = ADODB.CursorTypeEnum.adOpenKeyset
        Rs3.LockType = ADODB.LockTypeEnum.adLockOptimistic
        Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs3.ActiveConnection = Conn3
        Rs3.Source = "SELECT * FROM [" & WkSheet & "$]"
        Try
        Rs3.Open()
        ' For an empty sheet the form closes and EXPALL is shown; the Finally block then skips the
        ' already closed objects.
        If Rs3.RecordCount = 0 Then
            MsgBox("此份 EXCEL 表沒有任何資料 !! 不用轉 !!!")
            Rs3.Close()
            Conn3.Close()
            RsOp3 = "N"
            Me.Close()
            EXPALL.Show()
        Else
            Call FieldChk()

            Dim I1 As Double = 1
            BlankQty = 0
            AllFieldHaveA = "N"
            AllFieldHaveB = "N"
            Rs3.MoveFirst()
            ' After the inner loop, XXX reflects only the last column (index FldQty - 1). A row
            ' counts as the marker row only when that cell is non-null and not "0".
            Do Until Rs3.EOF = True
                For N As Double = 0 To FldQty - 1
                    If IsDBNull(Rs3.Fields(N).Value) = False Then
                        XXX = Rs3.Fields(N).Value
                        If Trim(Rs3.Fields(N).Value) = "" Then
                            BlankQty = BlankQty + 1
                        End If
                    Else
                        XXX = "0"
                    End If
                Next
                ' Example: if row 3 is the first with its last column filled, FromFld and FldMark
                ' become 3. MoveLast then MoveNext forces EOF, so the scan stops at the first such
                ' row. If no row qualifies, FldMark keeps whatever value it already had.
                If XXX <> "0" Then
                    FromFld = I1
                    FldMark = I1
                    Rs3.MoveLast()
                    Rs3.MoveNext()
                Else
                    Rs3.MoveNext()
                End If
                I1 = I1 + 1
                BlankQty = 0
            Loop

            Rs3.MoveFirst()
            ' Move counts from the first row (index 0), so Move(3) reaches 0-based row 3, the row
            ' just after the marker row. That row fills the Text3 boxes, and the following row
            ' fills Text4.
            Rs3.Move(FldMark)
            If Rs3.EOF = False Then
                For X As Double = 0 To FldQty - 1
                    If IsDBNull(Rs3.Fields(X).Value) = False Then
                        Me.Controls("Text3" & CStr(X)).Text = Rs3.Fields(X).Value
                    Else
                        Me.Controls("Text3" & CStr(X)).Text = ""
                    End If
                Next X
                Rs3.MoveNext()
            End If
            If Rs3.EOF = False Then
                For X As Double = 0 To FldQty - 1
                    If IsDBNull(Rs3.Fields(X).Value) = False Then
                        Me.Controls("Text4" & CStr(X)).Text = Rs3.Fields(X).Value
                    Else
                        Me.Controls("Text4" & CStr(X)).Text = ""
                    End If
                Next X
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
            ' Each column gets one screen row at Top = ScrRate*300*(N+1), e.g. N = 2 gives
            ' ScrRate*900. Horizontal positions step by ScrRate2: label 0, first sample 600,
            ' second sample 2100, Label4 4500, button 6000.
            For N As Double = 0 To FldQty - 1
                Me.Controls("Label3" & CStr(N)).Visible = True
                Me.Controls("Label3" & CStr(N)).Top = ScrRate * 300 + ScrRate * 300 * N
                Me.Controls("Label3" & CStr(N)).Left = ScrRate2 * 0
                Me.Controls("Label3" & CStr(N)).Height = ScrRate * 300
                Me.Controls("Label3" & CStr(N)).Width = ScrRate2 * 600

                Me.Controls("Text3" & CStr(N)).Visible = True
                Me.Controls("Text3" & CStr(N)).Top = ScrRate * 300 + ScrRate * 300 * N
                Me.Controls("Text3" & CStr(N)).Left = ScrRate2 * 600
                Me.Controls("Text3" & CStr(N)).Height = ScrRate * 300
                Me.Controls("Text3" & CStr(N)).Width = ScrRate2 * 1500

                Me.Controls("Text4" & CStr(N)).Visible = True
                Me.Controls("Text4" & CStr(N)).Top = ScrRate * 300 + ScrRate * 300 * N
                Me.Controls("Text4" & CStr(N)).Left = ScrRate2 * 2100
                Me.Controls("Text4" & CStr(N)).Height = ScrRate * 300
                Me.Controls("Text4" & CStr(N)).Width = ScrRate2 * 1500
            Next N
            For X As Double = 0 To FldQty - 1
                Me.Controls("Label4" & CStr(X)).Visible = True
                Me.Controls("Label4" & CStr(X)).BackColor = Color.LightBlue
                Me.Controls("Label4" & CStr(X)).Top = ScrRate * 300 + ScrRate * 300 * X
                Me.Controls("Label4" & CStr(X)).Left = ScrRate2 * 4500
                Me.Controls("Label4" & CStr(X)).Height = ScrRate * 300
                Me.Controls("Label4" & CStr(X)).Width = ScrRate2 * 1500

                Me.Controls("Cmd1" & CStr(X)).Visible = True
                Me.Controls("Cmd1" & CStr(X)).Top = ScrRate * 300 + ScrRate * 300 * X
                Me.Controls("Cmd1" & CStr(X)).Left = ScrRate2 * 6000
                Me.Controls("Cmd1" & CStr(X)).Height = ScrRate * 300
                Me.Controls("Cmd1" & CStr(X)).Width = ScrRate2 * 1500
            Next X


            ' Borders are set on all 24 Label4 controls, whatever FldQty is; only the first FldQty
            ' were made visible above.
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


            ' Target field names for mapping. The text "對應欄位清單" below is only a placeholder
            ' caption, not one of these items.
            Combo1.Items.Add("客戶序號")
            Combo1.Items.Add("原廠編號")
            Combo1.Items.Add("公司編號")
            Combo1.Items.Add("工廠編號")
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
            ' The seventeenth entry is the factory quote for these two modes and the cost for
            ' every other mode, so item positions stay the same across modes.
            If PIQT = "FAXLSTOSTM" Or PIQT = "WORKSHEET" Then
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
            ' Only in these two modes is the user asked, through Label20 and TextPiNo, which P/I
            ' or QT number the customer sheet goes into. TextPiNo starts blank.
            If PIQT = "CSXLSINPI" Or PIQT = "CSXLSINQT" Then
                Label20.Visible = True
                Label20.Top = ScrRate * 4600
                Label20.Left = ScrRate2 * 8000
                Label20.Height = ScrRate * 800
                Label20.Width = ScrRate2 * 1600
                If PIQT = "CSXLSINPI" Then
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


        End If
        Finally
            ' Checking State avoids closing twice when the empty-sheet branch already closed both
            ' objects.
            If Rs3.State = ADODB.ObjectStateEnum.adStateOpen Then Rs3.Close()
            If Conn3.State = ADODB.ObjectStateEnum.adStateOpen Then Conn3.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Sets FldQty to the sheet's column count, capped at 20. It reads a sample row: the 20th row
    ''' when there are more than 21 rows, the second row when there are more than 3, otherwise the
    ''' first. It then reads fields 0 to 19 until one is missing.
    ''' </summary>
    Public Sub FieldChk()
        On Error GoTo L0
        Rs3.MoveFirst()
        If Rs3.RecordCount > 21 Then
            Rs3.Move(19)
        Else
            If Rs3.RecordCount > 3 Then : Rs3.MoveNext() : End If
        End If
        Dim X As Double
        ' Example: with 5 columns, Fields(5) raises an error and control jumps to L0 with X = 5,
        ' so FldQty = 5. With 20 or more columns the loop ends with X = 20 and falls through to L0
        ' with no error.
        For X = 0 To 19
            If IsDBNull(Rs3.Fields(X).Value) = False Then
                XXX = Rs3.Fields(X).Value
            Else
                XXX = "0"
            End If
            FldQty = X
        Next X
L0:
        ' Both branches store X. The result is the same whether the loop stopped on a missing
        ' field (error 3265) or ran to completion.
        If Err.Number = 3265 Then
            FldQty = X
        Else
            FldQty = X
        End If
    End Sub
    
    ''' <summary>
    ''' Stores the chosen column index in DD and highlights only that button among the first FldQty;
    ''' every other one goes back to white.
    ''' </summary>
    Private Sub Cmd1_Click(ByVal Index As Integer)
        DD = Index
        For I As Double = 0 To FldQty - 1
            If I = DD Then
                Me.Controls("Cmd1" & CStr(I)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(I)).BackColor = Color.White
            End If
        Next I
    End Sub
End Class
