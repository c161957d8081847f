' Prints one material row from the Rs1 recordset onto the VB6-compatible Printer as ruled table
' lines, spreading its description over TtlLin lines. Column positions (FldPnt*, FldChr*, FldLen*)
' come from form-level state, as do the cursor CY, the remaining page space PAGEREST and the line
' counts TtlLin and BndLin. Callers must set all of these before calling FldKind, which then
' advances CY and PAGEREST for the next call. With MTIT "1" every line of the row prints in one
' call. With MTIT "2" only line xxi prints, so the caller steps the line index and can break pages
' between lines. Numeric columns are right-aligned by measuring text with the shared Graphics g
' and XFont.
Imports adodb
Imports System.Drawing.Printing
Imports System
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Imports System.Data.SqlClient

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Public Sub FldKind()
        ' XFont is rebuilt on each call so text measurements follow the current FONTSZ. The old
        ' font is disposed first so its handle is released.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Printer.FontName = "TIMES NEW ROMAN"
        ' i is the 1-based line index within the row in MTIT "1" mode.
        Dim i
        If MTIT = "1" Then
            Printer.CurrentX = FldPnt1
            ' Printer.CurrentY uses the previous LINH before LINH is reset to 300, and CY then
            ' takes that value. A row in this mode therefore starts one previous-line height below
            ' the cursor.
            Printer.CurrentY = CY + LINH
            CY = Printer.CurrentY
            LINH = 300
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' Each pass draws one 300-unit line. The outer borders at FldPnt1 and FldPnt8 use
            ' width 4 and the inner column separators use width 2, then FLD1 to FLD10 are filled
            ' and printed. If TtlLin is 0, nothing is printed.
            For i = 1 To TtlLin
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                Printer.DrawWidth = 2
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                ' SAMT multiplies the quantity by the cost already rounded to two decimals by
                ' Format, so the printed amount agrees with the printed unit cost. For example,
                ' SCST 1.234 and BEODRQ 10 give 1.23 × 10, printed as 12.30.
                SAMT = CDbl(Format(Rs1.Fields("SCST").Value, "######0.00")) * Rs1.Fields("BEODRQ").Value

                If i = 1 Then
                    FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                    FLD2 = Rs1.Fields("MATNBR").Value
                    FLD3 = ""
                    FLD4 = Rs1.Fields("MATNME01").Value
                    If TtlLin <= 1 Then
                        FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                        FLD6 = Rs1.Fields("PUNIT").Value + "[" + Rs1.Fields("SFCTY").Value + Rs1.Fields("FROMFA").Value + "]"
                        FLD7 = Rs1.Fields("SCSTDLR").Value
                        FLD8 = Format(Rs1.Fields("SCST").Value, "######0.00")
                        FLD9 = Rs1.Fields("SCSTDLR").Value
                        FLD10 = Format(SAMT, "######0.00")
                    Else
                        FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                    End If
                End If
                ' BndLin is the number of extra lines after the description lines. With 0, the
                ' quantity and prices share the last description line, i = TtlLin.
                If BndLin = 0 Then
                    If i > 1 And i <= TtlLin - BndLin Then
                        FLD1 = "" : FLD2 = "" : FLD3 = ""
                        If i < 10 Then
                            ' Description lines come from columns MATNME01, MATNME02 and so on,
                            ' with a zero pad below 10. For example, i = 3 gives "MATNME03" and i
                            ' = 12 gives "MATNME12".
                            DESVAR1 = "MATNME0" + Format(i, "#")
                        Else
                            DESVAR1 = "MATNME" + Format(i, "##")
                        End If
                        ' The fields for this line are updated only when the description column is
                        ' non-null and not blank.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            If i < TtlLin Then
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                            Else
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                                FLD6 = Rs1.Fields("PUNIT").Value + "[" + Rs1.Fields("SFCTY").Value + Rs1.Fields("FROMFA").Value + "]"
                                FLD7 = Rs1.Fields("SCSTDLR").Value
                                FLD8 = Format(Rs1.Fields("SCST").Value, "######0.00")
                                FLD9 = Rs1.Fields("SCSTDLR").Value
                                FLD10 = Format(SAMT, "######0.00")
                            End If
                        End If
                    End If
                Else
                    If i > 1 And i <= TtlLin - BndLin Then
                        FLD1 = "" : FLD2 = "" : FLD3 = ""
                        If i < 10 Then
                            DESVAR1 = "MATNME0" + Format(i, "#")
                        Else
                            DESVAR1 = "MATNME" + Format(i, "##")
                        End If
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = "" : FLD6 = "" : FLD7 = "" : FLD8 = "" : FLD9 = "" : FLD10 = ""
                        End If
                    End If

                    If i > TtlLin - BndLin Then
                        FLD1 = "" : FLD2 = "" : FLD3 = ""
                        If i = TtlLin - BndLin + 1 Then
                            If BndLin = 1 Then
                                FLD4 = ""
                                FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                                FLD6 = Rs1.Fields("PUNIT").Value + "[" + Rs1.Fields("SFCTY").Value + Rs1.Fields("FROMFA").Value + "]"
                                FLD7 = Rs1.Fields("SCSTDLR").Value
                                FLD8 = Format(Rs1.Fields("SCST").Value, "######0.00")
                                FLD9 = Rs1.Fields("SCSTDLR").Value
                                FLD10 = Format(SAMT, "######0.00")
                            End If
                            If BndLin = 2 Then
                                FLD4 = ""
                            End If
                        End If
                        If i = TtlLin - BndLin + 2 Then
                            FLD4 = ""
                            FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                            FLD6 = Rs1.Fields("PUNIT").Value + "[" + Rs1.Fields("SFCTY").Value + Rs1.Fields("FROMFA").Value + "]"
                            FLD7 = Rs1.Fields("SCSTDLR").Value
                            FLD8 = Format(Rs1.Fields("SCST").Value, "######0.00")
                            FLD9 = Rs1.Fields("SCSTDLR").Value
                            FLD10 = Format(SAMT, "######0.00")
                        End If
                    End If
                End If
                ' The item number is right-aligned by subtracting its measured width, multiplied
                ' by 15 into Printer units, from the column end FldChr1 + FldLen1. Every field is
                ' printed 10 units below the line top.
                Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.Print(FLD1)
                Printer.CurrentX = FldChr2
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)
                Printer.CurrentX = FldChr3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)
                Printer.CurrentX = FldChr4
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)
                ' The quantity is right-aligned the same way, with a further 25-unit inset from
                ' its column end.
                Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15) - 25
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
                ' The unit cost is right-aligned against FldChr8 + FldLen7, and the amount below
                ' it against FldChr10 + FldLen8.
                Printer.CurrentX = FldChr8 + FldLen7 - (g.MeasureString(FLD8, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)
                Printer.CurrentX = FldChr9
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)
                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)
                ' Rect counts the printed lines. PAGEREST drops by each line height so callers can
                ' see how much page remains, and CY moves to the next line top.
                Rect = Rect + 1
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Next
        End If
        ' Mode "2" prints only line xxi of the row, using the same field rules as mode "1" with
        ' xxi in place of i. Unlike mode "1", CY is not moved before drawing, so the line starts
        ' exactly at the cursor.
        If MTIT = "2" Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + LINH
            LINH = 300
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' SAMT is recomputed on every call because each call in this mode prints a single
            ' line.
            SAMT = CDbl(Format(Rs1.Fields("SCST").Value, "######0.00")) * Rs1.Fields("BEODRQ").Value
            If xxi = 1 Then
                FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                FLD2 = Rs1.Fields("MATNBR").Value
                FLD3 = ""
                FLD4 = Rs1.Fields("MATNME01").Value
                If TtlLin <= 1 Then
                    FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                    FLD6 = Rs1.Fields("PUNIT").Value + "[" + Rs1.Fields("SFCTY").Value + Rs1.Fields("FROMFA").Value + "]"
                    FLD7 = Rs1.Fields("SCSTDLR").Value
                    FLD8 = Format(Rs1.Fields("SCST").Value, "######0.00")
                    FLD9 = Rs1.Fields("SCSTDLR").Value
                    FLD10 = Format(SAMT, "######0.00")
                Else
                    FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                End If
            End If
            ' This is the same BndLin split as in mode "1", so any change to the line layout has
            ' to be made in both branches to keep the two modes printing alike.
            If BndLin = 0 Then
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = "" : FLD2 = "" : FLD3 = ""
                    If xxi < 10 Then
                        DESVAR1 = "MATNME0" + Format(xxi, "#")
                    Else
                        DESVAR1 = "MATNME" + Format(xxi, "##")
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        If xxi < TtlLin Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                        Else
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                            FLD6 = Rs1.Fields("PUNIT").Value + "[" + Rs1.Fields("SFCTY").Value + Rs1.Fields("FROMFA").Value + "]"
                            FLD7 = Rs1.Fields("SCSTDLR").Value
                            FLD8 = Format(Rs1.Fields("SCST").Value, "######0.00")
                            FLD9 = Rs1.Fields("SCSTDLR").Value
                            FLD10 = Format(SAMT, "######0.00")
                        End If
                    End If
                End If
            Else
                ' These are description-only lines before the trailing BndLin lines. Columns 7 and
                ' 9 get Space(6) here, while mode "1" uses empty strings at the same point.
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = "" : FLD2 = "" : FLD3 = ""
                    If xxi < 10 Then
                        DESVAR1 = "MATNME0" + Format(xxi, "#")
                    Else
                        DESVAR1 = "MATNME" + Format(xxi, "##")
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD4 = Rs1.Fields(DESVAR1).Value
                        FLD5 = "" : FLD6 = "" : FLD7 = Space(6) : FLD8 = "" : FLD9 = Space(6) : FLD10 = ""
                    End If
                End If
                If xxi > TtlLin - BndLin Then
                    FLD1 = "" : FLD2 = "" : FLD3 = ""
                    If xxi = TtlLin - BndLin + 1 Then
                        If BndLin = 1 Then
                            FLD4 = ""
                            FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                            FLD6 = Rs1.Fields("PUNIT").Value + "[" + Rs1.Fields("SFCTY").Value + Rs1.Fields("FROMFA").Value + "]"
                            FLD7 = Rs1.Fields("SCSTDLR").Value
                            FLD8 = Format(Rs1.Fields("SCST").Value, "######0.00")
                            FLD9 = Rs1.Fields("SCSTDLR").Value
                            FLD10 = Format(SAMT, "######0.00")
                        End If
                        If BndLin = 2 Then
                            FLD4 = ""
                        End If
                    End If
                    If xxi = TtlLin - BndLin + 2 Then
                        FLD4 = ""
                        FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                        FLD6 = Rs1.Fields("PUNIT").Value + "[" + Rs1.Fields("SFCTY").Value + Rs1.Fields("FROMFA").Value + "]"
                        FLD7 = Rs1.Fields("SCSTDLR").Value
                        FLD8 = Format(Rs1.Fields("SCST").Value, "######0.00")
                        FLD9 = Rs1.Fields("SCSTDLR").Value
                        FLD10 = Format(SAMT, "######0.00")
                    End If
                End If
            End If
            Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.Print(FLD1)
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)
            Printer.CurrentX = FldChr3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)
            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)
            Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15) - 25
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
            ' FLD7 and FLD9 are printed only while PAGTRN is "Y". After FLD9 the flag is set to
            ' "N", so later lines print six spaces in those columns until a caller sets PAGTRN
            ' back to "Y".
            If PAGTRN = "Y" Then
                Printer.Print(FLD7)
            Else
                Printer.Print(Space(6))
            End If
            Printer.CurrentX = FldChr8 + FldLen7 - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)
            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            If PAGTRN = "Y" Then
                Printer.Print(FLD9)
                PAGTRN = "N"
            Else
                Printer.Print(Space(6))
            End If
            Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)
            ' On the row's last line, a horizontal rule across the full table width closes the
            ' row. Mode "1" draws no such rule.
            If xxi = TtlLin Then
                Printer.DrawWidth = 2
                Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
            End If
            ' Mode "2" updates PAGEREST and CY for the next line but leaves Rect unchanged.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
    End Sub
End Class
