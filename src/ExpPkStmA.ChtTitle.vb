' Prints a page's heading through Printer, with the layout chosen by MTIT. The "0" layout prints
' the company name, the address line, a contact line and an underlined shipping title. The "1" and
' "2" layouts print the company name, an underlined purchase-order title and the order number
' PPINO. Each item is measured with g.MeasureString in XFont, scaled by 15, and tested against a
' band 10773 wide starting at X 567; the font steps down until the text fits, and an item that
' fits at no size is skipped. CY is the shared vertical cursor and PAGEREST the shared remaining
' space, so callers set both before the call and read them after it, and any other MTIT value
' prints nothing.
Imports eaccess32.CLS32
Partial Public Class ExpPkStmA
  Inherits Form

  Sub ChtTitle()
    ' XFont is used only for measuring, so in this layout each size change sets both XFont and
    ' Printer.FontSize to keep the measured and printed text in step.
    If MTIT = "0" Then
      XFont = New Font("標楷體", 20)
      Printer.FontName = "標楷體"
      Printer.FontSize = 20
      Printer.FontBold = False
      ' Centres the text in the band: a measured width of 400 becomes 6000, so X = 567 + (10773 -
      ' 6000) / 2 = 2953.5. If 20 points is too wide, the Else tries 18, then 16, then 14.
      If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
        Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
        Printer.CurrentY = CY
        Printer.FontSize = 20
        Printer.Print(OURCO)
        ' PAGEREST falls by the same 10 plus scaled line height that CY rises by, keeping the two
        ' counters in step.
        PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
        CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
      Else
        XFont = New Font("標楷體", 18)
        Printer.FontSize = 18
        If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
          Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
          Printer.CurrentY = CY
          Printer.FontSize = 18
          Printer.Print(OURCO)
          PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
          CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
        Else
          Printer.FontSize = 16
          XFont = New Font("標楷體", 16)
          If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
            Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
            Printer.CurrentY = CY
            Printer.FontSize = 16
            Printer.Print(OURCO)
            PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
            CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
          Else
            XFont = New Font("標楷體", 14)
            Printer.FontSize = 14
            ' At 14 points the chain ends; if the name still does not fit, it is not printed and
            ' CY and PAGEREST are left unchanged.
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
              Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
              Printer.CurrentY = CY
              Printer.FontSize = 14
              Printer.Print(OURCO)
              PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
              CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
            End If
          End If
        End If
      End If
      ' The address line restarts at 14 points whatever size the name ended at, and steps down
      ' through 13 and 12 to 11.
      XFont = New Font("標楷體", 14)
      Printer.FontSize = 14
      If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
        Printer.CurrentX = 567 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
        Printer.CurrentY = CY
        Printer.FontSize = 14
        Printer.Print(OURADD1)
        PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
        CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
      Else
        XFont = New Font("標楷體", 13)
        Printer.FontSize = 13
        If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
          Printer.CurrentX = 567 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
          Printer.CurrentY = CY
          Printer.FontSize = 13
          Printer.Print(OURADD1)
          PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
          CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
        Else
          XFont = New Font("標楷體", 12)
          Printer.FontSize = 12
          If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
            Printer.CurrentX = 567 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
            Printer.CurrentY = CY
            Printer.FontSize = 12
            Printer.Print(OURADD1)
            PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
            CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
          Else
            XFont = New Font("標楷體", 11)
            Printer.FontSize = 11
            ' As with the name, if the address does not fit at 11 it is not printed and neither
            ' counter moves.
            If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
              Printer.CurrentX = 567 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
              Printer.CurrentY = CY
              Printer.FontSize = 11
              Printer.Print(OURADD1)
              PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
              CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
            End If
          End If
        End If
      End If

      ' Changes the printer face as well as XFont, because the contact line is measured and
      ' printed in a different font from the lines above.
      XFont = New Font("TIMES NEW ROMAN", 12)
      Printer.FontName = "TIMES NEW ROMAN"
      Printer.FontSize = 12
      Printer.FontBold = False
      ' The fit test uses the three strings joined with no spacing, and the free space left in the
      ' band is split into thirds: one before the fax, one before the email, and one left after
      ' the email.
      If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
        Printer.CurrentX = 567
        Printer.CurrentY = CY
        Printer.FontSize = 12
        Printer.Print(OURTEL)
        ' Example: a telephone width of 3000 and a combined width of 9000 give a gap of (10773 -
        ' 9000) / 3 = 591, so the fax starts at 567 + 3000 + 591 = 4158.
        Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
        Printer.CurrentY = CY
        Printer.FontSize = 12
        Printer.Print(OURFAX)
        ' The email starts after the joined telephone and fax width plus two gaps; with a fax
        ' width of 3000 in the example above, it lands at 567 + 6000 + 1182 = 7749.
        Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3 * 2
        Printer.CurrentY = CY
        Printer.FontSize = 12
        Printer.Print(OUREMAIL)
        ' The height of the whole line is measured on the three items together.
        PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Height * 15
        CY = 10 + CY + g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Height * 15
      Else
        XFont = New Font("TIMES NEW ROMAN", 11)
        Printer.FontSize = 11

        If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
          Printer.CurrentX = 567
          Printer.CurrentY = CY
          Printer.FontSize = 11
          Printer.Print(OURTEL)
          Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
          Printer.CurrentY = CY
          Printer.FontSize = 11
          Printer.Print(OURFAX)
          Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3 * 2
          Printer.CurrentY = CY
          Printer.FontSize = 11
          Printer.Print(OUREMAIL)
          PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Height * 15
          CY = 10 + CY + g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Height * 15
        Else
          ' In this branch Printer.FontSize is set just before each Print rather than next to
          ' XFont; the sizes still agree at print time.
          XFont = New Font("TIMES NEW ROMAN", 10)
          If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
            Printer.CurrentX = 567
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print(OURTEL)
            Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print(OURFAX)
            Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3 * 2
            Printer.CurrentY = CY
            Printer.FontSize = 10
            Printer.Print(OUREMAIL)
            PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Height * 15
            CY = 10 + CY + g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Height * 15
          Else
            XFont = New Font("TIMES NEW ROMAN", 9)
            ' Nine points is the smallest size tried; if the joined line is still too wide, no
            ' contact details are printed.
            If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
              Printer.CurrentX = 567
              Printer.CurrentY = CY
              Printer.FontSize = 9
              Printer.Print(OURTEL)
              Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
              Printer.CurrentY = CY
              Printer.FontSize = 9
              Printer.Print(OURFAX)
              Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3 * 2
              Printer.CurrentY = CY
              Printer.FontSize = 9
              Printer.Print(OUREMAIL)
              PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Height * 15
              CY = 10 + CY + g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Height * 15
            End If
          End If
        End If
      End If
      ' A fixed gap of 150 before the title, taken from PAGEREST as well as added to CY.
      CY = CY + 150
      PAGEREST = PAGEREST - 150
      ' PIQTTLE is a shared field and keeps this title text after the call.
      PIQTTLE = "出 貨 通 知"
      XFont = New Font("標楷體", 17)
      Printer.FontName = "標楷體"
      ' The title has a single size with no fallback; if it does not fit, neither the title nor
      ' its rule is drawn.
      If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
        Printer.CurrentX = 567 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
        Printer.CurrentY = CY
        Printer.FontSize = 17
        Printer.Print(PIQTTLE)
        PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
        ' CY advances by the height of a fixed two-character string rather than the title's own
        ' height, while PAGEREST above uses the title's height.
        CY = 10 + CY + g.MeasureString("採購", XFont).Height * 15
        Printer.CurrentX = 567 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
        Printer.CurrentY = CY
        Printer.DrawWidth = 8
        ' The rule starts 80 left of the title and ends at CX + width + 80, which is the title's
        ' right edge; it is drawn at width 8, and both counters then move by 8.
        CX = Printer.CurrentX - 80
        TX = CX + g.MeasureString(PIQTTLE, XFont).Width * 15 + 80
        Printer.Line(CX, CY, TX, CY)
        PAGEREST = PAGEREST - 8
        CY = 8 + CY
      End If
      ' LINH is set only in this branch; the "2" layout below reads whatever value LINH already
      ' holds.
      LINH = 300
    End If

    ' These two layouts share the name and the title, and only "2" adds the double rule. Here the
    ' size fallbacks change XFont alone and set Printer.FontSize just before printing.
    If MTIT = "1" Or MTIT = "2" Then
      XFont = New Font("標楷體", 20)
      Printer.FontName = "標楷體"
      Printer.FontSize = 20
      Printer.FontBold = False
      If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
        Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
        Printer.CurrentY = CY
        Printer.FontSize = 20
        Printer.Print(OURCO)
        PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
        CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
      Else
        XFont = New Font("標楷體", 18)
        If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
          Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
          Printer.CurrentY = CY
          Printer.FontSize = 18
          Printer.Print(OURCO)
          PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
          CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
        Else
          XFont = New Font("標楷體", 16)
          If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
            Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
            Printer.CurrentY = CY
            Printer.FontSize = 16
            Printer.Print(OURCO)
            PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
            CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
          Else
            XFont = New Font("標楷體", 14)
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
              Printer.CurrentX = 567 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
              Printer.CurrentY = CY
              Printer.FontSize = 14
              Printer.Print(OURCO)
              PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
              CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
            End If
          End If
        End If
      End If
      ' A 100 gap stands in place of the address and contact lines printed by the "0" layout.
      CY = CY + 100
      PAGEREST = PAGEREST - 100
      PIQTTLE = "採 購 訂 單"
      XFont = New Font("標楷體", 17)
      If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
        Printer.CurrentX = 567 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
        Printer.CurrentY = CY
        Printer.FontSize = 17
        Printer.Print(PIQTTLE)
        PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
        CY = 10 + CY + g.MeasureString("採購", XFont).Height * 15
        Printer.CurrentX = 567 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
        Printer.CurrentY = CY
        Printer.DrawWidth = 8
        CX = Printer.CurrentX - 80
        TX = CX + g.MeasureString(PIQTTLE, XFont).Width * 15 + 80
        Printer.Line(CX, CY, TX, CY)
        PAGEREST = PAGEREST - 8
        CY = 8 + CY
      End If
      ' After another 100 gap, the order number is printed at FldPnt1 + 400 in 11 points. CY is
      ' not moved past this line here, so for "1" the cursor is left on the order-number line.
      PAGEREST = PAGEREST - 100
      CY = CY + 100
      Printer.FontName = "標楷體"
      Printer.FontSize = 11
      Printer.CurrentX = FldPnt1 + 400
      Printer.CurrentY = CY
      Printer.Print("訂單號碼:  " & PPINO)
      ' Moves down by LINH, then draws two rules from FldPnt1 to FldPnt8, at CY + 10 and CY + 30,
      ' and moves down a further 100.
      If MTIT = "2" Then
        PAGEREST = PAGEREST - LINH
        CY = CY + LINH
        Printer.DrawWidth = 3
        Printer.Line(FldPnt1, CY + 10, FldPnt8, CY + 10)
        Printer.Line(FldPnt1, CY + 30, FldPnt8, CY + 30)
        PAGEREST = PAGEREST - 100
        CY = CY + 100
      End If
    End If
  End Sub
End Class
