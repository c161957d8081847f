' Prints one packing-list row for a mixed package on the Printer object. PkMix runs only when MTIT
' is "M1". It draws the row's vertical column dividers, then fills the FLD1 to FLD19 values from
' the current Rs1 record: quantity, net weight, gross weight, measurement and the SubCtn text,
' with every other column blank. When TOPRINT is "Y" it prints each value inside its column.
' PkMexicoUnit separately maps Rs1's UNIT code to a normalized unit name in FLD12, while PkMix
' clears FLD12 itself and does not call it. CY, FONTSZ, XFont, g and the FldChr, FldLen and FldPnt
' positions must be set before PkMix runs.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Font passed to g.MeasureString to get a value's printed width for right alignment.
    ''' </summary>
    Dim XFont As Drawing.Font
    Dim SubCtn
    Dim FONTSZ
    ''' <summary>
    ''' Column widths, present only for the right-aligned columns; the right edge of column n is
    ''' FldChr n plus FldLen n.
    ''' </summary>
    Dim FldLen1, FldLen2, FldLen4, FldLen5, FldLen6, FldLen11, FldLen14, FldLen16, FldLen18
    ''' <summary>
    ''' Left X position where the text of each of the nineteen columns starts.
    ''' </summary>
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9, FldChr10, FldChr11, FldChr12, FldChr13, FldChr14, FldChr15, FldChr16, FldChr17, FldChr18, FldChr19
    ''' <summary>
    ''' X positions of the vertical divider lines; 1 and 11 are drawn thicker than the rest.
    ''' </summary>
    Dim FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5, FldPnt6, FldPnt7, FldPnt8, FldPnt9, FldPnt10, FldPnt11
    ''' <summary>
    ''' Text of each column for the row being printed; overwritten on every call.
    ''' </summary>
    Dim FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8, FLD9, FLD10, FLD11, FLD12, FLD13, FLD14, FLD15, FLD16, FLD17, FLD18, FLD19
    ''' <summary>
    ''' Only "Y" produces output; any other value still fills the FLD values but prints nothing.
    ''' </summary>
    Dim TOPRINT As String

    Public Sub PkMexicoUnit()
        ' Comparisons are exact, and only the "ROLLO" test trims, so "PC " with a trailing space
        ' falls to the Else branch. For example, "PIEZA" gives "PZAS", "KIT" gives "JGOS", and
        ' "EA" is copied unchanged.
        If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or Rs1.Fields("UNIT").Value = "PCE" Or Rs1.Fields("UNIT").Value = "PIEZA" Or Rs1.Fields("UNIT").Value = "PZA" Or Rs1.Fields("UNIT").Value = "PZAS" Then
            FLD12 = "PZAS"
        ElseIf Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or Rs1.Fields("UNIT").Value = "JGO" Or Rs1.Fields("UNIT").Value = "JUEGO" Or Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGOS" Or Rs1.Fields("UNIT").Value = "JGOS." Or Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then
            FLD12 = "JGOS"
        ElseIf Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or Trim(Rs1.Fields("UNIT").Value) = "ROLLO" Or Rs1.Fields("UNIT").Value = "ROL" Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROLS." Then
            FLD12 = "ROLLO"
        Else
            FLD12 = Rs1.Fields("UNIT").Value
        End If
    End Sub

    Public Sub PkMix()
        'PackingList Header Fields Column Print Title
        If MTIT = "M1" Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            ' Row height; each divider runs from CY down to CY + 300.
            LINH = 300
            Printer.DrawWidth = 4
            If TOPRINT = "Y" Then
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) '1 Line
                Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH) '11 Line
            End If

            Printer.DrawWidth = 2

            If TOPRINT = "Y" Then
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH) '2 Line
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH) '3 Line
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH) '4 Line
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH) '5 Line
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH) '6 Line
                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH) '7 Line
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH) '8 Line
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH) '9 Line
                Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH) '10 Line
            End If

            ' Detail rows use FONTSZ in regular weight.
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            FLD1 = "" '1
            FLD2 = "" '2
            FLD3 = "" '3
            FLD4 = "" '4
            FLD5 = "" '5
            FLD6 = "" '6
            FLD7 = "" '7
            FLD8 = "" '8
            FLD9 = "" '9
            FLD10 = "" '10
            ' For a mixed line only quantity, weights, measurement and column 19 carry values; the
            ' other columns print as empty strings.
            FLD11 = Rs1.Fields("Q").Value '11
            FLD12 = "" '12
            FLD13 = "" '13
            ' Values above 9999 drop to one decimal to fit the column, so 12345.678 gives
            ' "12345.7" while 123.456 gives "123.46".
            If Rs1.Fields("TNW").Value > 9999 Then
                FLD14 = Format(Rs1.Fields("TNW").Value, "####0.0") '14
            Else
                FLD14 = Format(Rs1.Fields("TNW").Value, "###0.00") '14
            End If
            FLD15 = "" '15
            If Rs1.Fields("TGW").Value > 9999 Then
                FLD16 = Format(Rs1.Fields("TGW").Value, "####0.0") '16
            Else
                FLD16 = Format(Rs1.Fields("TGW").Value, "###0.00") '16
            End If

            ' With OptKind2 checked, the measurement column is left blank.
            If OptKind2.Checked = True Then
                FLD17 = ""
                FLD18 = ""
            Else
                FLD17 = ""
                ' FRTCAC "2" keeps four decimals, so 1.23456 gives "1.2346"; otherwise it gives
                ' "1.23".
                If ExpTableStru.FRTCAC = "2" Then
                    FLD18 = Format(Rs1.Fields("TMEA").Value, "##0.0000") '18
                Else
                    FLD18 = Format(Rs1.Fields("TMEA").Value, "####0.00") '18
                End If
            End If

            ' Three leading spaces push the SubCtn text away from its column's left edge.
            FLD19 = "   " & SubCtn '19
            ' Right-aligned columns set X to the column's right edge minus the measured width
            ' times 15, which puts the text in Printer's units. For example, FldChr11 = 5000,
            ' FldLen11 = 800 and a width of 40 give X = 5000 + 800 - 600 = 5200, so the text ends
            ' near 5800.
            If TOPRINT = "Y" Then
                'PackingList Detail Fields Print
                'FLD1 Print
                Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
                ' Each value sits 10 units below the row top, inside the dividers drawn from CY.
                Printer.CurrentY = CY + 10
                ' The font size is set again before each Print, keeping every column at FONTSZ.
                Printer.FontSize = FONTSZ
                Printer.Print(FLD1)

                'FLD2 Print
                Printer.CurrentX = FldChr2 + FldLen2 - (g.MeasureString(FLD2, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)

                'FLD3 Print
                Printer.CurrentX = FldChr3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)

                'FLD4 Print
                Printer.CurrentX = FldChr4 + FldLen4 - (g.MeasureString(FLD4, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)

                'FLD5 Print
                Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)

                'FLD6 Print
                Printer.CurrentX = FldChr6 + FldLen6 - (g.MeasureString(FLD6, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)

                'FLD7 Print
                Printer.CurrentX = FldChr7
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)

                'FLD8 Print
                Printer.CurrentX = FldChr8
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)

                'FLD9 Print
                Printer.CurrentX = FldChr9
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                'FLD10 Print
                Printer.CurrentX = FldChr10
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                'FLD11 Print
                Printer.CurrentX = FldChr11 + FldLen11 - (g.MeasureString(FLD11, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD11)

                'FLD12 Print
                Printer.CurrentX = FldChr12 + 10
                ' The unit column is left-aligned with a 10-unit inset instead of being measured.
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD12)

                'FLD13 Print
                Printer.CurrentX = FldChr13
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD13)

                'FLD14 Print
                Printer.CurrentX = FldChr14 + FldLen14 - (g.MeasureString(FLD14, XFont).Width * 15)
                ' The weight columns are right-aligned, so decimal points line up when rows share
                ' the same format.
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD14)

                'FLD15 Print
                Printer.CurrentX = FldChr15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD15)

                'FLD16 Print
                Printer.CurrentX = FldChr16 + FldLen16 - (g.MeasureString(FLD16, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD16)

                'FLD17 Print
                Printer.CurrentX = FldChr17
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD17)

                'FLD18 Print
                Printer.CurrentX = FldChr18 + FldLen18 - (g.MeasureString(FLD18, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD18)

                'FLD19 Print
                Printer.CurrentX = FldChr19
                ' Column 19 is left-aligned; its offset comes from the spaces added to FLD19.
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD19)
            End If
        End If
    End Sub
End Class
