' Opens the workbook named by CHOFILE in a visible Excel instance and also through an ADO OLE DB
' connection, so that its first worksheet can be read as a recordset before the number-entry
' screen is shown. Two routines copy each picture on a workbook's first sheet to the clipboard and
' save it as a PNG named after the picture. FctyNbrAdd lays out the entry label, text box and
' buttons, scaled by ScrRate and ScrRate2. In tutorial mode it prefills the first two items and
' closes the form on the third. The class-level oBook, oSheet and WkSheet are shared between the
' Excel routines.
Imports ADODB
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the first sheet's name. ADO addresses a whole worksheet as that name plus "$".
    ''' </summary>
    Dim WkSheet As String
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
    Public Sub OpenExcelFile()
        oXL = New Microsoft.Office.Interop.Excel.Application
        oBook = oXL.Workbooks.Open(CHOFILE)
        oSheet = CType(oBook.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
        WkSheet = oSheet.Name
        oXL.Visible = True
        oXL.UserControl = True
        Conn3 = New ADODB.Connection
        Rs3 = New ADODB.Recordset
        ' For example, a sheet named Sheet1 gives the table name "Sheet1$", which is also the form
        ' used in the SELECT below.
        Mdb3 = CHOFILE : SqlString3 = WkSheet + "$"
        ' An ExcelVer above 10 selects the ACE 12.0 provider, which reads .xlsx files. Otherwise
        ' the Jet 4.0 provider with the Excel 8.0 format is used. HDR=No makes the first row data,
        ' so columns are named F1, F2 and so on. IMEX=1 reads mixed-type columns as text.
        If ExcelVer > 10 Then
            Conn3.Open("Provider=microsoft.ACE.oledb.12.0; Data Source=" + CHOFILE + ";Extended Properties=" + Chr(34) + "Excel 12.0; HDR=No;HDR=No;IMEX=1" + Chr(34))
        Else : Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + CHOFILE + ";Extended Properties=" + Chr(34) + "Excel 8.0; HDR=No;HDR=No;IMEX=1" + Chr(34))
        End If
        ' Uses a client-side cursor. LockType 3 is adLockOptimistic, the same lock passed to Open
        ' below. The final option 1 there marks Source as command text.
        Rs3.CursorType = CursorTypeEnum.adOpenDynamic : Rs3.LockType = 3 : Rs3.CursorLocation = CursorLocationEnum.adUseClient
        Rs3.ActiveConnection = Conn3
        Rs3.Source = "SELECT * FROM [" + WkSheet + "$]"
        Rs3.Open(, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, 1)
        ' The entry screen is laid out only after the recordset is open.
        FctyNbrAdd()
    End Sub
    Public Sub OpenExcelAndSavePicture()
    End Sub
    Public Sub FindExcelPicture()
    End Sub
    Public Sub FindAndSaveExcelPicture()
    End Sub
    Sub SavePicturesFromExceLoXL()
        Dim oPicture As Microsoft.Office.Interop.Excel.Picture
        Dim strFileName As String = "C:\01PICTEMP"
        Dim N1 As Integer = 1
        oXL = New Microsoft.Office.Interop.Excel.Application
        Try
        oBook = oXL.Workbooks.Open(CHOFILE)
        oSheet = CType(oBook.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
        For Each oPicture In oSheet.Pictures
            ' Save the picture to file
            oPicture.CopyPicture(Microsoft.Office.Interop.Excel.XlPictureAppearance.xlPrinter, Microsoft.Office.Interop.Excel.XlCopyPictureFormat.xlPicture)
            My.Computer.Clipboard.GetImage().Save("C:\01PICTEMP" + "\" + oPicture.Name + ".Png", Imaging.ImageFormat.Png)
            N1 = N1 + 1
        Next

        oBook.Close()
        Finally
        ' Finally asks Excel to quit even when opening the workbook or saving a picture throws.
        oXL.Quit()
        End Try
        End
    End Sub
    Public Sub SavePicturesFromExcel()

        Dim xlApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application()
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = New Microsoft.Office.Interop.Excel.Workbook()
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = New Microsoft.Office.Interop.Excel.Worksheet()
        Dim picture As Microsoft.Office.Interop.Excel.Picture
        Dim directoryPath = "C:\path\to\your\folder"

        Try
        xlWorkBook = xlApp.Workbooks.Open("C:\path\to\your\file.xlsx")

        xlWorkSheet = xlWorkBook.Sheets(1)

        For Each picture In xlWorkSheet.Pictures
            picture.CopyPicture(Microsoft.Office.Interop.Excel.XlPictureAppearance.xlPrinter, Microsoft.Office.Interop.Excel.XlCopyPictureFormat.xlPicture)
            My.Computer.Clipboard.GetImage().Save(directoryPath & "\" & picture.Name & ".png", Imaging.ImageFormat.Png)
        Next

        ' Closes without saving because the pictures were only read.
        xlWorkBook.Close(SaveChanges:=False)
        Finally
        xlApp.Quit()
        End Try
    End Sub
    Public Sub FctyNbrAdd()
        ' ControlHide clears earlier controls before this layout is built, and OON is reset for
        ' the new entry.
        ControlHide() : ExpTableStru.OON = ""
        LblNbr0.Visible = True : LblNbr0.AutoSize = True : LblNbr0.ForeColor = Color.Blue
        ' Vertical values scale by ScrRate and horizontal values by ScrRate2. For example, with a
        ' ScrRate of 0.1, a Top of ScrRate * 100 becomes 10.
        LblNbr0.Top = ScrRate * 100 : LblNbr0.Left = Me.Left + ScrRate2 * 0
        LblNbr0.Height = ScrRate * 300 : LblNbr0.Width = ScrRate2 * 5500 : LblNbr0.Text = "請先輸入一個原廠編號後, 按 ENTER 鍵 ! 讓系統查看是否已建檔 !"
        TxtNbr0.Visible = True : TxtNbr0.Top = ScrRate * 100 : TxtNbr0.Left = Me.Left + ScrRate2 * 5500
        TxtNbr0.Height = ScrRate * 300 : TxtNbr0.Width = ScrRate2 * 2000
        TxtNbr0.Text = "" : TxtNbr0.MaxLength = 22
        Cmd22.Visible = True : Cmd22.Top = ScrRate * 100 : Cmd22.Left = Me.Left + ScrRate2 * 7500
        Cmd22.Height = ScrRate * 300 : Cmd22.Width = ScrRate2 * 2000 : Cmd22.ForeColor = Color.Red : Cmd22.Text = "或點此按鈕繼續"
        CmdReturn0.Visible = True : CmdReturn0.Top = ScrRate * 600 : CmdReturn0.Left = Me.Left + ScrRate2 * 7500
        CmdReturn0.Height = ScrRate * 300 : CmdReturn0.Width = ScrRate2 * 2000 : CmdReturn0.Text = "點此結束"
        ' T2 values 0 and 1 look up LblExp0 and LblExp1 by name and place them 300 scaled units
        ' apart.
        For T2 As Integer = 0 To 1
            Me.Controls.Item("LblExp" & T2).Visible = True : Me.Controls.Item("LblExp" & T2).Top = ScrRate * 2000 + ScrRate * 300 * T2
            Me.Controls.Item("LblExp" & T2).Left = Me.Left + ScrRate2 * 500 : Me.Controls.Item("LblExp" & T2).Height = ScrRate * 300 : Me.Controls.Item("LblExp" & T2).Width = ScrRate2 * 8500
        Next
        LblExp0.Text = "1. 原廠編號[ITEM NO.]最多 22 碼, 是編號的身分證, 在總檔[產品檔] 中不會重複 ! 請參照編號說明 !"
        LblExp1.Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"
        ' A TutorStatus of "Y" or "X" runs the guided tutorial.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            ' PiQtItemTrn is the tutorial item number. For items 1 and 2, TutorPiQtItemValue fills
            ' in sample values, and Text10 supplies the number copied into TxtNbr0.
            If PiQtItemTrn <= 2 Then
                TutorPiQtItemValue()
                TxtNbr0.Text = Trim(Text10.Text)
            Else : TxtNbr0.Text = ""
            End If
            LblExp20.Visible = True : LblExp20.Font = New System.Drawing.Font("標楷體", CSng(FontRate * 9), FontStyle.Bold) : LblExp20.BorderStyle = BorderStyle.FixedSingle
            LblExp20.Top = Me.Top + 4000 * ScrRate : LblExp20.Left = LblExp0.Left : LblExp20.Height = ScrRate * 800 : LblExp20.Width = LblExp0.Width
            If PiQtItemTrn <= 2 Then
                LblExp20.Text = "這個畫面是要你輸入一個編號, 系統會去看這個編號是否有建檔[總資料庫或產品檔中有沒有, " + Chr(13) + Chr(13) +
                "如果有, 就會從總資料庫[產品檔]調出產品編號, 品名, 廠牌型式... 你就不用重複輸入這些資料了. !" +
                Chr(13) + Chr(13) + "我們會一步一步的教您輸入 2 筆資料 ! " +
                    "看完後請您按鍵盤上的 PageDown 鍵 !! " + " " + Chr(13) + Chr(10) + Chr(13) + Chr(10) +
                              "              現在要輸入的是 " + CStr(PiQtItemTrn) + " 筆資料"

                If PiQtItemTrn <= 2 Then

                End If
            Else
                ' On item 3, after both sample items are done, the recordset and connection are
                ' closed, this form closes and EXPALL is shown.
                If PiQtItemTrn = 3 Then
                    ControlHide() : MsgBox("系統已經為你輸入了 2 筆資料 !! 相信此教學展示會使你很快的瞭解本系統. 將回到主畫面 !!" + Chr(13) + Chr(10) + Chr(13) + Chr(10) +
                    "只要你有需要, 你是可以無限制的再做一次教學的 !! ")
                    TxtNbr0.Text = "" : CloseRsConn() : Me.Close() : EXPALL.Show()
                End If
                If PiQtItemTrn >= 2 Then
                End If
            End If
        Else : TxtNbr0.Text = ""
        End If
        ' T1 is reset, and focus goes to TxtNbr0 so that the Enter and PageDown keys described in
        ' the labels act on it.
        T1 = 0
        TxtNbr0.Focus()
    End Sub
End Class
