' Draws one header row of a printed material table through the compatibility Printer object. It
' first draws a thick outer frame and thinner column dividers, then prints a caption centered in
' each column. Each caption comes in a long, a short and a one-character form, and the code picks
' the longest form whose measured width fits the column width plus padding. The shared fields give
' the column edges, the widths and the vertical position CY. The method advances CY and PAGEREST
' by one row height so the next row starts below this one.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These fields are late-bound Objects, so all the arithmetic below is resolved at run time.
    ''' FldPnt values are column x-positions, FldLen values are widths, and EaMLen is added twice to
    ''' each width as padding.
    ''' </summary>
    Dim PAGEREST, FONTSZ, CY, FldLen1, FldLen2, FldLen4, FldLen5, _
        FldLen6, FldLen8, FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5, _
        FldPnt6, FldPnt7, FldPnt8, FldPnt9, EaMLen As Object

    Public Sub MAodrClmTle()
        ' XFont is used only with g.MeasureString, while the printed size is fixed at 11, so
        ' measured widths match the printed text only when FONTSZ agrees.
        XFont = New Font("標楷體", FONTSZ)
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        Printer.FontBold = False
        Printer.CurrentX = FldPnt1
        Printer.CurrentY = CY + 300
        LINH = 300
        ' CY ends up 400 units below its old value: 300 from the CurrentY set above plus this 100.
        CY = Printer.CurrentY + 100
        ' The outer frame from FldPnt1 to FldPnt9 uses width 4, and the inner dividers drawn next
        ' use width 2.
        Printer.DrawWidth = 4
        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, -1, False, False)
        Printer.Line(FldPnt1, CY, FldPnt9, CY, -1, False, False)
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH, -1, False, False)
        Printer.DrawWidth = 2
        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, -1, False, False)
        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, -1, False, False)
        ' The 30-unit offset places text inside the 300-unit row. CurrentY is reset before each
        ' caption because Print moves the print position.
        Printer.CurrentY = CY + 30
        ' Centering example: with FldLen1=800, EaMLen=50 and a text width of 700, 900 ≥ 700, so
        ' CurrentX = FldPnt1 + Int(200/2) = FldPnt1 + 100.
        If FldLen1 + EaMLen * 2 >= g.MeasureString("物料編號", XFont).Width Then
            Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("物料編號", XFont).Width) / 2)
            Printer.Print("物料編號")
        ElseIf FldLen1 + EaMLen * 2 >= g.MeasureString("Rec.", XFont).Width Then
            Printer.CurrentX = FldPnt1 + Int((FldLen1 + 2 * EaMLen - g.MeasureString("Rec.", XFont).Width) / 2)
            Printer.Print("Rec.")
        Else
            ' When even the short form does not fit, a single symbol is printed flush at the
            ' column edge with no centering.
            Printer.CurrentX = FldPnt1
            Printer.Print("#")
        End If
        Printer.CurrentY = CY + 30
        If FldLen2 + EaMLen * 2 >= g.MeasureString("物料說明", XFont).Width Then
            Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString("物料說明", XFont).Width) / 2)
            Printer.Print("物料說明")
        ElseIf FldLen2 + EaMLen * 2 >= g.MeasureString("物料名", XFont).Width Then
            Printer.CurrentX = FldPnt2 + Int((FldLen2 + 2 * EaMLen - g.MeasureString("物料名", XFont).Width) / 2)
            Printer.Print("物料名")
        Else
            Printer.CurrentX = FldPnt2
            Printer.Print("料名") '20071123 "料名"標楷體11半形剛好顯示"料"
        End If
        ' A divider is drawn at FldPnt3, but no caption is printed for that column.
        Printer.CurrentY = CY + 30
        If FldLen4 + EaMLen * 2 >= g.MeasureString("需求量", XFont).Width Then
            Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("需求量", XFont).Width) / 2)
            Printer.Print("需求量")
        ElseIf FldLen4 + EaMLen * 2 >= g.MeasureString("需求", XFont).Width Then
            Printer.CurrentX = FldPnt4 + Int((FldLen4 + 2 * EaMLen - g.MeasureString("需求", XFont).Width) / 2)
            Printer.Print("需求")
        Else
            Printer.CurrentX = FldPnt4
            Printer.Print("需")
        End If
        Printer.CurrentY = CY + 30
        If FldLen5 + EaMLen * 2 >= g.MeasureString("庫存量", XFont).Width Then
            Printer.CurrentX = FldPnt5 + Int((FldLen5 + 2 * EaMLen - g.MeasureString("庫存量", XFont).Width) / 2)
            Printer.Print("庫存量")
        ElseIf FldLen5 + EaMLen * 2 >= g.MeasureString("庫存", XFont).Width Then
            Printer.CurrentX = FldPnt5 + Int((FldLen5 + 2 * EaMLen - g.MeasureString("庫存", XFont).Width) / 2)
            Printer.Print("庫存")
        Else
            Printer.CurrentX = FldPnt5
            Printer.Print("庫")
        End If
        Printer.CurrentY = CY + 30
        If FldLen6 + EaMLen * 2 >= g.MeasureString("訂未交", XFont).Width Then
            Printer.CurrentX = FldPnt6 + Int((FldLen6 + 2 * EaMLen - g.MeasureString("訂未交", XFont).Width) / 2)
            Printer.Print("訂未交")
        ElseIf FldLen6 + EaMLen * 2 >= g.MeasureString("未交", XFont).Width Then
            Printer.CurrentX = FldPnt6 + Int((FldLen6 + 2 * EaMLen - g.MeasureString("未交", XFont).Width) / 2)
            Printer.Print("未交")
        Else
            Printer.CurrentX = FldPnt6
            Printer.Print("未")
        End If
        Printer.CurrentY = CY + 30
        ' This seventh column is sized with FldLen6 but positioned at FldPnt7.
        If FldLen6 + EaMLen * 2 >= g.MeasureString("可用量", XFont).Width Then
            Printer.CurrentX = FldPnt7 + Int((FldLen6 + 2 * EaMLen - g.MeasureString("可用量", XFont).Width) / 2)
            Printer.Print("可用量")
        ElseIf FldLen6 + EaMLen * 2 >= g.MeasureString("可用", XFont).Width Then
            Printer.CurrentX = FldPnt7 + Int((FldLen6 + 2 * EaMLen - g.MeasureString("可用", XFont).Width) / 2)
            Printer.Print("可用")
        Else
            Printer.CurrentX = FldPnt7
            Printer.Print("可")
        End If
        Printer.CurrentY = CY + 30
        If FldLen8 + EaMLen * 2 >= g.MeasureString("工廠", XFont).Width Then
            Printer.CurrentX = FldPnt8 + Int((FldLen8 + 2 * EaMLen - g.MeasureString("工廠", XFont).Width) / 2)
            Printer.Print("工廠")
        Else
            Printer.CurrentX = FldPnt8
            ' When the column is too narrow for the caption, an empty string is printed and the
            ' column stays blank.
            Printer.Print("")
        End If
        ' Uses up one row height from the remaining page budget and moves CY to the row's bottom
        ' edge for the caller's next row.
        PAGEREST -= LINH
        CY += LINH
    End Sub
End Class
