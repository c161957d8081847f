' Prints a boxed material-detail block for each record in Rs1 whose CHO1 field holds "*", using
' the VB6-compatible Printer object. On the first run it asks for a printer, makes that printer
' the Windows default and creates Printer; a cancel sets FSTPRT to "STOP" and shows a return
' button instead of printing. Each block has two header rows, followed by detail rows that are
' handed to MatListPrtDetail through the shared FLD1–FLD4 fields. CY tracks the vertical position
' and PAGEREST the room left on the page. For every block after the first, a row count g decides
' whether the block stays on the current page or starts a new page with a fresh title.
Imports ADODB
Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Almost all state here is declared outside this method, so values carry over between calls
    ''' and are shared with other members. This includes FSTPRT, Printer, Rs1, the FldPnt column
    ''' edges, CY, PAGEREST, Pag, Rect and FLD1–FLD4. Rs1 must already be open, with CHO1 marks set,
    ''' before this runs.
    ''' </summary>
    Sub MatListPrintA()
        ' Controls are hidden before the printer dialog appears. The cancel path below hides them
        ' again and then shows only the return button.
        ControlHide()
        ControlHide2()
        CmdPrtA.Visible = False
        ' FSTPRT works as a three-way switch. "Y" shows the dialog, "N" means a printer was chosen
        ' and Printer exists, and "STOP" means the dialog was cancelled. Only "Y" opens the
        ' dialog, so a run with "N" prints straight to the existing Printer.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            ' ShowDialog's result is compared with 1, the value of DialogResult.OK. Cancel or any
            ' other result turns FSTPRT into "STOP".
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ' Only the printer name is kept from the dialog. The rest of PrinterSettings is
                ' not carried forward, so paper or copy choices made in the dialog are not applied
                ' here.
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' PrintUIEntry with /y makes the printer named after /n the Windows default. The
                ' escaped double quotes keep a name with spaces as one argument, so a printer
                ' called Office Laser ends the command as /n "Office Laser".
                Dim strPrinterSet As String = _
                 String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter)
                ' Style 2 runs rundll32 minimized with focus. Wait is True, so Shell returns only
                ' after rundll32 has finished.
                Shell(strPrinterSet, 2, True)
                ' Printer is created only after rundll32 has returned, so the new object starts on
                ' the default printer just set. Creating it first would leave it on the previous
                ' default.
                Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
            End If
        End If
        ' Reached right after a cancel, or on any later call while FSTPRT still holds "STOP".
        ' Nothing is printed, and the method leaves without calling FormRenew.
        If FSTPRT = "STOP" Then
            ControlHide()
            ' The first CmdReturn button becomes the way back. Its text says the user cancelled
            ' and should click it to return to the main screen.
            CmdReturn(0).Visible = True
            CmdReturn(0).Text = "你選了取消, 請點一下這裏回主畫面 !! "
            ' Top and height are scaled by ScrRate, left and width by ScrRate2. With both at 1,
            ' the button sits at left 500, top 2500 and measures 5600 by 600.
            CmdReturn(0).Top = 2500 * ScrRate
            CmdReturn(0).Left = 500 * ScrRate2
            CmdReturn(0).Height = 600 * ScrRate
            CmdReturn(0).Width = 5600 * ScrRate2
            Exit Sub
        Else
            ' These are the column edges of the grid. The label cell runs from 150 to 1500, then
            ' three value cells of 3100 each end at 10800. The second header row instead splits at
            ' FldPnt3 + 1550 = 6150.
            FldPnt1 = 150
            FldPnt2 = 1500
            FldPnt3 = 4600
            FldPnt4 = 7700
            FldPnt5 = 10800
            ' LINH is the height of one row. PAGEHIGH is the usable page height, and PAGEREST
            ' counts down from it as rows are drawn; the fit test for later blocks compares
            ' against PAGEREST.
            LINH = 300
            PAGEHIGH = 14400
            PAGEREST = PAGEHIGH
            ' Page one starts at CY 300, while pages opened by the new-page branch start at 500.
            CX = 150 : CY = 300 '列印起始座標
            ' An empty recordset ends the run with a message that the material file has nothing to
            ' print. The form is reset and nothing is sent to Printer.
            If Rs1.RecordCount = 0 Then
                MsgBox("物料檔沒有資料, 無資料可印 !!!!")
                FormRenew()
                Exit Sub
            End If
            ' Pag feeds the page number printed beside the title. Rect is 1 only until the first
            ' marked record has printed; after that, every marked record goes through the fit
            ' test.
            Pag = 1
            Rect = 1
            ' Every record is visited, marked or not, because the loop's last step clears CHO1 on
            ' each one.
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' Only a record whose CHO1 is exactly "*" gets a block. Other records only have
                ' the mark reset below.
                If Rs1.Fields("CHO1").Value = "*" Then
                    Dim k As Double
                    Dim g As Integer
                    Dim n As Double
                    ' Nulls are replaced field by field before anything is read, so the Trim and
                    ' <> 0 tests below see values instead of DBNull. Type 202 is ADO's
                    ' variable-length Unicode string type and gets an empty string; every other
                    ' type gets 0.
                    n = Rs1.Fields.Count - 1
                    For k = 0 To n
                        If IsDBNull(Rs1.Fields(k).Value) Then
                            If Rs1.Fields(k).Type = 202 Then
                                Rs1.Fields(k).Value = ""
                            Else
                                Rs1.Fields(k).Value = 0
                            End If
                        End If
                    Next
                    ' Update writes the replacements back through the recordset. The record
                    ' therefore keeps the empty strings and zeros after printing, not only while
                    ' this block is built.
                    Rs1.Update()
                    ' g counts the rows the block will take: 2 for the header rows plus one per
                    ' detail row. For example, a record with only the required name rows and one
                    ' factory gives 2 + 3 + 1 + 1 + 3 + 1 = 11.
                    g = 2
                    ' These three steps count the always-printed name rows 1-3, 4-5 and 6-8. The
                    ' single steps further down count rows 11-13 and 15-17.
                    g += 1
                    g += 1
                    g += 1
                    ' Optional name rows add to g under the same conditions that decide whether
                    ' they print. A change to a print condition has to be made here too, or the
                    ' fit test will misjudge the block.
                    If Trim(Rs1.Fields("MATNME09").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME10").Value) <> "" Then
                        g += 1
                    End If
                    g += 1
                    If Trim(Rs1.Fields("MATNME14").Value) <> "" Then
                        g += 1
                    End If
                    g += 1
                    If Trim(Rs1.Fields("MATNME18").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then
                        g += 1
                    End If
                    If Trim(Rs1.Fields("MATNME21").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME22").Value) <> "" Then
                        g += 1
                    End If
                    ' These three rows stand for the sample-size, cut-size and weight rows. They
                    ' are counted whether or not those rows print, so g can exceed the drawn rows
                    ' by up to three.
                    g += 1
                    g += 1
                    g += 1
                    ' Each of the five factory slots adds a row when its factory or its inspection
                    ' grade is non-blank. g therefore ranges from 10, with nothing optional, to
                    ' 19, with every optional row.
                    If Trim(Rs1.Fields("FCTY1").Value) <> "" Or _
                       Trim(Rs1.Fields("INSP1").Value) <> "" Then
                        g += 1
                    End If
                    If Trim(Rs1.Fields("FCTY2").Value) <> "" Or _
                    Trim(Rs1.Fields("INSP2").Value) <> "" Then
                        g += 1
                    End If
                    If Trim(Rs1.Fields("FCTY3").Value) <> "" Or _
                    Trim(Rs1.Fields("INSP3").Value) <> "" Then
                        g += 1
                    End If
                    If Trim(Rs1.Fields("FCTY4").Value) <> "" Or _
                    Trim(Rs1.Fields("INSP4").Value) <> "" Then
                        g += 1
                    End If
                    If Trim(Rs1.Fields("FCTY5").Value) <> "" Or _
                   Trim(Rs1.Fields("INSP5").Value) <> "" Then
                        g += 1
                    End If

                    ' The first marked record goes on the current page with no fit test, under the
                    ' report title and page number.
                    If Rect = 1 Then
                        '一定會印品名
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                        ' The title is printed in 16-point 標楷體. The font then drops to 10 point
                        ' for the page number at FldPnt4, on the same starting line.
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 16
                        Printer.Print("一階物料[分件]明細表")
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY
                        Printer.Print("PAGE: " & Pag)
                        ' The title line takes LINH + 25 = 325. On page one, CY moves from 300 to
                        ' 625 and PAGEREST from 14400 to 14075.
                        CY += LINH + 25 : PAGEREST -= (LINH + 25)
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        ' Each row is drawn as a top rule plus vertical edges one LINH tall. No
                        ' bottom rule is drawn per row, because the next row's top rule closes it
                        ' and the block ends with its own bottom line.
                        Printer.DrawWidth = 2

                        Printer.Line(FldPnt1, CY, FldPnt5, CY) 'Top Line
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) '1st line
                        Printer.Line((FldPnt2), (CY), (FldPnt2), CY + LINH) '2nd line
                        Printer.Line((FldPnt3), (CY), (FldPnt3), CY + LINH) '3rd line
                        Printer.Line((FldPnt4), (CY), (FldPnt4), CY + LINH) '4th line
                        Printer.Line((FldPnt5), (CY), (FldPnt5), CY + LINH) '5th line

                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30
                        Printer.Print("物料編號")
                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30
                        ' The material number fills the first value cell. The factory cell joins
                        ' SFCTY and FROMFA, and the cost cell joins SCSTDLR and SCST, each with no
                        ' separator between the two fields.
                        Printer.Print(Rs1.Fields("MATNBR").Value)

                        Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30
                        Printer.Print("工廠: " & Rs1.Fields("SFCTY").Value & Rs1.Fields("FROMFA").Value)
                        Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30
                        Printer.Print("成本: " & Rs1.Fields("SCSTDLR").Value & Rs1.Fields("SCST").Value)

                        ' After the material row on page one, CY is 925 and PAGEREST is 13775.
                        CY += LINH : PAGEREST -= LINH
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.DrawWidth = 2

                        ' The mold row has three cells. The divider sits at 6150 and there is no
                        ' line at FldPnt4, so GMODELNBR spans 1500 to 6150 and GMAKENBR starts at
                        ' 6150 after its label.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY) 'Top Line
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) '1st line
                        Printer.Line((FldPnt2), (CY), (FldPnt2), CY + LINH) '2nd line
                        Printer.Line(FldPnt3 + 1550, (CY), (FldPnt3 + 1550), CY + LINH) '3rd line
                        Printer.Line((FldPnt5), (CY), (FldPnt5), CY + LINH) '5th line

                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30
                        Printer.Print("模具總編號")
                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("GMODELNBR").Value)
                        Printer.CurrentX = FldPnt3 + 1550
                        Printer.CurrentY = CY + 30
                        Printer.Print("模具總編號" & Rs1.Fields("GMAKENBR").Value)

                        ' Both header rows are in place. On page one this leaves CY at 1225 and
                        ' PAGEREST at 13475 before any detail row.
                        CY += LINH : PAGEREST -= LINH

                        ' Each detail row is set up in FLD1–FLD4 and then MatListPrtDetail is
                        ' called. The values are not passed as arguments, so all four must be
                        ' assigned before each call; a value left unset would carry over from the
                        ' previous row.
                        FLD1 = "品名1-3"
                        FLD2 = Rs1.Fields("MATNME01").Value
                        FLD3 = Rs1.Fields("MATNME02").Value
                        FLD4 = Rs1.Fields("MATNME03").Value
                        MatListPrtDetail()

                        FLD1 = "品名4-5"
                        FLD2 = Rs1.Fields("MATNME04").Value
                        FLD3 = Rs1.Fields("MATNME05").Value
                        ' A cell with no field is filled with a dashed string instead of being
                        ' left empty. The same filler is used in rows 4-5, 9-10, 14 and 21-22.
                        FLD4 = "------------------"
                        MatListPrtDetail()

                        FLD1 = "品名6-8"
                        FLD2 = Rs1.Fields("MATNME06").Value
                        FLD3 = Rs1.Fields("MATNME07").Value
                        FLD4 = Rs1.Fields("MATNME08").Value
                        MatListPrtDetail()

                        ' An optional name row is skipped when all its fields are blank or only
                        ' spaces. The same condition added one to g above, so both places must
                        ' stay in step.
                        If Trim(Rs1.Fields("MATNME09").Value) <> "" Or _
                           Trim(Rs1.Fields("MATNME10").Value) <> "" Then
                            FLD1 = "品名9-10"
                            FLD2 = Rs1.Fields("MATNME09").Value
                            FLD3 = Rs1.Fields("MATNME10").Value
                            FLD4 = "------------------"
                            MatListPrtDetail()
                        End If

                        FLD1 = "品名11-13"
                        FLD2 = Rs1.Fields("MATNME11").Value
                        FLD3 = Rs1.Fields("MATNME12").Value
                        FLD4 = Rs1.Fields("MATNME13").Value
                        MatListPrtDetail()

                        If Trim(Rs1.Fields("MATNME14").Value) <> "" Then
                            FLD1 = "品名14"
                            FLD2 = Rs1.Fields("MATNME14").Value
                            FLD3 = "------------------"
                            FLD4 = "------------------"
                            MatListPrtDetail()
                        End If

                        FLD1 = "品名15-17"
                        FLD2 = Rs1.Fields("MATNME15").Value
                        FLD3 = Rs1.Fields("MATNME16").Value
                        FLD4 = Rs1.Fields("MATNME17").Value
                        MatListPrtDetail()

                        If Trim(Rs1.Fields("MATNME18").Value) <> "" Or _
                           Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then
                            FLD1 = "品名18-20"
                            FLD2 = Rs1.Fields("MATNME18").Value
                            FLD3 = Rs1.Fields("MATNME19").Value
                            FLD4 = Rs1.Fields("MATNME20").Value
                            MatListPrtDetail()
                        End If

                        If Trim(Rs1.Fields("MATNME21").Value) <> "" Or _
                           Trim(Rs1.Fields("MATNME22").Value) <> "" Then
                            FLD1 = "品名21-22"
                            FLD2 = Rs1.Fields("MATNME21").Value
                            FLD3 = Rs1.Fields("MATNME22").Value
                            FLD4 = "------------------"
                            MatListPrtDetail()
                        End If

                        ' The size row prints when at least one of the three values is non-zero.
                        ' "####.####" shows up to four decimals with no padding zeros, so 12.5
                        ' prints as 12.5 and 1.23456 as 1.2346.
                        If Rs1.Fields("MLEN").Value <> 0 Or Rs1.Fields("MWID").Value <> 0 _
                             Or Rs1.Fields("MHIG").Value <> 0 Then
                            FLD1 = "樣品尺寸"
                            FLD2 = "長: " & Format(Rs1.Fields("MLEN").Value, "####.####")
                            FLD3 = "寬: " & Format(Rs1.Fields("MWID").Value, "####.####")
                            FLD4 = "高: " & Format(Rs1.Fields("MHIG").Value, "####.####")
                            MatListPrtDetail()
                        End If

                        If Rs1.Fields("GLEN").Value <> 0 Or Rs1.Fields("GWID").Value <> 0 _
                             Or Rs1.Fields("GHIG").Value <> 0 Then
                            FLD1 = "取料尺寸"
                            FLD2 = "長: " & Format(Rs1.Fields("GLEN").Value, "####.####")
                            FLD3 = "寬: " & Format(Rs1.Fields("GWID").Value, "####.####")
                            FLD4 = "高: " & Format(Rs1.Fields("GHIG").Value, "####.####")
                            MatListPrtDetail()
                        End If

                        ' The weight row has an empty label. It also prints when both weights are
                        ' zero but CACTYPE, the cost-method text, is non-blank.
                        If Rs1.Fields("MANW").Value <> 0 Or Rs1.Fields("MAGW").Value <> 0 Or _
                           Trim(Rs1.Fields("CACTYPE").Value) <> "" Then
                            FLD1 = ""
                            FLD2 = "淨重: " & Format(Rs1.Fields("MANW").Value, "####.####")
                            FLD3 = "毛重: " & Format(Rs1.Fields("MAGW").Value, "####.####")
                            FLD4 = "成本計算方式: " & Rs1.Fields("CACTYPE").Value
                            MatListPrtDetail()
                        End If

                        ' Factory rows leave the label cell empty and put a single space in the
                        ' last cell. Each row pairs one factory slot with its inspection grade.
                        If Trim(Rs1.Fields("FCTY1").Value) <> "" Or _
                           Trim(Rs1.Fields("INSP1").Value) <> "" Then
                            FLD1 = ""
                            FLD2 = "工廠 1 :" & Rs1.Fields("FCTY1").Value
                            FLD3 = "檢驗等級: " & Rs1.Fields("INSP1").Value
                            FLD4 = " "
                            MatListPrtDetail()
                        End If

                        If Trim(Rs1.Fields("FCTY2").Value) <> "" Or _
                           Trim(Rs1.Fields("INSP2").Value) <> "" Then
                            FLD1 = ""
                            FLD2 = "工廠 2 :" & Rs1.Fields("FCTY2").Value
                            FLD3 = "檢驗等級: " & Rs1.Fields("INSP2").Value
                            FLD4 = " "
                            MatListPrtDetail()
                        End If

                        If Trim(Rs1.Fields("FCTY3").Value) <> "" Or _
                           Trim(Rs1.Fields("INSP3").Value) <> "" Then
                            FLD1 = ""
                            FLD2 = "工廠 3 :" & Rs1.Fields("FCTY3").Value
                            FLD3 = "檢驗等級: " & Rs1.Fields("INSP3").Value
                            FLD4 = " "
                            MatListPrtDetail()
                        End If

                        If Trim(Rs1.Fields("FCTY4").Value) <> "" Or _
                           Trim(Rs1.Fields("INSP4").Value) <> "" Then
                            FLD1 = ""
                            FLD2 = "工廠 4 :" & Rs1.Fields("FCTY4").Value
                            FLD3 = "檢驗等級: " & Rs1.Fields("INSP4").Value
                            FLD4 = " "
                            MatListPrtDetail()
                        End If

                        If Trim(Rs1.Fields("FCTY5").Value) <> "" Or _
                           Trim(Rs1.Fields("INSP5").Value) <> "" Then
                            FLD1 = ""
                            FLD2 = "工廠 5 :" & Rs1.Fields("FCTY5").Value
                            FLD3 = "檢驗等級: " & Rs1.Fields("INSP5").Value
                            FLD4 = " "
                            MatListPrtDetail()
                        End If

                        ' The closing rule goes at whatever CY the detail calls leave. Rect then
                        ' moves past 1, which sends every later marked record in this run through
                        ' the fit test.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY) 'Bottom Line
                        g = 2
                        Rect += 1
                    Else
                        ' A later block goes on the current page only if PAGEREST covers the 325
                        ' gap above it and g rows of LINH. For example, with PAGEREST 4000, g = 12
                        ' needs 3925 and fits, but g = 13 needs 4225 and moves to a new page.
                        If PAGEREST >= (g * LINH) + LINH + 25 Then
                            ' The block fits, so the title slot is printed blank. Blocks on one
                            ' page are separated by the same 325 that the title takes, and no page
                            ' number is repeated mid-page.
                            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 16
                            Printer.Print("")
                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY
                            Printer.Print("")
                            CY += LINH + 25 : PAGEREST -= (LINH + 25)
                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY

                            Printer.DrawWidth = 2

                            ' From here the block is drawn like the first one, but from the
                            ' current CY instead of just under the title.
                            Printer.Line(FldPnt1, CY, FldPnt5, CY) 'Top Line
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) '1st line
                            Printer.Line((FldPnt2), (CY), (FldPnt2), CY + LINH) '2nd line
                            Printer.Line((FldPnt3), (CY), (FldPnt3), CY + LINH) '3rd line
                            Printer.Line((FldPnt4), (CY), (FldPnt4), CY + LINH) '4th line
                            Printer.Line((FldPnt5), (CY), (FldPnt5), CY + LINH) '5th line

                            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30
                            Printer.Print("物料編號")
                            Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("MATNBR").Value)

                            Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30
                            Printer.Print("工廠: " & Rs1.Fields("SFCTY").Value & Rs1.Fields("FROMFA").Value)
                            Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30
                            Printer.Print("成本: " & Rs1.Fields("SCSTDLR").Value & Rs1.Fields("SCST").Value)

                            ' PAGEREST falls by LINH for each header row here, just as on page
                            ' one, so the next fit test sees the room this block used.
                            CY += LINH : PAGEREST -= LINH
                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY

                            Printer.DrawWidth = 2

                            Printer.Line(FldPnt1, CY, FldPnt5, CY) 'Top Line
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) '1st line
                            Printer.Line((FldPnt2), (CY), (FldPnt2), CY + LINH) '2nd line
                            Printer.Line(FldPnt3 + 1550, (CY), (FldPnt3 + 1550), CY + LINH) '3rd line
                            Printer.Line((FldPnt5), (CY), (FldPnt5), CY + LINH) '5th line

                            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30
                            Printer.Print("模具總編號")
                            Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("GMODELNBR").Value)
                            Printer.CurrentX = FldPnt3 + 1550
                            Printer.CurrentY = CY + 30
                            Printer.Print("模具總編號" & Rs1.Fields("GMAKENBR").Value)

                            CY += LINH : PAGEREST -= LINH

                            ' Detail rows follow in the same order and under the same conditions
                            ' as the first block, which is what g was counted against.
                            FLD1 = "品名1-3"
                            FLD2 = Rs1.Fields("MATNME01").Value
                            FLD3 = Rs1.Fields("MATNME02").Value
                            FLD4 = Rs1.Fields("MATNME03").Value
                            MatListPrtDetail()

                            FLD1 = "品名4-5"
                            FLD2 = Rs1.Fields("MATNME04").Value
                            FLD3 = Rs1.Fields("MATNME05").Value
                            FLD4 = "------------------"
                            MatListPrtDetail()

                            FLD1 = "品名6-8"
                            FLD2 = Rs1.Fields("MATNME06").Value
                            FLD3 = Rs1.Fields("MATNME07").Value
                            FLD4 = Rs1.Fields("MATNME08").Value
                            MatListPrtDetail()

                            ' Name rows 9-10, 14, 18-20 and 21-22 stay optional here as well. A
                            ' change to their wording or condition has to be repeated in all three
                            ' paths.
                            If Trim(Rs1.Fields("MATNME09").Value) <> "" Or _
                               Trim(Rs1.Fields("MATNME10").Value) <> "" Then
                                FLD1 = "品名9-10"
                                FLD2 = Rs1.Fields("MATNME09").Value
                                FLD3 = Rs1.Fields("MATNME10").Value
                                FLD4 = "------------------"
                                MatListPrtDetail()
                            End If

                            FLD1 = "品名11-13"
                            FLD2 = Rs1.Fields("MATNME11").Value
                            FLD3 = Rs1.Fields("MATNME12").Value
                            FLD4 = Rs1.Fields("MATNME13").Value
                            MatListPrtDetail()

                            If Trim(Rs1.Fields("MATNME14").Value) <> "" Then
                                FLD1 = "品名14"
                                FLD2 = Rs1.Fields("MATNME14").Value
                                FLD3 = "------------------"
                                FLD4 = "------------------"
                                MatListPrtDetail()
                            End If

                            FLD1 = "品名15-17"
                            FLD2 = Rs1.Fields("MATNME15").Value
                            FLD3 = Rs1.Fields("MATNME16").Value
                            FLD4 = Rs1.Fields("MATNME17").Value
                            MatListPrtDetail()

                            If Trim(Rs1.Fields("MATNME18").Value) <> "" Or _
                               Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then
                                FLD1 = "品名18-20"
                                FLD2 = Rs1.Fields("MATNME18").Value
                                FLD3 = Rs1.Fields("MATNME19").Value
                                FLD4 = Rs1.Fields("MATNME20").Value
                                MatListPrtDetail()
                            End If

                            If Trim(Rs1.Fields("MATNME21").Value) <> "" Or _
                               Trim(Rs1.Fields("MATNME22").Value) <> "" Then
                                FLD1 = "品名21-22"
                                FLD2 = Rs1.Fields("MATNME21").Value
                                FLD3 = Rs1.Fields("MATNME22").Value
                                FLD4 = "------------------"
                                MatListPrtDetail()
                            End If

                            ' Sample size, cut size and weight print only when they have values,
                            ' while g above counted them regardless.
                            If Rs1.Fields("MLEN").Value <> 0 Or Rs1.Fields("MWID").Value <> 0 _
                                 Or Rs1.Fields("MHIG").Value <> 0 Then
                                FLD1 = "樣品尺寸"
                                FLD2 = "長: " & Format(Rs1.Fields("MLEN").Value, "####.####")
                                FLD3 = "寬: " & Format(Rs1.Fields("MWID").Value, "####.####")
                                FLD4 = "高: " & Format(Rs1.Fields("MHIG").Value, "####.####")
                                MatListPrtDetail()
                            End If

                            If Rs1.Fields("GLEN").Value <> 0 Or Rs1.Fields("GWID").Value <> 0 _
                                Or Rs1.Fields("GHIG").Value <> 0 Then
                                FLD1 = "取料尺寸"
                                FLD2 = "長: " & Format(Rs1.Fields("GLEN").Value, "####.####")
                                FLD3 = "寬: " & Format(Rs1.Fields("GWID").Value, "####.####")
                                FLD4 = "高: " & Format(Rs1.Fields("GHIG").Value, "####.####")
                                MatListPrtDetail()
                            End If

                            If Rs1.Fields("MANW").Value <> 0 Or Rs1.Fields("MAGW").Value <> 0 Or _
                               Trim(Rs1.Fields("CACTYPE").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "淨重: " & Format(Rs1.Fields("MANW").Value, "####.####")
                                FLD3 = "毛重: " & Format(Rs1.Fields("MAGW").Value, "####.####")
                                FLD4 = "成本計算方式: " & Rs1.Fields("CACTYPE").Value
                                MatListPrtDetail()
                            End If

                            ' The five factory rows close the block in slot order. Each prints
                            ' only when its factory or grade is non-blank.
                            If Trim(Rs1.Fields("FCTY1").Value) <> "" Or _
                               Trim(Rs1.Fields("INSP1").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "工廠 1 :" & Rs1.Fields("FCTY1").Value
                                FLD3 = "檢驗等級: " & Rs1.Fields("INSP1").Value
                                FLD4 = " "
                                MatListPrtDetail()
                            End If

                            If Trim(Rs1.Fields("FCTY2").Value) <> "" Or _
                               Trim(Rs1.Fields("INSP2").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "工廠 2 :" & Rs1.Fields("FCTY2").Value
                                FLD3 = "檢驗等級: " & Rs1.Fields("INSP2").Value
                                FLD4 = " "
                                MatListPrtDetail()
                            End If

                            If Trim(Rs1.Fields("FCTY3").Value) <> "" Or _
                               Trim(Rs1.Fields("INSP3").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "工廠 3 :" & Rs1.Fields("FCTY3").Value
                                FLD3 = "檢驗等級: " & Rs1.Fields("INSP3").Value
                                FLD4 = " "
                                MatListPrtDetail()
                            End If

                            If Trim(Rs1.Fields("FCTY4").Value) <> "" Or _
                               Trim(Rs1.Fields("INSP4").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "工廠 4 :" & Rs1.Fields("FCTY4").Value
                                FLD3 = "檢驗等級: " & Rs1.Fields("INSP4").Value
                                FLD4 = " "
                                MatListPrtDetail()
                            End If

                            If Trim(Rs1.Fields("FCTY5").Value) <> "" Or _
                             Trim(Rs1.Fields("INSP5").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "工廠 5 :" & Rs1.Fields("FCTY5").Value
                                FLD3 = "檢驗等級: " & Rs1.Fields("INSP5").Value
                                FLD4 = " "
                                MatListPrtDetail()
                            End If
                            ' This ends a block that stayed on the current page. PAGEREST keeps
                            ' whatever the header steps and detail calls brought it to, for the
                            ' next record's test.
                            Printer.Line(FldPnt1, CY, FldPnt5, CY) 'Bottom Line
                        Else
                            ' There is not enough room. A rule is drawn at the current CY, which
                            ' lies on the previous block's bottom line, and then NewPage starts a
                            ' fresh page.
                            Printer.Line(FldPnt1, CY, FldPnt5, CY) 'Bottom Line
                            Printer.NewPage()
                            ' The new page gets the full PAGEHIGH again, and its page number is
                            ' one higher than the last.
                            PAGEREST = PAGEHIGH
                            Pag += 1
                            ' Later pages start lower, at CY 500. After the title CY is 825 and
                            ' PAGEREST is 14075; after both header rows they are 1425 and 13475.
                            CX = 300 : CY = 500 '列印起始座標

                            ' The new page repeats the full title and its page number, as on page
                            ' one.
                            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 16
                            Printer.Print("一階物料[分件]明細表")
                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY
                            Printer.Print("PAGE: " & Pag)
                            CY += LINH + 25 : PAGEREST -= (LINH + 25)
                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.DrawWidth = 2

                            ' The block's header rows follow under the title, with the same grid
                            ' as on the other two paths.
                            Printer.Line(FldPnt1, CY, FldPnt5, CY) 'Top Line
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) '1st line
                            Printer.Line((FldPnt2), (CY), (FldPnt2), CY + LINH) '2nd line
                            Printer.Line((FldPnt3), (CY), (FldPnt3), CY + LINH) '3rd line
                            Printer.Line((FldPnt4), (CY), (FldPnt4), CY + LINH) '4th line
                            Printer.Line((FldPnt5), (CY), (FldPnt5), CY + LINH) '5th line

                            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30
                            Printer.Print("物料編號")
                            Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("MATNBR").Value)

                            Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30
                            Printer.Print("工廠: " & Rs1.Fields("SFCTY").Value & Rs1.Fields("FROMFA").Value)
                            Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30
                            Printer.Print("成本: " & Rs1.Fields("SCSTDLR").Value & Rs1.Fields("SCST").Value)

                            CY += LINH : PAGEREST -= LINH
                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY

                            Printer.DrawWidth = 2

                            Printer.Line(FldPnt1, CY, FldPnt5, CY) 'Top Line
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH) '1st line
                            Printer.Line((FldPnt2), (CY), (FldPnt2), CY + LINH) '2nd line
                            Printer.Line(FldPnt3 + 1550, (CY), (FldPnt3 + 1550), CY + LINH) '3rd line
                            Printer.Line((FldPnt5), (CY), (FldPnt5), CY + LINH) '5th line

                            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30
                            Printer.Print("模具總編號")
                            Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("GMODELNBR").Value)
                            Printer.CurrentX = FldPnt3 + 1550
                            Printer.CurrentY = CY + 30
                            Printer.Print("模具總編號" & Rs1.Fields("GMAKENBR").Value)

                            CY += LINH : PAGEREST -= LINH

                            ' The whole block is placed on the new page in the same row order as
                            ' on the other paths.
                            FLD1 = "品名1-3"
                            FLD2 = Rs1.Fields("MATNME01").Value
                            FLD3 = Rs1.Fields("MATNME02").Value
                            FLD4 = Rs1.Fields("MATNME03").Value
                            MatListPrtDetail()

                            FLD1 = "品名4-5"
                            FLD2 = Rs1.Fields("MATNME04").Value
                            FLD3 = Rs1.Fields("MATNME05").Value
                            FLD4 = "------------------"
                            MatListPrtDetail()

                            FLD1 = "品名6-8"
                            FLD2 = Rs1.Fields("MATNME06").Value
                            FLD3 = Rs1.Fields("MATNME07").Value
                            FLD4 = Rs1.Fields("MATNME08").Value
                            MatListPrtDetail()

                            If Trim(Rs1.Fields("MATNME09").Value) <> "" Or _
                                Trim(Rs1.Fields("MATNME10").Value) <> "" Then
                                FLD1 = "品名9-10"
                                FLD2 = Rs1.Fields("MATNME09").Value
                                FLD3 = Rs1.Fields("MATNME10").Value
                                FLD4 = "------------------"
                                MatListPrtDetail()
                            End If

                            FLD1 = "品名11-13"
                            FLD2 = Rs1.Fields("MATNME11").Value
                            FLD3 = Rs1.Fields("MATNME12").Value
                            FLD4 = Rs1.Fields("MATNME13").Value
                            MatListPrtDetail()

                            If Trim(Rs1.Fields("MATNME14").Value) <> "" Then
                                FLD1 = "品名14"
                                FLD2 = Rs1.Fields("MATNME14").Value
                                FLD3 = "------------------"
                                FLD4 = "------------------"
                                MatListPrtDetail()
                            End If

                            FLD1 = "品名15-17"
                            FLD2 = Rs1.Fields("MATNME15").Value
                            FLD3 = Rs1.Fields("MATNME16").Value
                            FLD4 = Rs1.Fields("MATNME17").Value
                            MatListPrtDetail()

                            If Trim(Rs1.Fields("MATNME18").Value) <> "" Or _
                               Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then
                                FLD1 = "品名18-20"
                                FLD2 = Rs1.Fields("MATNME18").Value
                                FLD3 = Rs1.Fields("MATNME19").Value
                                FLD4 = Rs1.Fields("MATNME20").Value
                                MatListPrtDetail()
                            End If

                            If Trim(Rs1.Fields("MATNME21").Value) <> "" Or _
                               Trim(Rs1.Fields("MATNME22").Value) <> "" Then
                                FLD1 = "品名21-22"
                                FLD2 = Rs1.Fields("MATNME21").Value
                                FLD3 = Rs1.Fields("MATNME22").Value
                                FLD4 = "------------------"
                                MatListPrtDetail()
                            End If

                            ' The size and weight rows again print only when they have values, as
                            ' on the other two paths.
                            If Rs1.Fields("MLEN").Value <> 0 Or Rs1.Fields("MWID").Value <> 0 _
                             Or Rs1.Fields("MHIG").Value <> 0 Then
                                FLD1 = "樣品尺寸"
                                FLD2 = "長: " & Format(Rs1.Fields("MLEN").Value, "####.####")
                                FLD3 = "寬: " & Format(Rs1.Fields("MWID").Value, "####.####")
                                FLD4 = "高: " & Format(Rs1.Fields("MHIG").Value, "####.####")
                                MatListPrtDetail()
                            End If

                            If Rs1.Fields("GLEN").Value <> 0 Or Rs1.Fields("GWID").Value <> 0 _
                                Or Rs1.Fields("GHIG").Value <> 0 Then
                                FLD1 = "取料尺寸"
                                FLD2 = "長: " & Format(Rs1.Fields("GLEN").Value, "####.####")
                                FLD3 = "寬: " & Format(Rs1.Fields("GWID").Value, "####.####")
                                FLD4 = "高: " & Format(Rs1.Fields("GHIG").Value, "####.####")
                                MatListPrtDetail()
                            End If

                            If Rs1.Fields("MANW").Value <> 0 Or Rs1.Fields("MAGW").Value <> 0 Or _
                               Trim(Rs1.Fields("CACTYPE").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "淨重: " & Format(Rs1.Fields("MANW").Value, "####.####")
                                FLD3 = "毛重: " & Format(Rs1.Fields("MAGW").Value, "####.####")
                                FLD4 = "成本計算方式: " & Rs1.Fields("CACTYPE").Value
                                MatListPrtDetail()
                            End If

                            ' The same five factory slots, each shown only when its factory or
                            ' grade is non-blank.
                            If Trim(Rs1.Fields("FCTY1").Value) <> "" Or _
                               Trim(Rs1.Fields("INSP1").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "工廠 1 :" & Rs1.Fields("FCTY1").Value
                                FLD3 = "檢驗等級: " & Rs1.Fields("INSP1").Value
                                FLD4 = " "
                                MatListPrtDetail()
                            End If

                            If Trim(Rs1.Fields("FCTY2").Value) <> "" Or _
                               Trim(Rs1.Fields("INSP2").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "工廠 2 :" & Rs1.Fields("FCTY2").Value
                                FLD3 = "檢驗等級: " & Rs1.Fields("INSP2").Value
                                FLD4 = " "
                                MatListPrtDetail()
                            End If

                            If Trim(Rs1.Fields("FCTY3").Value) <> "" Or _
                               Trim(Rs1.Fields("INSP3").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "工廠 3 :" & Rs1.Fields("FCTY3").Value
                                FLD3 = "檢驗等級: " & Rs1.Fields("INSP3").Value
                                FLD4 = " "
                                MatListPrtDetail()
                            End If

                            If Trim(Rs1.Fields("FCTY4").Value) <> "" Or _
                               Trim(Rs1.Fields("INSP4").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "工廠 4 :" & Rs1.Fields("FCTY4").Value
                                FLD3 = "檢驗等級: " & Rs1.Fields("INSP4").Value
                                FLD4 = " "
                                MatListPrtDetail()
                            End If

                            If Trim(Rs1.Fields("FCTY5").Value) <> "" Or _
                               Trim(Rs1.Fields("INSP5").Value) <> "" Then
                                FLD1 = ""
                                FLD2 = "工廠 5 :" & Rs1.Fields("FCTY5").Value
                                FLD3 = "檢驗等級: " & Rs1.Fields("INSP5").Value
                                FLD4 = " "
                                MatListPrtDetail()
                            End If

                            ' This closes the block that opened the new page. Its CY and PAGEREST
                            ' become the starting point for the next record's fit test.
                            Printer.Line(FldPnt1, CY, FldPnt5, CY) 'Bottom Line
                        End If
                    End If
                End If
                ' This runs for every record, marked or not: CHO1 is emptied and saved. A later
                ' run prints only records that have been marked again.
                Rs1.Fields("CHO1").Value = ""
                Rs1.Update()
                ' The move comes after the update, so the cleared mark is saved before the cursor
                ' leaves the record. EOF then ends the loop.
                Rs1.MoveNext()
            Loop
            ' EndDoc sends the collected pages to the printer. It runs, and the message saying the
            ' data has been printed still appears, even if no record was marked.
            Printer.EndDoc()
            MsgBox("資料印好了 !!!!")
        End If
        ' This is reached only after a completed run. The cancel path leaves without it, and the
        ' empty-recordset path calls FormRenew itself before leaving.
        FormRenew()
    End Sub

End Class
