' Loads a company logo from a fixed folder, looks up its saved scale and offset in an Access
' table, and shows a scaled copy with controls for adjusting it. CallSignFile must open the
' recordset before PicForLogoEXCEL seeks in it, and PicForLogoEXCEL closes it again. If no row
' matches the logo name, a default row is inserted. The scale and offset values pass through the
' four text boxes Text20 to Text23 and are read back from them before the bitmap is built. The
' item area, two buttons and eight labels are then laid out below the logo.
Imports ADODB
Imports System.Math
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label

    ''' <summary>
    ''' Holds "HAVEPIC", "1ST" or "SAMPLEADJUSTED". Only "1ST" puts the logo at the origin and
    ''' leaves the item box unshifted.
    ''' </summary>
    Dim PicStatus As String
    ''' <summary>
    ''' Size of the PicItem box shown beneath the logo.
    ''' </summary>
    Dim WidthSpaceForPic, HeightSpaceForPic As Double
    ''' <summary>
    ''' Scaled copy of bm_source that PicLogoA displays. gr_dest draws into it.
    ''' </summary>
    Dim bm_dest As Bitmap
    Dim gr_dest As Graphics
    ''' <summary>
    ''' Opens the picture-settings table after SignPictureFile runs, and sets RsOp29 to "Y" while it
    ''' is open. Setting Index and calling Seek rely on the server-side cursor and the table-direct
    ''' open used here.
    ''' </summary>
    Public Sub CallSignFile()
        SignPictureFile()
        Mdb29 = "C:\TOPEXP\SIGNFILE.MDB;"
        SqlString29 = "TABLE1"
        Conn29 = New ADODB.ConnectionClass
        Rs29 = New ADODB.RecordsetClass
        ' Mdb29 ends with a semicolon, so the password setting joins directly onto the data
        ' source.
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb29 + "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs29.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs29.Index = "PICNAME"
        Rs29.Open(SqlString29, Conn29, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp29 = "Y"
    End Sub

    ''' <summary>
    ''' Copies the file's bitmap into a new one and disposes the temporary bitmap inside Using, so
    ''' the file is not held open. The previous source is disposed only after the replacement has
    ''' been assigned.
    ''' </summary>
    Private Sub LoadSourceBitmap(ByVal path As String)
        Dim oldSource As Image = bm_source
        Using tmp As New Bitmap(path)
            bm_source = New Bitmap(tmp)
        End Using
        If oldSource IsNot Nothing Then oldSource.Dispose()
    End Sub

    'SAVEFILE(EXCEL) - Start
    Public Sub PicForLogoEXCEL()
        ControlHide()
        PicType = "LOGOEXCEL"
        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        ' If none of the three logo files exists, the user is told to supply one and the sample
        ' logo is used instead. The sample is first written from PicLogoA's current image if it is
        ' absent.
        If Trim(Dir("C:\TOPEXP\COMPANYLOGO.BMP")) = "" And Trim(Dir("C:\TOPEXP\COMPANYLOGO.PNG")) = "" And Trim(Dir("C:\TOPEXP\COMPANYLOGO.JPG")) = "" Then
            MsgBox("請將你公司商標圖檔 .BMP 或 .PNG 或 .JPG 複製到 C:\TOPEXP  的資料夾, 並將他改名為 COMPANYLOGO.BMP或.PNG或.JPG ")
            If Trim(Dir("C:\TOPEXP\LOGOSAMPLE.BMP")) = "" Then
                bm_source = New Bitmap(PicLogoA.Image)
                bm_source.Save("C:\TOPEXP\LOGOSAMPLE.BMP")
            End If
            LoadSourceBitmap("C:\TOPEXP\LOGOSAMPLE.BMP")
            PicFileName = "C:\TOPEXP\LOGOSAMPLE.BMP"
            LogoName = "LOGOSAMPLE"
        Else
            ' The first file found wins, in the order BMP, PNG, JPG.
            If Trim(Dir("C:\TOPEXP\COMPANYLOGO.BMP")) <> "" Then
                LoadSourceBitmap("C:\TOPEXP\COMPANYLOGO.BMP")
                PicFileName = "C:\TOPEXP\COMPANYLOGO.BMP"
                LogoName = "COMPANYLOGO"
            ElseIf Trim(Dir("C:\TOPEXP\COMPANYLOGO.PNG")) <> "" Then
                LoadSourceBitmap("C:\TOPEXP\COMPANYLOGO.PNG")
                PicFileName = "C:\TOPEXP\COMPANYLOGO.PNG"
                LogoName = "COMPANYLOGO"
            ElseIf Trim(Dir("C:\TOPEXP\COMPANYLOGO.JPG")) <> "" Then
                LoadSourceBitmap("C:\TOPEXP\COMPANYLOGO.JPG")
                PicFileName = "C:\TOPEXP\COMPANYLOGO.JPG"
                LogoName = "COMPANYLOGO"
            End If
            ' Defaults that the database values overwrite below.
            PicRateW = 1
            PicRateH = 1
            PicLeft = 0
            PicTop = 0
            PicStatus = "HAVEPIC"
        End If
        CallSignFile()
        Rs29.Requery()
        Rs29.Index = "PICNAME"
        ' Finds the first row whose PICNAME equals LogoName.
        Rs29.Seek(LogoName, SeekEnum.adSeekFirstEQ)
        If Not Rs29.EOF Then
            LogoName = Trim(Rs29.Fields("PICNAME").Value)
            PicRateW = Rs29.Fields("PICERATEWIDTH").Value
            PicRateH = Rs29.Fields("PICERATEHEIGHT").Value
            PicLeft = Rs29.Fields("PICELEFT").Value
            PicTop = Rs29.Fields("PICETOP").Value
            PicLocation = Rs29.Fields("PICPATH").Value
            ' Rates of exactly 1 count as unadjusted.
            If PicRateW = 1 And PicRateH = 1 Then
                PicStatus = "1ST"
            Else
                PicStatus = "SAMPLEADJUSTED"
            End If
        Else
            ' Every field of the new row is first filled with "" (for type 202, ADO's adVarWChar)
            ' or 0, and committed with the first Update. The real values are then written and
            ' saved with a second Update. This branch reads back the PICP fields, while the found
            ' branch reads the PICE fields; both sets are written with the same values here.
            Rs29.AddNew()
            For i = 0 To Rs29.Fields.Count - 1
                If Rs29.Fields.Item(i).Type = 202 Then
                    Rs29.Fields.Item(i).Value = ""
                Else
                    Rs29.Fields.Item(i).Value = 0
                End If
            Next
            Rs29.Fields("ITMREC").Value = 1

            Rs29.Update()
            Rs29.Fields("PICNAME").Value = LogoName
            Rs29.Fields("PICTDES").Value = "LOGO FOR YOUR COMPANY"
            Rs29.Fields("PICPATH").Value = "C:\TOPEXP\"
            Rs29.Fields("PICPLEFT").Value = 0
            Rs29.Fields("PICPTOP").Value = 0
            Rs29.Fields("PICPRATEWIDTH").Value = 1
            Rs29.Fields("PICPRATEHEIGHT").Value = 1
            Rs29.Fields("PICELEFT").Value = 0
            Rs29.Fields("PICETOP").Value = 0
            Rs29.Fields("PICERATEWIDTH").Value = 1
            Rs29.Fields("PICERATEHEIGHT").Value = 1
            Rs29.Update()
            LogoName = Trim(Rs29.Fields("PICNAME").Value)
            PicRateW = Rs29.Fields("PICPRATEWIDTH").Value
            PicRateH = Rs29.Fields("PICPRATEHEIGHT").Value
            PicLeft = Rs29.Fields("PICPLEFT").Value
            PicTop = Rs29.Fields("PICPTOP").Value
            PicLocation = Rs29.Fields("PICPATH").Value
            PicStatus = "1ST"
        End If
        ' Closes the table and connection, and sets RsOp29 to "N" to mark them closed.
        Rs29.Close()
        Conn29.Close()
        RsOp29 = "N"
        ' The values go through the text boxes so that CompanyTitleForLogoEXCEL runs in between.
        ' CDbl then reads them back, and any non-numeric text throws.
        Text20.Text = PicRateW
        Text21.Text = PicRateH
        Text22.Text = PicLeft
        Text23.Text = PicTop
        CompanyTitleForLogoEXCEL()
        PicRateW = CDbl(Text20.Text)
        PicRateH = CDbl(Text21.Text)
        PicLeft = CDbl(Text22.Text)
        PicTop = CDbl(Text23.Text)

        ' Dividing by 0.75 enlarges the image. For example, a 300x150 source at rates 1 gives
        ' 400x200, with CInt rounding each side. A rate of 0 gives a side of 0, which the Bitmap
        ' constructor rejects.
        bm_dest = New Bitmap(CInt((bm_source.Width * PicRateW) / 0.75), CInt((bm_source.Height * PicRateH) / 0.75))
        gr_dest = Graphics.FromImage(bm_dest)
        gr_dest.DrawImage(bm_source, 0, 0, bm_dest.Width, bm_dest.Height)

        PicLogoA.Visible = True
        If PicStatus = "1ST" Then
            PicLogoA.Top = 0
            PicLogoA.Left = 0
        Else
            ' The text of Text23 and Text22 is converted implicitly to the integer position.
            PicLogoA.Top = Text23.Text
            PicLogoA.Left = Text22.Text
        End If
        PicLogoA.Width = bm_dest.Width
        PicLogoA.Height = bm_dest.Height
        PicLogoA.Image = bm_dest

        PicItem.Visible = True
        PicItem.BorderStyle = BorderStyle.FixedSingle
        ' The item box sits two Text36 heights below Text36. When the status is not "1ST", it also
        ' drops by the saved top offset.
        If PicStatus = "1ST" Then
            PicItem.Top = Text36.Top + Text36.Height * 2
            PicItem.Left = PicLogoA.Left
        Else
            PicItem.Top = Text36.Top + Text36.Height * 2 + CInt(Text23.Text)
            PicItem.Left = PicLogoA.Left
        End If
        PicItem.Width = WidthSpaceForPic
        PicItem.Height = HeightSpaceForPic

        Cmd3(21).Visible = True
        Cmd3(21).Top = PicItem.Top + PicItem.Height + 20
        Cmd3(21).Left = PicItem.Left
        Cmd3(21).Height = ScrRate * 600
        Cmd3(21).Width = ScrRate2 * 3000
        Cmd3(21).ForeColor = Color.Blue
        Cmd3(21).Text = "照右邊數據重置圖片位置"

        Cmd3(22).Visible = True
        Cmd3(22).Top = PicItem.Top + PicItem.Height + 70
        Cmd3(22).Left = PicItem.Left
        Cmd3(22).Height = ScrRate * 600
        Cmd3(22).Width = ScrRate2 * 3000
        Cmd3(22).ForeColor = Color.Blue
        Cmd3(22).Text = "照右邊數據存檔"

        ' Looks up controls by built names, Label20 to Label27 and Text20 to Text23, so those
        ' names must exist in the form's Controls. Rows are ScrRate*300 apart, and only the first
        ' four rows get a text box.
        For j = 0 To 7
            Controls.Item("Label2" & j).Visible = True
            Controls.Item("Label2" & j).Top = PicItem.Top + PicItem.Height + 20 + ScrRate * j * 300
            Controls.Item("Label2" & j).Left = ScrRate2 * 4800
            Controls.Item("Label2" & j).Width = ScrRate2 * 2000
            Controls.Item("Label2" & j).Height = ScrRate * 300
            If j <= 3 Then
                Controls.Item("Text2" & j).Visible = True
                Controls.Item("Text2" & j).Top = Controls.Item("Label2" & j).Top
                ' Me.Left was set to 0 above, so this equals ScrRate2*6800.
                Controls.Item("Text2" & j).Left = Me.Left + ScrRate2 * 6800
                Controls.Item("Text2" & j).Width = ScrRate2 * 1000
                Controls.Item("Text2" & j).Height = ScrRate * 300
            End If
        Next
        ' The first four labels caption the editable values, and the last four show the source
        ' size with zero offsets.
        Label20.Text = "圖片寬度:"
        Label21.Text = "圖片高度:"
        Label22.Text = "右移點數:"
        Label23.Text = "下移點數:"
        Label24.Text = "原來圖片寬度: " & bm_source.Width
        Label25.Text = "原來圖片高度: " & bm_source.Height
        Label26.Text = "原來圖片右移: 0"
        Label27.Text = "原來圖片下移: 0"
    End Sub
    'SAVEFILE(EXCEL) - End

End Class
