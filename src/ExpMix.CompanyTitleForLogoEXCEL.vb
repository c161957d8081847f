' Lays out a heading block on the form's Text30 to Text36 text boxes, stacked top to bottom: the
' OURCO text, the OURADD1 and OURADD2 lines, a tel/fax/email line and a fixed "PROFORMA INVOICE"
' title. Each line is measured with the shared Graphics g and tried at falling Times New Roman
' sizes until it fits a width of 718.2; the smallest size in each ladder is used whatever its
' width. PAGEHIGH holds the running top position: each placed line reads it for its Top and then
' advances it, so the lines must be placed in this order. WidthSpaceForPic and HeightSpaceForPic
' record the room left beside the centred text, and PicType picks the starting offset and the line
' spacing.
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports PELNEREX.QuareTecMdl01
Imports PELNEREX.QuareTecMdl03
Imports System.Drawing.Drawing2D

Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PAGEREST and CY change only in the 11pt contact-line branch, through late-bound Object
    ''' arithmetic, so they must hold values convertible to numbers there.
    ''' </summary>
    Dim PAGEREST As Object
    ''' <summary>
    ''' PAGEHIGH is the Top for the next text box; as an Object, its additions are late-bound and
    ''' keep fractional results until CInt rounds them for Top.
    ''' </summary>
    Dim PAGEHIGH As Object
    Dim CY As Object
    ''' <summary>
    ''' Overwritten with the fixed title text on every call before it is measured.
    ''' </summary>
    Dim PIQTTLE As Object
    ''' <summary>
    ''' Read only through CStr; tel, fax and email are also concatenated so the contact line can be
    ''' fit-tested as one string.
    ''' </summary>
    Dim OURCO As Object
    Dim OURADD1 As Object
    Dim OURADD2 As Object
    Dim OURTEL As Object
    Dim OURFAX As Object
    Dim OUREMAIL As Object
    ''' <summary>
    ''' XFont and Xsz are shared with PlaceContactLine, which uses whatever they hold when called,
    ''' so the caller must set the font and measure the whole contact line first.
    ''' </summary>
    Dim XFont As Font
    Dim Xsz As SizeF
    ''' <summary>
    ''' Every measurement dereferences g, so it must be assigned before CompanyTitleForLogoEXCEL
    ''' runs.
    ''' </summary>
    Dim g As Graphics

    Public Sub CompanyTitleForLogoEXCEL()
        ' LOGOEXCEL starts at the top with no margin; other types start 400/15 (about 26.67) down
        ' with a WidthSpaceForPic of 20, which the 20pt name branch overwrites.
        If PicType = "LOGOEXCEL" Then
            PAGEHIGH = 0
            WidthSpaceForPic = 0
        Else
            PAGEHIGH = 400 / 15
            WidthSpaceForPic = 20
        End If
        CallCstmFileA000()

        XFont = New Font("TIMES NEW ROMAN", 20)
        Xsz = g.MeasureString(CStr(OURCO), XFont)
        ' Worked example: if the name is 518.2 wide at 20pt, it fits, and WidthSpaceForPic becomes
        ' (718.2 - 518.2) / 2 - 20 = 80.
        If Xsz.Width <= 718.2 Then
            Text30.Text = CStr(OURCO)
            Text30.Font = XFont
            Text30.TextAlign = HorizontalAlignment.Center
            Text30.BorderStyle = BorderStyle.None
            Text30.Visible = True
            Text30.Height = CInt(Xsz.Height)
            Text30.Width = 718
            Text30.Top = CInt(PAGEHIGH)
            Text30.Left = 0
            ' LOGOEXCEL advances by 1.34 times the line height (a 23.0 line moves PAGEHIGH by
            ' 30.82); other types add the height plus 10/15 (about 23.67).
            If PicType = "LOGOEXCEL" Then
                PAGEHIGH = PAGEHIGH + Xsz.Height * 1.34
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If
            ' Assigned outright, not compared, because the name is the first line; later lines can
            ' only shrink it. HeightSpaceForPic marks the bottom of the name.
            WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - 20
            HeightSpaceForPic = CDbl(PAGEHIGH)
        Else
            ' At 18pt and below, WidthSpaceForPic and HeightSpaceForPic keep their starting
            ' values. PAGEHIGH advances by the bare height with no gap, and the box width comes
            ' from ScrRate2.
            XFont = New Font("TIMES NEW ROMAN", 18)
            Xsz = g.MeasureString(CStr(OURCO), XFont)
            If Xsz.Width <= 718.2 Then
                Text30.Text = CStr(OURCO)
                Text30.Font = XFont
                Text30.TextAlign = HorizontalAlignment.Center
                Text30.BorderStyle = BorderStyle.None
                Text30.Visible = True
                Text30.Height = CInt(Xsz.Height)
                Text30.Width = CInt(QuareTecMdl01.ScrRate2 * 9600)
                Text30.Top = CInt(PAGEHIGH)
                Text30.Left = 0
                PAGEHIGH = PAGEHIGH + Xsz.Height
            Else
                ' From 14pt on, the box height is ScrRate * height * 15, and PAGEHIGH advances by
                ' that same scaled amount, so the next line starts directly below. BorderStyle is
                ' left as it was.
                XFont = New Font("TIMES NEW ROMAN", 14)
                Xsz = g.MeasureString(CStr(OURCO), XFont)
                If Xsz.Width <= 718.2 Then
                    Text30.Text = CStr(OURCO)
                    Text30.Font = XFont
                    Text30.TextAlign = HorizontalAlignment.Center
                    Text30.Visible = True
                    Text30.Height = CInt(QuareTecMdl01.ScrRate * Xsz.Height * 15)
                    Text30.Width = CInt(QuareTecMdl01.ScrRate2 * 9600)
                    Text30.Top = CInt(PAGEHIGH)
                    Text30.Left = 0
                    PAGEHIGH = PAGEHIGH + QuareTecMdl01.ScrRate * Xsz.Height * 15
                Else
                    ' Last size on the ladder: it is applied with no width test, so a very long
                    ' name can still exceed 718.2.
                    XFont = New Font("TIMES NEW ROMAN", 12)
                    Xsz = g.MeasureString(CStr(OURCO), XFont)
                    Text30.Text = CStr(OURCO)
                    Text30.Font = XFont
                    Text30.TextAlign = HorizontalAlignment.Center
                    Text30.Visible = True
                    Text30.Height = CInt(QuareTecMdl01.ScrRate * Xsz.Height * 15)
                    Text30.Width = CInt(QuareTecMdl01.ScrRate2 * 9600)
                    Text30.Top = CInt(PAGEHIGH)
                    Text30.Left = 0
                    PAGEHIGH = PAGEHIGH + QuareTecMdl01.ScrRate * Xsz.Height * 15
                End If
            End If
        End If

        XFont = New Font("TIMES NEW ROMAN", 12)
        Xsz = g.MeasureString(CStr(OURADD1), XFont)
        If Xsz.Width <= 718.2 Then
            Text31.Text = CStr(OURADD1)
            Text31.Font = XFont
            Text31.TextAlign = HorizontalAlignment.Center
            Text31.BorderStyle = BorderStyle.None
            Text31.Visible = True
            Text31.Height = CInt(Xsz.Height)
            Text31.Width = 718
            Text31.Top = CInt(PAGEHIGH)
            Text31.Left = 0
            If PicType = "LOGOEXCEL" Then
                PAGEHIGH = PAGEHIGH + Xsz.Height * 1.34
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If
            ' Keeps the smaller margin. If the name left 80 and the address is 618.2 wide, (718.2
            ' - 618.2) / 2 - 20 = 30, so WidthSpaceForPic drops to 30.
            If WidthSpaceForPic > (718.2 - Xsz.Width) / 2 - 20 Then WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - 20
            HeightSpaceForPic = CDbl(PAGEHIGH)
        Else
            ' At 11pt the margin can still shrink, but HeightSpaceForPic is not moved, so it stays
            ' at the bottom of the last line that fit at full size.
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(CStr(OURADD1), XFont)
            If Xsz.Width <= 718.2 Then
                Text31.Text = CStr(OURADD1)
                Text31.Font = XFont
                Text31.TextAlign = HorizontalAlignment.Center
                Text31.Visible = True
                Text31.Height = CInt(Xsz.Height)
                Text31.Width = 718
                Text31.Top = CInt(PAGEHIGH)
                Text31.Left = 0
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
                If WidthSpaceForPic > (718.2 - Xsz.Width) / 2 - 20 Then WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - 20
            Else
                XFont = New Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(CStr(OURADD1), XFont)
                If Xsz.Width <= 718.2 Then
                    Text31.Text = CStr(OURADD1)
                    Text31.Font = XFont
                    Text31.TextAlign = HorizontalAlignment.Center
                    Text31.Visible = True
                    Text31.Height = CInt(QuareTecMdl01.ScrRate * Xsz.Height * 15)
                    Text31.Width = CInt(QuareTecMdl01.ScrRate2 * 9600)
                    Text31.Top = CInt(PAGEHIGH)
                    Text31.Left = 0
                    PAGEHIGH = PAGEHIGH + QuareTecMdl01.ScrRate * Xsz.Height * 15
                Else
                    XFont = New Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(CStr(OURADD1), XFont)
                    Text31.Text = CStr(OURADD1)
                    Text31.Font = XFont
                    Text31.TextAlign = HorizontalAlignment.Center
                    Text31.Visible = True
                    Text31.Height = CInt(QuareTecMdl01.ScrRate * Xsz.Height * 15)
                    Text31.Width = CInt(QuareTecMdl01.ScrRate2 * 9600)
                    Text31.Top = CInt(PAGEHIGH)
                    Text31.Left = 0
                    PAGEHIGH = PAGEHIGH + QuareTecMdl01.ScrRate * Xsz.Height * 15
                End If
            End If
        End If

        ' Same ladder as OURADD1, except that this 11pt branch uses the ScrRate-scaled height and
        ' does not touch WidthSpaceForPic.
        XFont = New Font("TIMES NEW ROMAN", 12)
        Xsz = g.MeasureString(CStr(OURADD2), XFont)
        If Xsz.Width <= 718.2 Then
            Text32.Text = CStr(OURADD2)
            Text32.Font = XFont
            Text32.TextAlign = HorizontalAlignment.Center
            Text32.BorderStyle = BorderStyle.None
            Text32.Visible = True
            Text32.Height = CInt(Xsz.Height)
            Text32.Width = 718
            Text32.Top = CInt(PAGEHIGH)
            Text32.Left = 0
            If PicType = "LOGOEXCEL" Then
                PAGEHIGH = PAGEHIGH + Xsz.Height * 1.34
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If
            If WidthSpaceForPic > (718.2 - Xsz.Width) / 2 - 20 Then WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - 20
            HeightSpaceForPic = CDbl(PAGEHIGH)
        Else
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(CStr(OURADD2), XFont)
            If Xsz.Width <= 718.2 Then
                Text32.Text = CStr(OURADD2)
                Text32.Font = XFont
                Text32.TextAlign = HorizontalAlignment.Center
                Text32.Visible = True
                Text32.Height = CInt(QuareTecMdl01.ScrRate * Xsz.Height * 15)
                Text32.Width = CInt(QuareTecMdl01.ScrRate2 * 9600)
                Text32.Top = CInt(PAGEHIGH)
                Text32.Left = 0
                PAGEHIGH = PAGEHIGH + QuareTecMdl01.ScrRate * Xsz.Height * 15
            Else
                XFont = New Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(CStr(OURADD2), XFont)
                If Xsz.Width <= 718.2 Then
                    Text32.Text = CStr(OURADD2)
                    Text32.Font = XFont
                    Text32.TextAlign = HorizontalAlignment.Center
                    Text32.Visible = True
                    Text32.Height = CInt(QuareTecMdl01.ScrRate * Xsz.Height * 15)
                    Text32.Width = CInt(QuareTecMdl01.ScrRate2 * 9600)
                    Text32.Top = CInt(PAGEHIGH)
                    Text32.Left = 0
                    PAGEHIGH = PAGEHIGH + QuareTecMdl01.ScrRate * Xsz.Height * 15
                Else
                    XFont = New Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(CStr(OURADD2), XFont)
                    Text32.Text = CStr(OURADD2)
                    Text32.Font = XFont
                    Text32.TextAlign = HorizontalAlignment.Center
                    Text32.Visible = True
                    Text32.Height = CInt(QuareTecMdl01.ScrRate * Xsz.Height * 15)
                    Text32.Width = CInt(QuareTecMdl01.ScrRate2 * 9600)
                    Text32.Top = CInt(PAGEHIGH)
                    Text32.Left = 0
                    PAGEHIGH = PAGEHIGH + QuareTecMdl01.ScrRate * Xsz.Height * 15
                End If
            End If
        End If

        XFont = New Font("TIMES NEW ROMAN", 12)
        Xsz = g.MeasureString(CStr(OURTEL & OURFAX & OUREMAIL), XFont)
        ' 10773 is 718.2 * 15, so this is the same width limit as the other lines, tested on tel,
        ' fax and email together.
        If Xsz.Width * 15 <= 10773 Then
            Text33.Text = CStr(OURTEL)
            Text33.Font = XFont
            Text33.TextAlign = HorizontalAlignment.Left
            Text33.BorderStyle = BorderStyle.None
            Text33.Visible = True
            Text33.Height = CInt(Xsz.Height)
            ' Each box is sized to its own text, and the boxes sit edge to edge: tel at 20, fax at
            ' 20 + tel width, email at 20 + tel width + fax width.
            Text33.Width = CInt(g.MeasureString(CStr(OURTEL), XFont).Width)
            Text33.Top = CInt(PAGEHIGH)
            Text33.Left = 20
            Text34.Text = CStr(OURFAX)
            Text34.Font = XFont
            Text34.TextAlign = HorizontalAlignment.Left
            Text34.BorderStyle = BorderStyle.None
            Text34.Visible = True
            Text34.Height = CInt(Xsz.Height)
            Text34.Width = CInt(g.MeasureString(CStr(OURFAX), XFont).Width)
            Text34.Top = CInt(PAGEHIGH)
            Text34.Left = CInt(20.0 + g.MeasureString(CStr(OURTEL), XFont).Width)
            Text35.Text = CStr(OUREMAIL)
            Text35.Font = XFont
            Text35.BorderStyle = BorderStyle.None
            Text35.TextAlign = HorizontalAlignment.Left
            Text35.Visible = True
            Text35.Height = CInt(Xsz.Height)
            Text35.Width = CInt(g.MeasureString(CStr(OUREMAIL), XFont).Width)
            Text35.Top = CInt(PAGEHIGH)
            Text35.Left = CInt(20.0 + g.MeasureString(CStr(OURTEL), XFont).Width + g.MeasureString(CStr(OURFAX), XFont).Width)
            If PicType = "LOGOEXCEL" Then
                PAGEHIGH = PAGEHIGH + Xsz.Height * 1.34
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If
        Else
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(CStr(OURTEL & OURFAX & OUREMAIL), XFont)
            If Xsz.Width * 15 <= 10773 Then
                ' Only the 11pt fallback changes these: PAGEREST falls by 10 plus the scaled
                ' height and CY rises by the same amount. The 10pt and 9pt paths leave both alone.
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
                PlaceContactLine()
            Else
                XFont = New Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(CStr(OURTEL & OURFAX & OUREMAIL), XFont)
                If Xsz.Width * 15 <= 10773 Then
                    PlaceContactLine()
                Else
                    ' 9pt is the last size: PlaceContactLine runs whether or not the line fits.
                    XFont = New Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(CStr(OURTEL & OURFAX & OUREMAIL), XFont)
                    If Xsz.Width * 15 <= 10773 Then
                    End If
                    PlaceContactLine()
                End If
            End If
        End If

        ' Adds a gap of 100/15 (about 6.67) between the contact line and the title.
        PAGEHIGH = PAGEHIGH + 100 / 15
        PIQTTLE = "PROFORMA INVOICE"
        XFont = New Font("TIMES NEW ROMAN", 15)
        Xsz = g.MeasureString(CStr(PIQTTLE), XFont)
        ' The title is placed only if it fits; otherwise Text36 is left untouched and PAGEHIGH
        ' does not advance. Left is 20 plus half the free width, e.g. a 200-wide title gives 20 +
        ' 259.1, rounded to 279.
        If Xsz.Width * 15 <= 10773 Then
            Text36.Text = CStr(PIQTTLE)
            Text36.Font = XFont
            Text36.BorderStyle = BorderStyle.None
            Text36.TextAlign = HorizontalAlignment.Left
            Text36.Visible = True
            Text36.Height = CInt(Xsz.Height)
            Text36.Width = 718
            Text36.Top = CInt(PAGEHIGH)
            Text36.Left = CInt(20 + (718.2 - Xsz.Width) / 2)
            PAGEHIGH = PAGEHIGH + Xsz.Height + 1
        End If
        ' Leaves XFont at 10pt after the call, for any later code that reads it.
        XFont = New Font("TIMES NEW ROMAN", 10)
    End Sub

    ''' <summary>
    ''' Places tel, fax and email side by side in the current XFont at PAGEHIGH, then moves
    ''' PAGEHIGH below the line as the 12pt line does (CompanyTitleForLogoEXCEL and
    ''' CompanyTitleForLogoPrint).
    ''' </summary>
    Private Sub PlaceContactLine()
        ' Each width is measured once and reused for both the box widths and the running Left
        ' offsets of the fax and email boxes.
        Dim telW As Single = g.MeasureString(CStr(OURTEL), XFont).Width
        Dim faxW As Single = g.MeasureString(CStr(OURFAX), XFont).Width
        Text33.Text = CStr(OURTEL)
        Text33.Font = XFont
        Text33.TextAlign = HorizontalAlignment.Left
        Text33.BorderStyle = BorderStyle.None
        Text33.Visible = True
        Text33.Height = CInt(Xsz.Height)
        Text33.Width = CInt(telW)
        Text33.Top = CInt(PAGEHIGH)
        Text33.Left = 20
        Text34.Text = CStr(OURFAX)
        Text34.Font = XFont
        Text34.TextAlign = HorizontalAlignment.Left
        Text34.BorderStyle = BorderStyle.None
        Text34.Visible = True
        Text34.Height = CInt(Xsz.Height)
        Text34.Width = CInt(faxW)
        Text34.Top = CInt(PAGEHIGH)
        Text34.Left = CInt(20.0 + telW)
        Text35.Text = CStr(OUREMAIL)
        Text35.Font = XFont
        Text35.BorderStyle = BorderStyle.None
        Text35.TextAlign = HorizontalAlignment.Left
        Text35.Visible = True
        Text35.Height = CInt(Xsz.Height)
        Text35.Width = CInt(g.MeasureString(CStr(OUREMAIL), XFont).Width)
        Text35.Top = CInt(PAGEHIGH)
        Text35.Left = CInt(20.0 + telW + faxW)
        ' Uses the same spacing rule as the 12pt contact line, so PAGEHIGH ends up below this line
        ' whichever size was chosen.
        If PicType = "LOGOEXCEL" Then
            PAGEHIGH = PAGEHIGH + Xsz.Height * 1.34
        Else
            PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
        End If
    End Sub

End Class
