' Sets the form up so a user can place and scale a company logo for printing, then redraws the
' logo from the values the user edits. PicForLogoPrint picks the first logo file found, reads that
' logo's stored scale and offsets from Rs29 (adding a default record when none matches), and draws
' a scaled copy into PicLogoA and PicItem. It also copies the scale and offsets into Text20 to
' Text23. ResetLogoPrint reads those four boxes back and redraws from bm_source, so it relies on
' PicForLogoPrint having loaded bm_source first.
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the bitmap built by ResetLogoPrint; it is shown in both PicLogoA and PicItem.
    ''' </summary>
    Dim Bm_ResetDest As Bitmap
    Dim gr_Reset As Graphics
    Sub PicForLogoPrint()
        ' The form is moved to the top-left corner and sized from ScrRate and ScrRate2, so its
        ' size follows those two factors.
        ControlHide()
        PicType = "LOGOPRINT"
        Top = 0
        Left = 0
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600
        ' The checks run in order BMP, then PNG, then JPG, so when several files exist the BMP is
        ' used.
        If Trim(Dir("C:\JALMETRO\COMPANYLOGO.BMP", FileAttribute.Normal)) = "" And _
           Trim(Dir("C:\JALMETRO\COMPANYLOGO.PNG", FileAttribute.Normal)) = "" And _
           Trim(Dir("C:\JALMETRO\COMPANYLOGO.JPG", FileAttribute.Normal)) = "" Then
            MsgBox("請將你公司商標圖檔 .BMP 或 .PNG 或 .JPG 複製到 C:\JALMETRO  的資料夾, 並將他改名為 COMPANYLOGO.BMP或.PNG或.JPG ")
            ' The sample file is written once from PicLogoA's current image and then always
            ' reloaded from disk. In this branch PicStatus and the rates are left alone until the
            ' record lookup below sets them.
            If Trim(Dir("C:\JALMETRO\LOGOSAMPLE.BMP", FileAttribute.Normal)) = "" Then
                bm_source = New Bitmap(PicLogoA.Image)
                bm_source.Save("C:\JALMETRO\LOGOSAMPLE.BMP")
            End If
            bm_source = New Bitmap("C:\JALMETRO\LOGOSAMPLE.BMP")
            PicFileName = "C:\JALMETRO\LOGOSAMPLE.BMP"
            LogoName = "LOGOSAMPLE"
        Else
            If Trim(Dir("C:\JALMETRO\COMPANYLOGO.BMP", FileAttribute.Normal)) <> "" Then
                bm_source = New Bitmap("C:\JALMETRO\COMPANYLOGO.BMP")
                PicFileName = "C:\JALMETRO\COMPANYLOGO.BMP"
                LogoName = "COMPANYLOGO"
            Else
                If Trim(Dir("C:\JALMETRO\COMPANYLOGO.PNG", FileAttribute.Normal)) <> "" Then
                    bm_source = New Bitmap("C:\JALMETRO\COMPANYLOGO.PNG")
                    PicFileName = "C:\JALMETRO\COMPANYLOGO.PNG"
                    LogoName = "COMPANYLOGO"
                Else
                    If Trim(Dir("C:\JALMETRO\COMPANYLOGO.JPG", FileAttribute.Normal)) <> "" Then
                        bm_source = New Bitmap("C:\JALMETRO\COMPANYLOGO.JPG")
                        PicFileName = "C:\JALMETRO\COMPANYLOGO.JPG"
                        LogoName = "COMPANYLOGO"
                    End If
                End If
            End If
            PicRateW = 1
            PicRateH = 1
            PicLeft = 0
            PicTop = 0
            PicStatus = "HAVEPIC"
        End If
        CallSignFile()
        Rs29.Requery()
        Rs29.Index = "PICNAME"
        ' Seeks on the PICNAME index. A found record supplies the scale and offsets. Its status is
        ' "1ST" only when both rates are exactly 1 and both offsets are 0.
        Rs29.Seek(LogoName)
        If Not Rs29.EOF Then
            LogoName = Trim(Rs29.Fields("PICNAME").Value)
            PicRateW = Rs29.Fields("PICPRATEWIDTH").Value
            PicRateH = Rs29.Fields("PICPRATEHEIGHT").Value
            PicLeft = Rs29.Fields("PICPLEFT").Value
            PicTop = Rs29.Fields("PICPTOP").Value
            PicLocation = Rs29.Fields("PICPATH").Value
            If PicRateW = 1 And PicRateH = 1 And PicLeft = 0 And PicTop = 0 Then
                PicStatus = "1ST"
            Else : PicStatus = "SAMPLEADJUSTED"
            End If
        Else
            ' No record matched LogoName, so a new one is added. Fields of type 202 start as empty
            ' strings and every other field starts at 0, and then the defaults are written: scale
            ' 1 and offsets 0 for both the P and E sets.
            Rs29.AddNew()
            For a = 0 To Rs29.Fields.Count - 1
                If Rs29.Fields(a).Type = 202 Then
                    Rs29.Fields(a).Value = ""
                Else
                    Rs29.Fields(a).Value = 0
                End If
            Next
            Rs29.Fields("ITMREC").Value = 1
            Rs29.Update()
            Rs29.Fields("PICNAME").Value = LogoName
            Rs29.Fields("PICTDES").Value = "LOGO FOR SPEEDPRO"
            Rs29.Fields("PICPATH").Value = "C:\JALMETRO\"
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
        ' Rs29 and Conn29 are closed here, after every value this method needs has been copied
        ' into fields.
        Rs29.Close()
        Conn29.Close()
        RsOp29 = "N"
        ' The text boxes are the only place ResetLogoPrint reads the scale and offsets from, so
        ' these four lines connect the two methods.
        Text20.Text = PicRateW
        Text21.Text = PicRateH
        Text22.Text = PicLeft
        Text23.Text = PicTop
        CompanyTitleForLogoPrint()
        ' The size is source size times rate, rounded by CInt. For example, a 120 by 80 image with
        ' both rates at 0.5 gives a 60 by 40 bitmap. A rate that rounds a side to 0 makes the
        ' Bitmap constructor throw.
        bm_dest = New Bitmap(CInt(bm_source.Width * PicRateW), CInt(bm_source.Height * PicRateH))
        gr_dest = Graphics.FromImage(bm_dest)
        gr_dest.DrawImage(bm_source, 0, 0, bm_dest.Width, bm_dest.Height)
        PicLogoA.Visible = True
        If PicStatus = "1ST" Then
            PicLogoA.Top = 9 * 3
            PicLogoA.Left = 20
        Else
            ' 20 / 0.75 is about 26.67. With a down offset of 10 the Top is 36.67, which rounds to
            ' 37 when it is assigned to the integer property.
            PicLogoA.Top = 20 / 0.75 + CInt(Text23.Text)
            PicLogoA.Left = 20 + CInt(Text22.Text)
        End If
        PicLogoA.Width = bm_dest.Width
        PicLogoA.Height = bm_dest.Height
        PicLogoA.Image = bm_dest
        PicItem.Visible = True
        PicItem.BorderStyle = BorderStyle.FixedSingle
        If PicStatus = "1ST" Then
            PicItem.Top = Text36.Top + Text36.Height * 2
            PicItem.Left = PicLogoA.Left
        Else
            PicItem.Top = Text36.Top + Text36.Height * 2 + CInt(Text23.Text)
            PicItem.Left = PicLogoA.Left
        End If
        PicItem.Width = WidthSpaceForPic
        PicItem.Height = HeightSpaceForPic - 20 / 0.75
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
        ' Controls are found by name. dh from 0 to 7 covers Label20 to Label27, and only dh 0 to 3
        ' covers Text20 to Text23. Each label row sits ScrRate times 300 below the one before it.
        For dh = 0 To 7
            Me.Controls("Label2" & dh).Visible = True
            Me.Controls("Label2" & dh).Top = PicItem.Top + PicItem.Height + 20 + ScrRate * dh * 300
            Me.Controls("Label2" & dh).Left = ScrRate2 * 4800
            Me.Controls("Label2" & dh).Width = ScrRate2 * 2000
            Me.Controls("Label2" & dh).Height = ScrRate * 300
            If dh <= 3 Then
                Me.Controls("Text2" & dh).Visible = True
                Me.Controls("Text2" & dh).Top = Me.Controls("Label2" & dh).Top
                ' Me.Left was set to 0 above, so this Left works out to ScrRate2 times 6800.
                Me.Controls("Text2" & dh).Left = Me.Left + ScrRate2 * 6800
                Me.Controls("Text2" & dh).Width = ScrRate2 * 1000
                Me.Controls("Text2" & dh).Height = ScrRate * 300
            End If
        Next
        Label20.Text = "圖片寬度:"
        Label21.Text = "圖片高度:"
        Label22.Text = "右移點數:"
        Label23.Text = "下移點數:"
        Label24.Text = "原來圖片寬度: " & bm_source.Width
        Label25.Text = "原來圖片高度: " & bm_source.Height
        Label26.Text = "原來圖片右移: " & 0
        Label27.Text = "原來圖片下移: " & 0
    End Sub
    Sub ResetLogoPrint()
        ' CDbl and CInt throw when a box holds non-numeric text. CInt rounds offsets, so "2.5"
        ' becomes 2 because of banker's rounding.
        PicRateW = CDbl(Text20.Text)
        PicRateH = CDbl(Text21.Text)
        PicLeft = CInt(Text22.Text)
        PicTop = CInt(Text23.Text)
        ' In LOGOEXCEL mode both sides are also divided by 0.75. For example, width 300 at rate 1
        ' becomes 400.
        If PicType = "LOGOEXCEL" Then
            Bm_ResetDest = New Bitmap(CInt((bm_source.Width * PicRateW / 0.75)), CInt((bm_source.Height * PicRateH / 0.75)))
        Else : Bm_ResetDest = New Bitmap(CInt(bm_source.Width * PicRateW), CInt(bm_source.Height * PicRateH))
        End If
        gr_Reset = Graphics.FromImage(Bm_ResetDest)
        gr_Reset.DrawImage(bm_source, 0, 0, Bm_ResetDest.Width, Bm_ResetDest.Height)
        ' Only the Graphics object is disposed; the bitmap stays alive because both picture boxes
        ' show it.
        gr_Reset.Dispose()
        ' In LOGOEXCEL mode the offsets are used directly as the position. Other modes keep the
        ' same 20 / 0.75 and 20 margins that PicForLogoPrint uses.
        If PicType = "LOGOEXCEL" Then
            PicLogoA.Top = Text23.Text
            PicLogoA.Left = Text22.Text
        Else : PicLogoA.Top = 20 / 0.75 + CInt(Text23.Text)
            PicLogoA.Left = 20 + CInt(Text22.Text)
        End If
        PicLogoA.Width = Bm_ResetDest.Width
        PicLogoA.Height = Bm_ResetDest.Height
        PicLogoA.BorderStyle = BorderStyle.None
        PicLogoA.Image = Bm_ResetDest
        PicItem.Visible = True
        If PicType = "LOGOEXCEL" Then
            PicItem.Top = Text36.Top + Text36.Height * 2 + CInt(Text23.Text)
            PicItem.Left = PicLogoA.Left
            ' PicItem shrinks by the offsets, so moving the logo right or down reduces the space
            ' left for it. For example, WidthSpaceForPic 300 with a right offset of 20 gives 400 -
            ' 20 = 380 in LOGOEXCEL mode.
            PicItem.Width = WidthSpaceForPic / 0.75 - CInt(Text22.Text)
            PicItem.Height = HeightSpaceForPic / 0.75 - CInt(Text23.Text)
        Else
            PicItem.Top = Text36.Top + Text36.Height * 2 + CInt(Text23.Text)
            PicItem.Left = PicLogoA.Left
            PicItem.Width = WidthSpaceForPic - CInt(Text22.Text)
            PicItem.Height = HeightSpaceForPic - 20 / 0.75 - CInt(Text23.Text)
        End If
        PicItem.Image = Bm_ResetDest
    End Sub
End Class
