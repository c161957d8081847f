' Writes the header block of an export document into an Excel sheet through the Interop range
' object oXL, one merged row at a time. MTIT picks the layout: "0" writes a customer name and
' address block followed by shipping or commercial-terms rows, while "1" and "2" write a centered
' company name, a bold underlined title from PIQTTLE, and a row holding the document number and
' date. Every row follows the same pattern: advance RowTrn, build the Range1/Range2 addresses from
' it, merge, format, set the row height from a measured Times New Roman string, and subtract that
' height from PAGEREST. ExpTableStru.PRTFORM decides how wide each merge is and which form text
' boxes supply the wording, and ProSinMdl01.CaseType chooses the number label.
Imports System.Math
Imports EXCPT = Microsoft.Office.Interop.Excel
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RowTrn must hold the last sheet row already used when this is called. The method moves it
    ''' onward and leaves it on the last row it wrote, so whatever writes next continues below.
    ''' PAGEREST is reduced by the height of each row written. For an MTIT value other than "0", "1"
    ''' or "2", only the first row is claimed and nothing is written.
    ''' </summary>
    Public Sub SkSpExcelTitle()
        RowTrn = RowTrn + 1
        ' Trim turns the numeric row into text for the cell address. For example, RowTrn 11
        ' becomes 12 here, giving Range1 "A12" and Range2 "L12". This A:L span is the one the
        ' company name uses in layouts "1" and "2".
        Range1 = "A" & Trim(RowTrn)
        Range2 = "L" & Trim(RowTrn)
        If MTIT = "0" Then
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 14)   'Title Company
            ' Layout "0" starts one row below the row claimed on entry and leaves that row
            ' untouched.
            RowTrn = RowTrn + 1
            Range1 = "A" & Trim(RowTrn) : Range2 = "L" & Trim(RowTrn)

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
            ' Sample text is measured rather than the real name, so the row is one 12 pt line high
            ' whatever the name's length.
            Xsz = g.MeasureString("MESSRS,W ", XFont)
            ' The whole span is merged first. Formatting and text are then applied through its
            ' top-left cell, which addresses the merged cell.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 12
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' PI-type forms (PIEXCEL, PRCEXCEL, QTEXCEL, MEXICOPI) take the name and address from
            ' text boxes two numbers higher than the other forms: Text829 to Text831 instead of
            ' Text827 to Text829. Text829 therefore holds the name for one group and the last
            ' address line for the other.
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "MESSRS, " & Text829.Text
            Else
                oXL.Range(Range1).Text = "MESSRS, " & Text827.Text
            End If
            ' In the RT case the reference number goes on the same sheet row as the name, at J:K
            ' for packing forms or G:J otherwise. RowHeight applies to the whole row, so the 10 pt
            ' height set below replaces the 12 pt height set above. The PAGEREST deduction after
            ' this block then uses that same 10 pt measurement.
            If ProSinMdl01.CaseType = "RT" Then
                If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                    Range1 = "J" & Trim(RowTrn) : Range2 = "K" & Trim(RowTrn)
                Else
                    Range1 = "G" & Trim(RowTrn) : Range2 = "J" & Trim(RowTrn)
                End If
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
                Xsz = g.MeasureString("MESSRS,W ", XFont)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' Trim strips surrounding spaces from the reference before the label is joined to
                ' it.
                oXL.Range(Range1).Text = "REF NO.:" & Trim(Text55.Text)
            End If
            ' Xsz holds the last measurement taken, which is the height this row ended with, so
            ' PAGEREST is reduced once for the row.
            PAGEREST = PAGEREST - Xsz.Height
            RowTrn = RowTrn + 1
            Range1 = "A" & Trim(RowTrn)
            ' The right edge of the merge depends on the form. HKSPK spans to M; the other packing
            ' forms (PKPRNT, PKMAIL, PKEXCEL, SKPKSP, MEXICOPK) span to K; every other form spans
            ' to J. This test is repeated before each row below, so a width change has to be made
            ' in every copy.
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
            ' "W" is measured only for its height, so the row gets one 10 pt line whatever the
            ' address length.
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' Eighteen leading spaces indent the address line inside the left-aligned merged
                ' cell.
                oXL.Range(Range1).Text = "                  " & Text830.Text
            Else
                oXL.Range(Range1).Text = "                  " & Text828.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height
            RowTrn = RowTrn + 1
            Range1 = "A" & Trim(RowTrn)
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "                  " & Text831.Text
            Else
                oXL.Range(Range1).Text = "                  " & Text829.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height

            ' An optional extra address line, written only when Text8101 holds more than spaces.
            ' When it is blank, no row is used and PAGEREST is unchanged.
            If Trim(Text8101.Text) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & Trim(RowTrn)
                If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                    If ExpTableStru.PRTFORM = "HKSPK" Then
                        Range2 = "M" & Trim(RowTrn)
                    Else
                        Range2 = "K" & Trim(RowTrn)
                    End If
                Else
                    Range2 = "J" & Trim(RowTrn)
                End If
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
                Xsz = g.MeasureString("W", XFont)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = "                  " & Text8101.Text
                ' The deduction sits inside the If, so a skipped line costs no height.
                PAGEREST = PAGEREST - Xsz.Height
            End If

            RowTrn = RowTrn + 1
            Range1 = "A" & Trim(RowTrn)
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            ' A fixed 4-point spacer row. PAGEREST is reduced by the same 4 so the running total
            ' stays in step with the sheet.
            oXL.Range(Range1).RowHeight = 4
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 4

            RowTrn = RowTrn + 1
            Range1 = "A" & Trim(RowTrn)
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' From here to the optional lines, PI-type forms print commercial terms (delivery
            ' terms, delivery time, payment, packing). The other forms print shipping details
            ' (vessel, sailing date, origin, destination). Text824 and Text825 feed different
            ' labels depending on the group.
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "TERM OF DELIVERY: " & Text873.Text
            Else
                oXL.Range(Range1).Text = "SHIPPED PER S/S: " & Text824.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height

            RowTrn = RowTrn + 1
            Range1 = "A" & Trim(RowTrn)
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' Both groups read the same Text823 here; only the label differs.
                oXL.Range(Range1).Text = "TIME OF DELIVERY: " & Text823.Text
            Else
                oXL.Range(Range1).Text = "SAILING ON/ABT: " & Text823.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height

            RowTrn = RowTrn + 1
            Range1 = "A" & Trim(RowTrn)
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "TERMS OF PAYMENT: " & Text824.Text
            Else
                oXL.Range(Range1).Text = "SHIP FROM: " & Text825.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height

            RowTrn = RowTrn + 1
            Range1 = "A" & Trim(RowTrn)
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If
            ' No new measurement is taken. The row height and the PAGEREST deduction reuse Xsz
            ' from the previous row, the 10 pt "W" height.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            If ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                oXL.Range(Range1).Text = "PACKING: " & Text825.Text
            Else
                oXL.Range(Range1).Text = "SHIP TO: " & Text826.Text
            End If
            PAGEREST = PAGEREST - Xsz.Height

            ' These are trailing optional rows, each written only when its text box is non-blank
            ' after trimming. PI-type forms get a remarks line from Text826 and a continuation
            ' line from Text827. The other forms get up to three plain lines from Text830 to
            ' Text832.
            If (ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPI") Then
                If Trim(Text826.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & Trim(RowTrn)
                    ' Within this branch PRTFORM is always a PI-type form, so none of the packing
                    ' names can match and the merge ends at J.
                    If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & Trim(RowTrn)
                        Else
                            Range2 = "K" & Trim(RowTrn)
                        End If
                    Else
                        Range2 = "J" & Trim(RowTrn)
                    End If
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "REMARKS: " & Text826.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
                ' The continuation line follows only its own test. It is written even when the
                ' remarks line above was skipped.
                If Trim(Text827.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & Trim(RowTrn)
                    If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & Trim(RowTrn)
                        Else
                            Range2 = "K" & Trim(RowTrn)
                        End If
                    Else
                        Range2 = "J" & Trim(RowTrn)
                    End If
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    ' Set through Value, with 23 leading spaces indenting the continuation inside
                    ' the merged cell.
                    oXL.Range(Range1).Value = "                       " & Text827.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
            Else
                ' For non-PI forms these lines carry no label and no indent; the text box content
                ' is written as is.
                If Trim(Text830.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & Trim(RowTrn)
                    If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & Trim(RowTrn)
                        Else
                            Range2 = "K" & Trim(RowTrn)
                        End If
                    Else
                        Range2 = "J" & Trim(RowTrn)
                    End If
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = Text830.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If

                If Trim(Text831.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & Trim(RowTrn)
                    If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & Trim(RowTrn)
                        Else
                            Range2 = "K" & Trim(RowTrn)
                        End If
                    Else
                        Range2 = "J" & Trim(RowTrn)
                    End If
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = Text831.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
                ' Each of the three optional lines adds one row and one 10 pt deduction, so
                ' together they take at most three rows.
                If Trim(Text832.Text) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & Trim(RowTrn)
                    If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                        If ExpTableStru.PRTFORM = "HKSPK" Then
                            Range2 = "M" & Trim(RowTrn)
                        Else
                            Range2 = "K" & Trim(RowTrn)
                        End If
                    Else
                        Range2 = "J" & Trim(RowTrn)
                    End If
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
                    Xsz = g.MeasureString("W", XFont)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = Text832.Text
                    PAGEREST = PAGEREST - Xsz.Height
                End If
            End If
            ' A closing spacer like the one above, also 4 points high, but aligned with 1 rather
            ' than 2.
            RowTrn = RowTrn + 1             'Add Empty Line
            Range1 = "A" & Trim(RowTrn)
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = 4
            oXL.Range(Range1).Value = ""
            PAGEREST = PAGEREST - 4
        End If
        ' The company name uses the A:L row claimed on entry. The font steps down from 20 to 18,
        ' 14 and 12 pt until the measured width is within 718.2. For example, a name measuring 760
        ' at 20 pt and 700 at 18 pt with padding is written at 18 pt. If it is still too wide at
        ' 12 pt, nothing is written and PAGEREST is unchanged, though the row stays claimed.
        If MTIT = "1" Then
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 20)   'Title Company
            ' The 20 pt test measures the bare name. The smaller sizes measure it with the
            ' one-space padding on each side that is actually written.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = " " & OURCO & " "
                ' Each size branch sets the row height and deducts PAGEREST from its own
                ' measurement, so both always match the size chosen.
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 18)   'Title Company
                Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 14)   'Title Company
                    Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)   'Title Company
                        Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Text = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            ' PIQTTLE is measured in the same bold 15 pt font the cell receives, so the row height
            ' fits the title.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 15, FontStyle.Bold)  'Bal Title
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & Trim(RowTrn)
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If
            ' The title merge spans the form's full width and is centered with alignment 3.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)  'Bal Title
            ' The height is taken from the invoice label even when a packing label is written.
            ' Both use the same 10 pt font, so the line height comes out the same.
            Xsz = g.MeasureString("INVOICE NO. : " & ExpTableStru.MACODR, XFont)
            RowTrn = RowTrn + 1
            ' The number label occupies A:D, and the date fills the rest of the same row.
            Range1 = "A" & Trim(RowTrn) : Range2 = "D" & Trim(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' Label choice in the RT case: INEXCEL and RTMEXICO show "INVOICE NO." with MACODR.
            ' PKEXCEL, WTEXCEL and MEXICOPK show "PACKING NO." with MACODR and PKTRN in brackets.
            ' Any other RT form shows the invoice label. Outside RT, the packing label uses PPINO
            ' in place of MACODR.
            If ProSinMdl01.CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                Else
                    If ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "PACKING NO. : " & ExpTableStru.MACODR & "[" & ExpTableStru.PKTRN & "]"
                    Else
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                    End If
                End If
            Else
                ' RowHeight applies to the whole sheet row, so the date cell below resets this row
                ' to a single 10 pt line and the 1.5 factor does not remain.
                oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
                oXL.Range(Range1).Text = "PACKING NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
            End If
            ' The date shares the number row, filling from E to the form's right edge and aligned
            ' with 4.
            Range1 = "E" & Trim(RowTrn)
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = "DATE: " & Text822.Text
            ' This single deduction covers the whole row, number and date together; the number
            ' cell makes no deduction of its own.
            PAGEREST = PAGEREST - Xsz.Height
        End If

        ' This layout is the same as "1" except for two things. The number label is set to the 1
        ' alignment. The date row is 1.5 times the 10 pt height, and PAGEREST is reduced by that
        ' same amount.
        If MTIT = "2" Then
            ' The name fitting works as in layout "1": try 20, 18, 14 and 12 pt against the 718.2
            ' limit. Nothing is written if no size fits.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 20)   'Title Company
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Text = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 18)   'Title Company
                Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 14)   'Title Company
                    Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)   'Title Company
                        Xsz = g.MeasureString(" " & OURCO & " ", XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Text = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 15, FontStyle.Bold)  'Bal Title
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & Trim(RowTrn)
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Text = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)  'Bal Title
            ' Only the height of this measurement is used, so measuring the packing label suits
            ' whichever label is written.
            Xsz = g.MeasureString("PACKING NO. : " & ExpTableStru.MACODR, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & Trim(RowTrn) : Range2 = "D" & Trim(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            ' The label rules are the same as in layout "1"; only the alignment and the row height
            ' differ.
            If ProSinMdl01.CaseType = "RT" Then
                If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                Else
                    If ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "WTEXCEL" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "PACKING NO. : " & ExpTableStru.MACODR & "[" & ExpTableStru.PKTRN & "]"
                    Else
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Text = "INVOICE NO. : " & ExpTableStru.MACODR
                    End If
                End If
            Else
                ' The 1.5 height set here is kept, because the date cell below sets this row to
                ' the same 1.5 height.
                oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
                oXL.Range(Range1).Text = "PACKING NO. : " & PPINO & "[" & ExpTableStru.PKTRN & "]"
            End If
            Range1 = "E" & Trim(RowTrn)
            If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
                If ExpTableStru.PRTFORM = "HKSPK" Then
                    Range2 = "M" & Trim(RowTrn)
                Else
                    Range2 = "K" & Trim(RowTrn)
                End If
            Else
                Range2 = "J" & Trim(RowTrn)
            End If
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)   'Bal Title 
            Xsz = g.MeasureString("W", XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Text = "DATE: " & Text822.Text
            ' The deduction matches the taller row. For example, if the 10 pt "W" measures 15, the
            ' row is 22.5 high and PAGEREST drops by 22.5.
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)
        End If
    End Sub

End Class
