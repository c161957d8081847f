' Places a picture on the Excel sheet, scaled to fit an eight-row block, and handles a page break
' when the picture will not fit. CaculatePictureSize derives scale ratios from the row height and
' CacalWidth, then adds the shape near the cell two rows below RowTrn. pIP2oLD uses the class
' state RowTrn, Pag, PAGEREST and PAGEHIGH to write a continuation footer, call ExcelTitle and add
' a note row. OpenUpLtrFile calls UpLtrFile first, then opens the UPLTR table through ADODB.
Imports ADODB
Imports Microsoft.Office.Interop
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    Dim XFont As Font
    Dim Xsz As SizeF
    Dim Pag As Integer
    Dim TtlLin As Object
    Dim LINH As Single
    Dim PAGEREST
    Dim PAGEHIGH
    Dim RowTrn As Double
    Private TopLine, LeftSpace, TopSpace, PicRateW, PicrateH, LinhTwip, CacalWidth

    Public Sub CaculatePictureSize()
        Dim TmpBitMap As System.Drawing.Bitmap, CellSelect As Excel.Range
        TmpBitMap = New Bitmap(ProSinMdl01.PicFileName)
        ProSinMdl01.PicHeight = TmpBitMap.Height
        CellSelect = oSheet.Cells(RowTrn + 2, 1)
        LINH = 15.2851

        LinhTwip = LINH * 19.627

        TtlLin = 8
        If TtlLin > 8 Then
            TopLine = ((TtlLin - 8) * LinhTwip / 2) / 20
        Else
            TopLine = (0)
        End If


        ProSinMdl01.PicHeight = TmpBitMap.Height * (3 / 4)
        ProSinMdl01.PicWidth = TmpBitMap.Width * (3 / 4)

        ' Each ratio is the picture size over its box: eight rows high and half of CacalWidth/20
        ' wide; a 200-point picture in a 100-point box gives 2.
        PicrateH = ProSinMdl01.PicHeight / ((LinhTwip * 8) / 20)
        PicRateW = ProSinMdl01.PicWidth / ((CacalWidth / 2) / 20)
        ' When both ratios are below 1, both are set to the larger of the two.
        If ((PicrateH < 1) And (PicRateW < 1)) Then
            If (PicRateW >= PicrateH) Then
                PicrateH = PicRateW
                PicRateW = PicRateW
            Else
                PicrateH = PicrateH
                PicRateW = PicrateH
            End If
        Else
            ' Only the width overflows, so both become its reciprocal, and the width is trimmed a
            ' further 5%; PicRateW 2 gives PicrateH 0.5 and PicRateW 0.475.
            If ((PicrateH < 1) And (PicRateW > 1)) Then
                PicrateH = 1 / PicRateW
                PicRateW = (1 / PicRateW) * 0.95
            Else
                If ((PicrateH > 1) And (PicRateW < 1)) Then
                    PicRateW = 1 / PicrateH
                    PicrateH = 1 / PicrateH
                Else
                    ' Both overflow, so the larger ratio sets the scale, and the 5% trim goes to
                    ' the other dimension.
                    If PicRateW > PicrateH Then
                        PicrateH = 1 / PicRateW
                        PicRateW = (1 / PicRateW) * 0.95
                    Else
                        PicRateW = 1 / PicrateH
                        PicrateH = (1 / PicrateH) * 0.95
                    End If
                End If
            End If
        End If
        ' Centres the scaled picture vertically inside the eight-row block; offsets below 5,
        ' negatives included, are dropped to 0.
        TopSpace = TopLine + ((((LinhTwip * 8) / 20) - (ProSinMdl01.PicHeight * PicrateH)) / 2)
        If TopSpace < 5 Then TopSpace = 0
        ' Starts at half the width, so the picture is centred within the right half of the box.
        LeftSpace = ((CacalWidth / 2) / 20) + (((CacalWidth / 2) / 20) - (ProSinMdl01.PicWidth * PicRateW)) / 2
        If LeftSpace < 5 Then LeftSpace = 0

        oSheet.Shapes.AddPicture(ProSinMdl01.PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, CellSelect.Left + LeftSpace, CellSelect.Top + TopSpace, ProSinMdl01.PicWidth * PicRateW, ProSinMdl01.PicHeight * PicrateH)
    End Sub

    Public Sub pIP2oLD()
        Dim TmpBitMap As System.Drawing.Bitmap
        ' The picture fits if the remaining height exceeds its converted, scaled height plus 2%;
        ' then only the pixel size is reloaded.
        If PAGEREST > ProSinMdl01.PicHeight * 15 / 15.2851 * PicrateH * 1.02 Then
            TmpBitMap = New Bitmap(ProSinMdl01.PicFileName)
            ProSinMdl01.PicHeight = TmpBitMap.Height
            ProSinMdl01.PicWidth = TmpBitMap.Width
        Else
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1

            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()

            oXL.Range(Range1).HorizontalAlignment = 3

            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10

            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

            ' The footer row absorbs whatever height is left on the page, so the next title starts
            ' a new page.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST

            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "

            Pag = Pag + 1
            ' Resets the remaining height for the new page before the title and note rows are
            ' placed.
            PAGEREST = PAGEHIGH

            MTIT = "2"

            ExcelTitle()

            '附註條款

            XFont = New Font("標楷體", 11)
            Xsz = g.MeasureString("附註條款:", XFont)

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True

            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1)().Text = ""

            ' Reserves room for the picture on the new page: three quarters of its pixel height.
            PAGEREST = PAGEREST - (ProSinMdl01.PicHeight * 3 / 4) '附註上面一行
        End If

    End Sub

    Public Sub CaculatePictureSizeOLD()
        PicItem.Visible = False
        ProSinMdl01.BB = ProSinMdl01.DD / 1000 * 567 / 300 / 1.02
        ProSinMdl01.CC = ProSinMdl01.EE / 1000 * 567 / 300 / 1.02

        '照片
        ProSinMdl01.GG = 17.955
        ProSinMdl01.FF = ((ProSinMdl01.BB * 1.09) - 5) * LINH
        ' FF is kept non-negative.
        If ProSinMdl01.FF > 0 Then
            ProSinMdl01.FF = ProSinMdl01.FF
        Else
            ProSinMdl01.FF = 0
        End If
    End Sub

    Public Sub OpenUpLtrFile()

        UpLtrFile()

        SqlString = "UPLTR"

        ' Mdb ends with a semicolon, so the password clause can be appended straight after it.
        Mdb = OperDir & "UPPERLTR.MDB;"
        UpLtrConn = New ADODB.Connection
        UpLtrRs = New ADODB.Recordset

        UpLtrConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb & "Jet OLEDB:Database Password=" & PSWD & ";")
        UpLtrRs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' Opens the table itself as an editable keyset with optimistic locking and a server-side
        ' cursor.
        UpLtrRs.Open(SqlString, UpLtrConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
    End Sub
End Class
