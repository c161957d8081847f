' Shows a product picture full-screen in place of the ExpModule1 field grid, and lays out a panel
' for choosing a print kind. CmdPict_Click hides the grid and loads a picture named after the
' trimmed OPRN from PictDir. PicItem_Click closes the picture, frees the image and restores the
' grid. Which grid controls are hidden or restored depends on CaseType, and PICTOPON records "Y"
' or "N" for whether a picture is open. MatListPrtKind calls ControlHide, then places FramKind,
' its two option buttons and ExpModule1's print and return buttons, scaling vertical sizes by
' ScrRate and horizontal sizes by ScrRate2.
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Math
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    Private Sub CmdPict_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPict.Click
        ' The title bar tells the user to click the picture to close it, because PicItem_Click is
        ' the only close path.
        Me.Text = "要關閉圖片時, 請點圖片一下即可關閉 !!!!"
        CmdPict.Visible = False
        ExpModule1.CmdReturn(0).Visible = False
        ExpModule1.LblExp(0).Visible = False
        ' The MEGA layout hides Label1(100), Label1/Text1 0–18, Text1 19–28 and Label1/Text1
        ' 29–36, but leaves Label1 19–28 alone. In the second loop, Cnt = 19 hides Text1(19) and
        ' Text1(24).
        If CaseType = "MEGA" Then
            ExpModule1.Label1(100).Visible = False
            For Cnt As Integer = 0 To 18
                ExpModule1.Label1(Cnt).Visible = False
                ExpModule1.Text1(Cnt).Visible = False
            Next
            For Cnt As Integer = 19 To 23
                ExpModule1.Text1(Cnt).Visible = False
                ExpModule1.Text1(Cnt + 5).Visible = False
            Next
            For Cnt As Integer = 29 To 36
                ExpModule1.Label1(Cnt).Visible = False
                ExpModule1.Text1(Cnt).Visible = False
            Next
        Else
            ' Other layouts use the contiguous pairs 0–32.
            For Cnt As Integer = 0 To 32
                ExpModule1.Label1(Cnt).Visible = False
                ExpModule1.Text1(Cnt).Visible = False
            Next
        End If
        If Trim(OPRN) <> "" And IsDBNull(OPRN) <> True Then
            ' The extensions are tried in the order BMP, JPG, PNG, so the first file found wins
            ' when several exist.
            If Dir(PictDir & Trim(OPRN) & ".BMP", FileAttribute.Normal) <> "" Then
                ' The Bitmap stays assigned to PicItem until PicItem_Click disposes it.
                Dim Temp1 As Bitmap = New Bitmap(PictDir & Trim(OPRN) & ".BMP")
                PicItem.Dock = DockStyle.Fill
                PicItem.Visible = True
                PicItem.AutoSize = True
                ' Zoom scales the picture to the docked box while keeping its aspect ratio.
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.Image = Temp1
                PICTOPON = "Y"
            ElseIf Dir(PictDir & Trim(OPRN) & ".JPG", FileAttribute.Normal) <> "" Then
                Dim Temp1 As Bitmap = New Bitmap(PictDir & Trim(OPRN) & ".JPG")
                PicItem.Dock = DockStyle.Fill
                PicItem.Visible = True
                PicItem.AutoSize = True
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.Image = Temp1
                PICTOPON = "Y"
            Else
                If Dir(PictDir & Trim(OPRN) & ".PNG", FileAttribute.Normal) <> "" Then
                    Dim Temp1 As Bitmap = New Bitmap(PictDir & Trim(OPRN) & ".PNG")
                    PicItem.Dock = DockStyle.Fill
                    PicItem.Visible = True
                    PicItem.AutoSize = True
                    PicItem.SizeMode = PictureBoxSizeMode.Zoom
                    PicItem.Image = Temp1
                    PICTOPON = "Y"
                Else
                    ' When no file matches, the user is told and the same controls hidden above
                    ' are shown again. Focus returns to the first field and PICTOPON is set to
                    ' "N".
                    MsgBox("此生產編號沒有圖片 !!!")
                    ExpModule1.CmdReturn(0).Visible = True
                    CmdPict.Visible = True
                    ExpModule1.LblExp(0).Visible = True
                    If CaseType = "MEGA" Then
                        ExpModule1.Label1(100).Visible = True
                        For Cnt As Integer = 0 To 18
                            ExpModule1.Label1(Cnt).Visible = True
                            ExpModule1.Text1(Cnt).Visible = True
                        Next
                        For Cnt As Integer = 19 To 23
                            ExpModule1.Text1(Cnt).Visible = True
                            ExpModule1.Text1(Cnt + 5).Visible = True
                        Next
                        For Cnt As Integer = 29 To 36
                            ExpModule1.Label1(Cnt).Visible = True
                            ExpModule1.Text1(Cnt).Visible = True
                        Next
                    Else
                        For Cnt As Integer = 0 To 32
                            ExpModule1.Label1(Cnt).Visible = True
                            ExpModule1.Text1(Cnt).Visible = True
                        Next
                    End If
                    ExpModule1.Text1(0).Focus()
                    PICTOPON = "N"
                End If
            End If
        Else
            ' A blank OPRN goes straight to the close routine, which restores the grid.
            PicItem_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Undoes CmdPict_Click by hiding the picture and re-showing every control it hid, using the
    ''' same CaseType split.
    ''' </summary>
    Private Sub PicItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicItem.Click
        PicItem.Visible = False
        If PicItem.Image IsNot Nothing Then
            ' The image is detached before it is disposed, so the PictureBox never holds a
            ' disposed image. Disposing also releases the file that a Bitmap loaded from disk
            ' keeps open.
            Dim OldImage As Image = PicItem.Image
            PicItem.Image = Nothing
            OldImage.Dispose()
        End If
        CmdPict.Visible = True
        ExpModule1.CmdReturn(0).Visible = True
        ExpModule1.LblExp(0).Visible = True
        If CaseType = "MEGA" Then
            ExpModule1.Label1(100).Visible = True
            For Cnt As Integer = 0 To 18
                ExpModule1.Label1(Cnt).Visible = True
                ExpModule1.Text1(Cnt).Visible = True
            Next
            For Cnt As Integer = 19 To 23
                ExpModule1.Text1(Cnt).Visible = True
                ExpModule1.Text1(Cnt + 5).Visible = True
            Next
            For Cnt As Integer = 29 To 36
                ExpModule1.Label1(Cnt).Visible = True
                ExpModule1.Text1(Cnt).Visible = True
            Next
        Else
            For Cnt As Integer = 0 To 32
                ExpModule1.Label1(Cnt).Visible = True
                ExpModule1.Text1(Cnt).Visible = True
            Next
        End If
        ExpModule1.Text1(0).Focus()
    End Sub
    Public Sub MatListPrtKind()
        ControlHide()
        FramKind.Visible = True
        ' ScrRate scales vertical values and ScrRate2 scales horizontal ones. With both equal to
        ' 1, the frame spans 1000–2000 vertically and is 7600 wide.
        FramKind.Top = CInt(ScrRate * 1000)
        FramKind.Left = CInt(ScrRate2 * 1000)
        FramKind.Height = CInt(ScrRate * 1000)
        FramKind.Width = CInt(ScrRate2 * 7600)
        FramKind.Text = "選擇列印種類"
        For CntI As Integer = 0 To 1
            ' The options are looked up by name ("OptKind0", "OptKind1"), so they must be direct
            ' children of FramKind.
            FramKind.Controls("OptKind" & CntI).Visible = True
            FramKind.Controls("OptKind" & CntI).Top = CInt(ScrRate * 300)
            ' With ScrRate2 = 1, option 0 sits at 1000 and option 1 at 3800. Each is 2800 wide, so
            ' the two sit side by side.
            FramKind.Controls("OptKind" & CntI).Left = CInt(ScrRate2 * 1000 + ScrRate2 * CntI * 2800)
            FramKind.Controls("OptKind" & CntI).Height = CInt(ScrRate * 400)
            FramKind.Controls("OptKind" & CntI).Width = CInt(ScrRate2 * 2800)
        Next
        OptKind0.Text = "選某幾筆印表"
        OptKind1.Text = "全部一起印"
        ' The "selected records" kind is the default choice.
        OptKind0.Checked = True
        ExpModule1.CmdPrt.Visible = True
        ' The print and return buttons stack below the frame at 3500 and 4500. They share the
        ' frame's left edge and width.
        ExpModule1.CmdPrt.Top = CInt(ScrRate * 3500)
        ExpModule1.CmdPrt.Left = CInt(ScrRate2 * 1000)
        ExpModule1.CmdPrt.Height = CInt(ScrRate * 600)
        ExpModule1.CmdPrt.Width = CInt(ScrRate2 * 7600)
        ExpModule1.CmdPrt.Text = "選好以後請點此處一下以便選項及列印工作 !!!!"
        ExpModule1.CmdReturn(0).Visible = True
        ExpModule1.CmdReturn(0).Top = CInt(ScrRate * 4500)
        ExpModule1.CmdReturn(0).Left = CInt(ScrRate2 * 1000)
        ExpModule1.CmdReturn(0).Height = CInt(ScrRate * 600)
        ExpModule1.CmdReturn(0).Width = CInt(ScrRate2 * 7600)
        ExpModule1.CmdReturn(0).Text = "不要印表, 請點此處一下返回 !!!!"
    End Sub
End Class
