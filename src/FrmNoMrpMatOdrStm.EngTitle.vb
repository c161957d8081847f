' Saves the edited header of an order back to its database row and prints the header block of its
' reports. LodrRcdSave copies the Text4 boxes into shared fields (order and delivery dates,
' discount, deduction, shipping marks SPMK1–SPMK10 and notes MNOTA–MNOTE), writes them to the Rs2
' row whose MAODNBR index equals PINO, and then collects customer details from the Text3 boxes.
' EngTitle prints those same shared fields. It lays out rows with two shared counters: each
' printed row adds its height to CY and subtracts the same height from PAGEREST. CmdPrt_Click
' hides controls and then either prints or exports to Excel, depending on the option buttons.
Imports ADODB
Imports System.data.sqlclient

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Sub LodrRcdSave()
        ' CDate and CDbl throw when a box holds text that is not a valid date or number, so a bad
        ' entry stops the save before any value reaches Rs2.
        ODDTE = CDate(Text4(0).Text) '訂單日期
        DLDTE = CDate(Text4(1).Text) '交貨日期
        ZZD = CDbl(Text4(2).Text) '折扣
        SSA = CDbl(Text4(3).Text) '扣款
        SPMK1 = Text4(4).Text
        SPMK2 = Text4(5).Text
        SPMK3 = Text4(6).Text
        SPMK4 = Text4(7).Text
        SPMK5 = Text4(8).Text
        SPMK6 = Text4(9).Text
        SPMK7 = Text4(10).Text
        SPMK8 = Text4(11).Text
        SPMK9 = Text4(12).Text
        SPMK10 = Text4(13).Text
        MNOTA = Text4(14).Text
        MNOTB = Text4(15).Text
        MNOTC = Text4(16).Text
        MNOTD = Text4(17).Text
        MNOTE = Text4(18).Text
        ' Requery reloads Rs2 before the lookup, so the update is applied to the row as it now
        ' stands in the database.
        Rs2.Requery()
        Rs2.Index = "MAODNBR"
        ' Seek searches the MAODNBR index, which must be set first. If no row matches PINO, EOF is
        ' True and nothing below is written.
        Rs2.Seek(PINO)
        If Rs2.EOF = False Then
            Rs2.Fields("ODRDTE").Value = ODDTE
            Rs2.Fields("DELDTE").Value = DLDTE
            Rs2.Fields("DSCNT").Value = ZZD
            Rs2.Fields("DSCNTAMT").Value = SSA
            Rs2.Fields("SHMK1").Value = SPMK1
            Rs2.Fields("SHMK2").Value = SPMK2
            Rs2.Fields("SHMK3").Value = SPMK3
            Rs2.Fields("SHMK4").Value = SPMK4
            Rs2.Fields("SHMK5").Value = SPMK5
            Rs2.Fields("SHMK6").Value = SPMK6
            Rs2.Fields("SHMK7").Value = SPMK7
            Rs2.Fields("SHMK8").Value = SPMK8
            Rs2.Fields("SHMK9").Value = SPMK9
            Rs2.Fields("SHMK10").Value = SPMK10

            Rs2.Fields("NOTA").Value = MNOTA
            Rs2.Fields("NOTB").Value = MNOTB
            Rs2.Fields("NOTC").Value = MNOTC
            Rs2.Fields("NOTD").Value = MNOTD
            Rs2.Fields("NOTE").Value = MNOTE
            ' Update commits all the assigned fields to the current row at once. Blank marks and
            ' notes are stored as blanks, not skipped.
            Rs2.Update()
        End If
        ' ScreenTurns becomes "2" whether or not a matching row was found and updated.
        ScreenTurns = "2"

        Text3(2).Text = Trim(MCSTM)
        ' The customer code goes into Text3(2) before LCstmSnameFind runs. The name, address,
        ' phone, fax and MUNI values below are read only after that call, so they capture whatever
        ' the Text3 boxes hold once it returns.
        LCstmSnameFind()

        MNAME = Trim(Text3(33).Text)
        ' Two address boxes are joined with one space; for example "A" and "B" give "A B". If the
        ' second box is blank, the result ends in a space.
        MADD = Trim(Text3(34).Text) + " " + Trim(Text3(35).Text)
        MTEL = Trim(Text3(37).Text)
        MFAX = Trim(Text3(38).Text)
        MUNI = Trim(Text3(40).Text)
    End Sub

    Private Sub CmdPrt_Click()
        ' Controls are hidden before any output is produced.
        ControlHide()
        ' The two option checks are independent Ifs. If both were checked, printing and the Excel
        ' export would both run, each after FSTPRT is set to "Y".
        If OptKind0.Checked = True Then '間接外銷理貨參考表
            FSTPRT = "Y"
            LqtPrt()
        End If
        If OptKind1.Checked = True Then '間接外銷理貨參考表
            FSTPRT = "Y"
            LqtToExcel()
        End If
    End Sub
    Private Sub CmdPrtA_Click()
        ' Only sets FSTPRT. For any Para other than LQT or LODR, FSTPRT keeps its previous value,
        ' and this handler starts no printing in either case.
        If Para = "LQT" Then FSTPRT = "Y"
        If Para = "LODR" Then FSTPRT = "Y" '訂單明細表
    End Sub
    Sub OdrAmtToAccountFile()
    End Sub

    Sub EngTitle()
        ' Used when MTIT is "1" or "2". This header prints the title, an underline, a blank row,
        ' and one row holding both order numbers.
        If MTIT = "1" Or MTIT = "2" Then
            Printer.FontName = "標楷體"
            Printer.FontBold = False
            PIQTTLE = "非MRP採購單明細"
            XFont = New Font("標楷體", 18)
            Printer.FontName = "標楷體"
            ' X = 400 is the left margin that every left-column item in this routine starts from.
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            Printer.FontSize = 18
            Printer.Print(PIQTTLE)
            ' MeasureString sizes are multiplied by 15 to convert them into the units that
            ' CurrentX and CurrentY use. The 10-unit gap is taken from PAGEREST and added to CY,
            ' so both counters stay in step.
            PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15 '報表可用空間
            CY = 10 + CY + (g.MeasureString("採購", XFont).Height) * 15
            '畫線
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            Printer.DrawWidth = 8
            ' The underline starts 80 units left of the title and ends 80 units past it. For
            ' example, if the title measures 200 wide, CX = 320 and TX = 320 + 3000 + 80 = 3400.
            CX = Printer.CurrentX - 80 '訊息開始位置
            TX = CX + (g.MeasureString(PIQTTLE, XFont).Width * 15) + 80 '結束位置
            Printer.Line(CX, CY, TX, CY)
            ' Moves down by 8 to clear the 8-wide underline before the next row.
            PAGEREST = PAGEREST - 8 : CY = 8 + CY
            ' LINH is not local, so the row height set here stays in effect after the routine
            ' returns.
            LINH = 280 '行間距離
            XFont = New Font("標楷體", 11)
            Printer.FontBold = False
            Printer.FontName = "標楷體"
            Printer.FontSize = 12
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            Printer.FontSize = 12
            ' Printing a single space just reserves one empty row of height LINH below the
            ' underline.
            Printer.Print(" ")
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            Printer.FontName = "標楷體"
            Printer.FontSize = 12
            Printer.FontBold = False
            Printer.Print("本廠訂單編號: ")
            Printer.FontName = "TIMES New ROMAN"
            Printer.FontSize = 12
            Printer.FontBold = False
            ' The value starts at the margin plus the measured width of the label, so it follows
            ' the label on the same CY.
            Printer.CurrentX = 400 + g.MeasureString("本廠訂單編號 ", XFont).Width * 15
            Printer.CurrentY = CY
            Printer.Print(PINO)
            ' The second column starts at X = 5000 on the same row, so both order numbers share
            ' one line.
            Printer.CurrentX = 5000
            Printer.CurrentY = CY
            Printer.FontName = "標楷體"
            Printer.FontSize = 12
            Printer.FontBold = False
            Printer.Print("客戶訂單編號: ")
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 12
            Printer.FontBold = False
            Printer.CurrentX = 5000 + g.MeasureString("客戶訂單編號: ", XFont).Width * 15
            Printer.CurrentY = CY
            Printer.Print(MODR)
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        ' This block is checked separately from the MTIT "1"/"2" block above. When OptKind1 is
        ' checked and MTIT is "1" or "2", both headers print, one below the other.
        If OptKind1.Checked = True Then '間接外銷理貨參考表
            ' With MTIT "0", the layout has two columns. The left column holds labels and values
            ' starting at X = 400. Shipping marks SPMK1–SPMK6 go at X = 7500 on the same CY, and
            ' only then does the row advance by LINH.
            If MTIT = "0" Then
                XFont = New Font("標楷體", 11)
                Printer.FontName = "標楷體"
                Printer.FontBold = False
                PIQTTLE = "間接外銷理貨參考表"
                XFont = New Font("標楷體", 18)
                Printer.FontName = "標楷體"
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontSize = 18
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15 '報表可用空間
                CY = 10 + CY + (g.MeasureString("採購", XFont).Height) * 15
                '畫線
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                CX = Printer.CurrentX - 80 '訊息開始位置
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width * 15) + 80 '結束位置
                Printer.Line(CX, CY, TX, CY)
                PAGEREST = PAGEREST - 8 : CY = 8 + CY
                LINH = 280 '行間距離
                XFont = New Font("標楷體", 11)
                Printer.FontBold = False
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.CurrentX = 7500
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print("裝船嘜頭:")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("本廠訂單編號: ")
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.CurrentX = 400 + g.MeasureString("本廠訂單編號: ", XFont).Width * 15
                Printer.CurrentY = CY
                Printer.Print(PINO)

                Printer.CurrentX = 7500
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print(SPMK1)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("客戶訂單編號: ")
                Printer.FontName = "TIMES New ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.CurrentX = 400 + g.MeasureString("客戶訂單編號 ", XFont).Width * 15
                Printer.CurrentY = CY
                Printer.Print(MODR)

                Printer.CurrentX = 7500
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print(SPMK2)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("客戶簡名: ")
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.CurrentX = 400 + g.MeasureString("客戶簡名: ", XFont).Width * 15
                Printer.CurrentY = CY
                Printer.Print(MSNME)

                Printer.CurrentX = 7500
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print(SPMK3)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("客戶代碼: ")
                Printer.FontName = "TIMES New ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.CurrentX = 400 + g.MeasureString("客戶代碼 ", XFont).Width * 15
                Printer.CurrentY = CY
                Printer.Print(MCSTM)

                Printer.CurrentX = 7500
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print(SPMK4)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("客戶要求交貨期: ")
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.CurrentX = 400 + g.MeasureString("客戶要求交貨期: ", XFont).Width * 15
                Printer.CurrentY = CY
                Printer.Print(DLDTE)

                Printer.CurrentX = 7500
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print(SPMK5)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("本廠排定交貨期: ")
                Printer.FontName = "TIMES New ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.CurrentX = 400 + g.MeasureString("本廠排定交貨期 ", XFont).Width * 15
                Printer.CurrentY = CY
                Printer.Print(CHKDTE)

                Printer.CurrentX = 7500
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print(SPMK6)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH '~2011/06/24

                ' The optional rows below print only if either side has text. For example, if
                ' MNOTB and SPMK8 are both blank, that row is skipped and later rows move up by
                ' 280.
                If Trim(MNOTA) <> "" Or Trim(SPMK7) <> "" Then
                    Printer.CurrentX = 400
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 12
                    Printer.FontBold = False
                    Printer.Print("附註: " + Trim(MNOTA))

                    Printer.CurrentX = 7500
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = 11
                    Printer.FontBold = False
                    Printer.Print(SPMK7)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If


                If Trim(MNOTB) <> "" Or Trim(SPMK8) <> "" Then '2016/09/20
                    Printer.CurrentX = 400
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 12
                    Printer.FontBold = False
                    ' The leading spaces indent continuation notes so they do not look like new
                    ' labelled entries.
                    Printer.Print("      " + Trim(MNOTB))

                    Printer.CurrentX = 7500
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = 11
                    Printer.FontBold = False
                    Printer.Print(SPMK8)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If

                If Trim(MNOTC) <> "" Or Trim(SPMK9) <> "" Then
                    Printer.CurrentX = 400
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 12
                    Printer.FontBold = False
                    Printer.Print("      " + Trim(MNOTC))

                    Printer.CurrentX = 7500
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = 11
                    Printer.FontBold = False
                    Printer.Print(SPMK9)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If

                If Trim(MNOTD) <> "" Or Trim(SPMK10) <> "" Then
                    Printer.CurrentX = 400
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 12
                    Printer.FontBold = False
                    Printer.Print("      " + Trim(MNOTD))

                    Printer.CurrentX = 7500
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = 11
                    Printer.FontBold = False
                    Printer.Print(SPMK10)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If

                ' MNOTE has no matching shipping mark, so this row depends only on the note and
                ' prints nothing at X = 7500.
                If Trim(MNOTE) <> "" Then
                    Printer.CurrentX = 400
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 12
                    Printer.FontBold = False
                    Printer.Print("      " + Trim(MNOTE))
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If

            End If

            ' Same layout as the MTIT "1"/"2" header at the top of the routine, but with this
            ' report's title and a tighter row height.
            If MTIT = "1" Or MTIT = "2" Then
                XFont = New Font("標楷體", 11)
                Printer.FontName = "標楷體"
                Printer.FontBold = False
                PIQTTLE = "間接外銷理貨參考表"
                XFont = New Font("標楷體", 18)
                Printer.FontName = "標楷體"
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontSize = 18
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15 '報表可用空間
                CY = 10 + CY + (g.MeasureString("採購", XFont).Height) * 15
                '畫線
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                CX = Printer.CurrentX - 80 '訊息開始位置
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width * 15) + 80 '結束位置
                Printer.Line(CX, CY, TX, CY)
                PAGEREST = PAGEREST - 8 : CY = 8 + CY
                ' A row height of 100 instead of 280 shrinks the blank row and the order-number
                ' row. That value remains in LINH after the routine ends.
                LINH = 100 '行間距離
                XFont = New Font("標楷體", 11)
                Printer.FontBold = False
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(" ")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("本廠訂單編號: ")
                Printer.FontName = "TIMES New ROMAN"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.CurrentX = 400 + g.MeasureString("本廠訂單編號 ", XFont).Width * 15
                Printer.CurrentY = CY
                Printer.Print(PINO)
                Printer.CurrentX = 5000
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.Print("客戶訂單編號: ")
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 12
                Printer.FontBold = False
                Printer.CurrentX = 5000 + g.MeasureString("客戶訂單編號: ", XFont).Width * 15
                Printer.CurrentY = CY
                Printer.Print(MODR)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
        End If

    End Sub


End Class
