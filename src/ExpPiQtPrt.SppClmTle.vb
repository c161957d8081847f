' Prints one header row of column titles for a tabular printout at the current vertical position
' CY. For each column it tries an uppercase title, then a mixed-case one, then a short fallback,
' and uses the first whose measured width fits the column plus a margin on both sides. A title
' that fits is centered; the fallback is left-aligned. The checked OptNbr option button decides
' the titles for the third and fourth columns. After the row, its height LINH is taken from
' PAGEREST and added to CY, so the next row prints below it.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs g, FONTSZ, CY, LINH, PAGEREST and every FldPnt/FldLen pair set before the call. It
    ''' reads all of them and changes only CY and PAGEREST, at the very end.
    ''' </summary>
    Public Sub SppClmTle()
        ' XFont is built at the same size that Printer.FontSize gets next, so the widths measured
        ' with g match the printed size. Each measured width is multiplied by 15 before it is
        ' compared with the FldLen, FldPnt and EaMLen values.
        XFont = New Font("TIMES NEW ROMAN", CSng(FONTSZ))
        Printer.FontSize = CSng(FONTSZ)
        Printer.FontBold = False
        ' Every title sets CurrentY back to CY + 30 before it prints. This keeps all titles on one
        ' baseline, wherever the previous Print left the cursor.
        Printer.CurrentY = CY + 30
        ' The usable cell is the field length plus EaMLen on each side, starting at FldPnt1.
        ' Example: FldLen1 = 600, EaMLen = 60 and a width of 20 scaled to 300 give 720 >= 300.
        ' CurrentX is then FldPnt1 + Int((720 - 300) / 2), which is FldPnt1 + 210.
        If FldLen1 + (EaMLen * 2) >= g.MeasureString("REC", XFont).Width * 15 Then
            ' The test above guarantees the difference is not negative, so Int just drops the
            ' fraction of the half-gap.
            Printer.CurrentX = FldPnt1 + Int(((FldLen1 + (2 * EaMLen)) - (g.MeasureString("REC", XFont).Width * 15)) / 2)
            Printer.Print("REC")
        Else
            If FldLen1 + (EaMLen * 2) >= g.MeasureString("Rec", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt1 + Int(((FldLen1 + (2 * EaMLen)) - (g.MeasureString("Rec", XFont).Width * 15)) / 2)
                Printer.Print("Rec")
            Else
                ' When neither spelling fits, the short form prints flush with the column's left
                ' edge. Its width is not checked.
                Printer.CurrentX = FldPnt1
                Printer.Print("#")
            End If
        End If
        Printer.CurrentY = CY + 30
        If FldLen2 + (EaMLen * 2) >= g.MeasureString("CANTID", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt2 + Int(((FldLen2 + (2 * EaMLen)) - (g.MeasureString("CANTID", XFont).Width * 15)) / 2)
            Printer.Print("CANTID")
        Else
            If FldLen2 + (EaMLen * 2) >= g.MeasureString("Cantid", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt2 + Int(((FldLen2 + (2 * EaMLen)) - (g.MeasureString("Cantid", XFont).Width * 15)) / 2)
                Printer.Print("Cantid")
            Else
                Printer.CurrentX = FldPnt2
                Printer.Print("can")
            End If
        End If
        ' OptNbr0 to OptNbr3 set only the NBRA titles. OptNbr4 to OptNbr9 set both the NBRA and
        ' the NBRB sets, and OptNbr10 blanks the NBRA titles. Each set holds a long, a medium and
        ' a short form for the same fit-or-fall-back test the other columns use. If no button is
        ' checked, the earlier values stay in place.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "REFER P/I NO."
            NBRATLE2 = "Refer P/I"
            NBRATLE3 = "P/I No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = "REFER OEM NO."
            NBRATLE2 = "Refer Oem"
            NBRATLE3 = "Oem No."
        ElseIf OptNbr2.Checked = True Then
            NBRATLE1 = "REFER OUR NO."
            NBRATLE2 = "Refer Our"
            NBRATLE3 = "Our No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = "REFER MAKER NO."
            NBRATLE2 = "Refer Maker"
            NBRATLE3 = "Maker No."
        ElseIf OptNbr10.Checked = True Then
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = "REFER P/I NO."
            NBRATLE2 = "Refer P/I"
            NBRATLE3 = "P/I No."
            NBRBTLE1 = "REFER OEM NO."
            NBRBTLE2 = "Refer Oem"
            NBRBTLE3 = "Oem No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = "REFER P/I NO."
            NBRATLE2 = "Refer P/I"
            NBRATLE3 = "P/I No."
            ' In this option the long form of the second number title is a Chinese heading instead
            ' of an uppercase English one. It is measured with the same Times New Roman XFont.
            NBRBTLE1 = "公司編號"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr6.Checked = True Then
            NBRATLE1 = "REFER P/I NO."
            NBRATLE2 = "Refer P/I"
            NBRATLE3 = "P/I No."
            NBRBTLE1 = "REFER MAKER NO."
            NBRBTLE2 = "Refer Maker"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr7.Checked = True Then
            NBRATLE1 = "REFER OEM NO."
            NBRATLE2 = "Refer Oem"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "REFER OUR NO."
            NBRBTLE2 = "Refer Our"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked = True Then
            NBRATLE1 = "REFER OEM NO."
            NBRATLE2 = "Refer Oem"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "REFER MAKER NO."
            NBRBTLE2 = "Refer Maker"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked = True Then
            NBRATLE1 = "REFER OUR NO."
            NBRATLE2 = "Refer Our"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "REFER MAKER NO."
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        End If
        Printer.CurrentY = CY + 30
        ' The number titles go through CStr before measuring, and the same three-step fit test
        ' runs on them.
        If FldLen3 + (EaMLen * 2) >= g.MeasureString(CStr(NBRATLE1), XFont).Width * 15 Then
            Printer.CurrentX = FldPnt3 + Int(((FldLen3 + (2 * EaMLen)) - (g.MeasureString(CStr(NBRATLE1), XFont).Width * 15)) / 2)
            Printer.Print(NBRATLE1)
        Else
            If FldLen3 + (EaMLen * 2) >= g.MeasureString(CStr(NBRATLE2), XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int(((FldLen3 + (2 * EaMLen)) - (g.MeasureString(CStr(NBRATLE2), XFont).Width * 15)) / 2)
                Printer.Print(NBRATLE2)
            Else
                Printer.CurrentX = FldPnt3
                Printer.Print(NBRATLE3)
            End If
        End If
        ' The fourth column title is printed only when none of OptNbr0 to OptNbr3 or OptNbr10 is
        ' checked. Those are the options that set no NBRB titles.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            Printer.CurrentY = CY + 30
            ' This is the same fit test as the third column, using FldLen4 and FldPnt4 with the
            ' NBRB titles.
            If FldLen4 + (EaMLen * 2) >= g.MeasureString(CStr(NBRBTLE1), XFont).Width * 15 Then
                Printer.CurrentX = FldPnt4 + Int(((FldLen4 + (2 * EaMLen)) - (g.MeasureString(CStr(NBRBTLE1), XFont).Width * 15)) / 2)
                Printer.Print(NBRBTLE1)
            Else
                If FldLen4 + (EaMLen * 2) >= g.MeasureString(CStr(NBRBTLE2), XFont).Width * 15 Then
                    Printer.CurrentX = FldPnt4 + Int(((FldLen4 + (2 * EaMLen)) - (g.MeasureString(CStr(NBRBTLE2), XFont).Width * 15)) / 2)
                    Printer.Print(NBRBTLE2)
                Else
                    Printer.CurrentX = FldPnt4
                    Printer.Print(NBRBTLE3)
                End If
            End If
        End If
        ' The fixed columns from here on follow the same pattern, each with its own FldLen/FldPnt
        ' pair and its own three spellings.
        Printer.CurrentY = CY + 30
        If FldLen5 + (EaMLen * 2) >= g.MeasureString("DETALLE", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt5 + Int(((FldLen5 + (2 * EaMLen)) - (g.MeasureString("DETALLE", XFont).Width * 15)) / 2)
            Printer.Print("DETALLE")
        Else
            If FldLen5 + (EaMLen * 2) >= g.MeasureString("Detalle", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt5 + Int(((FldLen5 + (2 * EaMLen)) - (g.MeasureString("Detalle", XFont).Width * 15)) / 2)
                Printer.Print("Detalle")
            Else
                Printer.CurrentX = FldPnt5
                Printer.Print("Det")
            End If
        End If
        Printer.CurrentY = CY + 30
        If FldLen6 + (EaMLen * 2) >= g.MeasureString("MAKER", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int(((FldLen6 + (2 * EaMLen)) - (g.MeasureString("MAKER", XFont).Width * 15)) / 2)
            Printer.Print("MAKER")
        Else
            If FldLen6 + (EaMLen * 2) >= g.MeasureString("Maker", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt6 + Int(((FldLen6 + (2 * EaMLen)) - (g.MeasureString("Maker", XFont).Width * 15)) / 2)
                Printer.Print("Maker")
            Else
                Printer.CurrentX = FldPnt6
                ' The Maker column has no short form, so its fallback prints an empty string at
                ' FldPnt6.
                Printer.Print("")
            End If
        End If
        Printer.CurrentY = CY + 30
        If FldLen7 + (EaMLen * 2) >= g.MeasureString("CU/FT", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int(((FldLen7 + (2 * EaMLen)) - (g.MeasureString("CU/FT", XFont).Width * 15)) / 2)
            Printer.Print("CU/FT")
        Else
            If FldLen7 + (EaMLen * 2) >= g.MeasureString("Cu/Ft", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt7 + Int(((FldLen7 + (2 * EaMLen)) - (g.MeasureString("Cu/Ft", XFont).Width * 15)) / 2)
                Printer.Print("Cu/Ft")
            Else
                Printer.CurrentX = FldPnt7
                ' Like Maker, the volume column has an empty fallback when neither spelling fits.
                Printer.Print("")
            End If
        End If
        Printer.CurrentY = CY + 30
        ' Both currency-price columns and the total column follow the same pattern, each with a
        ' lowercase fallback.
        If FldLen8 + (EaMLen * 2) >= g.MeasureString("FOR NT$", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt8 + Int(((FldLen8 + (2 * EaMLen)) - (g.MeasureString("FOR NT$", XFont).Width * 15)) / 2)
            Printer.Print("FOR NT$")
        Else
            If FldLen8 + (EaMLen * 2) >= g.MeasureString("For Nt$", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt8 + Int(((FldLen8 + (2 * EaMLen)) - (g.MeasureString("For Nt$", XFont).Width * 15)) / 2)
                Printer.Print("For Nt$")
            Else
                Printer.CurrentX = FldPnt8
                Printer.Print("for")
            End If
        End If
        Printer.CurrentY = CY + 30
        If FldLen9 + (EaMLen * 2) >= g.MeasureString("FOB US$", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt9 + Int(((FldLen9 + (2 * EaMLen)) - (g.MeasureString("FOB US$", XFont).Width * 15)) / 2)
            Printer.Print("FOB US$")
        Else
            If FldLen9 + (EaMLen * 2) >= g.MeasureString("Fob Us$", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt9 + Int(((FldLen9 + (2 * EaMLen)) - (g.MeasureString("Fob Us$", XFont).Width * 15)) / 2)
                Printer.Print("Fob Us$")
            Else
                Printer.CurrentX = FldPnt9
                Printer.Print("fob")
            End If
        End If
        Printer.CurrentY = CY + 30
        If FldLen10 + (EaMLen * 2) >= g.MeasureString("CIF US$", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt10 + Int(((FldLen10 + (2 * EaMLen)) - (g.MeasureString("CIF US$", XFont).Width * 15)) / 2)
            Printer.Print("CIF US$")
        Else
            If FldLen10 + (EaMLen * 2) >= g.MeasureString("Cif Us$", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt10 + Int(((FldLen10 + (2 * EaMLen)) - (g.MeasureString("Cif Us$", XFont).Width * 15)) / 2)
                Printer.Print("Cif Us$")
            Else
                Printer.CurrentX = FldPnt10
                Printer.Print("cif")
            End If
        End If
        Printer.CurrentY = CY + 30
        ' TOTAL is the last title. Its centering uses the same half-gap formula over FldLen11 plus
        ' both margins.
        If FldLen11 + (EaMLen * 2) >= g.MeasureString("TOTAL", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt11 + Int(((FldLen11 + (2 * EaMLen)) - (g.MeasureString("TOTAL", XFont).Width * 15)) / 2)
            Printer.Print("TOTAL")
        Else
            If FldLen11 + (EaMLen * 2) >= g.MeasureString("Total", XFont).Width * 15 Then
                Printer.CurrentX = FldPnt11 + Int(((FldLen11 + (2 * EaMLen)) - (g.MeasureString("Total", XFont).Width * 15)) / 2)
                Printer.Print("Total")
            Else
                Printer.CurrentX = FldPnt11
                Printer.Print("ttl")
            End If
        End If
        ' Only one line height is charged to the page for the whole header row, however many
        ' titles were printed. CY then moves down by LINH, so the next caller starts on the line
        ' below these titles.
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH
    End Sub
End Class
