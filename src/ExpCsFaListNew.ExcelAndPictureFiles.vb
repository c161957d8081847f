' Exports the pictures on a workbook's first sheet to C:\01PICTEMP as JPEG files through Excel
' interop, opens a chosen workbook for the user, and makes a resized "ADJ" copy of a chosen
' picture file, which is then shown in Pic2. CHOFILE is the shared hand-off: each file dialog
' writes the chosen path, and the opening or resizing routine then reads it. oXL, oBook and oSheet
' hold the live Excel objects. ExcelVer is read when a workbook is chosen and decides the dialog
' filters. The call chains are ChoseFileB then OpenExcelFileOnly, and ChosePicFileC then
' OpenPicFile then ChangePictureSize.
Imports Microsoft.Office.Interop
Imports System.IO

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

#Region "一、CodeBehind 使用 OLE 叫用 Excel 設定圖片尺寸"
    Dim picture As Excel.Picture
    Dim PicRateW As Object
    Dim PicrateH As Object
    Dim NewPicHeight As Object
    Dim NewPicWidth As Object
    Dim ChoFileTail As String
    Dim ChoFileFront As String
#End Region

#Region "一、01 在編輯報表的時候, PageMaker 的圖片都對不準, 我本來想用 OLE 叫 PageMaker 去調整照片, 結果 PageMaker 沒有 OLE 可以用, 故只好用 Excel 試試..."
    ''' <summary>
    ''' Needs CHOFILE to already hold a workbook path, and reads only the first worksheet. The
    ''' Finally block closes the workbook and quits Excel whether the loop finishes or the early
    ''' GoTo is taken.
    ''' </summary>
    Sub OpenExcelFileAndSaveToTemp()
        '必須使用Active Excel app 才能使用 Excel.exe 的 SpreadSheet or Macro
        oXL = New Excel.Application
        oBook = oXL.Workbooks.Open(CHOFILE)
        oSheet = oBook.Worksheets(1)
        Try
        If oSheet.Shapes.Count = 0 Then
            MsgBox("此張工作表沒有圖片, 請開有圖片的工作表 !!")
            GoTo ExitSub
        End If
        Dim i As Integer
        Dim ShapeCount As Integer
        Dim PicTempFolder As String = "C:\01PICTEMP"
        ShapeCount = oSheet.Pictures.Count
        ' The loop count comes from Pictures, not from Shapes. A sheet whose only shapes are not
        ' pictures passes the check above and then exports nothing.
        For i = ShapeCount To 1 Step -1
            picture = oSheet.Pictures(i) '將圖片載入
            DD = picture.Name
            GG = oSheet.Name
            ExpTableStru.WCStr = Trim(oBook.Name)
            ExpTableStru.WildChrChk()
            ' When the check returns "R", NewStr replaces the workbook name as the file-name
            ' prefix.
            If ExpTableStru.WCChk = "R" Then
                HH = ExpTableStru.NewStr
            Else
                HH = oBook.Name
            End If
            ' The image reaches the file through the clipboard. It is saved only if the clipboard
            ' really holds an image, and C:\01PICTEMP must already exist. The name is prefix +
            ' sheet + "-" + picture name + ".jpg".
            picture.Copy()
            If Clipboard.ContainsImage() Then
                Using clipImage As System.Drawing.Image = Clipboard.GetImage()
                    clipImage.Save(PicTempFolder & "\" & HH & oSheet.Name & "-" & picture.Name & ".jpg", System.Drawing.Imaging.ImageFormat.Jpeg)
                End Using
            End If
        Next
        ' Clearing the path means a later picture routine sees no selection until a new file is
        ' chosen.
        CHOFILE = ""
        MsgBox("已經將 EXCEL 中的圖片存到 C:\01PICTEMP 的資料夾了 !!!")
    ExitSub:
        Finally
        '關閉workbook和Excel
        oBook.Close()
        oXL.Quit()
        End Try
    End Sub
#End Region

#Region "一、02 選要打開的工作表 (Ole)"
    ''' <summary>
    ''' Excel is started only to read its version, then quit. A version above 10 adds *.XLSX to the
    ''' filter.
    ''' </summary>
    Sub ChoseFileB()
        oXL = New Excel.Application
        ExcelVer = oXL.Version
        oXL.Quit()
        oXL = Nothing
        '=====去選那個要處理的 Excel 的檔案路徑及檔名 Start(起)
        FDialog1.Title = "請選EXCEL工作表的路徑及資料夾"
        If ExcelVer > 10 Then
            FDialog1.Filter = "請於選到的路徑去找檔案 |*.XLS;*.XLSX"
        Else
            FDialog1.Filter = "請於選到的路徑去找檔案 |*.XLS"
        End If
        FDialog1.FileName = ""
        '再找那個選到的檔案
        FDialog1.ShowDialog()
        CHOFILE = FDialog1.FileName
        ' Cancelling the dialog leaves FileName empty, so nothing is opened.
        If Trim(CHOFILE) = "" Then
            MsgBox("你沒有選任何檔案 !!")
        Else
            '抓到檔案後就可開啟這個 Excel 檔案
            OpenExcelFileOnly()
        End If
    End Sub
#End Region

#Region "一、03 開啟一個 Excel 檔案 (Ole)"
    ''' <summary>
    ''' The workbook stays open and visible under the user's control. Nothing here closes oBook or
    ''' quits oXL.
    ''' </summary>
    Sub OpenExcelFileOnly()
        oXL = New Excel.Application
        ExcelVer = oXL.Version
        oBook = oXL.Workbooks.Open(CHOFILE)
        oSheet = oBook.Worksheets(1)
        CHOFILE = ""
        oXL.UserControl = True
        oXL.Visible = True
    End Sub
#End Region

#Region "一、04 選要處理的照片檔 (單一) 設定寬度及長度"
    Sub ChosePicFileC()
        '只選一個 Picure 檔案
        FDialog1.Title = "請選圖片檔路徑及資料夾"
        If ExcelVer > 10 Then '適用於不是 ACCESS 資料庫檔案 (Excel 檔案)
            FDialog1.Filter = "請於選到的路徑去找檔案 |*.JPG;*.PNG;*.BMP"
        Else
            FDialog1.Filter = "請於選到的路徑去找檔案 |*.JPG;*.PNG;*.BMP"
        End If
        FDialog1.InitialDirectory = "C:\01PICTEMP"
        FDialog1.FileName = ""
        '再找那個選到的檔案
        FDialog1.ShowDialog()
        CHOFILE = FDialog1.FileName
        If Trim(CHOFILE) = "" Then
            MsgBox("你沒有選任何圖片檔案 !!")
        Else
            OpenPicFile()
        End If
    End Sub
#End Region

#Region "一、05 開啟圖片檔案 與 將圖片移到 CENTER 中央"
    Sub OpenPicFile()
        If Trim(CHOFILE) = "" Then
            MsgBox("你沒有選任何圖片, 可能是你在選檔案時點選了 [取消] !!")
            GoTo JMPOUT
        End If
        ChangePictureSize()
JMPOUT:
    End Sub
#End Region

#Region "一、06 在選擇檔案的時候輸入檔名來抓檔案 並縮小至片尺寸 (用 System.Drawing.Bitmap 方法)"
    Sub ChangePictureSize()
        ' Assumes a three-letter extension. For example, "C:\p\a.jpg" splits into ".jpg" and
        ' "C:\p\a".
        ChoFileTail = Mid(CHOFILE, Len(CHOFILE) - 3, 4)
        ChoFileFront = Mid(CHOFILE, 1, Len(CHOFILE) - 4)
        '修改圖片的大小
        Dim bmp As System.Drawing.Bitmap
        bmp = New Bitmap(CHOFILE)
        ' Pixels times 15 gives twips at 96 dpi. This puts them in the same unit as the 1766.43 by
        ' 3591 target.
        PicHeight = (bmp.Height) * 15
        PicWidth = (bmp.Width) * 15
        bmp.Dispose()
        NewPicHeight = 1766.43
        NewPicWidth = 3591
        PicrateH = NewPicHeight / PicHeight
        PicRateW = NewPicWidth / PicWidth
        Dim rat As Double
        ' The image is only ever enlarged, and only when it is smaller than the target in both
        ' directions. The smaller ratio keeps it within the target. Larger images keep their size
        ' (rat = 1) and are just re-encoded. Example: a 200x100 px image gives 3000x1500 twips.
        ' rateW = 1.197 and rateH = 1.178, so rat = 1.178 and the result is 236x118.
        If PicrateH > 1 And PicRateW > 1 Then
            If PicrateH >= PicRateW Then
                rat = PicRateW
            Else
                rat = PicrateH
            End If
        Else
            rat = 1
        End If
        '================================================================
        ' ''' Create the Target Bitmap that is the Dest.
        Dim ss As String = CHOFILE 'e.g "Myimage.jpg
        Dim srcImage As Image = Image.FromFile(ss)
        Dim nw As Integer = srcImage.Width * rat
        Dim nh As Integer = srcImage.Height * rat
        Dim bmpResized As New Bitmap(nw, nh)
        ''' Copy the Source to the Target (with the resize)
        Using g As Graphics = Graphics.FromImage(bmpResized)
            g.DrawImage(srcImage, 0, 0, nw, nh)
        End Using
        ''' save the Dest in to a file  e.g MyimageADJ.jpg
        bmpResized.Save(ChoFileFront & "ADJ" & ChoFileTail, If(UCase(ChoFileTail) = ".JPG", System.Drawing.Imaging.ImageFormat.Jpeg, If(UCase(ChoFileTail) = ".BMP", System.Drawing.Imaging.ImageFormat.Bmp, System.Drawing.Imaging.ImageFormat.Png)))
        srcImage.Dispose()
        bmpResized.Dispose()
        If rat > 1 Then
            MsgBox("圖片太小, 我們將圖片放大了一些 !!!")
        End If
        '================================================================
        Dim oldPic As Image = Pic2.Image
        Using adjImage As Image = System.Drawing.Bitmap.FromFile(ChoFileFront & "ADJ" & ChoFileTail)
            Pic2.Image = New Bitmap(adjImage)
        End Using
        If oldPic IsNot Nothing Then oldPic.Dispose()
    End Sub
#End Region

#Region "一、07 設定所選到的照片檔的寬度/長度 並將所選到的圖片再壓縮一次 (System.Drawing.Imaging Imports System.Drawing.Imaging)"
    Private Sub PicItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicItem.Click
        PanelShowPic.Visible = False
    End Sub
#End Region

#Region "一、08 關閉顯示圖片的面板"
    Private Sub PanelShowPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelShowPic.Click
        PanelShowPic.Visible = False
    End Sub
#End Region

#Region "一、09 檢查 EXCEL 是不是存檔了 在存檔前如果檔案有打開中是不能存檔的 所以要 CLOSE 檔案"
    ''' <summary>
    ''' Opening with FileShare.None succeeds only when no other handle holds the file; the file is
    ''' then deleted. Any failure, such as a locked or missing file, is swallowed and the file is
    ''' left in place.
    ''' </summary>
    Sub ChkFileLocked()
        Dim fileName As String = CHOFILE
        Try
            Using stream As Stream = File.Open(fileName, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            End Using
            System.IO.File.Delete(fileName)
        Catch e As Exception
        End Try
    End Sub
#End Region
End Class
