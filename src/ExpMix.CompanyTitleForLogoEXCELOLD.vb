' Lays out a company letterhead by fitting the company name, two address lines and a
' phone/fax/email row into text boxes stacked down a band 718.2 units wide, trying smaller Times
' New Roman sizes until each measured line fits. PAGEHIGH is a running vertical cursor: each
' placed box takes its Top from it and then pushes it down. WidthSpaceForPic and HeightSpaceForPic
' record the free width beside the widest centred line and the height used so far, and these
' become the logo scaling rates. The layout runs twice. The first pass derives TextHeightRate from
' the bitmap height, and the second reuses it to stretch line heights before the PROFORMA INVOICE
' title is placed.
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Depends on the shared Graphics g, the bitmap bm_source, ScrRate, ScrRate2 and the
    ''' OURCO/OURADD/OURTEL/OURFAX/OUREMAIL strings. It reports its result only through the
    ''' Text30–Text36 boxes and the shared fields PAGEHIGH, PicRateW, PicRateH, TextHeightRate,
    ''' XFont and Xsz.
    ''' </summary>
    Public Sub CompanyTitleForLogoEXCELOLD()

        ' LOGOEXCEL starts the cursor at the very top with no reserved left width. Any other
        ' PicType starts 400/15 (about 26.67) down and seeds the picture width with 20.
        If (PicType = "LOGOEXCEL") Then
            PAGEHIGH = 0
            WidthSpaceForPic = 0

        Else
            PAGEHIGH = 400 / 15
            WidthSpaceForPic = 20
        End If

        ' Called at the start of each pass, before any string is measured.
        CallCstmFileA000()

        XFont = New Drawing.Font("TIMES NEW ROMAN", 20)
        ' Every fit test in the method compares a MeasureString width from g against 718.2, the
        ' band width the boxes are centred in.
        Xsz = g.MeasureString(OURCO, XFont)

        ' The company name tries 20pt, then 18pt, then 14pt, and finally 12pt. The 12pt case is
        ' applied without any width check, so an overlong name is still placed.
        If (Xsz.Width <= 718.2) Then
            Text30.Text = OURCO
            Text30.Font = XFont
            Text30.TextAlign = HorizontalAlignment.Center
            Text30.BorderStyle = BorderStyle.None
            Text30.Visible = True
            ' At 20pt the box is exactly the measured text height and spans a fixed 718 width from
            ' Left 0, so centre alignment centres the name across the band.
            Text30.Height = Xsz.Height
            Text30.Width = 718
            Text30.Top = PAGEHIGH
            Text30.Left = 0

            If (PicType = "LOGOEXCEL") Then
                PAGEHIGH = PAGEHIGH + Xsz.Height
            Else
                ' Outside LOGOEXCEL mode each line adds an extra 10/15 (about 0.67) gap below
                ' itself.
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If

            ' The free width on each side of the centred name, less 20. For example, a 500-wide
            ' name gives (718.2 - 500) / 2 - 20 = 109.1 - 20 = 89.1, and a 700-wide name gives
            ' -10.9.
            WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - 20
            ' Marks the bottom of the last line that counted toward the picture height.
            HeightSpaceForPic = PAGEHIGH
        Else
            ' The 18pt, 14pt and 12pt fallbacks change neither WidthSpaceForPic nor
            ' HeightSpaceForPic, so after them those keep their starting values until a later line
            ' updates them.
            XFont = New Drawing.Font("TIMES NEW ROMAN", 18)
            Xsz = g.MeasureString(OURCO, XFont)
            If (Xsz.Width <= 718.2) Then
                Text30.Text = OURCO
                Text30.Font = XFont
                Text30.TextAlign = HorizontalAlignment.Center
                Text30.BorderStyle = BorderStyle.None
                Text30.Visible = True
                Text30.Height = Xsz.Height
                ' Smaller fonts size the box from ScrRate2 * 9600 instead of the fixed 718 width.
                Text30.Width = ScrRate2 * 9600
                Text30.Top = PAGEHIGH
                Text30.Left = 0
                PAGEHIGH = PAGEHIGH + Xsz.Height
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 14)
                Xsz = g.MeasureString(OURCO, XFont)
                If (Xsz.Width <= 718.2) Then
                    Text30.Text = OURCO
                    Text30.Font = XFont
                    Text30.TextAlign = HorizontalAlignment.Center
                    Text30.Visible = True
                    ' From 14pt down, the measured height is multiplied by ScrRate * 15 for both
                    ' the box height and the cursor advance.
                    Text30.Height = Xsz.Height * ScrRate * 15
                    Text30.Width = ScrRate2 * 9600
                    Text30.Top = PAGEHIGH
                    Text30.Left = 0
                    PAGEHIGH = PAGEHIGH + (Xsz.Height * ScrRate * 15)
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
                    Xsz = g.MeasureString(OURCO, XFont)
                    Text30.Text = OURCO
                    Text30.Font = XFont
                    Text30.TextAlign = HorizontalAlignment.Center
                    Text30.Visible = True

                    Text30.Height = Xsz.Height * ScrRate * 15
                    Text30.Width = ScrRate2 * 9600
                    Text30.Top = PAGEHIGH
                    Text30.Left = 0
                    PAGEHIGH = PAGEHIGH + (Xsz.Height * ScrRate * 15)
                End If

            End If
        End If

        XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
        Xsz = g.MeasureString(OURADD1, XFont)

        If (Xsz.Width <= 718.2) Then
            Text31.Text = OURADD1
            Text31.Font = XFont
            Text31.TextAlign = HorizontalAlignment.Center
            Text31.BorderStyle = BorderStyle.None
            Text31.Visible = True
            Text31.Height = Xsz.Height
            Text31.Width = 718
            Text31.Top = PAGEHIGH
            Text31.Left = 0

            If (PicType = "LOGOEXCEL") Then
                PAGEHIGH = PAGEHIGH + Xsz.Height
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If
            ' WidthSpaceForPic only ever shrinks, so it ends up limited by the widest centred
            ' line. For example, a name at 89.1 followed by a 600-wide address gives (718.2 - 600)
            ' / 2 - 20 = 39.1, and 39.1 is kept.
            If (WidthSpaceForPic > (718.2 - Xsz.Width) / 2 - 20) Then
                WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - 20
            End If

            ' Only lines that fit at the first size move HeightSpaceForPic down to the cursor.
            HeightSpaceForPic = PAGEHIGH
        Else
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(OURADD1, XFont)
            If (Xsz.Width <= 718.2) Then
                Text31.Text = OURADD1
                Text31.Font = XFont
                Text31.TextAlign = HorizontalAlignment.Center
                Text31.Visible = True
                Text31.Height = Xsz.Height
                Text31.Width = 718
                Text31.Top = PAGEHIGH
                Text31.Left = 0
                ' The 11pt case always adds the 10/15 gap, whatever the PicType, and leaves
                ' HeightSpaceForPic where it was.
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
                ' Keeps the smaller value as above, but with the bound computed as 718.2 minus
                ' half the measured width, minus 20.
                If (WidthSpaceForPic > (718.2 - Xsz.Width / 2) - 20) Then
                    WidthSpaceForPic = (718.2 - Xsz.Width / 2) - 20
                End If
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(OURADD1, XFont)
                If (Xsz.Width <= 718.2) Then
                    Text31.Text = OURADD1
                    Text31.Font = XFont
                    Text31.TextAlign = HorizontalAlignment.Center
                    Text31.Visible = True
                    Text31.Height = Xsz.Height * ScrRate * 15
                    Text31.Width = ScrRate2 * 9600
                    Text31.Top = PAGEHIGH
                    Text31.Left = 0
                    PAGEHIGH = (PAGEHIGH + Xsz.Height * ScrRate * 15)
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    Text31.Text = OURADD1
                    Text31.Font = XFont
                    Text31.TextAlign = HorizontalAlignment.Center
                    Text31.Visible = True
                    Text31.Height = Xsz.Height * ScrRate * 15
                    Text31.Width = ScrRate2 * 9600
                    Text31.Top = PAGEHIGH
                    Text31.Left = 0
                    PAGEHIGH = (PAGEHIGH + Xsz.Height * ScrRate * 15)
                End If

            End If
        End If


        XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
        Xsz = g.MeasureString(OURADD2, XFont)
        If (Xsz.Width <= 718.2) Then
            Text32.Text = OURADD2
            Text32.Font = XFont
            Text32.TextAlign = HorizontalAlignment.Center
            Text32.BorderStyle = BorderStyle.None
            Text32.Visible = True
            Text32.Height = Xsz.Height
            Text32.Width = 718
            Text32.Top = PAGEHIGH
            Text32.Left = 0

            If (PicType = "LOGOEXCEL") Then
                PAGEHIGH = PAGEHIGH + Xsz.Height
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If
            If (WidthSpaceForPic > (718.2 - Xsz.Width) / 2 - 20) Then
                WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - 20
            End If
            HeightSpaceForPic = PAGEHIGH
        Else
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(OURADD2, XFont)
            If (Xsz.Width <= 718.2) Then
                Text32.Text = OURADD2
                Text32.Font = XFont
                Text32.TextAlign = HorizontalAlignment.Center
                Text32.Visible = True
                Text32.Height = Xsz.Height * ScrRate * 15
                Text32.Width = ScrRate2 * 9600
                Text32.Top = PAGEHIGH
                Text32.Left = 0
                PAGEHIGH = PAGEHIGH + (Xsz.Height * ScrRate * 15)
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(OURADD2, XFont)
                If (Xsz.Width <= 718.2) Then
                    Text32.Text = OURADD2
                    Text32.Font = XFont
                    Text32.TextAlign = HorizontalAlignment.Center
                    Text32.Visible = True
                    Text32.Height = Xsz.Height * ScrRate * 15
                    Text32.Width = ScrRate2 * 9600
                    Text32.Top = PAGEHIGH
                    Text32.Left = 0
                    PAGEHIGH = PAGEHIGH + (Xsz.Height * ScrRate * 15)
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(OURADD2, XFont)
                    Text32.Text = OURADD2
                    Text32.Font = XFont
                    Text32.TextAlign = HorizontalAlignment.Center
                    Text32.Visible = True
                    Text32.Height = Xsz.Height * ScrRate * 15
                    Text32.Width = ScrRate2 * 9600
                    Text32.Top = PAGEHIGH
                    Text32.Left = 0
                    PAGEHIGH = (PAGEHIGH + Xsz.Height * ScrRate * 15)
                End If

            End If
        End If

        ' Tel, fax and email share one row, so the three strings are measured together. Width * 15
        ' <= 10773 is the same 718.2 limit scaled by 15, since 10773 / 15 = 718.2.
        XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
        Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
        If (Xsz.Width * 15 <= 10773) Then
            Text33.Text = OURTEL
            Text33.Font = XFont
            Text33.TextAlign = HorizontalAlignment.Left
            Text33.BorderStyle = BorderStyle.None
            Text33.Visible = True
            ' All three boxes take the height of the combined string, so the row lines up.
            Text33.Height = Xsz.Height
            ' Each box is as wide as its own text and they sit side by side from Left 20. For
            ' example, a 150-wide tel and a 140-wide fax put Text33 at 20, Text34 at 170 and
            ' Text35 at 310.
            Text33.Width = g.MeasureString(OURTEL, XFont).Width
            Text33.Top = PAGEHIGH
            Text33.Left = 20

            Text34.Text = OURFAX
            Text34.Font = XFont
            Text34.TextAlign = HorizontalAlignment.Left
            Text34.BorderStyle = BorderStyle.None
            Text34.Visible = True
            Text34.Height = Xsz.Height
            Text34.Width = g.MeasureString(OURFAX, XFont).Width
            Text34.Top = PAGEHIGH
            Text34.Left = 20 + g.MeasureString(OURTEL, XFont).Width

            Text35.Text = OUREMAIL
            Text35.Font = XFont
            Text35.BorderStyle = BorderStyle.None
            Text35.TextAlign = HorizontalAlignment.Left
            Text35.Visible = True
            Text35.Height = Xsz.Height
            Text35.Width = g.MeasureString(OUREMAIL, XFont).Width
            Text35.Top = PAGEHIGH
            Text35.Left = 20 + g.MeasureString(OURTEL, XFont).Width + g.MeasureString(OURFAX, XFont).Width

            ' The contact row moves the cursor but never updates WidthSpaceForPic or
            ' HeightSpaceForPic, so it takes no part in sizing the picture.
            If (PicType = "LOGOEXCEL") Then
                PAGEHIGH = PAGEHIGH + Xsz.Height
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If
        Else
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
            If (Xsz.Width * 15 <= 10773) Then

                ' In the 11pt fallback the row boxes and PAGEHIGH are left untouched. Only
                ' PAGEREST drops, and CY grows, by 10 plus the height times 15.
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                If (Xsz.Width * 15 <= 10773) Then

                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                    If (Xsz.Width * 15 <= 10773) Then

                    End If
                End If
            End If
        End If
        ' First-pass logo scale: the free space divided by the bitmap size, times 0.75. For
        ' example, a width space of 39.1 and a 200-wide bitmap give 39.1 / 200 * 0.75 = 0.146625.
        PicRateW = WidthSpaceForPic / bm_source.Width * 0.75
        PicRateH = HeightSpaceForPic / bm_source.Height * 0.75
        ' The ratio of bitmap height to the text block's height. A 120-high bitmap over a 60-high
        ' block gives 2, which the second pass uses to stretch line heights so the text block
        ' matches the logo.
        TextHeightRate = bm_source.Height / HeightSpaceForPic

        ' The second pass resets the cursor and the picture width to the same starting values as
        ' the first, so the layout is rebuilt from the top with TextHeightRate now known.
        If (PicType = "LOGOEXCEL") Then
            PAGEHIGH = 0
            WidthSpaceForPic = 0
        Else
            PAGEHIGH = 400 / 15
            WidthSpaceForPic = 20

        End If

        ' Repeated so the second pass starts from the same state as the first.
        CallCstmFileA000()

        XFont = New Drawing.Font("TIMES NEW ROMAN", 20)
        Xsz = g.MeasureString(OURCO, XFont)

        If (Xsz.Width <= 718.2) Then
            Text30.Text = OURCO
            Text30.Font = XFont
            Text30.TextAlign = HorizontalAlignment.Center
            Text30.BorderStyle = BorderStyle.None
            Text30.Visible = True
            ' Only the 20pt case, and the other first-size cases below, scale the box height by
            ' TextHeightRate. The 18pt and smaller fallbacks keep the unscaled heights of the
            ' first pass.
            Text30.Height = Xsz.Height * TextHeightRate
            Text30.Width = 718
            Text30.Top = PAGEHIGH
            Text30.Left = 0

            If (PicType = "LOGOEXCEL") Then
                ' In LOGOEXCEL mode the cursor advances by the scaled height. In the other mode
                ' the box is still scaled but the cursor advances by the unscaled height plus the
                ' gap. For example, a height of 30 at a rate of 2 gives a 60-high box, a +60
                ' advance in LOGOEXCEL mode and a +30.67 advance otherwise.
                PAGEHIGH = PAGEHIGH + (Xsz.Height * TextHeightRate)
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If

            ' WidthSpaceForPic and HeightSpaceForPic are rebuilt here from the second-pass cursor,
            ' which already includes the stretched heights.
            WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - 20
            HeightSpaceForPic = PAGEHIGH
        Else
            XFont = New Drawing.Font("TIMES NEW ROMAN", 18)
            Xsz = g.MeasureString(OURCO, XFont)
            If (Xsz.Width <= 718.2) Then
                Text30.Text = OURCO
                Text30.Font = XFont
                Text30.TextAlign = HorizontalAlignment.Center
                Text30.BorderStyle = BorderStyle.None
                Text30.Visible = True
                Text30.Height = Xsz.Height
                Text30.Width = ScrRate2 * 9600
                Text30.Top = PAGEHIGH
                Text30.Left = 0
                PAGEHIGH = PAGEHIGH + Xsz.Height
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 14)
                Xsz = g.MeasureString(OURCO, XFont)
                If (Xsz.Width <= 718.2) Then
                    Text30.Text = OURCO
                    Text30.Font = XFont
                    Text30.TextAlign = HorizontalAlignment.Center
                    Text30.Visible = True
                    Text30.Height = Xsz.Height * ScrRate * 15
                    Text30.Width = ScrRate2 * 9600
                    Text30.Top = PAGEHIGH
                    Text30.Left = 0
                    PAGEHIGH = PAGEHIGH + (Xsz.Height * ScrRate * 15)
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
                    Xsz = g.MeasureString(OURCO, XFont)
                    Text30.Text = OURCO
                    Text30.Font = XFont
                    Text30.TextAlign = HorizontalAlignment.Center
                    Text30.Visible = True

                    Text30.Height = Xsz.Height * ScrRate * 15
                    Text30.Width = ScrRate2 * 9600
                    Text30.Top = PAGEHIGH
                    Text30.Left = 0
                    PAGEHIGH = PAGEHIGH + (Xsz.Height * ScrRate * 15)
                End If

            End If
        End If

        XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
        Xsz = g.MeasureString(OURADD1, XFont)

        If (Xsz.Width <= 718.2) Then
            Text31.Text = OURADD1
            Text31.Font = XFont
            Text31.TextAlign = HorizontalAlignment.Center
            Text31.BorderStyle = BorderStyle.None
            Text31.Visible = True
            ' The address lines get the same TextHeightRate scaling when they fit at 12pt. Their
            ' fallbacks match the first pass.
            Text31.Height = Xsz.Height * TextHeightRate
            Text31.Width = 718
            Text31.Top = PAGEHIGH
            Text31.Left = 0

            If (PicType = "LOGOEXCEL") Then
                PAGEHIGH = PAGEHIGH + (Xsz.Height * TextHeightRate)
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If
            ' The same shrink-only rule as the first pass, applied over the second pass's
            ' measurements.
            If (WidthSpaceForPic > (718.2 - Xsz.Width) / 2 - 20) Then
                WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - 20
            End If

            HeightSpaceForPic = PAGEHIGH
        Else
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(OURADD1, XFont)
            If (Xsz.Width <= 718.2) Then
                Text31.Text = OURADD1
                Text31.Font = XFont
                Text31.TextAlign = HorizontalAlignment.Center
                Text31.Visible = True
                Text31.Height = Xsz.Height
                Text31.Width = 718
                Text31.Top = PAGEHIGH
                Text31.Left = 0
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
                If (WidthSpaceForPic > (718.2 - Xsz.Width / 2) - 20) Then
                    WidthSpaceForPic = (718.2 - Xsz.Width / 2) - 20
                End If
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(OURADD1, XFont)
                If (Xsz.Width <= 718.2) Then
                    Text31.Text = OURADD1
                    Text31.Font = XFont
                    Text31.TextAlign = HorizontalAlignment.Center
                    Text31.Visible = True
                    Text31.Height = Xsz.Height * ScrRate * 15
                    Text31.Width = ScrRate2 * 9600
                    Text31.Top = PAGEHIGH
                    Text31.Left = 0
                    PAGEHIGH = (PAGEHIGH + Xsz.Height * ScrRate * 15)
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    Text31.Text = OURADD1
                    Text31.Font = XFont
                    Text31.TextAlign = HorizontalAlignment.Center
                    Text31.Visible = True
                    Text31.Height = Xsz.Height * ScrRate * 15
                    Text31.Width = ScrRate2 * 9600
                    Text31.Top = PAGEHIGH
                    Text31.Left = 0
                    PAGEHIGH = (PAGEHIGH + Xsz.Height * ScrRate * 15)
                End If

            End If
        End If

        XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
        Xsz = g.MeasureString(OURADD2, XFont)
        If (Xsz.Width <= 718.2) Then
            Text32.Text = OURADD2
            Text32.Font = XFont
            Text32.TextAlign = HorizontalAlignment.Center
            Text32.BorderStyle = BorderStyle.None
            Text32.Visible = True
            Text32.Height = Xsz.Height * TextHeightRate
            Text32.Width = 718
            Text32.Top = PAGEHIGH
            Text32.Left = 0
            If (PicType = "LOGOEXCEL") Then
                PAGEHIGH = PAGEHIGH + (Xsz.Height * TextHeightRate)
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If
            If (WidthSpaceForPic > (718.2 - Xsz.Width) / 2 - 20) Then
                WidthSpaceForPic = (718.2 - Xsz.Width) / 2 - 20
            End If
            HeightSpaceForPic = PAGEHIGH
        Else
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(OURADD2, XFont)
            If (Xsz.Width <= 718.2) Then
                Text32.Text = OURADD2
                Text32.Font = XFont
                Text32.TextAlign = HorizontalAlignment.Center
                Text32.Visible = True
                Text32.Height = Xsz.Height * ScrRate * 15
                Text32.Width = ScrRate2 * 9600
                Text32.Top = PAGEHIGH
                Text32.Left = 0
                PAGEHIGH = PAGEHIGH + (Xsz.Height * ScrRate * 15)
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(OURADD2, XFont)
                If (Xsz.Width <= 718.2) Then
                    Text32.Text = OURADD2
                    Text32.Font = XFont
                    Text32.TextAlign = HorizontalAlignment.Center
                    Text32.Visible = True
                    Text32.Height = Xsz.Height * ScrRate * 15
                    Text32.Width = ScrRate2 * 9600
                    Text32.Top = PAGEHIGH
                    Text32.Left = 0
                    PAGEHIGH = PAGEHIGH + (Xsz.Height * ScrRate * 15)
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(OURADD2, XFont)
                    Text32.Text = OURADD2
                    Text32.Font = XFont
                    Text32.TextAlign = HorizontalAlignment.Center
                    Text32.Visible = True
                    Text32.Height = Xsz.Height * ScrRate * 15
                    Text32.Width = ScrRate2 * 9600
                    Text32.Top = PAGEHIGH
                    Text32.Left = 0
                    PAGEHIGH = (PAGEHIGH + Xsz.Height * ScrRate * 15)
                End If

            End If
        End If

        XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
        Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
        If (Xsz.Width * 15 <= 10773) Then
            Text33.Text = OURTEL
            Text33.Font = XFont
            Text33.TextAlign = HorizontalAlignment.Left
            Text33.BorderStyle = BorderStyle.None
            Text33.Visible = True
            ' Only Text33 gets the scaled height here. Text34 and Text35 keep the plain measured
            ' height.
            Text33.Height = Xsz.Height * TextHeightRate
            Text33.Width = g.MeasureString(OURTEL, XFont).Width
            Text33.Top = PAGEHIGH
            Text33.Left = 20

            Text34.Text = OURFAX
            Text34.Font = XFont
            Text34.TextAlign = HorizontalAlignment.Left
            Text34.BorderStyle = BorderStyle.None
            Text34.Visible = True
            Text34.Height = Xsz.Height
            Text34.Width = g.MeasureString(OURFAX, XFont).Width
            Text34.Top = PAGEHIGH
            Text34.Left = 20 + g.MeasureString(OURTEL, XFont).Width

            Text35.Text = OUREMAIL
            Text35.Font = XFont
            Text35.BorderStyle = BorderStyle.None
            Text35.TextAlign = HorizontalAlignment.Left
            Text35.Visible = True
            Text35.Height = Xsz.Height
            Text35.Width = g.MeasureString(OUREMAIL, XFont).Width
            Text35.Top = PAGEHIGH
            Text35.Left = 20 + g.MeasureString(OURTEL, XFont).Width + g.MeasureString(OURFAX, XFont).Width

            If (PicType = "LOGOEXCEL") Then
                ' In LOGOEXCEL mode the row advances the cursor by the scaled height, matching the
                ' lines above.
                PAGEHIGH = PAGEHIGH + (Xsz.Height * TextHeightRate)
            Else
                PAGEHIGH = PAGEHIGH + Xsz.Height + 10 / 15
            End If
        Else
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
            If (Xsz.Width * 15 <= 10773) Then

                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                If (Xsz.Width * 15 <= 10773) Then

                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 9)
                    Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                    If (Xsz.Width * 15 <= 10773) Then

                    End If
                End If
            End If
        End If

        ' PicRateW and PicRateH are recomputed from the second-pass spaces only when both came out
        ' exactly 1 in the first pass. Otherwise the first-pass values are kept. Either way both
        ' are shown as text in Text20 and Text21.
        If (PicRateW = 1) And (PicRateH = 1) Then
            PicRateW = WidthSpaceForPic / bm_source.Width * 0.75
            PicRateH = HeightSpaceForPic / bm_source.Height * 0.75
            Text20.Text = PicRateW
            Text21.Text = PicRateH
        Else
            Text20.Text = PicRateW
            Text21.Text = PicRateH
        End If

        ' Leaves a 100/15 (about 6.67) gap between the letterhead block and the document title.
        PAGEHIGH = PAGEHIGH + 100 / 15
        ' The title text is fixed, and it is placed at 15pt only if it fits the same 718.2 limit.
        ' If it does not fit, nothing is shown and the cursor is not advanced.
        PIQTTLE = "PROFORMA INVOICE"
        XFont = New Drawing.Font("TIMES NEW ROMAN", 15)
        Xsz = g.MeasureString(PIQTTLE, XFont)

        If (Xsz.Width * 15 <= 10773) Then

            Text36.Text = PIQTTLE
            Text36.Font = XFont
            Text36.BorderStyle = BorderStyle.None
            Text36.TextAlign = HorizontalAlignment.Left

            Text36.Visible = True
            Text36.Height = Xsz.Height
            Text36.Width = 718
            Text36.Top = PAGEHIGH
            ' The title is centred by hand: the box is left-aligned and shifted right by half the
            ' leftover width plus 20. For example, a 200-wide title gives 20 + (718.2 - 200) / 2 =
            ' 279.1.
            Text36.Left = 20 + ((718.2 - Xsz.Width) / 2)

            ' A 1-unit gap follows the title, and PAGEHIGH is left at the title's bottom for
            ' whatever is laid out next.
            PAGEHIGH = PAGEHIGH + Xsz.Height + 1
        End If

        ' XFont is left as a 10pt font when the method returns.
        XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
        Exit Sub
B2:
    End Sub

End Class
