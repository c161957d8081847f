' Prints one page of five identical signature blocks, each a pair of ruled boxes side by side,
' then ends the print job and hands control to the EXPALL form. CaseType picks the layout: "RT"
' gives two boxes of three signer columns with the seller box on the left. Any other value gives
' two boxes of four columns with the buyer box on the left. Column edges go into the shared FLD
' variables, and CY moves down the page as each block is drawn. The routine closes the connection
' and this form, so nothing on the form should run after it.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop

Partial Public Class ExpOdrPrt
    Inherits Form

    Sub SignFormPrt()
        If CaseType = "RT" Then
            ' RT column edges divide the span FldPnt1..FldPnt8 into sevenths, scaled by fractional
            ' factors plus a 400 offset. (10773-300)/7 ≈ 1496.14, so FLD2 ≈ 2015.8, FLD4 ≈ 5247.5
            ' (right edge of the left box) and FLD5 ≈ 5741.2 (left edge of the right box), leaving
            ' a gap of about 494 between the boxes.
            FldPnt8 = 10773
            FldPnt1 = 300
            FLD1 = FldPnt1
            FLD2 = (((FldPnt8 - FldPnt1) / 7) * 1.08) + 400
            FLD3 = (((FldPnt8 - FldPnt1) / 7) * 2.16) + 400
            FLD4 = (((FldPnt8 - FldPnt1) / 7) * 3.24) + 400
            FLD5 = (((FldPnt8 - FldPnt1) / 7) * 3.57) + 400
            FLD6 = (((FldPnt8 - FldPnt1) / 7) * 4.65) + 400
            FLD7 = (((FldPnt8 - FldPnt1) / 7) * 5.83) + 400
            FLD8 = 10773
            AA = 1
            CY = 400
            ' Each pass draws one block LINH*6 = 1650 tall, then moves CY down by LINH*9 = 2475.
            ' The five blocks start at CY 400, 2875, 5350, 7825 and 10300, and the last one ends
            ' at 11950.
            Do While AA <= 5
                LINH = 275
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.CurrentX = FLD1
                Printer.CurrentY = CY
                ' Outer box borders use the thicker pen. The inner rules below use width 4.
                Printer.DrawWidth = 8
                Printer.Line(FLD1, CY, FLD4, CY)
                Printer.Line(FLD1, CY + (LINH * 6), FLD4, CY + (LINH * 6))
                Printer.Line(FLD1, CY, FLD1, CY + (LINH * 6))
                Printer.Line(FLD4, CY, FLD4, CY + (LINH * 6))
                Printer.Line(FLD5, CY, FLD8, CY)
                Printer.Line(FLD5, CY + (LINH * 6), FLD8, CY + (LINH * 6))
                Printer.Line(FLD5, CY, FLD5, CY + (LINH * 6))
                Printer.Line(FLD8, CY, FLD8, CY + (LINH * 6))
                Printer.DrawWidth = 4
                ' Rules at LINH and LINH*5 split each box into a heading row, a tall signing area
                ' and a bottom label row. Vertical dividers start at CY + LINH, so the heading row
                ' spans the whole box.
                Printer.Line(FLD1, CY + LINH, FLD4, CY + LINH)
                Printer.Line(FLD1, CY + (LINH * 5), FLD4, CY + (LINH * 5))
                Printer.Line(FLD5, CY + LINH, FLD8, CY + LINH)
                Printer.Line(FLD5, CY + (LINH * 5), FLD8, CY + (LINH * 5))
                Printer.Line(FLD2, CY + LINH, FLD2, CY + (LINH * 6))
                Printer.Line(FLD3, CY + LINH, FLD3, CY + (LINH * 6))
                Printer.Line(FLD6, CY + LINH, FLD6, CY + (LINH * 6))
                Printer.Line(FLD7, CY + LINH, FLD7, CY + (LINH * 6))
                ' Text starts 50 right and 10 below a cell's top-left corner. The heading names
                ' the party, with the seller on the left in this branch, and the bottom row names
                ' each signer's role.
                Printer.CurrentX = FLD1 + 50
                Printer.CurrentY = CY + 10
                Printer.Print("  賣  方  簽  印")
                Printer.CurrentX = FLD5 + 50
                Printer.CurrentY = CY + 10
                Printer.Print("  買  方  簽  印")
                Printer.CurrentX = FLD1 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 主  管")
                Printer.CurrentX = FLD2 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 業  務")
                Printer.CurrentX = FLD3 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 出  貨")
                Printer.CurrentX = FLD5 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 主  管")
                Printer.CurrentX = FLD6 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 業  務")
                Printer.CurrentX = FLD7 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 出  貨")
                CY = CY + (LINH * 9)
                AA = AA + 1
            Loop
            ' EndDoc runs only after all five blocks are laid out. CloseRsConn is then called
            ' before this form closes and EXPALL is shown.
            Printer.EndDoc()
            MsgBox("FINISHED !!!")
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        Else
            FldPnt8 = 10773
            FldPnt1 = 300
            FLD1 = FldPnt1
            ' Non-RT edges divide the span into ninths at whole multiples plus 400. With
            ' (10773-300)/9 ≈ 1163.67, FLD2 ≈ 1563.7, FLD5 ≈ 5054.7 and FLD6 ≈ 6218.3. FLD1 has no
            ' 400 offset, so the first column of the left box is 1263.7 wide while the others are
            ' 1163.7.
            FLD2 = (((FldPnt8 - FldPnt1) / 9) * 1) + 400
            FLD3 = (((FldPnt8 - FldPnt1) / 9) * 2) + 400
            FLD4 = (((FldPnt8 - FldPnt1) / 9) * 3) + 400
            FLD5 = (((FldPnt8 - FldPnt1) / 9) * 4) + 400
            FLD6 = (((FldPnt8 - FldPnt1) / 9) * 5) + 400
            FLD7 = (((FldPnt8 - FldPnt1) / 9) * 6) + 400
            FLD8 = (((FldPnt8 - FldPnt1) / 9) * 7) + 400
            FLD9 = (((FldPnt8 - FldPnt1) / 9) * 8) + 400
            FLD10 = 10773
            AA = 1
            CY = 400
            Do While AA <= 5
                LINH = 275
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.CurrentX = FLD1
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                ' This follows the RT block pattern, but each box holds four signer columns:
                ' dividers FLD2 to FLD4 on the left and FLD7 to FLD9 on the right.
                Printer.Line(FLD1, CY, FLD5, CY)
                Printer.Line(FLD1, CY + (LINH * 6), FLD5, CY + (LINH * 6))
                Printer.Line(FLD1, CY, FLD1, CY + (LINH * 6))
                Printer.Line(FLD5, CY, FLD5, CY + (LINH * 6))
                Printer.Line(FLD6, CY, FLD10, CY)
                Printer.Line(FLD6, CY + (LINH * 6), FLD10, CY + (LINH * 6))
                Printer.Line(FLD6, CY, FLD6, CY + (LINH * 6))
                Printer.Line(FLD10, CY, FLD10, CY + (LINH * 6))
                Printer.DrawWidth = 4
                Printer.Line(FLD1, CY + LINH, FLD5, CY + LINH)
                Printer.Line(FLD1, CY + (LINH * 5), FLD5, CY + (LINH * 5))
                Printer.Line(FLD6, CY + LINH, FLD10, CY + LINH)
                Printer.Line(FLD6, CY + (LINH * 5), FLD10, CY + (LINH * 5))
                Printer.Line(FLD2, CY + LINH, FLD2, CY + (LINH * 6))
                Printer.Line(FLD3, CY + LINH, FLD3, CY + (LINH * 6))
                Printer.Line(FLD4, CY + LINH, FLD4, CY + (LINH * 6))
                Printer.Line(FLD7, CY + LINH, FLD7, CY + (LINH * 6))
                Printer.Line(FLD8, CY + LINH, FLD8, CY + (LINH * 6))
                Printer.Line(FLD9, CY + LINH, FLD9, CY + (LINH * 6))
                Printer.CurrentX = FLD1 + 50
                Printer.CurrentY = CY + 10
                ' The party order is reversed from the RT branch, with the buyer heading on the
                ' left and the seller on the right.
                Printer.Print("  買  方  簽  印")
                Printer.CurrentX = FLD6 + 50
                Printer.CurrentY = CY + 10
                Printer.Print("  賣  方  簽  印")
                Printer.CurrentX = FLD1 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 經  理")
                Printer.CurrentX = FLD2 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 業  務")
                Printer.CurrentX = FLD3 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 經  辦")
                Printer.CurrentX = FLD4 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 船  務")
                Printer.CurrentX = FLD6 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 主  管")
                Printer.CurrentX = FLD7 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 業  務")
                Printer.CurrentX = FLD8 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 經  辦")
                Printer.CurrentX = FLD9 + 50
                Printer.CurrentY = CY + (LINH * 5) + 10
                Printer.Print(" 出  貨")
                ' After the labels, a single space is printed at CY + LINH*9, the top of the next
                ' block's position.
                Printer.CurrentX = FLD9 + 50
                Printer.CurrentY = CY + (LINH * 9) + 10
                Printer.Print(" ")
                CY = CY + (LINH * 9)
                AA = AA + 1
            Loop
            Printer.EndDoc()
            MsgBox("FINISHED !!!")
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
End Class
