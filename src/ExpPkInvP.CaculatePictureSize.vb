' Places a picture file on the Excel report sheet, scaled to fit a block eight rows high and half
' the computed width, and handles page breaks before the picture. CaculatePictureSize reads the
' bitmap's pixel size and converts it to points. It derives the scale factors PicrateH and
' PicRateW, then centres the picture in the right half of the block anchored two rows below
' RowTrn. pIP2oLD relies on the PicrateH left by a previous sizing pass to decide whether the
' picture still fits in PAGEREST. If it does not, it pads the page with a footer row, starts a new
' page and reprints the title. OpenUpLtrFile opens the UPLTR table through ADODB.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports ADODB
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Dim XFont As Font
    Dim Xsz As SizeF
    Dim Pag As Integer
    Dim TtlLin As Object
    Dim LINH As Single
    Dim PAGEREST As Object
    Dim PAGEHIGH As Object
    Dim MTIT As Object

    Dim RowTrn As Double
    Dim Range1 As Object
    Dim Range2 As Object

    Dim TopLine As Object
    Dim LeftSpace As Object
    Dim TopSpace As Object
    Dim PicRateW As Object
    Dim PicrateH As Object
    Dim LinhTwip As Object
    Dim CacalWidth As Object
    Public Sub CaculatePictureSize()
        Dim PicHerd As Bitmap
        Dim PicItemHerd As Microsoft.Office.Interop.Excel.Range

        PicHerd = New Bitmap(PicFileName)
        PicHeight = PicHerd.Height
        PicItemHerd = oSheet.Cells(RowTrn + 2, 1)

        '-----Initialize, before print Six Product and Heading
        LINH = 15.2851
        ' Converts the row height into the unit used for the block, e.g. 15.2851 * 19.627 ≈ 300,
        ' so eight rows give 300 * 8 / 20 = 120 points.
        LinhTwip = LINH * 19.627
        TtlLin = 8 ' ROW !!
        ' TtlLin is set to 8 just above, so TopLine always ends up 0 here.
        If TtlLin > 8 Then
            TopLine = ((TtlLin - 8) * LinhTwip) / 2 / 20
        Else
            TopLine = 0
        End If
        '--Record Information for caculating Picture Location
        '--TopLine  : Location of Heading of the Invoice , PicRateW: For Random Size of Picture, LeftSpace 
        '--When only six product column , it may be less than 8
        PicHeight = PicHerd.Height * 0.75
        ' Both dimensions are scaled by 0.75 to turn pixels into points.
        PicWidth = PicHerd.Width * 0.75
        PicHerd.Dispose()
        PicrateH = PicHeight / (LinhTwip * 8 / 20)
        ' Width is compared with half of CacalWidth, so CacalWidth must be set before this runs.
        PicRateW = PicWidth / (CacalWidth / 2 / 20)

        ' The larger ratio sets the common factor, so the aspect ratio is kept and both sides fit.
        ' A side that overflowed gets an extra 1/1.05 shrink in some branches. Example: ratios H =
        ' 1 and W = 1.2 reach the last branch, giving H = 0.833 and W = 0.833 / 1.05 ≈ 0.794.
        If PicrateH < 1 And PicRateW < 1 Then
            If PicRateW >= PicrateH Then
                PicrateH = 1 / PicRateW
                PicRateW = 1 / PicRateW

            Else
                PicRateW = 1 / PicrateH
                PicrateH = 1 / PicrateH

            End If
        Else
            If PicrateH < 1 And PicRateW > 1 Then
                PicrateH = 1 / PicRateW / 1.05
                PicRateW = 1 / PicRateW
            Else
                If PicrateH > 1 And PicRateW < 1 Then
                    PicRateW = 1 / PicrateH
                    PicrateH = 1 / PicrateH
                Else
                    If PicRateW > PicrateH Then
                        PicrateH = 1 / PicRateW
                        PicRateW = 1 / PicRateW / 1.05
                    Else
                        PicRateW = 1 / PicrateH
                        PicrateH = 1 / PicrateH / 1.05
                    End If
                End If
            End If
        End If

        ' Centres the scaled picture vertically in the block; offsets under 5 points are snapped
        ' to 0.
        TopSpace = TopLine + (((LinhTwip * 8) / 20) - (PicHeight * PicrateH)) / 2
        If TopSpace < 5 Then
            TopSpace = 0
        End If

        ' Starting at half the width puts the picture in the right half, then centres it there.
        LeftSpace = ((CacalWidth / 2) / 20) + (((CacalWidth / 2) / 20) - (PicWidth * PicRateW)) / 2
        If LeftSpace < 5 Then
            LeftSpace = 0
        End If
        oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, (PicItemHerd.Left + LeftSpace), (PicItemHerd.Top + TopSpace), PicWidth * PicRateW, PicHeight * PicrateH)

    End Sub
    Public Sub pIP2oLD()
        ' Compares the room left with the scaled picture height plus a 2% margin. On a fit it only
        ' reloads the pixel size and returns.
        If PAGEREST > PicHeight * 15 / 15.2851 * PicrateH * 1.02 Then
            Dim PicHerd As Bitmap
            PicHerd = New Bitmap(PicFileName)
            PicHeight = PicHerd.Height
            PicWidth = PicHerd.Width
            PicHerd.Dispose()
            Exit Sub
        End If
        ' A negative remainder would shrink the padding row below one line.
        If PAGEREST < 0 Then
            PAGEREST = 0
        End If

        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn

        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9

        ' The footer row absorbs the leftover page height, which pushes what follows onto a new
        ' page.
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "
        Pag = Pag + 1

        PAGEREST = PAGEHIGH
        MTIT = "2" '->Demo not print title for specially different with final version
        ExcelTitle()
        XFont = New Font("標楷體", 11)
        Xsz = g.MeasureString("附註條款:", XFont)
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn

        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = -4152
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = ""
        ' Reserves room for the picture on the fresh page with the same 0.75 pixel-to-point
        ' factor.
        PAGEREST = PAGEREST - (PicHeight * 3 / 4)
    End Sub
    Public Sub CaculatePictureSizeOLD()

        PicItem.Visible = False
        BB = DD / 1000 * 567 / 300 / 1.02
        CC = EE / 1000 * 567 / 300 / 1.02
        GG = 17.955
        FF = (BB * 1.09 - 5) * LINH

        ' FF is kept non-negative.
        If FF > 0 Then
            FF = FF
        Else
            FF = 0
        End If
    End Sub
    Public Sub OpenUpLtrFile()

        UpLtrFile()
        SqlString = "UPLTR"

        ' The trailing ";" separates Data Source from the password part of the connection string.
        Mdb = OperDir & "UPPERLTR.MDB;"
        '////INVOVE
        UpLtrConn = New ADODB.Connection
        UpLtrRs = New ADODB.Recordset
        UpLtrConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
        ''//////INVOVE
        UpLtrRs.CursorLocation = CursorLocationEnum.adUseServer
        ' A keyset cursor with optimistic locking on the table opened directly lets records be
        ' edited.
        UpLtrRs.Open(SqlString, UpLtrConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
    End Sub
End Class
