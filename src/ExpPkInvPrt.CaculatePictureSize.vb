' Scales a bitmap loaded from PicFileName to fit a frame eight print lines tall and half of
' CacalWidth wide, keeps its aspect ratio, and paints it with the VB6-compatible Printer. Pixel
' sizes are turned into twips by multiplying by 15. One scale factor is stored in both PicrateH
' and PicRateW, so the two axes stay in proportion. These form-level fields are shared across the
' partial class, so CacalWidth, OldCY and Printer must be set before a drawing routine runs. A
' separate routine opens the UPLTR table of an Access database through ADODB.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form
    Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    Dim TtlLin As Object
    Dim CY As Object
    Dim OldCY As Object
    Dim LINH As Single
    Dim TopLine As Object
    Dim LeftSpace As Object
    Dim TopSpace As Object
    Dim PicRateW As Object
    Dim PicrateH As Object
    Dim LinhTwip As Object
    Dim CacalWidth As Object

    ''' <summary>
    ''' Centres the picture horizontally inside a frame whose left edge is 5386.5 twips from the
    ''' page origin. With TtlLin set to 8, the Else branch runs and TopLine stays 0.
    ''' </summary>
    Public Sub CaculatePictureSize()
        LINH = 300
        Dim ChieuCaoKhung, ChieuRongKhung, TyLeKhung, ChieuCaoPic, ChieuRongPic, TyLe, NewTyle As Object
        Dim lmg As New Drawing.Bitmap(PicFileName)
        ChieuCaoKhung = LINH * 8
        ChieuRongKhung = CacalWidth / 2
        TyLeKhung = ChieuCaoKhung / ChieuRongKhung
        ChieuCaoPic = lmg.Height() * 15
        ChieuRongPic = lmg.Width() * 15
        TyLe = ChieuCaoPic / ChieuRongPic
        NewTyle = TyLeKhung / TyLe
        LINH = 300
        LinhTwip = LINH
        TtlLin = 8
        If TtlLin > 8 Then
            TopLine = ((TtlLin - 8) * LinhTwip) / 2
        Else
            TopLine = 0
        End If
        PicHeight = lmg.Height * 15
        PicWidth = lmg.Width * 15
        ' NewTyle >= 1 means the frame is relatively taller than the picture, so width limits the
        ' scale. Example: CacalWidth 9000 gives a 2400 by 4500 frame. A 300 by 300 pixel image is
        ' 4500 by 4500 twips, so NewTyle is about 0.53 and PicrateH is 2400/4500. The image is
        ' drawn 2400 square, and LeftSpace is 6436.5.
        If NewTyle >= 1 Then
            PicrateH = (CacalWidth / 2) / PicWidth
        Else
            PicrateH = (LinhTwip * 8) / PicHeight
        End If
        PicRateW = PicrateH
        TopSpace = (TopLine + ((LinhTwip * 8 - (PicHeight * PicrateH)) / 2))
        ' Offsets below 5 twips are snapped to 0.
        If TopSpace < 5 Then TopSpace = 0
        LeftSpace = 5386.5 + ((CacalWidth / 2 - PicWidth * PicRateW) / 2)
        If LeftSpace < 5 Then LeftSpace = 0
        Printer.CurrentX = LeftSpace
        ' Drawing starts TopSpace below OldCY, not at the current CY.
        Printer.CurrentY = OldCY + TopSpace
        Printer.PaintPicture(lmg, Printer.CurrentX, Printer.CurrentY, lmg.Width * 15 * PicRateW, lmg.Height * 15 * PicrateH)
    End Sub

    ''' <summary>
    ''' Math.Min picks the same factor as the NewTyle test in CaculatePictureSize. This routine
    ''' places the picture 400 twips below CY rather than relative to OldCY.
    ''' </summary>
    Public Sub CaculatePictureSizeold()
        LINH = 300
        Dim ChieuCaoKhung, ChieuRongKhung, TyLeKhung, ChieuCaoPic, ChieuRongPic, TyLe, NewTyle As Object
        Dim lmg As New Drawing.Bitmap(PicFileName)
        ChieuCaoKhung = LINH * 8
        ChieuRongKhung = CacalWidth / 2
        TyLeKhung = ChieuCaoKhung / ChieuRongKhung
        ChieuCaoPic = lmg.Height() * 15
        ChieuRongPic = lmg.Width() * 15
        TyLe = ChieuCaoPic / ChieuRongPic
        NewTyle = TyLeKhung / TyLe
        LINH = 300
        LinhTwip = LINH
        TtlLin = 8
        If TtlLin > 8 Then
            TopLine = ((TtlLin - 8) * LinhTwip) / 2
        Else
            TopLine = 0
        End If
        PicHeight = lmg.Height * 15
        PicWidth = lmg.Width * 15
        PicrateH = Math.Min(CDbl((LinhTwip * 8) / PicHeight), CDbl((CacalWidth / 2) / PicWidth))
        PicRateW = PicrateH
        TopSpace = (TopLine + ((LinhTwip * 8 - (PicHeight * PicrateH)) / 2))
        If TopSpace < 5 Then TopSpace = 0
        LeftSpace = 5386.5 + ((CacalWidth / 2 - PicWidth * PicRateW) / 2)
        If LeftSpace < 5 Then LeftSpace = 0
        Printer.CurrentX = LeftSpace
        Printer.CurrentY = CY + 400
        Printer.PaintPicture(lmg, Printer.CurrentX, Printer.CurrentY, lmg.Width * 15 * PicRateW, lmg.Height * 15 * PicrateH)
    End Sub

    Public Sub OpenUpLtrFile()
        UpLtrFile()
        SqlString = "UPLTR"
        ' đặt tên của bảng chứa đang sử dụng
        Mdb = OperDir & "UPPERLTR.MDB;"
        ' định nghĩa rằng đang sử dụng phiên bản nào của trình quản trị cơ sở dữ liệu
        UpLtrConn = New ADODB.Connection
        UpLtrRs = New ADODB.Recordset
        ' Mdb ends in a semicolon, which separates Data Source from the password key in the
        ' connection string.
        UpLtrConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
        UpLtrRs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' adCmdTableDirect opens UPLTR as a whole table, with a server-side keyset cursor and
        ' optimistic locking.
        UpLtrRs.Open(SqlString, UpLtrConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)

    End Sub
End Class
