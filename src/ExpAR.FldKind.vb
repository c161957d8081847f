' Draws one block of a printed report, picked by MTIT: "1" is a detail row from the current Rs4
' record, "1-0" a one-row subtotal, "2" the rows of the order totals, and "3" the closing
' grand-total rows. Each row moves the shared print position CY down by LINH and takes LINH from
' PAGEREST, the room left on the page, so callers can see when a page is full. Columns come from
' the FldPnt grid positions and the FldChr/FldLen text positions, which must be set beforehand.
' XFont is switched along with Printer.FontName so that measured widths match the printed text.
Imports System.Data.OleDb
Imports ADODB
Imports vb = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An MTIT value other than the four cases below draws nothing and leaves CY and PAGEREST
    ''' unchanged.
    ''' </summary>
    Sub FldKind()

        Select Case MTIT
            ' Detail row. Every column gets a vertical rule from CY down one row height. The two
            ' outer rules (FldPnt1, FldPnt9) are drawn at width 4 and the seven inner ones at
            ' width 2, giving the table a heavier frame.
            Case Is = "1"
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                ' This is the row height in Printer units. It is also the amount PAGEREST and CY
                ' change by at the end of the row, and the value case "3" later steps back by.
                LINH = 250
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)
                Printer.DrawWidth = 2
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, -1, False, False)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
                ' When Rect is exactly 2, the row carries the NT$ currency labels in columns 7 and
                ' 9 and Rect advances to 3. A later call with Rect unchanged then takes the Else
                ' branch and leaves those two columns blank. All other fields are filled the same
                ' way in both branches.
                If Rect = 2 Then
                    FLD1 = MSNM
                    FLD2 = PKPI
                    ' This is the sequence number with a trailing dot; for example, SRCN 7 gives
                    ' "7.".
                    FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") & "."
                    ' The number in column 4 depends on the trimmed text of Text5(6): "2" uses
                    ' OURNBR, "3" PINBR and "4" FCTYNBR. Anything else, including an empty box,
                    ' falls through to NBR.
                    If Trim(Text5(6).Text) = "2" Then
                        FLD4 = Rs4.Fields("OURNBR").Value
                    Else
                        If Trim(Text5(6).Text) = "3" Then
                            FLD4 = Rs4.Fields("PINBR").Value
                        Else
                            If Trim(Text5(6).Text) = "4" Then
                                FLD4 = Rs4.Fields("FCTYNBR").Value
                            Else
                                FLD4 = Rs4.Fields("NBR").Value
                            End If
                        End If
                    End If
                    ' The pattern has only # placeholders, so a zero quantity prints as an empty
                    ' column rather than 0.
                    FLD5 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                    FLD6 = Rs4.Fields("UNIT").Value
                    FLD7 = "NT$"
                    FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")
                    FLD9 = "NT$"
                    ' The line amount is unit cost times quantity, rounded to one decimal by this
                    ' first Format. For example, CST 2.5 and PSHQTY 3 give 7.5 and "7.5". FLD10
                    ' then reformats that text with thousands grouping.
                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                    FLD10 = Format(NISAM, "###,###,##0.0")
                    FLD11 = ""
                    ' Column 12 shows MoreRec, a value held on the form rather than a field of
                    ' Rs4.
                    FLD12 = Format(MoreRec, "####")
                    Rect = Rect + 1
                Else
                    FLD1 = MSNM
                    FLD2 = PKPI
                    FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") & "."
                    If Trim(Text5(6).Text) = "2" Then
                        FLD4 = Rs4.Fields("OURNBR").Value
                    Else
                        If Trim(Text5(6).Text) = "3" Then
                            FLD4 = Rs4.Fields("PINBR").Value
                        Else
                            If Trim(Text5(6).Text) = "4" Then
                                FLD4 = Rs4.Fields("FCTYNBR").Value
                            Else
                                FLD4 = Rs4.Fields("NBR").Value
                            End If
                        End If
                    End If
                    FLD5 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                    FLD6 = Rs4.Fields("UNIT").Value
                    FLD7 = ""
                    FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")
                    FLD9 = ""
                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                    FLD10 = Format(NISAM, "###,###,##0.0")
                    FLD11 = ""
                    FLD12 = Format(MoreRec, "####")
                End If
                ' Column 1 is printed in the Kai font 標楷體 so Chinese text in MSNM renders. XFont
                ' is switched as well so any measurement made in this font matches.
                XFont = New Font("標楷體", FONTSZ)
                Printer.CurrentX = FldChr1
                ' Text is set 10 units below the row top CY, and every column uses the same offset
                ' so the row prints on one line.
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.Print(FLD1)
                ' From here on, every column prints in Times New Roman. XFont is reset to match
                ' because the right-aligned columns below measure their text with XFont.
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.CurrentX = FldChr2
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)
                ' Right-aligns column 3. The start X is the column's right edge, FldChr3 +
                ' FldLen3, minus the text width measured in XFont and scaled by 15. For example, a
                ' measured width of 40 on a column ending at 2000 starts at 1400. Columns 5, 8 and
                ' 10 follow the same rule; the others start at their FldChr.
                Printer.CurrentX = FldChr3 + FldLen3 - g.MeasureString(FLD3, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)
                Printer.CurrentX = FldChr4
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)
                Printer.CurrentX = FldChr5 + FldLen5 - g.MeasureString(FLD5, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)
                Printer.CurrentX = FldChr6
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)
                Printer.CurrentX = FldChr7
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)
                Printer.CurrentX = FldChr8 + FldLen8 - g.MeasureString(FLD8, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)
                Printer.CurrentX = FldChr9
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)
                Printer.CurrentX = FldChr10 + FldLen10 - g.MeasureString(FLD10, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)
                Printer.CurrentX = FldChr11
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD11)
                Printer.CurrentX = FldChr12
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD12)
                ' PAGEREST shrinks by one row and CY moves down one row, so the next block starts
                ' directly below this one.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            ' Subtotal row with the same grid as a detail row. Only column 1 (MSNM), column 2
            ' (ExpTableStru.PKNO), the NT$ label in column 9 and the amount CSAMT in column 10 are
            ' filled. The other fields are cleared so values from the previous detail row are not
            ' printed again.
            Case Is = "1-0"
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                LINH = 250
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)
                Printer.DrawWidth = 2
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, -1, False, False)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
                FLD1 = MSNM
                FLD2 = ExpTableStru.PKNO
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                FLD9 = "NT$"
                FLD10 = CSAMT
                FLD11 = ""
                FLD12 = ""

                XFont = New Font("標楷體", FONTSZ)
                Printer.CurrentX = FldChr1
                Printer.CurrentY = CY + 10
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.Print(FLD1)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.CurrentX = FldChr2
                Printer.CurrentY = CY + 10
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)
                ' An empty string measures zero width, so an empty right-aligned column starts at
                ' its right edge and prints nothing.
                Printer.CurrentX = FldChr3 + FldLen3 - g.MeasureString(FLD3, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)
                Printer.CurrentX = FldChr4
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)
                Printer.CurrentX = FldChr5 + FldLen5 - g.MeasureString(FLD5, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)
                Printer.CurrentX = FldChr6
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)
                Printer.CurrentX = FldChr7
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)
                Printer.CurrentX = FldChr8 + FldLen8 - g.MeasureString(FLD8, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)
                Printer.CurrentX = FldChr9
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)
                ' CSAMT is printed as given, with no Format call here, so any number formatting
                ' has to happen before this method runs.
                Printer.CurrentX = FldChr10 + FldLen10 - g.MeasureString(FLD10, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)
                Printer.CurrentX = FldChr11
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD11)
                Printer.CurrentX = FldChr12
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD12)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

            ' Totals block of up to four ruled rows. Each row is split by inner rules at X =
            ' span/3*1.2 and span/3*2.2, where span is FldPnt8 - FldPnt1, plus a rule at FldPnt8.
            ' For example, a span of 9000 puts the inner rules at 3600 and 6600. Each section
            ' holds a label and a right-aligned amount.
            Case Is = "2"
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                LINH = 250
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)
                Printer.DrawWidth = 2
                Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH, -1, False, False)
                Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH, -1, False, False)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)

                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                ' The label is indented by the width of " + " so this first label lines up with
                ' the " + " labels on the rows below.
                Printer.CurrentX = FldPnt1 + g.MeasureString(" + ", XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.Print("   出貨金額")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                ' Amounts end 50 units before their section's rule. They are measured in Times New
                ' Roman because XFont was just switched back.
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - g.MeasureString(CSAMT, XFont).Width * 15 - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CSAMT)

                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                ' The second label starts past the first inner rule by the width of " - " plus 3
                ' units, and shows the discount rate CDCNT in brackets next to the discount amount
                ' CSDNTAM.
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + g.MeasureString(" - ", XFont).Width * 15 + 3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(" - 折扣[" & CDCNT & "%]")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - g.MeasureString(CSDNTAM, XFont).Width * 15 - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CSDNTAM)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

                ' Each totals row redraws the outer frame and inner rules for its own height,
                ' because every rule drawn here spans only one row.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                LINH = 250
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)
                Printer.DrawWidth = 2
                Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH, -1, False, False)
                Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH, -1, False, False)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)

                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt1 + g.MeasureString(" + ", XFont).Width * 15
                Printer.CurrentY = CY + 10
                ' The second row pairs the tax rate CTXPT with the tax amount CTAXA, then shows
                ' the amount already paid, CPPAYA.
                Printer.Print(" + 應稅[" & CTXPT & "%]")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - g.MeasureString(CTAXA, XFont).Width * 15 - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CTAXA)
                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + g.MeasureString(" - ", XFont).Width * 15 + 3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(" - 已付貨款")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - g.MeasureString(CPPAYA, XFont).Width * 15 - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CPPAYA)

                ' The prepayment balance CAVRS fills the third section, right-aligned against
                ' FldPnt8, only when NAVRS is positive. A zero or negative NAVRS leaves that
                ' section empty.
                If NAVRS > 0 Then
                    XFont = New Font("標楷體", FONTSZ)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = FONTSZ
                    Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 + g.MeasureString(" ", XFont).Width * 15 + 3
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(" 預付款餘額")
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.CurrentX = FldPnt8 - g.MeasureString(CAVRS, XFont).Width * 15 - 50
                    Printer.CurrentY = CY + 10
                    Printer.Print(CAVRS)
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                LINH = 250
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)
                Printer.DrawWidth = 2
                Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH, -1, False, False)
                Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH, -1, False, False)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)

                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt1 + g.MeasureString(" + ", XFont).Width * 15
                Printer.CurrentY = CY + 10
                ' The third row builds its labels from MOURA and MINRA with + and - signs, paired
                ' with the amounts COUAA and CINAA.
                Printer.Print(" + " & MOURA)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - g.MeasureString(COUAA, XFont).Width * 15 - 50
                Printer.CurrentY = CY + 10
                Printer.Print(COUAA)
                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + g.MeasureString(" - ", XFont).Width * 15 + 3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(" - " & MINRA)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - g.MeasureString(CINAA, XFont).Width * 15 - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CINAA)
                ' When both MINAB and MOUAB are zero, the fourth row is skipped and the payable
                ' amount CBEPAY goes on this row. Its label is right-aligned against FldPnt8 and
                ' the amount against FldPnt9. The fourth row's condition below is the exact
                ' opposite, so CBEPAY prints exactly once either way.
                If MINAB = 0 And MOUAB = 0 Then
                    XFont = New Font("標楷體", FONTSZ)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = FONTSZ
                    Printer.CurrentX = FldPnt8 - g.MeasureString("此單應付金額:", XFont).Width * 15 - 50
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print("此單應付金額:")
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.CurrentX = FldPnt9 - g.MeasureString(CBEPAY, XFont).Width * 15 - 50
                    Printer.CurrentY = CY + 10
                    Printer.Print(CBEPAY)
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

                ' The fourth row shows the second pair, MOURB/COUAB and MINRB/CINAB. It is drawn
                ' when either MINAB or MOUAB is non-zero, and it then carries the CBEPAY payable
                ' line.
                If MINAB <> 0 Or MOUAB <> 0 Then
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    LINH = 250
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.FontBold = False
                    Printer.DrawWidth = 4
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)
                    Printer.DrawWidth = 2
                    Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH, -1, False, False)
                    Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH, -1, False, False)
                    Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)

                    XFont = New Font("標楷體", FONTSZ)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = FONTSZ
                    Printer.CurrentX = FldPnt1 + g.MeasureString(" + ", XFont).Width * 15
                    Printer.CurrentY = CY + 10
                    Printer.Print(" + " & MOURB)
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - g.MeasureString(COUAB, XFont).Width * 15 - 50
                    Printer.CurrentY = CY + 10
                    Printer.Print(COUAB)
                    XFont = New Font("標楷體", FONTSZ)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = FONTSZ
                    Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + g.MeasureString(" - ", XFont).Width * 15 + 3
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(" - " & MINRB)
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - g.MeasureString(CINAB, XFont).Width * 15 - 50
                    Printer.CurrentY = CY + 10
                    Printer.Print(CINAB)
                    XFont = New Font("標楷體", FONTSZ)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = FONTSZ
                    Printer.CurrentX = FldPnt8 - g.MeasureString("此單應付金額:", XFont).Width * 15 - 50
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print("此單應付金額:")
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = FONTSZ
                    Printer.CurrentX = FldPnt9 - g.MeasureString(CBEPAY, XFont).Width * 15 - 50
                    Printer.CurrentY = CY + 10
                    Printer.Print(CBEPAY)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If

                ' Unless MFT is "Y", one row of space is left below the block with nothing drawn.
                ' With "Y", a closing rule is drawn at CY across the full width and CY does not
                ' advance.
                If MFT <> "Y" Then
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Else
                    Printer.DrawWidth = 2
                    Printer.Line(FldPnt1, CY, FldPnt9, CY, -1, False, False)
                End If
            ' Grand-total block. It first steps back one row using the LINH left by the previous
            ' call (250 in every case above), so its top rule is drawn one row above the CY it was
            ' given.
            Case Is = "3"
                PAGEREST = PAGEREST + LINH
                CY = CY - LINH
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                LINH = 250
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt9, CY, -1, False, False)
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)
                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                ' Text in this block sits 150 units below the row top, compared with 10 in the
                ' other blocks.
                Printer.CurrentX = FldChr1 + g.MeasureString(" + ", XFont).Width * 15
                Printer.CurrentY = CY + 150
                Printer.Print("發票總淨額")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                ' Sections here split the span FldPnt9 - FldPnt1 into fifths. The net invoice
                ' total CTNETA ends 50 units before 1.5/5, the tax label starts at 1.8/5, and the
                ' tax amount CTXAMT ends 50 units before 3/5. For example, a span of 10000 gives
                ' 3000, 3600 and 6000.
                Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 1.5 - g.MeasureString(CTNETA, XFont).Width * 15 - 50
                Printer.CurrentY = CY + 150
                Printer.Print(CTNETA)
                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 1.8
                Printer.CurrentY = CY + 150
                Printer.FontSize = FONTSZ
                Printer.Print("  應  稅")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 3 - g.MeasureString(CTXAMT, XFont).Width * 15 - 50
                Printer.CurrentY = CY + 150
                Printer.Print(CTXAMT)

                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                ' The label's start is found by subtracting a width measured in the Kai font from
                ' FldPnt8, so the label ends before the NT$ tag printed at FldPnt8.
                Printer.CurrentX = FldPnt8 - g.MeasureString("= 此批應付款總額 ... ", XFont).Width * 15
                Printer.CurrentY = CY + 150
                Printer.FontSize = FONTSZ
                Printer.Print(" 此批應付款總額 ... ")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt8
                Printer.CurrentY = CY + 150
                Printer.Print("NT$")
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                ' XFont is still Times New Roman from above, so the grand total CTBEPAY is
                ' right-aligned 50 units inside FldPnt9.
                Printer.CurrentX = FldPnt9 - g.MeasureString(CTBEPAY, XFont).Width * 15 - 50
                Printer.CurrentY = CY + 150
                Printer.Print(CTBEPAY)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

                ' Second row of the block. Only the outer sides are drawn, plus a short rule 170
                ' units down between FldPnt8 and FldPnt9 under the grand total.
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)
                Printer.Line(FldPnt8, CY + 170, FldPnt9, CY + 170, -1, False, False)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                ' The bottom rule closes the table at the new CY. Because the block began one row
                ' back and drew two rows, it ends one row below the CY it was given.
                Printer.Line(FldPnt1, CY, FldPnt9, CY, -1, False, False)
        End Select
    End Sub
End Class
