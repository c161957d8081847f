' Lays out a letterhead by filling text boxes Text30 to Text36 with the company name, two address
' lines, a contact line and the PROFORMA INVOICE title, stacked downward. PAGEHIGH is the shared
' running vertical position: each block is placed at PAGEHIGH and then pushes it down by its own
' height, so the order of the blocks fixes their order on the page. For each block, Times New
' Roman sizes are tried from large to small, and the first whose measured width fits within 718.2
' is kept; the smallest size is used even if it does not fit. Along the way, WidthSpaceForPic and
' HeightSpaceForPic record the free margin beside the centred text and the height reached. PicType
' LOGOEXCEL switches to a zero start and height-times-1.34 spacing.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads PicType before CallCstmFileA000 is called and the company strings after it; writes
    ''' PAGEHIGH, WidthSpaceForPic, HeightSpaceForPic, PIQTTLE and XFont, and in one branch also
    ''' PAGEREST and CY.
    ''' </summary>
    Public Sub CompanyTitleForLogoPrint()

        ' LOGOEXCEL starts at the top with no side margin; any other PicType starts PAGEHIGH at
        ' 80/3 ≈ 26.67 and WidthSpaceForPic at (100/3)*0.6 = 20, the same 20 subtracted whenever a
        ' margin is computed below.
        If PicType = "LOGOEXCEL" Then
            PAGEHIGH = 0
            WidthSpaceForPic = 0
        Else
            PAGEHIGH = 80 / 3
            WidthSpaceForPic = (100 / 3) * 0.6
        End If
        Call CallCstmFileA000()

        'OURCO company name
        XFont = New Font("TIMES NEW ROMAN", 20)
        Xsz = g.MeasureString(OURCO, XFont)
        ' 718.2 is the usable line width: a 20pt name measuring 418.2 wide is kept, while one
        ' measuring 750 falls through to 18pt.
        If Xsz.Width <= 718.2 Then
            Text30.Text = OURCO
            Text30.Font = XFont
            Text30.TextAlign = HorizontalAlignment.Center
            Text30.BorderStyle = BorderStyle.None
            Text30.Visible = True
            Text30.Height = CInt(Xsz.Height)
            Text30.Width = 718
            ' Option Strict Off lets the Double PAGEHIGH go into the Integer Top, so the box lands
            ' on the rounded value while PAGEHIGH keeps its fraction.
            Text30.Top = PAGEHIGH
            Text30.Left = 0
            If PicType = "LOGOEXCEL" Then
                ' Worked example: a measured height of 31 advances PAGEHIGH by 41.54 under
                ' LOGOEXCEL, and otherwise by 31 + 20/30 ≈ 31.67.
                PAGEHIGH = PAGEHIGH + (Xsz.Height * 1.34)
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 20 / 30
            End If

            ' Half the space left beside the centred name, less the 20 margin: a width of 418.2
            ' gives (718.2 - 418.2)/2 - 20 = 130. This overwrites the starting value, and it is
            ' the only branch of the name block that sets either picture-space value.
            WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - (100 / 3) * 0.6
            HeightSpaceForPic = PAGEHIGH

        Else
            XFont = New Font("TIMES NEW ROMAN", 18)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                Text30.Text = OURCO
                Text30.Font = XFont
                Text30.TextAlign = HorizontalAlignment.Center
                Text30.BorderStyle = BorderStyle.None
                Text30.Visible = True
                Text30.Height = CInt(Xsz.Height)
                ' From 18pt down, the width is ScrRate2 * 9600 (0.625 * 15360) instead of the
                ' fixed 718.
                Text30.Width = ScrRate2 * (0.625 * 15360)
                Text30.Top = PAGEHIGH
                Text30.Left = 0
                PAGEHIGH = PAGEHIGH + Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 14)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    Text30.Text = OURCO
                    Text30.Font = XFont
                    Text30.TextAlign = HorizontalAlignment.Center
                    ' At 14pt and 12pt the border style is left as it was.
                    Text30.Visible = True
                    ' At 14pt and 12pt, the height and the advance are ScrRate times the measured
                    ' height times 15, rather than the plain measured height.
                    Text30.Height = ScrRate * Xsz.Height * 15
                    Text30.Width = ScrRate2 * (0.625 * 15360)
                    Text30.Top = PAGEHIGH
                    Text30.Left = 0
                    PAGEHIGH = PAGEHIGH + ScrRate * Xsz.Height * 15
                Else
                    ' Last resort: 12pt is kept whatever its measured width.
                    XFont = New Font("TIMES NEW ROMAN", 12)
                    Xsz = g.MeasureString(OURCO, XFont)
                    Text30.Text = OURCO
                    Text30.Font = XFont
                    Text30.TextAlign = HorizontalAlignment.Center
                    Text30.Visible = True
                    Text30.Height = ScrRate * Xsz.Height * 15

                    Text30.Width = ScrRate2 * (0.625 * 15360)
                    Text30.Top = PAGEHIGH
                    Text30.Left = 0
                    PAGEHIGH = PAGEHIGH + ScrRate * Xsz.Height * 15
                End If
            End If
        End If

        'OURADD1 company address 1
        XFont = New Font("TIMES NEW ROMAN", 12)
        Xsz = g.MeasureString(OURADD1, XFont)
        If Xsz.Width <= 718.2 Then
            Text31.Text = OURADD1
            Text31.Font = XFont
            Text31.TextAlign = HorizontalAlignment.Center
            Text31.BorderStyle = BorderStyle.None
            Text31.Visible = True
            Text31.Height = CInt(Xsz.Height)
            Text31.Width = 718
            Text31.Top = PAGEHIGH
            Text31.Left = 0
            If PicType = "LOGOEXCEL" Then
                PAGEHIGH = PAGEHIGH + (Xsz.Height * 1.34)
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 20 / 30
            End If
            ' Keeps the smaller of the current margin and this line's own margin, so the picture
            ' space fits beside the widest of the lines measured so far at their first size.
            If WidthSpaceForPic > (718.2 - Xsz.Width) / 2 - (100 / 3) * 0.6 Then
                WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - (100 / 3) * 0.6
            End If
            ' HeightSpaceForPic follows PAGEHIGH only when this line fits at 12pt; at smaller
            ' sizes it keeps the value from the name block.
            HeightSpaceForPic = PAGEHIGH
        Else
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(OURADD1, XFont)
            If Xsz.Width <= 718.2 Then
                Text31.Text = OURADD1
                Text31.Font = XFont
                Text31.TextAlign = HorizontalAlignment.Center
                Text31.Visible = True
                Text31.Height = CInt(Xsz.Height)
                Text31.Width = 718
                Text31.Top = PAGEHIGH
                Text31.Left = 0
                ' At 11pt, the non-LOGOEXCEL spacing is used whatever PicType is, and the margin
                ' is still tightened, but HeightSpaceForPic is not.
                PAGEHIGH = PAGEHIGH + Xsz.Height + 20 / 30
                If WidthSpaceForPic > (718.2 - Xsz.Width) / 2 - (100 / 3) * 0.6 Then
                    WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - (100 / 3) * 0.6
                End If
            Else
                XFont = New Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(OURADD1, XFont)
                If Xsz.Width <= 718.2 Then
                    Text31.Text = OURADD1
                    Text31.Font = XFont
                    Text31.TextAlign = HorizontalAlignment.Center
                    Text31.Visible = True
                    ' At 10pt and 9pt, neither picture-space value changes.
                    Text31.Height = ScrRate * Xsz.Height * 15
                    Text31.Width = ScrRate2 * (0.625 * 15360)
                    Text31.Top = PAGEHIGH
                    Text31.Left = 0
                    PAGEHIGH = PAGEHIGH + ScrRate * Xsz.Height * 15
                Else
                    XFont = New Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    Text31.Text = OURADD1
                    Text31.Font = XFont
                    Text31.TextAlign = HorizontalAlignment.Center
                    Text31.Visible = True
                    Text31.Height = ScrRate * Xsz.Height * 15
                    Text31.Width = ScrRate2 * (0.625 * 15360)
                    Text31.Top = PAGEHIGH
                    Text31.Left = 0
                    PAGEHIGH = PAGEHIGH + ScrRate * Xsz.Height * 15
                End If
            End If

        End If

        'OURADD2 company address 2
        XFont = New Font("TIMES NEW ROMAN", 12)
        Xsz = g.MeasureString(OURADD2, XFont)
        If Xsz.Width <= 718.2 Then
            Text32.Text = OURADD2
            Text32.Font = XFont
            Text32.TextAlign = HorizontalAlignment.Center
            Text32.BorderStyle = BorderStyle.None
            Text32.Visible = True
            Text32.Height = CInt(Xsz.Height)
            Text32.Width = 718
            Text32.Top = PAGEHIGH
            Text32.Left = 0
            If PicType = "LOGOEXCEL" Then
                PAGEHIGH = PAGEHIGH + (Xsz.Height * 1.34)
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 20 / 30

            End If
            ' Same minimum rule as for address 1, so a wider second address shrinks the picture
            ' margin further.
            If WidthSpaceForPic > (718.2 - Xsz.Width) / 2 - (100 / 3) * 0.6 Then
                WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - (100 / 3) * 0.6
            End If
            HeightSpaceForPic = PAGEHIGH

        Else
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                Text32.Text = OURADD2
                Text32.Font = XFont
                Text32.TextAlign = HorizontalAlignment.Center
                Text32.Visible = True
                ' Unlike address 1, the 11pt branch here already uses ScrRate scaling and leaves
                ' both picture-space values alone.
                Text32.Height = ScrRate * Xsz.Height * 15
                Text32.Width = ScrRate2 * (0.625 * 15360)
                Text32.Top = PAGEHIGH
                Text32.Left = 0
                PAGEHIGH = PAGEHIGH + ScrRate * Xsz.Height * 15
            Else
                XFont = New Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(OURADD2, XFont)
                If Xsz.Width <= 718.2 Then
                    Text32.Text = OURADD2
                    Text32.Font = XFont
                    Text32.TextAlign = HorizontalAlignment.Center

                    Text32.Visible = True
                    Text32.Height = ScrRate * Xsz.Height * 15
                    Text32.Width = ScrRate2 * (0.625 * 15360)
                    Text32.Top = PAGEHIGH
                    Text32.Left = 0
                    PAGEHIGH = PAGEHIGH + ScrRate * Xsz.Height * 15
                Else
                    XFont = New Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(OURADD2, XFont)
                    Text32.Text = OURADD2
                    Text32.Font = XFont
                    Text32.TextAlign = HorizontalAlignment.Center
                    Text32.Visible = True
                    Text32.Height = ScrRate * Xsz.Height * 15
                    Text32.Width = ScrRate2 * (0.625 * 15360)
                    Text32.Top = PAGEHIGH
                    Text32.Left = 0
                    PAGEHIGH = PAGEHIGH + ScrRate * Xsz.Height * 15
                End If
            End If

        End If

        XFont = New Font("TIMES NEW ROMAN", 12)
        ' The three contact strings are measured joined because they share one line; 10773 is
        ' 718.2 * 15, the same line width in units of 15.
        Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
        If Xsz.Width * 15 <= 10773 Then
            Text33.Text = OURTEL
            Text33.Font = XFont
            Text33.TextAlign = HorizontalAlignment.Left
            Text33.BorderStyle = BorderStyle.None
            Text33.Visible = True
            Text33.Height = CInt(Xsz.Height)
            ' Each contact box is as wide as its own text at 12pt, while the height comes from the
            ' joined measurement.
            Text33.Width = CInt(g.MeasureString(OURTEL, XFont).Width)
            Text33.Top = PAGEHIGH
            Text33.Left = 20
            Text34.Text = OURFAX
            Text34.Font = XFont
            Text34.TextAlign = HorizontalAlignment.Left
            Text34.BorderStyle = BorderStyle.None
            Text34.Visible = True
            Text34.Height = CInt(Xsz.Height)
            Text34.Width = CInt(g.MeasureString(OURFAX, XFont).Width)
            Text34.Top = PAGEHIGH
            ' Each box starts where the previous one ends: with TEL 100 wide, the fax box starts
            ' at 20 + 100 = 120.
            Text34.Left = CInt(20.0 + g.MeasureString(OURTEL, XFont).Width)
            Text35.Text = OUREMAIL
            Text35.Font = XFont
            Text35.BorderStyle = BorderStyle.None
            Text35.TextAlign = HorizontalAlignment.Left
            Text35.Visible = True
            Text35.Height = CInt(Xsz.Height)
            Text35.Width = CInt(g.MeasureString(OUREMAIL, XFont).Width)
            Text35.Top = PAGEHIGH
            ' Continuing the example, with FAX 120 wide the email box starts at 20 + 100 + 120 =
            ' 240.
            Text35.Left = CInt(20.0 + g.MeasureString(OURTEL, XFont).Width + g.MeasureString(OURFAX, XFont).Width)
            If PicType = "LOGOEXCEL" Then
                PAGEHIGH = PAGEHIGH + (Xsz.Height * 1.34)
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 20 / 30
            End If
        Else
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
            If Xsz.Width * 15 <= 10773 Then
                ' At 11pt PAGEREST and CY also change, in units of 15.
                PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                ' CY grows by the same 10 + height*15 that PAGEREST loses, so their sum is
                ' unchanged.
                CY = 10 + CY + (Xsz.Height * 15)
                ' XFont and Xsz hold the 11pt font and measurement when PlaceContactLine is
                ' called; the 12pt branch above does its placement inline instead.
                PlaceContactLine()
            Else
                XFont = New Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    ' At 10pt only PlaceContactLine runs; PAGEREST and CY are not changed.
                    PlaceContactLine()
                Else
                    XFont = New Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                    End If
                    ' At 9pt PlaceContactLine runs whatever the measured width.
                    PlaceContactLine()
                End If
            End If
        End If

        ' Adds a gap of 100/15 ≈ 6.67 before the title.
        PAGEHIGH = PAGEHIGH + (100 / 15)
        PIQTTLE = "PROFORMA INVOICE"
        XFont = New Font("TIMES NEW ROMAN", 15)
        Xsz = g.MeasureString(PIQTTLE, XFont)
        If Xsz.Width * 15 <= 10773 Then
            Text36.Text = PIQTTLE
            Text36.Font = XFont
            Text36.BorderStyle = BorderStyle.None
            Text36.TextAlign = HorizontalAlignment.Left
            Text36.Visible = True
            Text36.Height = CInt(Xsz.Height)
            Text36.Width = 718
            Text36.Top = PAGEHIGH
            ' Left is 20 plus half the spare width: a title 200 wide gives 20 + 259.1 = 279.1,
            ' rounded to 279 on assignment.
            Text36.Left = 20 + ((718.2 - Xsz.Width) / 2)
            ' Advances by the height plus 1; if the title does not fit at 15pt, Text36 is not set
            ' up and PAGEHIGH does not move.
            PAGEHIGH = PAGEHIGH + Xsz.Height + 1
        End If
        ' Leaves XFont as 10pt Times New Roman when the method returns.
        XFont = New Font("TIMES NEW ROMAN", 10)
    End Sub

End Class
