' Builds the heading block of a proforma invoice in a new Excel workbook through COM interop, then
' shows Excel. ExcelTitle stores the application, workbook and first sheet in the shared oXL,
' oBook and oSheet fields and sets ten equal column widths. It places a picture, then writes the
' company name, two address lines, a contact line, the title and a reference/date row on
' successive rows counted by the shared RowTrn. Each text row is merged across A to J and given
' its measured height. PAGEREST and SignHeight, also shared, are left holding how much height the
' block used.
Imports System.IO.Path
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports Microsoft.Office.Core
Imports ADOX

Partial Public Class ExpMix
    Inherits Form

    ''' <summary>
    ''' RowTrn is advanced from whatever value it held on entry rather than reset here, and the call
    ''' ends with RowTrn on the reference/date row, so any later rows belong below it.
    ''' </summary>
    Sub ExcelTitle()

        CallCstmFileA000()
        ' Set to "0" just before the test further down, so the heading block inside that If runs
        ' on every call.
        MTIT = "0"
        '=============================
        'GET IN EXCEL

        oXL = New Excel.Application

        ' Workbooks.Add returns the new workbook, which also becomes the active one; the later
        ' oXL.Range calls resolve against the active sheet, so they reach the same cells as
        ' oSheet.
        oBook = oXL.Workbooks.Add   'add new Workbook

        ' Worksheets is 1-based in Excel, so index 1 is the first sheet of the workbook just
        ' added.
        oSheet = oBook.Worksheets(1)    'add new work sheet

        'SET INIT
        FldLen1 = 1077.3
        FldLen2 = 1077.3
        FldLen3 = 1077.3
        FldLen4 = 1077.3
        FldLen5 = 1077.3
        FldLen6 = 1077.3
        FldLen7 = 1077.3
        FldLen8 = 1077.3
        FldLen9 = 1077.3
        FldLen10 = 1077.3


        ' EaMLen is zero here, so it adds nothing to any of the column widths worked out below.
        EaMLen = 0

        ' Each width is a length plus EaMLen, or plus half of it for columns E onward, divided by
        ' 129.17118. With every length at 1077.3 and EaMLen at 0, each column gets 1077.3 /
        ' 129.17118, about 8.34, so all ten columns come out equal.
        FldChr1 = (FldLen1 + EaMLen) / 129.17118
        FldChr2 = (FldLen2 + EaMLen) / 129.17118
        FldChr3 = (FldLen3 + EaMLen) / 129.17118
        FldChr4 = (FldLen4 + EaMLen) / 129.17118
        FldChr5 = (FldLen5 + EaMLen / 2) / 129.17118
        FldChr6 = (FldLen6 + EaMLen / 2) / 129.17118
        FldChr7 = (FldLen9 + EaMLen / 2) / 129.17118
        FldChr8 = (FldLen8 + EaMLen / 2) / 129.17118
        FldChr9 = (FldLen9 + EaMLen / 2) / 129.17118
        FldChr10 = (FldLen8 + EaMLen / 2) / 129.17118


        ' Setting ColumnWidth through a single cell sizes its whole column; A to J are the ten
        ' columns that every merged row below spans.
        oSheet.Range("A1").ColumnWidth = FldChr1
        oSheet.Range("B1").ColumnWidth = FldChr2
        oSheet.Range("C1").ColumnWidth = FldChr3
        oSheet.Range("D1").ColumnWidth = FldChr4
        oSheet.Range("E1").ColumnWidth = FldChr5
        oSheet.Range("F1").ColumnWidth = FldChr6
        oSheet.Range("G1").ColumnWidth = FldChr7
        oSheet.Range("H1").ColumnWidth = FldChr8
        oSheet.Range("I1").ColumnWidth = FldChr9
        oSheet.Range("J1").ColumnWidth = FldChr10
        '==================================
        '================================
        If Version = "CN" Then


        Else

        End If


        ' PAGEREST starts at 500 and each written row's measured height is taken from it while the
        ' same amount is added to SignHeight, which starts at 0, so the two always sum to 500
        ' through the rest of the method.
        LINH = 15.2851
        PAGEREST = 500
        SignHeight = 0
        ' The logo and company name go on the row after the one RowTrn held on entry.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn

        If MTIT = "0" Then


            ' The picture's size is the bitmap's size divided by 1.34, then scaled by the user's
            ' rates; for example a 268-pixel-wide bitmap gives 200, and a width rate of 1.5 makes
            ' the picture 300 points wide.
            PicHeight = bm_source.Height / 1.34
            PicWidth = bm_source.Width / 1.34

            With CType(oSheet.Cells(RowTrn, 1), Excel.Range)
                ' Offsets and rates come from text boxes; Int rounds down toward negative
                ' infinity, so "-2.5" gives -3, and text that is not numeric makes these
                ' conversions throw before any picture is added.
                PicTop = Int(Text23.Text)
                PicLeft = Int(Text22.Text)
                PicRateW = CDbl(Text20.Text)
                PicRateH = CDbl(Text21.Text)

                ' Left is measured from the sheet's left edge, while Top is an offset from the top
                ' of the current row's column A cell, so the picture follows RowTrn down the
                ' sheet. The picture is both linked to its file and saved inside the workbook.
                oSheet.Shapes.AddPicture(Filename:=PicFileName,
                                    LinkToFile:=MsoTriState.msoCTrue,
                                    SaveWithDocument:=MsoTriState.msoCTrue,
                                    Left:=PicLeft,
                                    Top:=.Top + PicTop,
                                    Width:=PicWidth * PicRateW,
                                    Height:=PicHeight * PicRateH)

            End With


            '========================================
            XFont = New Font("TIMES NEW ROMAN", 20)
            ' The company name tries 20, 18, 14 and 12 point in turn and keeps the first size
            ' whose measured width is at most 718.2. If even 12 point is too wide, nothing is
            ' written and PAGEREST is left unchanged, but the row is still used up below.
            Xsz = g.MeasureString(OURCO, XFont)

            If Xsz.Width <= 718.2 Then
                ' The row is merged across A to J before writing, and the value goes into Range1,
                ' the first cell of the merged area. The row height is set to the measured text
                ' height, so PAGEREST shrinks by exactly what the sheet shows.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' One space pads each side of the name in the cell; the width test above measured
                ' the name without these spaces.
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If

            ' RowTrn moves on whether or not any size fitted, so a line too long for every size
            ' leaves an empty row behind.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            '===============


            XFont = New Font("TIMES NEW ROMAN", 12)
            ' Both address lines use a smaller ladder than the name, 12, 11, 10 then 9 point, with
            ' the same 718.2 limit and the same empty row if none of them fits.
            Xsz = g.MeasureString(OURADD1, XFont)

            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURADD1, XFont)

                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD1 & " "
                    PAGEREST = PAGEREST - Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD1 & " "
                        PAGEREST = PAGEREST - Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD1, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & " "
                            PAGEREST = PAGEREST - Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn

            '==============================================
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD2, XFont)

            If Xsz.Width <= 718.2 Then

                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD2 & " "
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURADD2, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD2 & " "
                    PAGEREST = PAGEREST - Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD2, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD2 & " "
                        PAGEREST = PAGEREST - Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD2, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD2 & " "
                            PAGEREST = PAGEREST - Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If


            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            'TEL AND FAX
            XFont = New Font("TIMES NEW ROMAN", 12)
            ' Telephone, fax and e-mail are joined with two spaces and measured as one string, so
            ' one long part shrinks the font for all three; unlike the rows above, no padding
            ' spaces are added.
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)

                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST = PAGEREST - Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST = PAGEREST - Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST = PAGEREST - Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If




            ' The title row has no size fallback: it is always 15 point, bold and underlined, and
            ' its height is measured with a bold font so it matches what is written.
            PIQTTLE = " PROFORMA INVOICE "

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height
            SignHeight = SignHeight + Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("OUR REF: xxxxxxxx ", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            ' The reference and the date share one row: A to D are merged for the reference and E
            ' to J for the date, so RowTrn is advanced only once for the pair.
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: XXXXXXXXXXX "

            ' - - - - - -  - - - - - - - - - -  - - - - - - -
            XFont = New Font("TIMES NEW ROMAN", 10)
            ' Today is converted to text by VB's string conversion, so the date follows the
            ' current culture's short date format.
            Xsz = g.MeasureString("DATE: " & Today, XFont)

            Range1 = "E" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' This sets the height of the same row a second time; the date's measured height, set
            ' last, is the height the row keeps.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DATE: " & Today
            ' Only the date half is charged to PAGEREST and SignHeight here, since the reference
            ' sits on the same row and was not charged.
            PAGEREST = PAGEREST - Xsz.Height
            SignHeight = SignHeight + Xsz.Height


            PAGEREST = PAGEREST - Xsz.Height
            SignHeight = SignHeight + Xsz.Height

            ' XlsOpen becomes "Y" and Excel is made visible only after the whole heading is
            ' written, so the user never sees a partly built sheet.
            XlsOpen = "Y"
            oXL.Visible = True
            ' With UserControl False, Excel remains under the program's control rather than being
            ' treated as an instance the user opened.
            oXL.UserControl = False
            ' Button 20 of the Cmd3 array is shown and placed relative to the form's own position,
            ' with sizes scaled by ScrRate and ScrRate2; for example with ScrRate at 0.1 it sits
            ' 600 below the form's top and is 40 high.
            Cmd3(20).Visible = True
            Cmd3(20).Top = Me.Top + ScrRate * 6000
            Cmd3(20).Left = Me.Left
            Cmd3(20).Height = ScrRate * 400
            Cmd3(20).Width = ScrRate2 * 4800
            Cmd3(20).BackColor = Color.Red
            Cmd3(20).Text = "SSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSSS"
        End If


    End Sub

End Class
