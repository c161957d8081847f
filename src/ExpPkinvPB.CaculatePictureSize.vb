' Inserts a picture file into an Excel worksheet scaled to fit an eight-row box and centred in it,
' and handles the page break before such a picture. CaculatePictureSize reads the image, derives
' scale ratios and offsets, and places it relative to the cell below RowTrn. pIP2oLD compares the
' remaining page height in PAGEREST with the scaled picture height, and when it does not fit, pads
' out the page and starts a new one. OpenUpLtrFile opens a Jet table through ADODB into connection
' and recordset fields held on ExpOdrToHistory.
Imports ADODB
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Private XFont As Font
    Private Xsz As SizeF
    Private Pag As Integer
    Private TtlLin As Object
    Private LINH As Single
    Private PAGEREST As Object, PAGEHIGH As Object
    Private MTIT As Object
    Private RowTrn As Double, Range1 As Object, Range2 As Object
    Private TopLine As Object, LeftSpace As Object, TopSpace As Object
    Private PicRateW As Object, PicrateH As Object, LinhTwip As Object
    Private CacalWidth As Object
    Public Sub CaculatePictureSize()
        Dim oneImage As New Bitmap(PicFileName)
        PicHeight = oneImage.Height
        Dim Rng As Microsoft.Office.Interop.Excel.Range
        Rng = oSheet.Cells(RowTrn + 2, 1)
        LINH = 15.2851
        LinhTwip = LINH * 19.627
        TtlLin = 8
        If TtlLin > 8 Then
            TopLine = (TtlLin - 8) * LinhTwip / 2 / 20
        Else
            TopLine = 0
        End If
        ' Pixels times 0.75 gives points at 96 DPI, the unit that Shapes.AddPicture takes.
        PicHeight = oneImage.Height * 0.75
        PicWidth = oneImage.Width * 0.75
        oneImage.Dispose()
        ' LINH times 19.627 is about 300, so the box height is about 120 points. Example: a
        ' 400x300 pixel image becomes 300x225 points, so PicrateH is 1.875.
        PicrateH = PicHeight / (LinhTwip * 8 / 20)
        PicRateW = PicWidth / (CacalWidth / 2 / 20)
        ' Each branch scales both axes by the reciprocal of the larger ratio, so the tighter
        ' dimension fills the box. Where a ratio exceeds 1, the other axis is shrunk by a further
        ' 0.95.
        If PicrateH < 1 And PicRateW < 1 Then
            If PicRateW >= PicrateH Then
                PicrateH = 1 / PicRateW
                PicRateW = 1 / PicRateW
            Else
                PicRateW = 1 / PicrateH
                PicrateH = 1 / PicrateH
            End If
        ElseIf PicrateH < 1 And PicRateW > 1 Then
            PicrateH = 1 / PicRateW
            PicRateW = (1 / PicRateW) * 0.95
        ElseIf PicrateH > 1 And PicRateW < 1 Then
            PicRateW = 1 / PicrateH
            PicrateH = (1 / PicrateH) * 0.95
        ElseIf PicRateW > PicrateH Then
            PicrateH = 1 / PicRateW
            PicRateW = (1 / PicRateW) * 0.95
        Else
            PicRateW = 1 / (PicrateH)
            PicrateH = (1 / PicrateH) * 0.95
        End If
        ' Centres the picture vertically. A gap under 5 points is treated as 0.
        TopSpace = TopLine + ((LinhTwip * 8 / 20 - PicHeight * PicrateH) / 2)
        If TopSpace < 5 Then
            TopSpace = 0
        End If
        ' Places the picture in the right half of CacalWidth and centres it there.
        LeftSpace = CacalWidth / 2 / 20 + (CacalWidth / 2 / 20 - PicWidth * PicRateW) / 2
        If LeftSpace < 5 Then
            LeftSpace = 0
        End If
        oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, Rng.Left + LeftSpace, Rng.Top + TopSpace, PicWidth * PicRateW, PicHeight * PicrateH)
    End Sub

    Public Sub pIP2oLD()
        ' When the picture fits, this branch exits with PicHeight and PicWidth reset to raw pixel
        ' sizes rather than scaled ones.
        If PAGEREST > (PicHeight * 15 / 15.2851 * PicrateH) * 1.02 Then
            Dim oneImage As New Bitmap(PicFileName)
            PicHeight = oneImage.Height
            PicWidth = oneImage.Width
            oneImage.Dispose()
            Exit Sub
        End If
        If PAGEREST < 0 Then PAGEREST = 0
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "K" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Makes the footer row tall enough to fill whatever is left of the current page.
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "
        Pag += 1
        ' Resets the page budget only after the continuation row is written, so the new page
        ' starts full.
        PAGEREST = PAGEHIGH
        MTIT = "2"
        ExcelTitle()
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New Font("標楷體", 11)
        Xsz = g.MeasureString("附註條款:", XFont)

        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "K" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1)._Default().Text = ""
        ' Charges three quarters of the picture's height against the new page.
        PAGEREST = PAGEREST - ((PicHeight * 3) / 4)
    End Sub
    Public Sub CaculatePictureSizeOLD()
        PicItem.Visible = False
        BB = ((DD / 1000) * 567 / 300) / 1.02
        CC = ((EE / 1000) * 567 / 300) / 1.02
        GG = 17.955
        FF = ((BB * 1.09) - 5) * LINH
        If FF > 0 Then
            FF = FF
        Else
            FF = 0
        End If
    End Sub
    Public Sub OpenUpLtrFile()
        ExpOdrToHistory.UpLtrFile()
        SqlString = "UPLTR"
        Mdb = OperDir & "UPPERLTR.MDB" & ";"
        ExpOdrToHistory.UpLtrConn = New ADODB.Connection
        ExpOdrToHistory.UpLtrRs = New ADODB.Recordset
        ' The connection string takes its file path and password from Mdb and PSWD.
        ExpOdrToHistory.UpLtrConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
        ExpOdrToHistory.UpLtrRs.CursorLocation = CursorLocationEnum.adUseServer
        ' Opens the table directly with a server-side keyset cursor and optimistic locking, so
        ' rows can be updated through UpLtrRs.
        ExpOdrToHistory.UpLtrRs.Open(SqlString, ExpOdrToHistory.UpLtrConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
    End Sub
End Class
