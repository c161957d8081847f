' Prints packing-table body rows onto the VB6-compatible Printer, driven by the shared MTIT mode
' flag. With MTIT "1" it prints TtlLin rows: each row gets its vertical borders, then PkFldKind2,
' then FLD1 to FLD19 printed at the FldChr/FldLen positions. A closing horizontal rule follows,
' and its span and weight come from the current Rs1 record. With MTIT "2" it prints one row the
' same way, with no closing rule. CY and PAGEREST always move on by the row height, but drawing
' happens only when TOPRINT is "Y", so a run with TOPRINT off changes only the page position.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports ADODB
Imports ADOX

Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    Sub PkFldKind()
        ' Multi-row mode. The layout here is the same as the MTIT "2" block further down, so a
        ' change to column positions or fields must be made in both places.
        If MTIT = "1" Then  '表頭列印
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            ' Each row is 300 units tall. Both the border lines and the CY/PAGEREST advance use
            ' LINH, so changing it moves text, borders and the page budget together.
            LINH = 300
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' Loops over the shared counter xxi from 1 to TtlLin. If TtlLin is 0 the loop body
            ' never runs, yet the closing rule after the loop is still drawn at the current CY.
            For xxi = 1 To TtlLin
                ' Outer borders are 4 wide. The left edge is FldPnt1; the right edge is FldPnt11,
                ' or FldPnt7 for the narrower EVMEVIA form.
                Printer.DrawWidth = 4
                ' Drawing and printing are gated on TOPRINT, but the CY and PAGEREST updates below
                ' are not. This keeps page-position tracking the same whether or not anything is
                ' actually output.
                If TOPRINT = "Y" Then
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    If ExpTableStru.PRTFORM <> "EVMEVIA" Then
                        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
                    Else
                        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                    End If
                End If

                ' Inner column dividers are 2 wide. EVMEVIA ends at FldPnt7, so it has no FldPnt8
                ' to FldPnt10 dividers.
                Printer.DrawWidth = 2
                If TOPRINT = "Y" Then
                    'ADVFA及DIDER表頭格式相同故不須另外判斷，買主二~八
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                    Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                    If ExpTableStru.PRTFORM <> "EVMEVIA" Then
                        '廠商九~十七
                        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
                    End If
                End If

                ' PkFldKind2 runs once per row, after the borders and before any field is printed.
                ' Whatever FLD text and FldChr/FldLen positions it leaves in the shared fields are
                ' what this row prints.
                PkFldKind2()
                XFont = New Font("Times New Roman", FONTSZ)

                If TOPRINT = "Y" Then
                    ' Right-aligns FLD1 so that its text ends at FldChr1 + FldLen1. MeasureString
                    ' gives the width in the graphics object's units, and the factor of 15 scales
                    ' it to printer units. For example, with FldChr1 500, FldLen1 1000 and a
                    ' measured width of 40, CurrentX is 1500 - 600 = 900, so the text spans 900 to
                    ' 1500.
                    Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
                    ' Text sits 10 units below the row top, inside the 300-unit row. CurrentY is
                    ' set again before every Print because Print moves the print position.
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD1)
                    Printer.CurrentX = FldChr2 + FldLen2 - (g.MeasureString(FLD2, XFont).Width * 15)
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD2)
                    ' FLD3 is left-aligned and starts exactly at FldChr3 with no width
                    ' measurement. The same holds for the other fields placed at a bare FldChr
                    ' value.
                    Printer.CurrentX = FldChr3
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD3)
                    Printer.CurrentX = FldChr4 + FldLen4 - (g.MeasureString(FLD4, XFont).Width * 15)
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD4)
                    Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15) '買主6:CODE2
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD5)
                    Printer.CurrentX = FldChr6 + FldLen6 - (g.MeasureString(FLD6, XFont).Width * 15) '買主7:CODE2
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD6)
                    Printer.CurrentX = FldChr7 '廠商8:ADDR1
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD7)
                    Printer.CurrentX = FldChr8 '廠商9:ADDR2
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD8)
                    Printer.CurrentX = FldChr9 '廠商10:addr3
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD9)
                    Printer.CurrentX = FldChr10 '廠商11:addr4
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD10)
                    Printer.CurrentX = FldChr11 + FldLen11 - (g.MeasureString(FLD11, XFont).Width * 15) '廠商12:ADDR5
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD11)
                    ' FLD12 is left-aligned with a 10-unit inset from FldChr12, unlike the other
                    ' left-aligned fields, which start exactly on their FldChr.
                    Printer.CurrentX = FldChr12 + 10 '廠商13:TITLE7
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD12)
                    ' Fields 13 to 19 fall in columns that EVMEVIA does not have.
                    If ExpTableStru.PRTFORM <> "EVMEVIA" Then
                        Printer.CurrentX = FldChr13 '廠商14:SAYTXT
                        Printer.CurrentY = CY + 10
                        Printer.FontSize = FONTSZ
                        Printer.Print(FLD13)
                        Printer.CurrentX = FldChr14 + FldLen14 - (g.MeasureString(FLD14, XFont).Width * 15) '廠商15:ADDR7
                        Printer.CurrentY = CY + 10
                        Printer.FontSize = FONTSZ
                        Printer.Print(FLD14)
                        Printer.CurrentX = FldChr15 '廠商16:TITLE9
                        Printer.CurrentY = CY + 10
                        Printer.FontSize = FONTSZ
                        Printer.Print(FLD15)
                        Printer.CurrentX = FldChr16 + FldLen16 - (g.MeasureString(FLD16, XFont).Width * 15) '廠商17:TITLE8
                        Printer.CurrentY = CY + 10
                        Printer.FontSize = FONTSZ
                        Printer.Print(FLD16)
                        Printer.CurrentX = FldChr17 '廠商18:BANK4
                        Printer.CurrentY = CY + 10
                        Printer.FontSize = FONTSZ
                        Printer.Print(FLD17)
                        Printer.CurrentX = FldChr18 + FldLen18 - (g.MeasureString(FLD18, XFont).Width * 15) '廠商19:NAME3
                        Printer.CurrentY = CY + 10
                        Printer.FontSize = FONTSZ
                        Printer.Print(FLD18)
                        Printer.CurrentX = FldChr19 '廠商20:BANK5
                        Printer.CurrentY = CY + 10
                        Printer.FontSize = FONTSZ
                        Printer.Print(FLD19)
                    End If
                End If

                ' Charges one row against the remaining page space and moves the cursor down, for
                ' example PAGEREST 9000 and CY 2000 become 8700 and 2300.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                ' After the last row only, and only when OMK is nonzero, MTIT is switched to "M1"
                ' and PkMix is called. One more row height is then charged, so with TtlLin 3 and
                ' OMK nonzero PAGEREST drops by 1200 in total. Because MTIT is no longer "1" or
                ' "2" after this, the MTIT "2" block below cannot run in the same call.
                If TtlLin = xxi And OMK <> 0 Then
                    MTIT = "M1"
                    PkMix()
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            Next

            ' Picks the thin or thick rule under the block. NMK "Y" is checked first, and AndAlso
            ' keeps a DBNull NMK from being compared, so such a record falls through to the
            ' PK1/PK2/NW/GW tests.
            If Not IsDBNull(Rs1.Fields("NMK").Value) AndAlso Rs1.Fields("NMK").Value = "Y" Then
                ' NMK "Y" case. A width-1 rule is drawn in two pieces, FldPnt1 to FldPnt2 and
                ' FldPnt4 to the right edge, so the span from FldPnt2 to FldPnt4 is left open.
                Printer.DrawWidth = 1
                If TOPRINT = "Y" Then
                    '1,2欄,型號--------
                    Printer.Line(FldPnt1, CY, FldPnt2, CY)
                    '國別--------
                    If ExpTableStru.PRTFORM <> "EVMEVIA" Then
                        Printer.Line(FldPnt4, CY, FldPnt11, CY)
                    Else
                        Printer.Line(FldPnt4, CY, FldPnt7, CY)
                    End If
                End If
            ElseIf Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then '如客戶無嘜頭就只劃到箱號.
                ' PK1 nonzero while PK2, NW and GW are all zero. A width-1 rule starts at FldPnt2,
                ' leaving the first column open below this block.
                Printer.DrawWidth = 1
                If TOPRINT = "Y" Then
                    '1,2欄,型號--------
                    If ExpTableStru.PRTFORM <> "EVMEVIA" Then
                        Printer.Line(FldPnt2, CY, FldPnt11, CY)
                    Else
                        Printer.Line(FldPnt2, CY, FldPnt7, CY)
                    End If
                End If
            ElseIf Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then '如客戶無嘜頭就只劃到箱號.
                ' PK1, PK2, NW and GW all zero. The rule is the same as in the previous branch:
                ' width 1, from FldPnt2 to the right edge.
                Printer.DrawWidth = 1
                If TOPRINT = "Y" Then
                    '1,2欄,型號--------
                    If ExpTableStru.PRTFORM <> "EVMEVIA" Then
                        Printer.Line(FldPnt2, CY, FldPnt11, CY)
                    Else
                        Printer.Line(FldPnt2, CY, FldPnt7, CY)
                    End If
                End If
            Else
                ' Any other record closes the block with a heavier width-3 rule across the full
                ' table, from FldPnt1 to the right edge (FldPnt11, or FldPnt7 for EVMEVIA).
                Printer.DrawWidth = 3
                If TOPRINT = "Y" Then
                    '1,2欄,型號--------
                    If ExpTableStru.PRTFORM <> "EVMEVIA" Then
                        Printer.Line(FldPnt1, CY, FldPnt11, CY)
                    Else
                        Printer.Line(FldPnt1, CY, FldPnt7, CY)
                    End If
                End If
            End If
        End If
        '-------------------------------------------
        If MTIT = "2" Then 'CTN 表頭內容
            ' Single-row mode. It draws one row exactly like one pass of the MTIT "1" loop, with
            ' no PkMix call and no closing rule.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 300
            Printer.FontSize = FONTSZ
            Printer.FontBold = False

            '表頭第一行
            Printer.DrawWidth = 4
            ' Outer borders use width 4 and inner dividers width 2, matching the multi-row mode.
            ' For EVMEVIA the right border is at FldPnt7 instead of FldPnt11.
            If TOPRINT = "Y" Then
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                If ExpTableStru.PRTFORM <> "EVMEVIA" Then
                    Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
                Else
                    Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                End If
            End If

            '表頭第二行
            Printer.DrawWidth = 2
            ' Draws the inner column dividers at width 2. The FldPnt8 to FldPnt10 dividers appear
            ' only outside EVMEVIA, matching the shorter EVMEVIA table.
            If TOPRINT = "Y" Then
                'ADVFA及DIDER表頭格式相同故不須另外判斷，買主二~八
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                If ExpTableStru.PRTFORM <> "EVMEVIA" Then
                    '廠商九~十七
                    Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                    Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                    Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)
                End If
            End If

            ' As in the loop, PkFldKind2 must run before printing so that the FLD values and
            ' positions it sets are the ones printed on this row.
            PkFldKind2()
            XFont = New Font("Times New Roman", FONTSZ)

            ' The field printing repeats the loop's placement rules: right-aligned at FldChr +
            ' FldLen minus the scaled measured width, or left-aligned at FldChr. Fields 13 to 19
            ' are skipped for EVMEVIA.
            If TOPRINT = "Y" Then
                Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD1)
                Printer.CurrentX = FldChr2 + FldLen2 - (g.MeasureString(FLD2, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)
                Printer.CurrentX = FldChr3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)
                Printer.CurrentX = FldChr4 + FldLen4 - (g.MeasureString(FLD4, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)
                Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15) '買主6:CODE2
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)
                Printer.CurrentX = FldChr6 + FldLen6 - (g.MeasureString(FLD6, XFont).Width * 15) '買主7:CODE2
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)
                Printer.CurrentX = FldChr7 '廠商8:ADDR1
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)
                Printer.CurrentX = FldChr8 '廠商9:ADDR2
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)
                Printer.CurrentX = FldChr9 '廠商10:addr3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)
                Printer.CurrentX = FldChr10 '廠商11:addr4
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)
                Printer.CurrentX = FldChr11 + FldLen11 - (g.MeasureString(FLD11, XFont).Width * 15) '廠商12:ADDR5
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD11)
                Printer.CurrentX = FldChr12 + 10 '廠商13:TITLE7
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD12)
                If ExpTableStru.PRTFORM <> "EVMEVIA" Then
                    Printer.CurrentX = FldChr13 '廠商14:SAYTXT
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD13)
                    Printer.CurrentX = FldChr14 + FldLen14 - (g.MeasureString(FLD14, XFont).Width * 15) '廠商15:ADDR7
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD14)
                    Printer.CurrentX = FldChr15 '廠商16:TITLE9
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD15)
                    Printer.CurrentX = FldChr16 + FldLen16 - (g.MeasureString(FLD16, XFont).Width * 15) '廠商17:TITLE8
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD16)
                    Printer.CurrentX = FldChr17 '廠商18:BANK4
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD17)
                    Printer.CurrentX = FldChr18 + FldLen18 - (g.MeasureString(FLD18, XFont).Width * 15) '廠商19:NAME3
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD18)
                    Printer.CurrentX = FldChr19 '廠商20:BANK5
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD19)
                End If
            End If

            ' Charges exactly one 300-unit row against PAGEREST and moves CY down by the same
            ' amount, whether or not TOPRINT allowed output.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If

    End Sub


End Class
