' Opens the signature database and places a signature picture on an Excel worksheet. CallSignFile
' runs SignPictureFile, opens a Jet table through ADO, and sets RsOp29 to Y to mark Rs29 as open.
' CaculatePictureSize reads PicFileName, scales the image to fit a box 269.325 points wide and
' eight rows high at the cell two rows below RowTrn, and centres it there.
Imports System.Drawing.Drawing2D
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports Microsoft.Office.Core

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    Dim TtlLin As Object
    Dim LINH As Single
    Dim RowTrn As Double
    Dim TopLine As Object
    Dim LeftSpace As Object
    Dim TopSpace As Object
    Dim PicRateW As Object
    Dim PicrateH As Object
    Dim LinhTwip As Object
    Sub CallSignFile()
        SignPictureFile()
        ' Status Y or X selects the second signature database; any other value uses the first.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Mdb29 = "C:\TOPEXP\SIGNFILE2.MDB;"
        Else
            Mdb29 = "C:\TOPEXP\SIGNFILE.MDB;"
        End If
        SqlString29 = "TABLE1"
        Conn29 = New ADODB.Connection
        Rs29 = New ADODB.Recordset
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs29.CursorLocation = 2
        ' Index is set before Open because an index seek needs a direct table open (512) with a
        ' server-side cursor (2).
        Rs29.Index = "PICNAME"
        Rs29.Open(SqlString29, Conn29, 1, 3, 512)
        RsOp29 = "Y"
    End Sub
    Sub CaculatePictureSize()
        Dim Bmp As New System.Drawing.Bitmap(PicFileName)
        PicHeight = Bmp.Height
        Dim R As Microsoft.Office.Interop.Excel.Range
        R = oSheet.Cells(RowTrn + 2, 1)
        LINH = 15.2851
        ' LinhTwip comes to about 300, so the box height of LinhTwip * 8 / 20 is about 120 points.
        LinhTwip = LINH * 19.627
        TtlLin = 8
        ' TtlLin is set to 8 just above, so TopLine is always 0 here.
        If TtlLin > 8 Then
            TopLine = (((TtlLin - 8) * LinhTwip) / 2) / 20
        Else
            TopLine = 0
        End If
        ' Multiplying by 0.75 turns pixels into points at 96 dpi.
        PicHeight = Bmp.Height * 0.75
        PicWidth = Bmp.Width * 0.75
        Bmp.Dispose()

        PicrateH = PicHeight / (((LinhTwip * 8) / 20))
        PicRateW = PicWidth / 269.325
        ' Every branch scales both sides by the inverse of the larger ratio. The second and last
        ' branches cut one side by a further 5%. For example, 538.65 by 60 points gives ratios 2
        ' and 0.5, which scale the picture to 255.9 by 30.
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
            PicrateH = 1 / PicrateH
        Else
            If PicRateW > PicrateH Then
                PicrateH = 1 / PicRateW
                PicRateW = (1 / PicRateW) * 0.95
            Else
                PicRateW = 1 / PicrateH
                PicrateH = (1 / PicrateH) * 0.95
            End If
        End If
        ' Centres the scaled picture vertically in the box, and offsets under 5 points drop to 0.
        TopSpace = TopLine + (((LinhTwip * 8) / 20) - (PicHeight * PicrateH)) / 2
        If TopSpace < 5 Then
            TopSpace = 0
        End If
        ' Centres horizontally in the 269.325-point width, then shifts right by PicLeft times
        ' 0.75.
        LeftSpace = (269.325 - (PicWidth * PicRateW)) / 2 + ((PicLeft) * 15) / 20
        If LeftSpace < 5 Then
            LeftSpace = 0
        End If
        ' Both flags are true, so the picture is linked to its file and also saved with the
        ' workbook.
        oSheet.Shapes.AddPicture(PicFileName, MsoTriState.msoCTrue, MsoTriState.msoCTrue, R.Left + LeftSpace, R.Top + TopSpace, PicWidth * PicRateW, PicHeight * PicrateH)

    End Sub
End Class
