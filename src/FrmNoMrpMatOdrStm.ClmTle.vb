' Builds a printed report's column-title row and the on-screen prompts that ask for an order
' number or an order item sequence number, and routes the two status-setting buttons to the quote
' or order status lookups. ClmTle prints each column title on one row at CY + 30. For each title
' it tries the longer captions before the shorter ones, centring the first caption that fits its
' field plus margins, and then reduces PAGEREST by one line height. The two prompt routines show a
' label and a text box in the same scaled positions and put focus in the box so the user can type
' and press Enter.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits Form

    Sub ClmTle() '輸出頭欄
        ' The measuring font matches the printer font set below, so measured caption widths agree
        ' with what is printed.
        XFont = New System.Drawing.Font("標楷體", 11)
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        Printer.FontBold = False
        ' Each title resets CurrentY to the same value, so all captions land on one row even
        ' though Printer.Print moves the print position down.
        Printer.CurrentY = CY + 30
        ' Available space is the field length plus a margin on each side; the measured width is
        ' multiplied by 15 before comparing. If neither caption fits, "#" is printed at the
        ' field's left edge without centring.
        If (FldLen1 + (EaMLen * 2)) >= (g.MeasureString("序號", XFont).Width * 15) Then
            ' Centring offset is half the leftover space, truncated by Int: with FldLen1 = 600,
            ' EaMLen = 50 and a scaled width of 400, Int((700 - 400) / 2) = 150, so printing
            ' starts at FldPnt1 + 150.
            Printer.CurrentX = (FldPnt1 + Int(((FldLen1 + (2 * EaMLen)) - (g.MeasureString("序號", XFont).Width * 15)) / 2))
            Printer.Print("序號")
        ElseIf (FldLen1 + (EaMLen * 2)) >= (g.MeasureString("Rec.", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt1 + Int(((FldLen1 + (2 * EaMLen)) - (g.MeasureString("Rec.", XFont).Width * 15)) / 2))
            Printer.Print("Rec.")
        Else
            Printer.CurrentX = FldPnt1
            Printer.Print("#")
        End If

        ' The three candidate captions for the reference column are stored in the NBRATLE fields
        ' and tried in order, from the first to the third.
        NBRATLE1 = "物料編號"
        NBRATLE2 = "REF. NUMBER"
        NBRATLE3 = "Ref. No."
        Printer.CurrentY = CY + 30
        If (FldLen2 + (EaMLen * 2)) >= (g.MeasureString(NBRATLE1, XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt2 + Int(((FldLen2 + (2 * EaMLen)) - (g.MeasureString(NBRATLE1, XFont).Width * 15)) / 2))
            Printer.Print(NBRATLE1)
        ElseIf (FldLen2 + (EaMLen * 2)) >= (g.MeasureString(NBRATLE2, XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt2 + Int(((FldLen2 + (2 * EaMLen)) - (g.MeasureString(NBRATLE2, XFont).Width * 15)) / 2))
            Printer.Print(NBRATLE2)
        Else
            Printer.CurrentX = FldPnt2
            Printer.Print(NBRATLE3)
        End If

        Printer.CurrentY = CY + 30
        If (FldLen4 + (EaMLen * 2)) >= (g.MeasureString("產品說明", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt4 + Int(((FldLen4 + (2 * EaMLen)) - (g.MeasureString("產品說明", XFont).Width * 15)) / 2))
            Printer.Print("產品說明")
        ElseIf (FldLen4 + (EaMLen * 2)) >= (g.MeasureString("Description", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt4 + Int(((FldLen4 + (2 * EaMLen)) - (g.MeasureString("Description", XFont).Width * 15)) / 2))
            Printer.Print("Description")
        Else
            Printer.CurrentX = FldPnt4
            ' Reached only when even the English caption is wider than the space, so it starts at
            ' the field's left edge and may run past it.
            Printer.Print("Description")
        End If


        Printer.CurrentY = CY + 30
        ' The quantity title spans two fields, FldLen5 and FldLen6, and tries versions with fewer
        ' spaces between the characters as the room shrinks.
        If (FldLen5 + FldLen6 + (EaMLen * 2)) >= (g.MeasureString("數    量", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt5 + Int(((FldLen5 + FldLen6 + (2 * EaMLen)) - (g.MeasureString("數    量", XFont).Width * 15)) / 2))
            Printer.Print("數    量")
        ElseIf (FldLen5 + FldLen6 + (EaMLen * 2)) >= (g.MeasureString("數  量", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt5 + Int(((FldLen5 + FldLen6 + (2 * EaMLen)) - (g.MeasureString("數  量", XFont).Width * 15)) / 2))
            Printer.Print("數  量")
        Else
            Printer.CurrentX = FldPnt5
            Printer.Print("數量")
        End If

        Printer.CurrentY = CY + 30
        ' The price title is measured against FldLen7 plus FldLen9 but positioned from FldPnt6,
        ' trying six captions from widest to narrowest.
        If (FldLen7 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("單    價", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt6 + Int(((FldLen7 + FldLen9 + (2 * EaMLen)) - (g.MeasureString("單    價", XFont).Width * 15)) / 2))
            Printer.Print("單    價")
        ElseIf (FldLen7 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("單  價", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt6 + Int(((FldLen7 + FldLen9 + (2 * EaMLen)) - (g.MeasureString("單  價", XFont).Width * 15)) / 2))
            Printer.Print("單  價")
        ElseIf (FldLen7 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("單價", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt6 + Int(((FldLen7 + FldLen9 + (2 * EaMLen)) - (g.MeasureString("單價", XFont).Width * 15)) / 2))
            Printer.Print("單價")
        ElseIf (FldLen7 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("U/Price", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt6 + Int(((FldLen7 + FldLen9 + (2 * EaMLen)) - (g.MeasureString("U/Price", XFont).Width * 15)) / 2))
            Printer.Print("U/Price")
        ElseIf (FldLen7 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("PRICE", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt6 + Int(((FldLen7 + FldLen9 + (2 * EaMLen)) - (g.MeasureString("PRICE", XFont).Width * 15)) / 2))
            Printer.Print("PRICE")
        Else
            Printer.CurrentX = FldPnt6
            Printer.Print("Price")
        End If

        Printer.CurrentY = CY + 30
        ' The subtotal title is measured against FldLen8 plus FldLen9 and positioned from FldPnt7.
        If (FldLen8 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("小    計", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt7 + Int(((FldLen8 + FldLen9 + (2 * EaMLen)) - (g.MeasureString("小    計", XFont).Width * 15)) / 2))
            Printer.Print("小    計")
        ElseIf (FldLen8 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("小  計", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt7 + Int(((FldLen8 + FldLen9 + (2 * EaMLen)) - (g.MeasureString("小  計", XFont).Width * 15)) / 2))
            Printer.Print("小  計")
        ElseIf (FldLen8 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("小計", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt7 + Int(((FldLen8 + FldLen9 + (2 * EaMLen)) - (g.MeasureString("小計", XFont).Width * 15)) / 2))
            Printer.Print("小計")
        ElseIf (FldLen8 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("S/Total", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt7 + Int(((FldLen8 + FldLen9 + (2 * EaMLen)) - (g.MeasureString("S/Total", XFont).Width * 15)) / 2))
            Printer.Print("S/Total")
        ElseIf (FldLen8 + FldLen9 + (EaMLen * 2)) >= (g.MeasureString("TOTAL", XFont).Width * 15) Then
            Printer.CurrentX = (FldPnt7 + Int(((FldLen8 + FldLen9 + (2 * EaMLen)) - (g.MeasureString("TOTAL", XFont).Width * 15)) / 2))
            Printer.Print("TOTAL")
        Else
            Printer.CurrentX = FldPnt7
            Printer.Print("Total")

        End If

        ' One line height is removed from the remaining page space for the title row just printed.
        PAGEREST = PAGEREST - LINH
    End Sub

    Sub RcrdItemSeek()
        LblNbr(1).Visible = True
        LblNbr(1).AutoSize = True
        LblNbr(1).TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ' Top and Height scale by ScrRate, while Left and Width scale by ScrRate2, so the label
        ' and text box line up on the same row.
        LblNbr(1).Top = ScrRate * 300
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 6500
        LblNbr(1).Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "
        TxtNbr(4).Visible = True
        TxtNbr(4).Top = ScrRate * 300
        TxtNbr(4).Left = ScrRate2 * 6500
        TxtNbr(4).Height = ScrRate * 300
        TxtNbr(4).Width = ScrRate2 * 2000
        TxtNbr(4).Text = ""
        ' The order number box accepts at most 14 characters; it is cleared and focused so Enter
        ' is handled from it.
        TxtNbr(4).MaxLength = 14
        TxtNbr(4).Focus()
    End Sub
    Sub LodrQtItmrecSeek()
        ' LblExp(5) is hidden before the sequence prompt is shown in its place.
        LblExp(5).Visible = False
        LblNbr(1).Visible = True
        LblNbr(1).AutoSize = True
        LblNbr(1).TextAlign = System.Drawing.ContentAlignment.MiddleRight
        LblNbr(1).Top = ScrRate * 300
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 6500
        ' Para is checked first, so when it is "ODCHK" the plain prompt appears even if Para2 is
        ' "IN"; only otherwise does "IN" select the insert-before prompt.
        If Para = "ODCHK" Then
            LblNbr(1).Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
        ElseIf Para2 = "IN" Then
            LblNbr(1).Text = "你要在那一筆資料前面插一筆, 請輸入訂單序號後, 按 ENTER 鍵 !  "
        Else
            LblNbr(1).Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
        End If
        TxtNbr(5).Visible = True
        TxtNbr(5).Top = ScrRate * 300
        TxtNbr(5).Left = ScrRate2 * 6500
        TxtNbr(5).Height = ScrRate * 300
        TxtNbr(5).Width = ScrRate2 * 2000
        TxtNbr(5).Text = ""
        ' Sequence numbers are limited to 5 characters, unlike the 14 allowed for order numbers.
        TxtNbr(5).MaxLength = 5
        TxtNbr(5).Focus()
    End Sub

    Sub PkInPiRcChk()

    End Sub



    Private Sub CmdOdQtSt_Click(sender As Object, e As MouseEventArgs)
        Dim index As Integer
        ' Both buttons get TabIndex 0 and 1 again on every click, so the clicked button's TabIndex
        ' identifies which one was pressed.
        For index = 0 To 1
            CmdOdQtSt(index).TabIndex = index
        Next
        ' sender is typed Object, so TabIndex is resolved late-bound at run time.
        With sender
            If .TabIndex = 0 Then
                StatuChkMark = "STATU" '表示現在要執行的步驟為統一狀態寫入
                TxtROrTextC = "QTSTATU" '故要叫出的功能為報價狀態設定
                LqtStatItemFind()
            End If
            ' Since TabIndex is only ever 0 or 1 here, at most one of the two branches runs.
            If .TabIndex = 1 Then
                StatuChkMark = "STATU"
                TxtROrTextC = "ODSTATU"
                LOdStatItemFind()
            End If
        End With
    End Sub

End Class
