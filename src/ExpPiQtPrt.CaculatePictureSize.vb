' Scales a bitmap to fit a box 2400 twips high and half of CacalWidth wide, keeping its
' proportions, then paints it on Printer at OldCY plus a centring offset. Pixels are converted to
' twips at 15 per pixel.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports ADODB
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form
    Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    Dim TtlLin, OldCY As Object
    Dim LINH As Single
    Dim TopLine, LeftSpace, TopSpace, PicRateW, PicrateH, LinhTwip, CacalWidth As Object

    Sub CaculatePictureSize()
        Dim Rat0, NewLinH
        Dim OldW, OldH
        Dim OldPicRate
        LINH = 300
        Dim TmpPic As Bitmap
        TmpPic = New System.Drawing.Bitmap(PicFileName)
        OldH = LINH * 8
        OldW = CacalWidth / 2
        Rat0 = OldH / OldW
        OldH = TmpPic.Height * 15
        OldW = TmpPic.Width * 15
        OldPicRate = OldH / OldW

        ' Box ratio over picture ratio: at 1 or more the picture is relatively wider, so width
        ' sets the scale.
        NewLinH = Rat0 / OldPicRate

        LINH = 300
        LinhTwip = LINH
        TtlLin = 8
        If TtlLin > 8 Then
            TopLine = ((TtlLin - 8) * LinhTwip) / 2
        Else
            TopLine = 0
        End If
        PicHeight = TmpPic.Height * 15
        PicWidth = TmpPic.Width * 15
        ' Example: CacalWidth 9600 makes a 4800 x 2400 box; a 200 x 100 pixel picture is 3000 x
        ' 1500 twips, so NewLinH is 1 and the scale is 4800 / 3000.
        If NewLinH >= 1 Then
            PicrateH = (CacalWidth / 2) / PicWidth
        Else
            PicrateH = (LinhTwip * 8) / PicHeight
        End If
        ' In that example both scales are 1.6, drawing 4800 x 2400 twips.
        PicRateW = PicrateH
        ' In that example, (2400 - 1500 * 1.6) / 2 gives 0.
        TopSpace = TopLine + ((LinhTwip * 8 - PicHeight * PicrateH) / 2)
        If TopSpace < 5 Then TopSpace = 0
        ' Centres within half of CacalWidth after a fixed offset: 5386.5 + (4800 - 4800)/2 = 5386.5.
        ' Offsets under 5 twips become 0.
        LeftSpace = 5386.5 + ((CacalWidth / 2 - PicWidth * PicRateW) / 2)
        If LeftSpace < 5 Then LeftSpace = 0
        Printer.CurrentX = LeftSpace
        Printer.CurrentY = OldCY + TopSpace
        Printer.PaintPicture(TmpPic, Printer.CurrentX, Printer.CurrentY, TmpPic.Width * 15 * PicRateW, TmpPic.Height * 15 * PicrateH)

    End Sub
End Class
