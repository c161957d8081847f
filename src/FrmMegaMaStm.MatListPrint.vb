' Prints a parts list for the material records in Rs1, one bordered block per record, through the
' VB6-compatible Printer object. MatListPrint does all the work. On a first run it asks for a
' printer and makes that printer the Windows default. It then walks the recordset, estimating each
' record's rows so it can decide whether the block fits on the current page or a new page must
' start. Each block has two header rows drawn here, followed by detail rows passed to
' MatListPrtDetail through the shared fields FLD1 to FLD4. Shared fields carry the layout state
' (CY, PAGEREST, Pag, Rect) and the run state FSTPRT: "Y" before a printer is chosen, "N"
' afterwards, "STOP" after a cancel.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Partial Public Class FrmMegaMaStm
    Inherits Form

    ''' <summary>
    ''' Ends in one of three ways: on the cancel screen, at the no-data message, or after EndDoc
    ''' followed by FormRenew. Rs1 must be open, because its RecordCount and fields are read
    ''' directly.
    ''' </summary>
    Public Sub MatListPrint()
        ' Hiding the print button first stops it from being pressed again during this run. Nothing
        ' in this method makes it visible again.
        CmdPrt.Visible = False
        ' The dialog and the printer switch happen only in state "Y". In state "N" this block is
        ' skipped and the existing Printer is used.
        If FSTPRT = "Y" Then
            ' ShowDialog returns a DialogResult, and 1 is OK. Any other result, including closing
            ' the dialog, counts as a cancel and sets FSTPRT to "STOP".
            AA = PDialog1.ShowDialog()
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                ' Setting "N" here means the next call skips the dialog and prints straight to the
                ' Printer created below.
                FSTPRT = "N"
                ' PrinterName is read from the dialog's settings after OK, so it names the printer
                ' that was picked.
                ChoPrinter = PDialog1.PrinterSettings.PrinterName()
                ' rundll32 with printui's /y and /n switches makes the named printer the Windows
                ' default. Quote characters are removed from the name so they cannot break the
                ' quoted argument. The final True makes Shell wait until the process exits.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", Replace(ChoPrinter, """", "")), AppWinStyle.MinimizedFocus, True)
                ' The Printer is only created after the switch of the default printer has
                ' finished. It is made once per "Y" run, and later calls with "N" reuse it.
                Printer = New VB6.Printer
            End If
        End If
        ' FSTPRT stays "STOP" until something else changes it, so every later call also lands here
        ' without showing the dialog again.
        If FSTPRT = "STOP" Then
            ' The cancel screen hides the other controls and turns CmdReturn(0) into one large
            ' button telling the user to click it to go back to the main screen.
            ControlHide()
            CmdReturn(0).Visible = True
            CmdReturn(0).Text = "你選了取消, 請點一下這裏回主畫面 !! "
            ' Top and Height scale by ScrRate, while Left and Width scale by ScrRate2, so the
            ' button follows the vertical and horizontal screen ratios separately. With both
            ' ratios at 1, it sits at 500 across and 2500 down and measures 5600 by 600.
            CmdReturn(0).Top = ScrRate * 2500
            CmdReturn(0).Left = ScrRate2 * 500
            CmdReturn(0).Height = ScrRate * 600
            CmdReturn(0).Width = ScrRate2 * 5600
            ' The jump skips EndDoc and FormRenew, so nothing is printed and the form is left
            ' showing the return button.
            GoTo EndSub
        End If

        ' Column edges across the page: 150 is the left border and 10800 the right border. The
        ' values 1500, 4600 and 7700 split the first header row into four cells.
        FldPnt1 = 150
        FldPnt2 = 1500
        FldPnt3 = 4600
        FldPnt4 = 7700
        FldPnt5 = 10800
        ' LINH is the height of one printed row and PAGEHIGH the usable height of a page. PAGEREST
        ' counts down from PAGEHIGH as rows are placed, and it drives the page-break test.
        LINH = 300
        PAGEHIGH = 14400
        PAGEREST = PAGEHIGH
        CX = 300
        ' CY starts at 500, leaving a top margin above the title line. It is reset to the same
        ' value on every new page.
        CY = 500
        ' This check runs after the printer setup, so an empty recordset still goes through the
        ' dialog and printer switch before the message saying there is nothing to print.
        If Rs1.RecordCount = 0 Then
            MsgBox("分件檔沒有資料, 無資料可印 !!!!")
            FormRenew()
            Exit Sub
        End If
        ' Rect is 1 only until the first block is drawn. It selects the branch that prints the
        ' page-1 title without a fit check.
        Pag = 1
        Rect = 1
        ' MoveFirst rewinds Rs1, so the whole recordset is printed wherever it was positioned
        ' before.
        Rs1.MoveFirst()
        Do Until Rs1.EOF
            Dim FNo As Double
            Dim Rowcnt As Integer
            ' Null fields are replaced before any printing, because the Trim calls and the numeric
            ' comparisons below cannot work on DBNull. Only adVarWChar columns get an empty
            ' string. Every other column type gets 0.
            For FNo = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(FNo).Value) Then
                    If Rs1.Fields(FNo).Type = DataTypeEnum.adVarWChar Then
                        Rs1.Fields(FNo).Value = ""
                    Else
                        Rs1.Fields(FNo).Value = 0
                    End If
                End If
            Next FNo
            ' Update commits the replaced values to the current Rs1 row, so the nulls are gone
            ' from the recordset itself and not just from the printout.
            Rs1.Update()
            ' Rowcnt estimates the rows in this record's block, starting at 2 for the two header
            ' rows, and uses the same conditions as the printing code. A record with no optional
            ' names and no factories gives 2 + 5 fixed name rows + 3 size and weight rows = 10. A
            ' record with every optional row gives 19.
            Rowcnt = 2
            Rowcnt = Rowcnt + 1 '品名1-3
            Rowcnt = Rowcnt + 1 '品名4-5
            Rowcnt = Rowcnt + 1 '品名6-8
            If Not (Trim(Rs1.Fields("MATNME09").Value) = "" And Trim(Rs1.Fields("MATNME10").Value) = "") Then
                Rowcnt = Rowcnt + 1   '品名9-10
            End If
            Rowcnt = Rowcnt + 1    '品名11-13
            If Not Trim(Rs1.Fields("MATNME14").Value) = "" Then
                Rowcnt = Rowcnt + 1   '品名14
            End If
            Rowcnt = Rowcnt + 1   '品名15-17
            If Not (Trim(Rs1.Fields("MATNME18").Value) = "" And Trim(Rs1.Fields("MATNME19").Value) = "" And Trim(Rs1.Fields("MATNME20").Value) = "") Then
                Rowcnt = Rowcnt + 1    '品名18-20
            End If
            If Not (Trim(Rs1.Fields("MATNME21").Value) = "" And Trim(Rs1.Fields("MATNME22").Value) = "") Then
                Rowcnt = Rowcnt + 1    '品名21-22
            End If
            ' These three rows are always counted, although the printing code skips each one when
            ' its values are zero or blank. The estimate can therefore be higher than the number
            ' of rows actually printed.
            Rowcnt = Rowcnt + 1    '樣品尺寸
            Rowcnt = Rowcnt + 1    '取料尺寸
            Rowcnt = Rowcnt + 1    '淨重,毛重
            ' A factory row counts when either its factory code or its inspection grade is
            ' non-blank, the same test used when the row is printed.
            If (Trim(Rs1.Fields("FCTY1").Value) <> "" Or Trim(Rs1.Fields("INSP1").Value) <> "") Then
                Rowcnt = Rowcnt + 1    '工廠1
            End If
            If (Trim(Rs1.Fields("FCTY2").Value) <> "" Or Trim(Rs1.Fields("INSP2").Value) <> "") Then
                Rowcnt = Rowcnt + 1    '工廠2
            End If
            If (Trim(Rs1.Fields("FCTY3").Value) <> "" Or Trim(Rs1.Fields("INSP3").Value) <> "") Then
                Rowcnt = Rowcnt + 1    '工廠3
            End If
            If (Trim(Rs1.Fields("FCTY4").Value) <> "" Or Trim(Rs1.Fields("INSP4").Value) <> "") Then
                Rowcnt = Rowcnt + 1    '工廠4
            End If
            If (Trim(Rs1.Fields("FCTY5").Value) <> "" Or Trim(Rs1.Fields("INSP5").Value) <> "") Then
                Rowcnt = Rowcnt + 1    '工廠5
            End If
            ' The first block prints the report title and page number at the top of page 1. It is
            ' drawn without any check against PAGEREST.
            If Rect = 1 Then
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 16
                ' The title is printed at size 16, then the size drops back to 10 for the page
                ' number, which goes on the same CY at the fourth column edge.
                Printer.Print("一階物料[分件]明細表")
                Printer.FontSize = 10
                Printer.CurrentX = FldPnt4
                Printer.CurrentY = CY
                Printer.Print("PAGE: " & Pag)
                ' The title band takes LINH plus 25 extra units. Starting from CY 500, this moves
                ' CY to 825 and leaves PAGEREST at 14075.
                CY = CY + LINH + 25
                PAGEREST = PAGEREST - LINH - 25
                Printer.FontSize = 10
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                ' Each header row draws a full-width top border and vertical dividers from CY down
                ' to CY + LINH. Its bottom edge is closed by the next row's top border or by the
                ' line that ends the block.
                Printer.DrawWidth = 2
                Printer.Line(FldPnt1, CY, FldPnt5, CY)
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.CurrentX = FldPnt1
                ' Text is placed 30 units below the row's top border so it sits inside the cell
                ' rather than on the line.
                Printer.CurrentY = CY + 30
                Printer.Print("物料編號")
                Printer.CurrentX = FldPnt2
                Printer.CurrentY = CY + 30
                Printer.Print(Rs1.Fields("MATNBR").Value)
                Printer.CurrentX = FldPnt3
                Printer.CurrentY = CY + 30
                ' The factory cell joins SFCTY and FROMFA with no separator. The cost cell joins
                ' SCSTDLR and SCST the same way.
                Printer.Print("工廠: " & Rs1.Fields("SFCTY").Value & Rs1.Fields("FROMFA").Value)
                Printer.CurrentX = FldPnt4
                Printer.CurrentY = CY + 30
                Printer.Print("成本: " & Rs1.Fields("SCSTDLR").Value & Rs1.Fields("SCST").Value)
                ' After the first header row on a fresh page, CY is 1125 and PAGEREST is 13775.
                CY = CY + LINH
                PAGEREST = PAGEREST - LINH
                Printer.FontSize = 10
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                Printer.DrawWidth = 2
                Printer.Line(FldPnt1, CY, FldPnt5, CY)
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                ' The second header row has a single inner divider moved to 6150 (4600 + 1550),
                ' which gives three cells instead of four.
                Printer.Line(FldPnt3 + 1550, CY, FldPnt3 + 1550, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 30
                Printer.Print("模具總編號")
                Printer.CurrentX = FldPnt2
                Printer.CurrentY = CY + 30
                Printer.Print(Rs1.Fields("GMODELNBR").Value)
                Printer.CurrentX = FldPnt3 + 1550
                Printer.CurrentY = CY + 30
                Printer.Print("模具總編號" & Rs1.Fields("GMAKENBR").Value)
                ' After both header rows on a fresh page, CY is 1425 and PAGEREST is 13475.
                CY = CY + LINH
                PAGEREST = PAGEREST - LINH

                ' Each detail row reaches MatListPrtDetail through FLD1 to FLD4: FLD1 holds the
                ' row label and FLD2 to FLD4 the three value cells. This method assigns all four
                ' before every call.
                FLD1 = "品名1-3"
                FLD2 = Rs1.Fields("MATNME01").Value
                FLD3 = Rs1.Fields("MATNME02").Value
                FLD4 = Rs1.Fields("MATNME03").Value
                MatListPrtDetail()
                FLD1 = "品名4-5"
                FLD2 = Rs1.Fields("MATNME04").Value
                FLD3 = Rs1.Fields("MATNME05").Value
                ' A row with only two names fills its unused third cell with a dash line.
                FLD4 = "------------------"
                MatListPrtDetail()
                FLD1 = "品名6-8"
                FLD2 = Rs1.Fields("MATNME06").Value
                FLD3 = Rs1.Fields("MATNME07").Value
                FLD4 = Rs1.Fields("MATNME08").Value
                MatListPrtDetail()
                ' This name row prints only when at least one of its two fields is non-blank,
                ' matching the Rowcnt test above.
                If Not (Trim(Rs1.Fields("MATNME09").Value) = "" And Trim(Rs1.Fields("MATNME10").Value) = "") Then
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
                ' A single leftover name gets dash lines in both of its unused cells.
                If Not Trim(Rs1.Fields("MATNME14").Value) = "" Then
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
                If Not (Trim(Rs1.Fields("MATNME18").Value) = "" And Trim(Rs1.Fields("MATNME19").Value) = "" And Trim(Rs1.Fields("MATNME20").Value) = "") Then
                    FLD1 = "品名18-20"
                    FLD2 = Rs1.Fields("MATNME18").Value
                    FLD3 = Rs1.Fields("MATNME19").Value
                    FLD4 = Rs1.Fields("MATNME20").Value
                    MatListPrtDetail()
                End If
                If Not (Trim(Rs1.Fields("MATNME21").Value) = "" And Trim(Rs1.Fields("MATNME22").Value) = "") Then
                    FLD1 = "品名21-22"
                    FLD2 = Rs1.Fields("MATNME21").Value
                    FLD3 = Rs1.Fields("MATNME22").Value
                    FLD4 = "------------------"
                    MatListPrtDetail()
                End If
                ' Dimension rows print when any of the three values is nonzero. Nulls were turned
                ' into 0 above, so a missing value counts as zero here.
                If Rs1.Fields("MLEN").Value <> 0 Or Rs1.Fields("MWID").Value <> 0 Or Rs1.Fields("MHIG").Value <> 0 Then
                    FLD1 = "樣品尺寸"
                    ' The "####.####" format shows up to four decimals with no trailing zeros, so
                    ' 12.5 prints as 12.5 and 1.23456 as 1.2346.
                    FLD2 = "長: " & Format(Rs1.Fields("MLEN").Value, "####.####")
                    FLD3 = "寬: " & Format(Rs1.Fields("MWID").Value, "####.####")
                    FLD4 = "高: " & Format(Rs1.Fields("MHIG").Value, "####.####")
                    MatListPrtDetail()
                End If
                If Rs1.Fields("GLEN").Value <> 0 Or Rs1.Fields("GWID").Value <> 0 Or Rs1.Fields("GHIG").Value <> 0 Then
                    FLD1 = "取料尺寸"
                    FLD2 = "長: " & Format(Rs1.Fields("GLEN").Value, "####.####")
                    FLD3 = "寬: " & Format(Rs1.Fields("GWID").Value, "####.####")
                    FLD4 = "高: " & Format(Rs1.Fields("GHIG").Value, "####.####")
                    MatListPrtDetail()
                End If
                ' The weight row also prints when only CACTYPE is non-blank. Its FLD1 is empty, so
                ' the row has no label.
                If Rs1.Fields("MANW").Value <> 0 Or Rs1.Fields("MAGW").Value <> 0 Or Trim(Rs1.Fields("CACTYPE").Value) <> "" Then
                    FLD1 = ""
                    FLD2 = "淨重: " & Format(Rs1.Fields("MANW").Value, "####.####")
                    FLD3 = "毛重: " & Format(Rs1.Fields("MAGW").Value, "####.####")
                    FLD4 = "成本計算方式: " & Rs1.Fields("CACTYPE").Value
                    MatListPrtDetail()
                End If
                ' Factory rows leave the label empty and the last cell as a single space. They
                ' show the factory code and the inspection grade in the two middle cells.
                If (Trim(Rs1.Fields("FCTY1").Value) <> "" Or Trim(Rs1.Fields("INSP1").Value) <> "") Then
                    FLD1 = ""
                    FLD2 = "工廠 1 :" & Rs1.Fields("FCTY1").Value
                    FLD3 = "檢驗等級: " & Rs1.Fields("INSP1").Value
                    FLD4 = " "
                    MatListPrtDetail()
                End If
                If (Trim(Rs1.Fields("FCTY2").Value) <> "" Or Trim(Rs1.Fields("INSP2").Value) <> "") Then
                    FLD1 = ""
                    FLD2 = "工廠 2 :" & Rs1.Fields("FCTY2").Value
                    FLD3 = "檢驗等級: " & Rs1.Fields("INSP2").Value
                    FLD4 = " "
                    MatListPrtDetail()
                End If
                If (Trim(Rs1.Fields("FCTY3").Value) <> "" Or Trim(Rs1.Fields("INSP3").Value) <> "") Then
                    FLD1 = ""
                    FLD2 = "工廠 3 :" & Rs1.Fields("FCTY3").Value
                    FLD3 = "檢驗等級: " & Rs1.Fields("INSP3").Value
                    FLD4 = " "
                    MatListPrtDetail()
                End If
                If (Trim(Rs1.Fields("FCTY4").Value) <> "" Or Trim(Rs1.Fields("INSP4").Value) <> "") Then
                    FLD1 = ""
                    FLD2 = "工廠 4 :" & Rs1.Fields("FCTY4").Value
                    FLD3 = "檢驗等級: " & Rs1.Fields("INSP4").Value
                    FLD4 = " "
                    MatListPrtDetail()
                End If
                If (Trim(Rs1.Fields("FCTY5").Value) <> "" Or Trim(Rs1.Fields("INSP5").Value) <> "") Then
                    FLD1 = ""
                    FLD2 = "工廠 5 :" & Rs1.Fields("FCTY5").Value
                    FLD3 = "檢驗等級: " & Rs1.Fields("INSP5").Value
                    FLD4 = " "
                    MatListPrtDetail()
                End If
                ' A full-width line at the final CY forms the bottom border of the block's last
                ' row.
                Printer.Line(FldPnt1, CY, FldPnt5, CY)
                Rowcnt = 2
                ' Rect becomes 2 here and is never set back, so every later record goes through
                ' the Else branch and its fit test.
                Rect = Rect + 1
            Else
                ' The whole block goes on the current page only when the estimate fits, so a
                ' record is never split across pages. Example: with PAGEREST at 3200 and Rowcnt at
                ' 10, it needs 3000 units plus the 325-unit gap, so it starts a new page. This
                ' branch and the two other copies of the block must be kept in step.
                If PAGEREST >= Rowcnt * LINH + LINH + 25 Then
                    ' This branch uses the same LINH + 25 as the page title band, but prints empty
                    ' strings where the title and page number would be. The result is a blank gap
                    ' between consecutive blocks, and that gap is the extra LINH + 25 in the fit
                    ' test.
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 16
                    Printer.Print("")
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY
                    Printer.Print("")
                    ' A previous block ending at CY 4000 puts this block's header at 4325, with
                    ' PAGEREST reduced by the same 325.
                    CY = CY + LINH + 25
                    PAGEREST = PAGEREST - LINH - 25
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.DrawWidth = 2
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    Printer.Print("物料編號")
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNBR").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print("工廠: " & Rs1.Fields("SFCTY").Value & Rs1.Fields("FROMFA").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print("成本: " & Rs1.Fields("SCSTDLR").Value & Rs1.Fields("SCST").Value)
                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.DrawWidth = 2
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3 + 1550, CY, FldPnt3 + 1550, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    Printer.Print("模具總編號")
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("GMODELNBR").Value)
                    Printer.CurrentX = FldPnt3 + 1550
                    Printer.CurrentY = CY + 30
                    Printer.Print("模具總編號" & Rs1.Fields("GMAKENBR").Value)
                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH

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
                    If Not (Trim(Rs1.Fields("MATNME09").Value) = "" And Trim(Rs1.Fields("MATNME10").Value) = "") Then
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
                    If Not Trim(Rs1.Fields("MATNME14").Value) = "" Then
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
                    If Not (Trim(Rs1.Fields("MATNME18").Value) = "" And Trim(Rs1.Fields("MATNME19").Value) = "" And Trim(Rs1.Fields("MATNME20").Value) = "") Then
                        FLD1 = "品名18-20"
                        FLD2 = Rs1.Fields("MATNME18").Value
                        FLD3 = Rs1.Fields("MATNME19").Value
                        FLD4 = Rs1.Fields("MATNME20").Value
                        MatListPrtDetail()
                    End If
                    If Not (Trim(Rs1.Fields("MATNME21").Value) = "" And Trim(Rs1.Fields("MATNME22").Value) = "") Then
                        FLD1 = "品名21-22"
                        FLD2 = Rs1.Fields("MATNME21").Value
                        FLD3 = Rs1.Fields("MATNME22").Value
                        FLD4 = "------------------"
                        MatListPrtDetail()
                    End If
                    If Rs1.Fields("MLEN").Value <> 0 Or Rs1.Fields("MWID").Value <> 0 Or Rs1.Fields("MHIG").Value <> 0 Then
                        FLD1 = "樣品尺寸"
                        FLD2 = "長: " & Format(Rs1.Fields("MLEN").Value, "####.####")
                        FLD3 = "寬: " & Format(Rs1.Fields("MWID").Value, "####.####")
                        FLD4 = "高: " & Format(Rs1.Fields("MHIG").Value, "####.####")
                        MatListPrtDetail()
                    End If
                    If Rs1.Fields("GLEN").Value <> 0 Or Rs1.Fields("GWID").Value <> 0 Or Rs1.Fields("GHIG").Value <> 0 Then
                        FLD1 = "取料尺寸"
                        FLD2 = "長: " & Format(Rs1.Fields("GLEN").Value, "####.####")
                        FLD3 = "寬: " & Format(Rs1.Fields("GWID").Value, "####.####")
                        FLD4 = "高: " & Format(Rs1.Fields("GHIG").Value, "####.####")
                        MatListPrtDetail()
                    End If
                    If Rs1.Fields("MANW").Value <> 0 Or Rs1.Fields("MAGW").Value <> 0 Or Trim(Rs1.Fields("CACTYPE").Value) <> "" Then
                        FLD1 = ""
                        FLD2 = "淨重: " & Format(Rs1.Fields("MANW").Value, "####.####")
                        FLD3 = "毛重: " & Format(Rs1.Fields("MAGW").Value, "####.####")
                        FLD4 = "成本計算方式: " & Rs1.Fields("CACTYPE").Value
                        MatListPrtDetail()
                    End If
                    If (Trim(Rs1.Fields("FCTY1").Value) <> "" Or Trim(Rs1.Fields("INSP1").Value) <> "") Then
                        FLD1 = ""
                        FLD2 = "工廠 1 :" & Rs1.Fields("FCTY1").Value
                        FLD3 = "檢驗等級: " & Rs1.Fields("INSP1").Value
                        FLD4 = " "
                        MatListPrtDetail()
                    End If
                    If (Trim(Rs1.Fields("FCTY2").Value) <> "" Or Trim(Rs1.Fields("INSP2").Value) <> "") Then
                        FLD1 = ""
                        FLD2 = "工廠 2 :" & Rs1.Fields("FCTY2").Value
                        FLD3 = "檢驗等級: " & Rs1.Fields("INSP2").Value
                        FLD4 = " "
                        MatListPrtDetail()
                    End If
                    If (Trim(Rs1.Fields("FCTY3").Value) <> "" Or Trim(Rs1.Fields("INSP3").Value) <> "") Then
                        FLD1 = ""
                        FLD2 = "工廠 3 :" & Rs1.Fields("FCTY3").Value
                        FLD3 = "檢驗等級: " & Rs1.Fields("INSP3").Value
                        FLD4 = " "
                        MatListPrtDetail()
                    End If
                    If (Trim(Rs1.Fields("FCTY4").Value) <> "" Or Trim(Rs1.Fields("INSP4").Value) <> "") Then
                        FLD1 = ""
                        FLD2 = "工廠 4 :" & Rs1.Fields("FCTY4").Value
                        FLD3 = "檢驗等級: " & Rs1.Fields("INSP4").Value
                        FLD4 = " "
                        MatListPrtDetail()
                    End If
                    If (Trim(Rs1.Fields("FCTY5").Value) <> "" Or Trim(Rs1.Fields("INSP5").Value) <> "") Then
                        FLD1 = ""
                        FLD2 = "工廠 5 :" & Rs1.Fields("FCTY5").Value
                        FLD3 = "檢驗等級: " & Rs1.Fields("INSP5").Value
                        FLD4 = " "
                        MatListPrtDetail()
                    End If
                    ' The bottom border of the block, drawn at the CY reached after the last
                    ' detail row.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                Else
                    ' This line is drawn at the current CY on the old page before NewPage runs,
                    ' repeating the bottom border of the previous block.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    ' After NewPage, PAGEREST, Pag, CX and CY are reset to their starting values,
                    ' so each new page is laid out exactly like page 1.
                    Printer.NewPage()
                    PAGEREST = PAGEHIGH
                    Pag = Pag + 1
                    CX = 300
                    CY = 500
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 16
                    ' The title and page number are repeated on every new page. Pag has just been
                    ' increased, so the second page shows PAGE: 2.
                    Printer.Print("一階物料[分件]明細表")
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY
                    Printer.Print("PAGE: " & Pag)
                    CY = CY + LINH + 25
                    PAGEREST = PAGEREST - LINH - 25
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.DrawWidth = 2
                    ' On a new page the block is drawn with no further fit test, using the same
                    ' header and detail rows as the other two branches.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    Printer.Print("物料編號")
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNBR").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print("工廠: " & Rs1.Fields("SFCTY").Value & Rs1.Fields("FROMFA").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print("成本: " & Rs1.Fields("SCSTDLR").Value & Rs1.Fields("SCST").Value)
                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.DrawWidth = 2
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3 + 1550, CY, FldPnt3 + 1550, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    Printer.Print("模具總編號")
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("GMODELNBR").Value)
                    Printer.CurrentX = FldPnt3 + 1550
                    Printer.CurrentY = CY + 30
                    Printer.Print("模具總編號" & Rs1.Fields("GMAKENBR").Value)
                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH

                    ' Detail rows on a new page start right below the new header, with PAGEREST at
                    ' 13475 as on page 1.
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
                    If Not (Trim(Rs1.Fields("MATNME09").Value) = "" And Trim(Rs1.Fields("MATNME10").Value) = "") Then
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
                    If Not Trim(Rs1.Fields("MATNME14").Value) = "" Then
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
                    If Not (Trim(Rs1.Fields("MATNME18").Value) = "" And Trim(Rs1.Fields("MATNME19").Value) = "" And Trim(Rs1.Fields("MATNME20").Value) = "") Then
                        FLD1 = "品名18-20"
                        FLD2 = Rs1.Fields("MATNME18").Value
                        FLD3 = Rs1.Fields("MATNME19").Value
                        FLD4 = Rs1.Fields("MATNME20").Value
                        MatListPrtDetail()
                    End If
                    If Not (Trim(Rs1.Fields("MATNME21").Value) = "" And Trim(Rs1.Fields("MATNME22").Value) = "") Then
                        FLD1 = "品名21-22"
                        FLD2 = Rs1.Fields("MATNME21").Value
                        FLD3 = Rs1.Fields("MATNME22").Value
                        FLD4 = "------------------"
                        MatListPrtDetail()
                    End If
                    If Rs1.Fields("MLEN").Value <> 0 Or Rs1.Fields("MWID").Value <> 0 Or Rs1.Fields("MHIG").Value <> 0 Then
                        FLD1 = "樣品尺寸"
                        FLD2 = "長: " & Format(Rs1.Fields("MLEN").Value, "####.####")
                        FLD3 = "寬: " & Format(Rs1.Fields("MWID").Value, "####.####")
                        FLD4 = "高: " & Format(Rs1.Fields("MHIG").Value, "####.####")
                        MatListPrtDetail()
                    End If
                    If Rs1.Fields("GLEN").Value <> 0 Or Rs1.Fields("GWID").Value <> 0 Or Rs1.Fields("GHIG").Value <> 0 Then
                        FLD1 = "取料尺寸"
                        FLD2 = "長: " & Format(Rs1.Fields("GLEN").Value, "####.####")
                        FLD3 = "寬: " & Format(Rs1.Fields("GWID").Value, "####.####")
                        FLD4 = "高: " & Format(Rs1.Fields("GHIG").Value, "####.####")
                        MatListPrtDetail()
                    End If
                    If Rs1.Fields("MANW").Value <> 0 Or Rs1.Fields("MAGW").Value <> 0 Or Trim(Rs1.Fields("CACTYPE").Value) <> "" Then
                        FLD1 = ""
                        FLD2 = "淨重: " & Format(Rs1.Fields("MANW").Value, "####.####")
                        FLD3 = "毛重: " & Format(Rs1.Fields("MAGW").Value, "####.####")
                        FLD4 = "成本計算方式: " & Rs1.Fields("CACTYPE").Value
                        MatListPrtDetail()
                    End If
                    If (Trim(Rs1.Fields("FCTY1").Value) <> "" Or Trim(Rs1.Fields("INSP1").Value) <> "") Then
                        FLD1 = ""
                        FLD2 = "工廠 1 :" & Rs1.Fields("FCTY1").Value
                        FLD3 = "檢驗等級: " & Rs1.Fields("INSP1").Value
                        FLD4 = " "
                        MatListPrtDetail()
                    End If
                    If (Trim(Rs1.Fields("FCTY2").Value) <> "" Or Trim(Rs1.Fields("INSP2").Value) <> "") Then
                        FLD1 = ""
                        FLD2 = "工廠 2 :" & Rs1.Fields("FCTY2").Value
                        FLD3 = "檢驗等級: " & Rs1.Fields("INSP2").Value
                        FLD4 = " "
                        MatListPrtDetail()
                    End If
                    If (Trim(Rs1.Fields("FCTY3").Value) <> "" Or Trim(Rs1.Fields("INSP3").Value) <> "") Then
                        FLD1 = ""
                        FLD2 = "工廠 3 :" & Rs1.Fields("FCTY3").Value
                        FLD3 = "檢驗等級: " & Rs1.Fields("INSP3").Value
                        FLD4 = " "
                        MatListPrtDetail()
                    End If
                    If (Trim(Rs1.Fields("FCTY4").Value) <> "" Or Trim(Rs1.Fields("INSP4").Value) <> "") Then
                        FLD1 = ""
                        FLD2 = "工廠 4 :" & Rs1.Fields("FCTY4").Value
                        FLD3 = "檢驗等級: " & Rs1.Fields("INSP4").Value
                        FLD4 = " "
                        MatListPrtDetail()
                    End If
                    If (Trim(Rs1.Fields("FCTY5").Value) <> "" Or Trim(Rs1.Fields("INSP5").Value) <> "") Then
                        FLD1 = ""
                        FLD2 = "工廠 5 :" & Rs1.Fields("FCTY5").Value
                        FLD3 = "檢驗等級: " & Rs1.Fields("INSP5").Value
                        FLD4 = " "
                        MatListPrtDetail()
                    End If
                    ' The bottom border of the block that opened the new page.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                End If
            End If
            ' The record loop ends when MoveNext passes the last row and EOF becomes true.
            Rs1.MoveNext()
        Loop

        ' EndDoc is reached only after every record has been drawn. It sends the accumulated pages
        ' to the printer.
        Printer.EndDoc()
        MsgBox("資料印好了 !!!!")
        ' FormRenew runs both on the empty-data path and after printing, but not on the cancel
        ' path.
        FormRenew()
' The cancel path's GoTo lands here, which leaves the method without printing anything.
EndSub:
    End Sub
End Class
