' Prints one header row of column titles for a tabular printout, placing each title in its column
' using the column start (FldPnt1–FldPnt13) and width (FldLen1–FldLen13) fields, plus the shared
' margin EaMLen, all of which must be set before the call. Each title is measured with XFont on
' the graphics object g, and a longer wording falls back to a shorter one when it does not fit.
' The number-kind option buttons pick the titles for column 2 and, for paired options, column 3.
' Afterwards the shared row cursor CY moves down one line and PAGEREST shrinks by the same height,
' so the next row prints below the header.
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses the shared fields CY, LINH, PAGEREST and FONTSZ; the only state it leaves changed is
    ''' CY, PAGEREST, XFont, Printer's font and cursor, and the NBRATLE/NBRBTLE title fields.
    ''' </summary>
    Sub PftClmTle()
        ' A new font is built on every call and is used only to measure titles, while Printer gets
        ' the same size through FontSize on the next line.
        XFont = New Font("標楷體", FONTSZ)
        ' Every title uses row CY + 30, and CurrentY is set back to that value before each title,
        ' so all titles share one row whatever Print does to the cursor.
        Printer.FontSize = FONTSZ : Printer.FontBold = False : Printer.CurrentY = CY + 30
        ' Each column's span is FldLen plus EaMLen on both sides, and a title's width is its
        ' measured width times 15. If FldLen1 = 600, EaMLen = 60 and "筆號" measures 40, the width
        ' is 600 and the span is 720, so CurrentX = FldPnt1 + Int((720 - 600) / 2) = FldPnt1 + 60,
        ' which centres it.
        If FldLen1 + EaMLen * 2 >= g.MeasureString("筆號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("筆號", XFont).Width * 15) / 2)
            Printer.Print("筆號")
        ElseIf FldLen1 + EaMLen * 2 >= g.MeasureString("Rec.", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("Rec.", XFont).Width * 15) / 2)
            Printer.Print("Rec.")
        Else
            ' When neither wording fits, the shortest title is printed flush at the column start,
            ' with no width test.
            Printer.CurrentX = FldPnt1
            Printer.Print("Rec")
        End If
        ' Options 0 to 3 set one title set, option 10 blanks it, and options 4 to 9 set a pair:
        ' the first set for column 2 and the second for column 3. If no option is checked, the
        ' titles from an earlier call stay in the fields.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = "原廠編號" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
        ElseIf OptNbr2.Checked = True Then
            NBRATLE1 = "公司編號" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = "工廠編號" : NBRATLE2 = "Maker Number" : NBRATLE3 = "Maker No."
        ElseIf OptNbr10.Checked = True Then
            NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "原廠編號" : NBRBTLE2 = "OEM Number" : NBRBTLE3 = "Oem No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "公司編號" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        ElseIf OptNbr6.Checked = True Then
            NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr7.Checked = True Then
            NBRATLE1 = "原廠編號" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "公司編號" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked = True Then
            NBRATLE1 = "原廠編號" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked = True Then
            NBRATLE1 = "公司編號" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
            NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        End If
        Printer.CurrentY = CY + 30
        ' Column 2 tries the full Chinese title, then the English one, and finally the short
        ' abbreviation at the column start.
        If FldLen2 + EaMLen * 2 >= g.MeasureString(NBRATLE1, XFont).Width * 15 Then
            Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString(NBRATLE1, XFont).Width * 15) / 2)
            Printer.Print(NBRATLE1)
        ElseIf FldLen2 + EaMLen * 2 >= g.MeasureString(NBRATLE2, XFont).Width * 15 Then
            Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString(NBRATLE2, XFont).Width * 15) / 2)
            Printer.Print(NBRATLE2)
        Else
            Printer.CurrentX = FldPnt2
            Printer.Print(NBRATLE3)
        End If
        ' Column 3 is printed only for the paired options 4 to 9, which are the only branches that
        ' set NBRBTLE1–3. Single or blank choices leave that column without a title.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            Printer.CurrentY = CY + 30
            If FldLen3 + EaMLen * 2 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString(NBRBTLE1, XFont).Width * 15) / 2)
                Printer.Print(NBRBTLE1)
            ElseIf FldLen3 + EaMLen * 2 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 Then
                Printer.CurrentX = FldPnt3 + Int((FldLen3 + 2 * EaMLen - g.MeasureString(NBRBTLE2, XFont).Width * 15) / 2)
                Printer.Print(NBRBTLE2)
            Else
                Printer.CurrentX = FldPnt3
                Printer.Print(NBRBTLE3)
            End If
        End If
        ' The remaining columns follow the same pattern, but when nothing fits most of them print
        ' an empty string. That still sets the cursor without drawing any text.
        Printer.CurrentY = CY + 30
        If FldLen4 + EaMLen * 2 >= g.MeasureString("數量", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("數量", XFont).Width * 15) / 2)
            Printer.Print("數量")
        ElseIf FldLen4 + EaMLen * 2 >= g.MeasureString("Qty", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("Qty", XFont).Width * 15) / 2)
            Printer.Print("Qty")
        Else
            Printer.CurrentX = FldPnt4
            Printer.Print("")
        End If
        Printer.CurrentY = CY + 30
        If FldLen5 + EaMLen * 2 >= g.MeasureString("前次價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt5 + Int((FldLen5 + 2 * EaMLen - g.MeasureString("前次價", XFont).Width * 15) / 2)
            Printer.Print("前次價")
        ElseIf FldLen5 + EaMLen * 2 >= g.MeasureString("前價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt5 + Int((FldLen5 + 2 * EaMLen - g.MeasureString("前價", XFont).Width * 15) / 2)
            Printer.Print("前價")
        Else
            Printer.CurrentX = FldPnt5
            Printer.Print("")
        End If
        Printer.CurrentY = CY + 30
        If FldLen6 + EaMLen * 2 >= g.MeasureString("前成本", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int((FldLen6 + 2 * EaMLen - g.MeasureString("前成本", XFont).Width * 15) / 2)
            Printer.Print("前成本")
        ElseIf FldLen6 + EaMLen * 2 >= g.MeasureString("前本", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt6 + Int((FldLen6 + 2 * EaMLen - g.MeasureString("前本", XFont).Width * 15) / 2)
            Printer.Print("前本")
        Else
            Printer.CurrentX = FldPnt6
            Printer.Print("")
        End If
        Printer.CurrentY = CY + 30
        If FldLen7 + EaMLen * 2 >= g.MeasureString("報單號碼", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int((FldLen7 + 2 * EaMLen - g.MeasureString("報單號碼", XFont).Width * 15) / 2)
            Printer.Print("報單號碼")
        ElseIf FldLen7 + EaMLen * 2 >= g.MeasureString("報單號", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt7 + Int((FldLen7 + 2 * EaMLen - g.MeasureString("報單號", XFont).Width * 15) / 2)
            Printer.Print("報單號")
        Else
            Printer.CurrentX = FldPnt7
            Printer.Print("")
        End If
        Printer.CurrentY = CY + 30
        ' Quote price, cost and the factory column have only one wording, so they go straight from
        ' centred to blank.
        If FldLen8 + EaMLen * 2 >= g.MeasureString("報價", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt8 + Int((FldLen8 + 2 * EaMLen - g.MeasureString("報價", XFont).Width * 15) / 2)
            Printer.Print("報價")
        Else
            Printer.CurrentX = FldPnt8
            Printer.Print("")
        End If
        Printer.CurrentY = CY + 30
        If FldLen9 + EaMLen * 2 >= g.MeasureString("成本", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt9 + Int((FldLen9 + 2 * EaMLen - g.MeasureString("成本", XFont).Width * 15) / 2)
            Printer.Print("成本")
        Else
            Printer.CurrentX = FldPnt9
            Printer.Print("")
        End If
        Printer.CurrentY = CY + 30
        If FldLen10 + EaMLen * 2 >= g.MeasureString("材積", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt10 + Int((FldLen10 + 2 * EaMLen - g.MeasureString("材積", XFont).Width * 15) / 2)
            Printer.Print("材積")
        ElseIf FldLen10 + EaMLen * 2 >= g.MeasureString("Cft", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt10 + Int((FldLen10 + 2 * EaMLen - g.MeasureString("Cft", XFont).Width * 15) / 2)
            Printer.Print("Cft")
        Else
            Printer.CurrentX = FldPnt10
            Printer.Print("")
        End If
        Printer.CurrentY = CY + 30
        If FldLen11 + EaMLen * 2 >= g.MeasureString("工廠", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt11 + Int((FldLen11 + 2 * EaMLen - g.MeasureString("工廠", XFont).Width * 15) / 2)
            Printer.Print("工廠")
        Else
            Printer.CurrentX = FldPnt11
            Printer.Print("")
        End If
        Printer.CurrentY = CY + 30
        ' If "利潤%" fits, it is centred. Otherwise "利%" is tried, and a bare "%" at the column
        ' start is the last fallback, so the column still shows a marker when it is narrow.
        If FldLen12 + EaMLen * 2 >= g.MeasureString("利潤%", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt12 + Int((FldLen12 + 2 * EaMLen - g.MeasureString("利潤%", XFont).Width * 15) / 2)
            Printer.Print("利潤%")
        ElseIf FldLen12 + EaMLen * 2 >= g.MeasureString("利%", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt12 + Int((FldLen12 + 2 * EaMLen - g.MeasureString("利%", XFont).Width * 15) / 2)
            Printer.Print("利%")
        Else
            Printer.CurrentX = FldPnt12
            Printer.Print("%")
        End If
        Printer.CurrentY = CY + 30
        ' The spaced title "利 潤 $" is preferred because it is wider, then the compact "利潤$", and
        ' finally "$" alone at the column start.
        If FldLen13 + EaMLen * 2 >= g.MeasureString("利 潤 $", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt13 + Int((FldLen13 + 2 * EaMLen - g.MeasureString("利 潤 $", XFont).Width * 15) / 2)
            Printer.Print("利 潤 $")
        ElseIf FldLen13 + EaMLen * 2 >= g.MeasureString("利潤$", XFont).Width * 15 Then
            Printer.CurrentX = FldPnt13 + Int((FldLen13 + 2 * EaMLen - g.MeasureString("利潤$", XFont).Width * 15) / 2)
            Printer.Print("利潤$")
        Else
            Printer.CurrentX = FldPnt13
            Printer.Print("$")
        End If
        ' PAGEREST and CY change by the same LINH, so the space left on the page and the row
        ' cursor stay in step for the rows printed after this header.
        PAGEREST = PAGEREST - LINH : CY = CY + LINH
    End Sub
End Class
