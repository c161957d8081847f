' Builds the closing part of a printed order on an Excel worksheet from the form's text boxes and
' shared totals. First it looks up a picture record in Rs29 and a matching BMP, PNG or JPG file,
' then closes Rs29 and Conn29. Only after that does it write rows through oXL.Range. The shared
' fields RowTrn, PAGEREST, Pag and SignHeight carry the layout state into and out of the method,
' and every page break hands off to PicChtTitle with MTIT set to "2". If a file was found, the
' picture is added through oSheet.Shapes as the very last step, below every text row.
Imports System
Imports System.Drawing.Printing
Imports System.Deployment.Application
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports ADODB
Imports System.Runtime.InteropServices

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form


    '-------------------------------------------------------------------------------------------------------------------
    Public Sub OdrP2ForPictureCht()

        ' Writes the closing block of the order below the rows already on the sheet: order total,
        ' discount, tax, up to two deductions and two additions, prepayment, a separator, the
        ' grand total, a marker row, shipping marks, remark clauses and the signature image.
        ' RowTrn is the last used row and is incremented before every write. PAGEREST is the
        ' height left on the current page and is reduced by LINH after every row. Each item checks
        ' PAGEREST first; if too little is left, it writes a continuation footer, starts a new
        ' page and then writes the item. The two text boxes only carry strings and are not added
        ' to the form here.
        TTL1 = New TextBox
        ' Each call makes two fresh boxes. TTL1 holds a row's label for the merged A:B cell and
        ' TTL2 holds the text for column C, and every totals row below fills both before writing
        ' its cells.
        TTL2 = New TextBox

        ' Both start empty on each call, so no text set by an earlier call can reach a row written
        ' here.
        TTL1.Text = ""
        TTL2.Text = ""
        ' Reset so that a picture found on an earlier run is placed only if its file is found
        ' again.
        HavePic = ""

        '--------------------------------------Picture
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            ' TutorStatus "Y" or "X" selects the ORDERSAMPLE record and file base; any other value
            ' selects ORDERSIGN.
            LogoName = "ORDERSAMPLE"
            ' PicName2 is a full path without an extension. The file checks below add .BMP, .PNG
            ' or .JPG to it, but they are tried only if LogoName matches a PICNAME key in Rs29.
            PicName2 = "C:\TOPEXP\ORDERSAMPLE"
        Else
            LogoName = "ORDERSIGN"
            PicName2 = "C:\TOPEXP\ORDERSIGN"
        End If


        ' Runs before Rs29 is touched. The lines after it requery, index and seek Rs29 and then
        ' close both Rs29 and Conn29, and each of those ADO calls fails on an object that is not
        ' open.
        CallSignFile()

        ' Index must be set before Seek, which searches on that index. adSeekFirstEQ stops on the
        ' first record whose PICNAME equals LogoName. If none matches, EOF is true and no picture
        ' is placed.
        Rs29.Requery() : Rs29.Index = "PICNAME"
        Rs29.Seek(LogoName, SeekEnum.adSeekFirstEQ)
        If Not Rs29.EOF Then
            ' The trimmed stored name replaces LogoName. The file checks build their path from
            ' PicName2 only, so this value does not change which file is found.
            LogoName = Trim(Rs29.Fields("PICNAME").Value)
            ' These rates scale the image's pixel size when it is placed; PICELEFT gives its left
            ' edge.
            PicRateW = Rs29.Fields("PICERATEWIDTH").Value
            PicrateH = Rs29.Fields("PICERATEHEIGHT").Value
            PicLeft = Rs29.Fields("PICELEFT").Value
            PicTop = Rs29.Fields("PICETOP").Value
            ' Dir$ returns an empty string when no file matches. BMP is tried first, then PNG,
            ' then JPG, and the first one present wins. If none exists, HavePic stays empty and
            ' the image step at the end is skipped, though the size and position fields are still
            ' loaded.
            If Trim(Dir$(PicName2 & ".BMP")) <> "" Then
                ' PicFileName keeps the full path with its extension, and the image step at the
                ' end passes it to AddPicture.
                PicFileName = PicName2 & ".BMP"
                ' The image step tests only HavePic, and this method sets it to "Y" in just these
                ' three branches.
                HavePic = "Y"
            ElseIf Trim(Dir$(PicName2 & ".PNG")) <> "" Then
                PicFileName = PicName2 & ".PNG"
                HavePic = "Y"
            ElseIf Trim(Dir$(PicName2 & ".JPG")) <> "" Then
                PicFileName = PicName2 & ".JPG"
                HavePic = "Y"
            End If
        End If
        ' Rs29 and Conn29 are closed whether or not a record was found, so any later use of them
        ' has to open them again. RsOp29 is set to "N" right after.
        Rs29.Close()
        Conn29.Close()
        RsOp29 = "N"

        '-------------------------- TOTAL AMOUNT
        If PAGEREST > LINH * 1.5 Then
            XFont = New Font("標楷體", 11)
            TTL1.Text = "訂單金額 :............... "
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' Two spaces stand where the rows below put "- " or "+ ", keeping the amounts in
            ' column C lined up.
            FLD9 = "  " & ExpTableStru.MDLR
            ' "##,###,##0.00" always shows two decimals and at least one integer digit: 1234567.5
            ' gives "1,234,567.50" and 0 gives "0.00".
            FLD10 = Trim(Format(TAMT, "##,###,##0.00"))
            ' The currency text and the amount are joined with nothing between them, so the digits
            ' start right after MDLR.
            TTL2.Text = FLD9 + FLD10
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            ' The label goes in A:B merged and the amount goes alone in column C. Formatting is
            ' applied through the top-left cell of the merge.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL1.Text
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL2.Text
            ' Every written row takes exactly LINH off PAGEREST, matching the RowHeight set on it.
            PAGEREST -= LINH

        Else '<<<< CHANGE PAGE
            ' The footer takes the row the total would have used. RowTrn moves past it, so the
            ' total lands on a later row.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
            ' The footer row gets its own line height plus everything left on the page. The rows
            ' on this page then add up to PAGEHIGH, and the next row begins the new page. Example:
            ' with LINH 15 and PAGEREST 12 the row is 27 high. Every page break in this method
            ' repeats this pattern.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            ' Format with "####" adds neither padding nor leading zeros. Pag 3 gives "PAGE   3",
            ' Pag 12 gives "PAGE   12", and Pag 0 gives no digits at all.
            oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
            ' Pag numbers the footer just written and then moves on. SignHeight grows by one full
            ' page per break. PAGEREST is refilled and MTIT set before PicChtTitle is called; the
            ' same sequence follows every footer in this method.
            Pag += 1
            SignHeight += PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            ' The total is then written at RowTrn + 1, using RowTrn as PicChtTitle leaves it. Any
            ' rows that call adds must therefore already be counted in RowTrn when it returns.
            PicChtTitle()
            XFont = New Font("標楷體", 11)
            ' From here the total row is written again in full, exactly as in the branch above. A
            ' change to its label, amount or format must be made in both branches, and the same
            ' holds for every later item's pair of branches.
            TTL1.Text = "訂單金額 :............... "
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            FLD9 = "  " & ExpTableStru.MDLR
            FLD10 = Trim(Format(TAMT, "##,###,##0.00"))
            TTL2.Text = FLD9 + FLD10
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL1.Text
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL2.Text
            PAGEREST -= LINH
        End If
        '------------------------CALC  - 
        OTAMT = Math.Round(TAMT * (ZZD / 100), 0)
        ' Only a positive discount gets a row, but OTAMT is still taken off the tax base and the
        ' grand total whatever its sign.
        If OTAMT > 0 Then
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                ' Text70 supplies the text after the discount label. Trim works on the joined
                ' string, so only the spaces at its outer ends are removed.
                TTL1.Text = Trim("折扣 : " & Text70.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(OTAMT, "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            Else '<<<< CHANGE PAGE
                ' Same page-break sequence as before the order total, repeated here; only the row
                ' written after it differs.
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                Pag += 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("折扣 : " & Text70.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(OTAMT, "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            End If
        End If

        '---------------- TAX SALES
        TaxAmt = Math.Round(((TAMT - OTAMT) * (CDbl(Text431.Text) / 100)) * CDbl(Text432.Text), 0)
        ' A zero or negative tax gets no row, but TaxAmt is still added into the grand total below
        ' whatever its sign.
        If TaxAmt > 0 Then
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                ' The label shows Text831 and Text832, while the amount is computed from Text431
                ' and Text432. The printed rate matches the amount only when these agree.
                TTL1.Text = Trim("應稅: 發票" & Text831.Text + " 稅率:" + Text832.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(TaxAmt, "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            Else
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                Pag += 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("應稅: 發票" & Text831.Text + " 稅率:" + Text832.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(TaxAmt, "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            End If
        End If

        '-------------------------  -
        If Trim(Text833.Text) <> "" Or CDbl(Text834.Text) <> 0 Then
            ' This deduction needs more than LINH + 20 left instead of 1.5 × LINH; with LINH 15
            ' that is 35 rather than 22.5.
            If PAGEREST > LINH + 20 Then
                XFont = New Font("標楷體", 11)
                ' Both deductions use the same label prefix, so only the text from the box after
                ' it tells the two rows apart on the sheet.
                TTL1.Text = Trim("扣除: " & Text833.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                ' CDbl reads the box using the current culture, so the decimal and group
                ' separators typed into it must follow that culture.
                FLD10 = Format(CDbl(Text834.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            Else
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                Pag += 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " & Text833.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text834.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            End If
        End If
        '-------------------------   2 -
        If Trim(Text835.Text) <> "" Or CDbl(Text836.Text) <> 0 Then
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " & Text835.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text836.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            Else
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                Pag += 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " & Text835.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text836.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            End If
        End If

        '-----------------------------       
        If Trim(Text837.Text) <> "" Or CDbl(Text838.Text) <> 0 Then
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("增加: " & Text837.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text838.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            Else
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                Pag += 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("增加: " & Text837.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text838.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            End If
        End If
        '-----------------------------  2
        If Trim(Text839.Text) <> "" Or CDbl(Text840.Text) <> 0 Then
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("增加: " & Text839.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text840.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            Else
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                Pag += 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("增加: " & Text839.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text840.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            End If
        End If

        '------------------------------------- PREPAY
        If CDbl(Text841.Text) <> 0 Then
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                ' Trim drops the trailing space of the dotted label before it is written.
                TTL1.Text = Trim("預付貨款 :............... ")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text841.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            Else
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                Pag += 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("預付貨款 :............... ")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text841.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST -= LINH
            End If
        End If

        '------------------------  ***********************
        If PAGEREST > LINH Then
            ' The rule of equals signs goes in column C alone, unmerged, directly under the
            ' amounts.
            OMK = "================"
            RowTrn += 1
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = OMK
            PAGEREST -= LINH
        Else
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
            Pag += 1
            SignHeight += PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            PicChtTitle()
            OMK = "================"
            RowTrn += 1
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = OMK
            PAGEREST -= LINH
        End If

        ' Grand total = TAMT − discount + tax − two deductions + two additions − prepayment. It is
        ' not rounded; Format only rounds what is shown to two decimals. Example: 10000 − 500 +
        ' 475 − 100 − 0 + 50 + 0 − 1000 = 8925.00. The deductions and additions come from Text434,
        ' Text436, Text438 and Text440, but the rows printed above show Text834, Text836, Text838
        ' and Text840. Each pair must hold the same amount for the printed rows to add up to this
        ' total. Every CDbl here throws InvalidCastException on a blank or non-numeric box, so
        ' each box needs at least "0".
        LastOdrAmt = TAMT - OTAMT + TaxAmt - CDbl(Text434.Text) - CDbl(Text436.Text) + CDbl(Text438.Text) + CDbl(Text440.Text) - CDbl(Text841.Text)
        ' Like the separator, the grand total row needs only more than LINH remaining.
        If PAGEREST > LINH Then
            XFont = New Font("標楷體", 11)
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' The label stands alone in A:B. Column C carries the leader, the currency text and
            ' the amount together, for example " :............... " & MDLR & "8,925.00".
            TTL1.Text = "總金額"
            ' Here the dotted leader sits in column C before the amount, whereas in the order
            ' total row it is part of the label.
            TTL2.Text = " :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00")
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL1.Text
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL2.Text
            PAGEREST -= LINH
        Else '<<<< CHANGE PAGE
            ' LastOdrAmt is computed once above the branch, so the row written after this break
            ' shows the same figure as the in-place row would.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
            Pag += 1
            SignHeight += PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            PicChtTitle()
            XFont = New Font("標楷體", 11)
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            TTL1.Text = "總金額"
            TTL2.Text = " :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00")
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL1.Text
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL2.Text
            PAGEREST -= LINH
        End If
        '-------------------------     N  ,  BOT  OV
        If PAGEREST > LINH Then
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn += 1
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = OMK
            PAGEREST -= LINH
        Else
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
            Pag += 1
            SignHeight += PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            PicChtTitle()
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn += 1
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = OMK
            PAGEREST -= LINH
        End If

        '--------------------------- 
        RowTrn += 1
        PAGEREST -= LINH

        Dim ds As Integer
        ' ------------------------------------------------------END Y1
        '------------------------------------------------------- DESTENATION
        For ds = 2 To 11
            ' A box still holding exactly "Text8" counts as empty. It is cleared on the form as
            ' well, so the placeholder is gone after printing.
            If Trim(Me.Controls("Text8" & ds).Text) = "Text8" Then     '  Line1 - 10
                Me.Controls("Text8" & ds).Text = ""
            End If
            ' A row prints if either side has text; a fully empty pair is skipped and uses no
            ' height.
            If Trim(Me.Controls("Text8" & ds).Text) <> "" Or _
                Trim(Me.Controls("Text8" & (ds + 10)).Text) <> "" Then
                ' The shipping-marks heading is tied to the first pair and prints only when that
                ' pair has text. If Text82 and Text812 are both empty but a later pair is filled,
                ' those lines print with no heading.
                If ds = 2 Then
                    If PAGEREST > LINH Then
                        Me.Font = New Font("標楷體", 11)
                        Xsz = g.MeasureString("裝船碼頭:", XFont)
                        RowTrn += 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).RowHeight = LINH
                        ' Column A gets the bold heading and column C the side-mark heading " 側嘜:"
                        ' on the same row, both aligned alike so the pair lines below fall under
                        ' them.
                        oXL.Range(Range1).Text = "裝船嘜頭:"
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = " 側嘜:"
                        PAGEREST -= LINH
                    Else
                        ' If the heading does not fit, the page breaks and the heading moves to
                        ' the new page. The first pair's own check below then sees a full page.
                        RowTrn += 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                        Pag += 1
                        SignHeight += PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        PicChtTitle()
                        XFont = New Font("標楷體", 11)
                        Xsz = g.MeasureString("裝船嘜頭:", XFont)
                        RowTrn += 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體 "
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = "裝船嘜頭:"
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = " 側嘜:"
                        PAGEREST -= LINH
                    End If
                End If
                ' Each pair row, the first one included, gets its own check after the heading.
                ' Example: with LINH 15 and PAGEREST 25, the heading is written, leaving 10, and
                ' the first line then breaks the page, so the heading ends a page alone.
                If PAGEREST > LINH Then
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(Me.Controls("Text8" & ds).Text, XFont)
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    ' The untrimmed box text is written, so leading spaces typed in the box show
                    ' on the sheet. Column A is not merged, so a long line can run on into an
                    ' empty column B, as Excel shows overflowing text.
                    oXL.Range(Range1).Text = Me.Controls("Text8" & ds).Text
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    ' The right-hand box is written even when empty, which leaves column C blank
                    ' on that row.
                    oXL.Range(Range1).Value = Me.Controls("Text8" & (ds + 10)).Text
                    PAGEREST -= LINH
                Else
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                    Pag += 1
                    SignHeight += PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    PicChtTitle()
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(Me.Controls("Text8" & ds).Text, XFont)
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = Me.Controls("Text8" & ds).Text
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Me.Controls("Text8" & (ds + 10)).Text
                    PAGEREST -= LINH
                End If
            End If
        Next ds
        '--------------------------------------------------------- END9
        '----------------------------------------------  END2
        Dim dy As Integer
        ' Clauses come from Text73 to Text731, 29 lines. A box still holding exactly "Text7" is
        ' cleared on the form and treated as empty.
        For dy = 2 To 30
            ' Only the clause box itself is cleared here. Text71 is read further down as a switch
            ' and is never cleared.
            If Trim(Me.Controls("Text7" & (dy + 1)).Text) = "Text7" Then
                Me.Controls("Text7" & (dy + 1)).Text = ""
            End If
            ' The heading depends on the first pass, not on content, so it prints even when every
            ' clause is empty. It needs more than two line heights.
            If dy = 2 Then
                ' The check covers both rows written here, a blank spacer and the heading.
                ' Example: with LINH 15, a PAGEREST of 31 writes both, while 30 breaks the page.
                If PAGEREST > LINH * 2 Then
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    ' The spacer is merged across A:C and takes LINH off PAGEREST like any text
                    ' row.
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = ""
                    PAGEREST -= LINH
                    oXL.Range(Range1).Text = ""
                    Me.Font = New Font("標楷體", 11)
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = "附註條款:"
                    PAGEREST -= LINH
                Else
                    ' After a break only the heading is written; the blank spacer is left out on
                    ' the new page.
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9 '4119
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                    Pag += 1
                    SignHeight += PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    PicChtTitle()
                    XFont = New Font("標楷體", 11)
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體 "
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = "附註條款:"
                    PAGEREST -= LINH
                End If
            End If
            ' Text71 works as a switch: while it reads exactly "Text7", no clause prints, even
            ' though the heading already has.
            If Trim(Me.Controls("Text7" & (dy + 1)).Text) <> "" And Trim(Text71.Text) <> "Text7" Then
                ' Each clause gets a full-width merged row in bold, checked against a single line
                ' height.
                If PAGEREST > LINH Then
                    XFont = New Font("標楷體", 11)
                    Xsz = g.MeasureString(Me.Controls("Text7" & (dy + 1)).Text, XFont)
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    ' The untrimmed text is written, so any leading spaces in the box appear on
                    ' the sheet.
                    oXL.Range(Range1).Text = Me.Controls("Text7" & (dy + 1)).Text
                    PAGEREST -= LINH
                Else
                    ' On a break the clause itself, not the heading, becomes the first row of the
                    ' new page.
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9 '4119
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                    Pag += 1
                    SignHeight += PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    PicChtTitle()
                    XFont = New Font("標楷體", 11)
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn += 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = Me.Controls("Text7" & (dy + 1)).Text
                    PAGEREST -= LINH
                End If
            End If
        Next dy
        '-----------END20

        '-------------------------------------------  
        If HavePic = "Y" Then
            ' A Bitmap built from a file keeps that file open until disposed, and Using releases
            ' it before the file is read again. This first read only supplies the height the fit
            ' test needs.
            Using bSize As New Drawing.Bitmap(ProSinMdl01.PicFileName)
                PicHeight = bSize.Height
                PicWidth = bSize.Width
            End Using
            ' The image needs more room than PicHeight × 15 / 15.2851 × PicrateH × 1.02. Example:
            ' PicHeight 100 and PicrateH 0.5 need PAGEREST above about 50.05.
            If PAGEREST > PicHeight * 15 / 15.2851 * PicrateH * 1.02 Then
                ' The Bitmap supplies the pixel size. HavePic is "Y" only when Dir$ found the
                ' file, but a file that exists and is not a readable image still makes this
                ' constructor throw.
                Using bImage As New Drawing.Bitmap(ProSinMdl01.PicFileName)
                    PicHeight = bImage.Height
                    PicWidth = bImage.Width
                End Using
                ' The picture's top is aligned with the top of the cell two rows below the last
                ' written row, and PicLeft is used as given. Neither RowTrn nor PAGEREST is
                ' advanced for the picture.
                R = oSheet.Cells(RowTrn + 2, 1)
                ' Size is the pixel dimension times the stored rate, e.g. 300 × 0.5 = 150 wide.
                ' The two msoCTrue arguments link the shape to the file and also save a copy
                ' inside the workbook.
                oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, PicLeft, R.Top, PicWidth * PicRateW, PicHeight * PicrateH)
            Else
                ' After this break an empty heading row is written on the new page, and the image
                ' goes two rows below it.
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9    '-4119
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " + Format(Pag, "####") + "     接 下 頁"
                Pag += 1
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                Xsz = g.MeasureString("附註條款:", XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).RowHeight = LINH
                ' The heading row is written empty and gives the picture a fixed row to sit below.
                oXL.Range(Range1).Text = ""
                ' Takes three quarters of PicHeight, as it stands before the reload below, off the
                ' new page; e.g. 200 takes 150.
                PAGEREST -= PicHeight * 3 / 4
                ' The sizes are read again so that the placement uses the file's pixel size. No
                ' fit test is made on the new page.
                Using bImage2 As New Drawing.Bitmap(ProSinMdl01.PicFileName)
                    PicHeight = bImage2.Height
                    PicWidth = bImage2.Width
                End Using
                ' The picture is placed two rows under the empty heading, PicLeft from the sheet's
                ' left edge, and scaled by the same PicRateW and PicrateH as in the other branch.
                R = oSheet.Cells(RowTrn + 2, 1)
                oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, PicLeft, R.Top, PicWidth * PicRateW, PicHeight * PicrateH)
            End If
        End If
    End Sub

End Class
