' Prints the signature section of a document to a printer the user picks. A print dialog chooses
' the printer, which is then made the system default before a new VB6-compatible Printer is
' created. Cancelling shows CmdEnd as a return-to-main button and stops. Otherwise a two-box
' signature grid is drawn: one layout for CaseType "RT", another for every other case. After that,
' CallCstmFileA000 runs, the company name block with "AUTHORIZED SIGNATURE" lines is printed, and
' EndDoc finishes the job. Layout state such as CY, PAGEREST, the FLD column edges and LINH lives
' in form-level fields shared with other code.
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ' 列印簽印欄
    Sub PrintSignPaper()
        ' FSTPRT is set to "Y" and tested right away, so the printer dialog opens on every call.
        FSTPRT = "Y"
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog() ' Display the dialog.
            If AA <> System.Windows.Forms.DialogResult.OK Then
                ' "STOP" sends control to the cancel branch below. "N" marks a printer as chosen.
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' Makes the chosen printer the Windows default with printui. Quotes are removed
                ' from the name so the quoted /n argument stays intact. The final True makes Shell
                ' wait, so the default has changed before the Printer object is created on the
                ' next line.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", Replace(ChoPrinter, """", "")), AppWinStyle.MinimizedFocus, True)
                Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
            End If
        End If
        If FSTPRT = "STOP" Then
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            ' Top and Height are scaled by ScrRate, while Left and Width are scaled by ScrRate2.
            CmdEnd.Top = 2500 * ScrRate
            CmdEnd.Left = 2000 * ScrRate2
            CmdEnd.Height = 600 * ScrRate
            CmdEnd.Width = 5600 * ScrRate2
            Exit Sub
        End If
        ' 先將全部列印寬度訂定好
        PAGEHIGH = 14000    ' 一頁最大高度
        ' PAGEREST counts the vertical space still free on the page. Each block below checks it
        ' before printing.
        PAGEREST = PAGEHIGH
        FldPnt1 = 300       ' 起頭
        FldPnt8 = 11052     ' 43 target
        CY = 1500           ' Set current y.
        CX = 300            ' Set current x.
        Printer.FontName = "標楷體"
        Printer.FontSize = 12
        Printer.FontBold = True
        If CaseType = "RT" Then
            FLD1 = FldPnt1
            ' The span is 11052 - 300 = 10752, and one seventh of it is 1536. Tracing the factors
            ' gives FLD2 ≈ 2058.9, FLD3 ≈ 3717.8, FLD4 ≈ 5376.6, FLD5 ≈ 5883.5, FLD6 ≈ 7542.4 and
            ' FLD7 ≈ 9354.9. This yields a three-column box from FLD1 to FLD4, a gap of about 507,
            ' and a second three-column box from FLD5 to FLD8.
            FLD2 = ((FldPnt8 - FldPnt1) / 7 * 1.08) + 400
            FLD3 = ((FldPnt8 - FldPnt1) / 7 * 2.16) + 400
            FLD4 = ((FldPnt8 - FldPnt1) / 7 * 3.24) + 400
            FLD5 = ((FldPnt8 - FldPnt1) / 7 * 3.57) + 400
            FLD6 = ((FldPnt8 - FldPnt1) / 7 * 4.65) + 400
            FLD7 = ((FldPnt8 - FldPnt1) / 7 * 5.83) + 400
            FLD8 = FldPnt8
            LINH = 275
            ' 先印到頂尾欄再回復本欄的頂
            ' ============================
            ' xxxxx 方簽印
            If PAGEREST >= LINH * 7 Then
                Printer.CurrentX = FLD1
                Printer.CurrentY = CY
                ' CY is read back from the Printer so the grid starts exactly where the cursor
                ' sits.
                CY = Printer.CurrentY
                ' 移到起頭位置
                Printer.DrawWidth = 4 ' Draw width.
                ' Thick (width 4) lines outline each box. Each box is six rows tall: 6 × 275 =
                ' 1650.
                Printer.Line(FLD1, CY, FLD4, CY)
                Printer.Line(FLD1, CY + (LINH * 6), FLD4, CY + (LINH * 6))
                Printer.Line(FLD1, CY, FLD1, CY + (LINH * 6))
                Printer.Line(FLD4, CY, FLD4, CY + (LINH * 6))
                Printer.Line(FLD5, CY, FLD8, CY)
                Printer.Line(FLD5, CY + (LINH * 6), FLD8, CY + (LINH * 6))
                Printer.Line(FLD5, CY, FLD5, CY + (LINH * 6))
                Printer.Line(FLD8, CY, FLD8, CY + (LINH * 6))
                Printer.DrawWidth = 2 ' Draw width.
                ' Thin lines at row 1 and row 5 split off the title row at the top and the label
                ' row at the bottom.
                Printer.Line(FLD1, CY + LINH, FLD4, CY + LINH)
                Printer.Line(FLD1, CY + (LINH * 5), FLD4, CY + (LINH * 5))
                Printer.Line(FLD5, CY + LINH, FLD8, CY + LINH)
                Printer.Line(FLD5, CY + (LINH * 5), FLD8, CY + (LINH * 5))
                ' 7 cols
                Printer.Line(FLD2, CY + LINH, FLD2, CY + (LINH * 6))
                Printer.Line(FLD3, CY + LINH, FLD3, CY + (LINH * 6))
                Printer.Line(FLD6, CY + LINH, FLD6, CY + (LINH * 6))
                Printer.Line(FLD7, CY + LINH, FLD7, CY + (LINH * 6))

                ' 印易客方簽印   FLD1
                Printer.CurrentX = FLD1 + 50
                ' The 10-unit offset keeps the text off the ruled line.
                Printer.CurrentY = CY + 10
                Printer.FontBold = True
                ' In the "RT" layout the seller ("賣方") box is on the left. The other layout puts
                ' the buyer there.
                Printer.Print("  賣  方  簽  印")
                ' 印公司方簽印   FLD5
                Printer.CurrentX = FLD5 + 50
                Printer.CurrentY = CY + 10
                Printer.Print("  買  方  簽  印")

                Printer.CurrentX = FLD1 + 50
                ' Role labels go into the bottom row (row 5), leaving rows 1 to 4 empty for
                ' signatures.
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
            Else
            End If
        Else
            FLD1 = FldPnt1
            ' One ninth of 10752 is about 1194.7. This gives FLD2 ≈ 1594.7, FLD3 ≈ 2789.3, FLD4 =
            ' 3984, FLD5 ≈ 5178.7, FLD6 ≈ 6373.3, FLD7 = 7568, FLD8 ≈ 8762.7 and FLD9 ≈ 9957.3.
            ' Each box has four columns (FLD1–FLD5 and FLD6–FLD10), with one column-width gap
            ' between them.
            FLD2 = ((FldPnt8 - FldPnt1) / 9 * 1) + 400
            FLD3 = ((FldPnt8 - FldPnt1) / 9 * 2) + 400
            FLD4 = ((FldPnt8 - FldPnt1) / 9 * 3) + 400
            FLD5 = ((FldPnt8 - FldPnt1) / 9 * 4) + 400
            FLD6 = ((FldPnt8 - FldPnt1) / 9 * 5) + 400
            FLD7 = ((FldPnt8 - FldPnt1) / 9 * 6) + 400
            FLD8 = ((FldPnt8 - FldPnt1) / 9 * 7) + 400
            FLD9 = ((FldPnt8 - FldPnt1) / 9 * 8) + 400
            FLD10 = FldPnt8
            LINH = 275
            ' 先印到頂尾欄再回復本欄的頂
            ' ============================
            Dim K5 As Integer
            ' K5 only changes how many rows of space the check below requires (4 for "LAUREL", 7
            ' otherwise). The box drawn is six rows high in both cases.
            If CaseType = "LAUREL" Then
                K5 = 4
            Else
                K5 = 7
            End If
            ' xxxxx 方簽印
            If PAGEREST >= LINH * K5 Then
                Printer.CurrentX = FLD1
                If CaseType = "LAUREL" Then
                    Printer.CurrentY = CY
                Else
                    Printer.CurrentY = CY
                End If
                CY = Printer.CurrentY
                ' 移到起頭位置
                Printer.DrawWidth = 4 ' Draw width.
                ' The same drawing pattern as the "RT" layout is used, with the box edges at
                ' FLD1/FLD5 and FLD6/FLD10.
                Printer.Line(FLD1, CY, FLD5, CY)
                Printer.Line(FLD1, CY + (LINH * 6), FLD5, CY + (LINH * 6))
                Printer.Line(FLD1, CY, FLD1, CY + (LINH * 6))
                Printer.Line(FLD5, CY, FLD5, CY + (LINH * 6))
                Printer.Line(FLD6, CY, FLD10, CY)
                Printer.Line(FLD6, CY + (LINH * 6), FLD10, CY + (LINH * 6))
                Printer.Line(FLD6, CY, FLD6, CY + (LINH * 6))
                Printer.Line(FLD10, CY, FLD10, CY + (LINH * 6))
                Printer.DrawWidth = 2 ' Draw width.
                Printer.Line(FLD1, CY + LINH, FLD5, CY + LINH)
                Printer.Line(FLD1, CY + (LINH * 5), FLD5, CY + (LINH * 5))
                Printer.Line(FLD6, CY + LINH, FLD10, CY + LINH)
                Printer.Line(FLD6, CY + (LINH * 5), FLD10, CY + (LINH * 5))
                ' 9 cols
                Printer.Line(FLD2, CY + LINH, FLD2, CY + (LINH * 6))
                Printer.Line(FLD3, CY + LINH, FLD3, CY + (LINH * 6))
                Printer.Line(FLD4, CY + LINH, FLD4, CY + (LINH * 6))
                Printer.Line(FLD7, CY + LINH, FLD7, CY + (LINH * 6))
                Printer.Line(FLD8, CY + LINH, FLD8, CY + (LINH * 6))
                Printer.Line(FLD9, CY + LINH, FLD9, CY + (LINH * 6))

                ' 印易客方簽印   FLD1
                Printer.CurrentX = FLD1 + 50
                Printer.CurrentY = CY + 10
                Printer.FontBold = True
                ' Here the buyer box is on the left and the seller box on the right, the reverse
                ' of the "RT" layout.
                Printer.Print("  買  方  簽  印")
                ' 印公司方簽印   FLD6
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

            Else
            End If
        End If

        ' 重新設定各項參數值
        ' ---------------------------
        CY = CY + 6000
        ' The grid height is reserved as a fixed 6000 rather than measured. CY becomes 7500 and
        ' PAGEREST becomes 8000.
        PAGEREST = PAGEREST - 6000
        CX = 300
        ' 開始列印空白列，並寫入檔案
        TOPRINT = "Y"
        ' TOPRINT is set to "Y" before this call. Every Print and Line below checks TOPRINT, so
        ' its value after the call decides whether the signature block is actually drawn.
        CallCstmFileA000()
        ' 印 "AUTHORIZATED SIGNATURE 跟公司名稱"
        LINH = 300
        ' From here the right edge is 10773, and the row height is 300.
        FldPnt8 = 10773
        FONTSZ = 11
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = FONTSZ
        Printer.FontBold = True
        ' XFont matches the Printer font, so the g.MeasureString widths match the printed text.
        ' Multiplying by 15 brings them into the units used for CurrentX.
        XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        ' For "STA", "STB" and "STM" the block prints only when OptSign0 is checked. Other cases
        ' skip that option.
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
            If OptSign0.Checked Then
                ' Runs if either name is non-blank. A blank name still takes part in the width
                ' arithmetic.
                If Not Trim(ExpTableStru.CSTMNAME) = "" Or Not Trim(OURCO) = "" Then
                    ' 列印 公司名稱 跟 AUTHORIZED SIGNATURE
                    If PAGEREST >= LINH * 8 Then
                        XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        ' 計算總長度(15倍公分)
                        If (10773 - g.MeasureString(OURCO, XFont).Width * 15 - g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15) / 6 > 0 Then VOTP1 = (10773 - g.MeasureString(OURCO, XFont).Width * 15 - g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15) / 6 Else VOTP1 = 0
                        Text610.Text = g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15
                        Printer.CurrentX = FldPnt1 + VOTP1
                        Printer.CurrentY = CY
                        ' Prints a blank row. CY is then advanced by hand so that positioning
                        ' never depends on how far Print moves the cursor.
                        If TOPRINT = "Y" Then Printer.Print("")  ' 空一列
                        CY = CY + LINH
                        Printer.CurrentX = FldPnt1 + VOTP1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(ExpTableStru.CSTMNAME)
                        If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                            ' The right block is right-aligned on the wider of OURCO and the
                            ' caption, so the name, line and caption all start at the same x.
                            Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                        Else
                            Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                        End If
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(OURCO)
                        CY = CY + LINH
                        ' Four blank rows (1200) leave space for the handwritten signatures.
                        For XD As Integer = 3 To 6
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print("")  ' 空一列
                            CY = CY + LINH
                        Next XD
                        If TOPRINT = "Y" Then
                            ' Each signature line spans the wider of its name and the caption. The
                            ' left line gets 10 extra units, and the right line ends exactly at
                            ' FldPnt8 - VOTP1.
                            If g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15), CY)
                            Else
                                Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15), CY)
                            End If
                            If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                Printer.Line(FldPnt8 - (g.MeasureString(OURCO, XFont).Width * 15) - VOTP1, CY, FldPnt8 - VOTP1, CY)
                            Else
                                Printer.Line(FldPnt8 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15) - VOTP1, CY, FldPnt8 - VOTP1, CY)
                            End If
                        End If ' TOPRINT = "Y"
                        ' Drops the caption just below the signature lines.
                        CY = CY + 10
                        Printer.CurrentX = FldPnt1 + VOTP1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")
                        If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                            Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                        Else
                            Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                        End If
                        Printer.CurrentY = CY
                        ' This caption uses the same right-aligned x as OURCO above, so the two
                        ' stay in one column.
                        If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")
                        CY = CY + LINH
                    Else
                    End If
                End If
            End If
        Else
            ' Outside the ST cases only the company side prints, with no customer name or left
            ' signature line.
            If Not Trim(ExpTableStru.CSTMNAME) = "" Or Not Trim(OURCO) = "" Then
                If PAGEREST >= LINH * 8 Then
                    ' 計算總長度(15倍公分)
                    If (5386.5 - g.MeasureString(OURCO, XFont).Width * 15) / 3 > 0 Then VOTP1 = (5386.5 - g.MeasureString(OURCO, XFont).Width * 15) / 3 Else VOTP1 = 0

                    Text610.Text = g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15


                    ' This branch starts by advancing CY instead of printing a blank row.
                    CY = CY + LINH
                    Printer.CurrentX = FldPnt1 + VOTP1
                    Printer.CurrentY = CY
                    If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                    Else
                        Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                    End If
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(OURCO)
                    CY = CY + LINH
                    ' Four blank rows (1200) leave space for the signature.
                    For s As Integer = 3 To 6
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print("")  ' 空一列
                        CY = CY + LINH
                    Next s
                    If TOPRINT = "Y" Then
                        If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                            Printer.Line(FldPnt8 - (g.MeasureString(OURCO, XFont).Width * 15) - VOTP1, CY, FldPnt8 - VOTP1, CY)
                        Else
                            Printer.Line(FldPnt8 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15) - VOTP1, CY, FldPnt8 - VOTP1, CY)
                        End If
                    End If
                    CY = CY + 10
                    Printer.CurrentX = FldPnt1 + VOTP1
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                    End If
                    If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                        Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                    Else
                        Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                    End If
                    Printer.CurrentY = CY
                    ' The caption prints under the right-hand line only.
                    If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")
                    CY = CY + LINH
                Else
                End If
            End If
        End If
        ' Sends the page to the printer. It is reached whether or not the signature block printed,
        ' but not after a cancel, because that path has already exited.
        Printer.EndDoc()   ' Finish doc.
    End Sub
End Class
