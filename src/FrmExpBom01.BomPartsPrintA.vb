' Prints a parts-list report for every product row in Rs1 whose MEMK field holds "*", with a grid
' of material rows and a closing total cost for each product. Control flows from printer
' selection, through an outer loop over Rs1 that clears each mark and loads Rs5, into an inner
' loop over Rs5 that draws rows and breaks pages by counting down the remaining height in
' PAGEREST. The layout relies on shared form-level state: the column edges FldPnt1 to FldPnt8, the
' pen position CY, the page counter Pag and the header flag Rect. FSTPRT must be "Y" to bring up
' the printer dialog; it becomes "N" once a printer is chosen, or "STOP" if the dialog is
' cancelled.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports PELNEREX.ExpModule1
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports PELNEREX.MfaBom

Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends in one of three ways: an early return on cancel, an early return when Rs1 is empty, or
    ''' a finished document. FormRenew runs on the empty and finished paths but not on cancel, where
    ''' the user clicks CmdReturn(0) instead.
    ''' </summary>
    Sub BomPartsPrintA()
        ControlHide()
        CmdPrtA.Visible = False

        ' Only the "Y" state shows the dialog; with "N" the existing Printer object is reused, so
        ' the printer chosen earlier stays in effect.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            If AA <> vbOK Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName     '印表機名稱

                ' The /y switch of printui makes the chosen printer the system default. Shell
                ' waits for rundll32 to exit (Wait True, no timeout), so the Printer created next
                ' targets that printer; the system default stays changed after printing.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True, -1)

                ' Created after the default-printer switch; creating it earlier would bind it to
                ' whichever printer was the default before.
                Printer = New Printer()
            End If
        End If

        ' Cancel leaves a single return button on screen, scaled by ScrRate vertically and
        ' ScrRate2 horizontally.
        If FSTPRT = "STOP" Then
            ControlHide()
            CmdReturn(0).Visible = True
            CmdReturn(0).Text = "你選了取消, 請點一下這裏回主畫面 !!"

            CmdReturn(0).Top = ScrRate * 2500
            CmdReturn(0).Left = ScrRate2 * 500

            CmdReturn(0).Height = ScrRate * 600
            CmdReturn(0).Width = ScrRate2 * 5600

            Exit Sub
        End If

        ' Left edges of the grid columns in printer units, with FldPnt8 as the right border; all
        ' text is placed relative to these edges.
        FldPnt1 = 150
        FldPnt2 = 750
        FldPnt3 = 3250
        FldPnt4 = 6750
        FldPnt5 = 7600
        FldPnt6 = 8450
        FldPnt7 = 9900
        FldPnt8 = 10750

        ' A row is 300 high and a page offers 14400 of usable height; PAGEREST counts down from
        ' that as lines are drawn.
        LINH = 300
        PAGEHIGH = 14400
        PAGEREST = PAGEHIGH

        ' Start of the drawing position; CY is also the top of the next row and resets to 500 on
        ' every new page.
        CX = 150
        CY = 500

        ' Counts all of Rs1, not just marked rows, so a set with rows but no "*" marks still runs
        ' the loop, prints nothing and reports success.
        If Rs1.RecordCount = 0 Then
            MsgBox("沒有資料, 無資料可印 !!!!")
            FormRenew()
            Exit Sub
        End If

        Rs1.MoveFirst()

        While Rs1.EOF = False                '成品,在資料庫《產品主檔》

            MPRN = Rs1.Fields("PRONBR").Value
            ' Only products marked with "*" in MEMK are printed; the mark is consumed below, so
            ' each marking prints once.
            If Not IsDBNull(Rs1.Fields("MEMK").Value) AndAlso Rs1.Fields("MEMK").Value = "*" Then
                For i1 As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(i1).Value) Then
                        ' Nulls are replaced before Update: an empty string for type 202 (ADO's
                        ' adVarWChar text type) and zero for every other type.
                        If Rs1.Fields(i1).Type = 202 Then
                            Rs1.Fields(i1).Value = ""
                        Else
                            Rs1.Fields(i1).Value = 0
                        End If
                    End If
                Next
                ' Clearing MEMK and saving drops this product from the next print run unless it is
                ' marked again.
                Rs1.Fields("MEMK").Value = ""
                Rs1.Update()
                ' Rs5 is read only after these two calls, in this order, and is closed with Conn5
                ' once this product is done, whether or not it had rows.
                CallRs5()
                Rs1ToRs5()

                ' A product with no Rs5 rows prints nothing, not even a header or a total.
                If Rs5.RecordCount > 0 Then
                    ' MC is the running cost, and Pag restarts at 1 so page numbers count per
                    ' product. Rect = 1 means the page header has not been drawn yet.
                    MC = 0
                    Pag = 1
                    Rect = 1

                    Rs5.MoveFirst()                  '本身資料庫

                    While Rs5.EOF = False

                        ' Cost is added before the row is drawn; the page-full branch subtracts it
                        ' again because that row is visited once more on the next page.
                        MC = MC + Rs5.Fields("SCST").Value * Rs5.Fields("AQ").Value

                        ' This branch also prints the current Rs5 row, so the first data row of
                        ' every page passes through here before Rect moves off 1.
                        If Rect = 1 Then                           '表頭未印
                            XFont = New Font("標楷體", 16)
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 16
                            Printer.Print("產品結構明細")

                            XFont = New Font("標楷體", 10)
                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt4
                            Printer.CurrentY = CY
                            Printer.Print("PAGE: " & Pag)

                            ' The title line takes LINH + 25 = 325, the product line takes LINH +
                            ' 50 = 350, and the column header row takes LINH = 300. With the first
                            ' data row, 1275 of the 14400 page height is used, leaving PAGEREST =
                            ' 13125.
                            CY = CY + LINH + 25
                            PAGEREST = PAGEREST - LINH - 25

                            '-----------------------表頭資料起-------------------------------------------------
                            '-----------------------表頭資料起-------------------------------------------------

                            XFont = New Font("標楷體", 12)
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 12
                            Printer.Print("成品編號: " & Rs1.Fields("PRONBR").Value & "   " & "品名: " & Rs1.Fields("PRODES").Value)
                            CY = CY + LINH + 50
                            PAGEREST = PAGEREST - LINH - 50

                            '-----------------------表頭資料起-------------------------------------------------
                            '-----------------------表頭資料起-------------------------------------------------
                            '-----------------------欄 位 起-------------------------------------------------

                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            ' The column header frame uses a thicker pen (3) than the data rows
                            ' (2): a top border, eight vertical edges and a bottom border.
                            Printer.DrawWidth = 3                                         '線粗設定
                            Printer.Line(FldPnt1, CY, FldPnt8, CY)
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                            Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)

                            Printer.DrawWidth = 2    '線粗設定

                            XFont = New Font("標楷體", 11)
                            Printer.CurrentX = FldPnt1 + 100
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("筆號")

                            Printer.CurrentX = FldPnt2 + 700
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("物 料 編 號")

                            Printer.CurrentX = FldPnt3 + 800
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("物料名稱第 1 行")

                            Printer.CurrentX = FldPnt4 + 50
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("需要量")

                            Printer.CurrentX = FldPnt5 + 50
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("審好*")


                            Printer.CurrentX = FldPnt6 + 50
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            ' When CaseType is "NTU" the sixth column shows cost alone; otherwise
                            ' it is headed for make/buy and each cell shows PH followed by SCST in
                            ' brackets.
                            If CaseType = "NTU" Then
                                Printer.Print("成本")
                            Else
                                Printer.Print("1自製2外購")
                            End If

                            Printer.CurrentX = FldPnt7 + 50
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            If CaseType = "NTU" Then
                                Printer.Print("工廠")
                            Else
                                Printer.Print("工廠")
                            End If

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                            '-----------------------欄 位 迄-------------------------------------------------
                            '-----------------------欄 位 迄-------------------------------------------------

                            Printer.CurrentX = FldPnt2 - g.MeasureString(Rs5.Fields("PNO").Value, XFont).Width * 15 - g.MeasureString(".", XFont).Width * 15 - 30
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            Printer.Print(Rs5.Fields("PNO").Value & ".")

                            Printer.CurrentX = FldPnt2 + 30
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            Printer.Print(Rs5.Fields("MATNBR").Value)

                            Printer.CurrentX = FldPnt3 + 30
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            Printer.Print(Rs5.Fields("MATDES").Value)

                            ' Right-aligns the quantity. Its width, measured by g with XFont and
                            ' scaled by 15 to printer units, is subtracted from FldPnt5 along with
                            ' a 200 margin; XFont here is the last font assigned in the header.
                            Printer.CurrentX = FldPnt5 - g.MeasureString(Rs5.Fields("AQ").Value, XFont).Width * 15 - 200
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            Printer.Print(Rs5.Fields("AQ").Value)

                            Printer.CurrentX = FldPnt5 + 30
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            Printer.Print(Rs5.Fields("CHKOK").Value)

                            Printer.CurrentX = FldPnt6 + 30
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            If CaseType = "NTU" Then
                                Printer.Print(Rs5.Fields("SCST").Value)
                            Else
                                Printer.Print(Rs5.Fields("PH").Value & "[" & Rs5.Fields("SCST").Value & "]")
                            End If

                            Printer.CurrentX = FldPnt7 + 30
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            If CaseType = "NTU" Then
                                Printer.Print(Rs5.Fields("SFCTY").Value)
                            Else
                                Printer.Print(Rs5.Fields("SFCTY").Value)
                            End If

                            Printer.DrawWidth = 2    '線粗設定
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                            Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                            ' Any value other than 1 sends later rows to the else branch until a
                            ' page break resets Rect.
                            Rect = Rect + 1

                        Else                       '表頭有印

                            ' Example: after the header, PAGEREST is 13125. Each of 43 further
                            ' rows takes 300, bringing it to 225, which is below 300. The 45th row
                            ' therefore triggers a break, and a page holds 44 data rows.
                            If PAGEREST >= LINH Then
                                ' Right-aligns the item number and its trailing "." against
                                ' FldPnt2, leaving a 30 margin, by subtracting both measured
                                ' widths.
                                Printer.CurrentX = FldPnt2 - g.MeasureString(Rs5.Fields("PNO").Value, XFont).Width * 15 - g.MeasureString(".", XFont).Width * 15 - 30
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                Printer.Print(Rs5.Fields("PNO").Value & ".")

                                Printer.CurrentX = FldPnt2 + 30
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                Printer.Print(Rs5.Fields("MATNBR").Value)

                                Printer.CurrentX = FldPnt3 + 30
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                Printer.Print(Rs5.Fields("MATDES").Value)

                                Printer.CurrentX = FldPnt5 - g.MeasureString(Rs5.Fields("AQ").Value, XFont).Width * 15 - 200
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                Printer.Print(Rs5.Fields("AQ").Value)

                                Printer.CurrentX = FldPnt5 + 30
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                Printer.Print(Rs5.Fields("CHKOK").Value)

                                Printer.CurrentX = FldPnt6 + 30
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                If CaseType = "NTU" Then
                                    Printer.Print(Rs5.Fields("SCST").Value)
                                Else
                                    Printer.Print(Rs5.Fields("PH").Value & "[" & Rs5.Fields("SCST").Value & "]")
                                End If

                                Printer.CurrentX = FldPnt7 + 30
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                If CaseType = "NTU" Then
                                    Printer.Print(Rs5.Fields("SFCTY").Value)
                                Else
                                    Printer.Print(Rs5.Fields("SFCTY").Value)
                                End If

                                Printer.DrawWidth = 2    '線粗設定
                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)

                                CY = CY + LINH
                                PAGEREST = PAGEREST - LINH

                            Else                '一頁已滿 換頁

                                ' Removes the cost added at the top of this pass, since this row
                                ' is not printed on this page.
                                MC = MC - Rs5.Fields("SCST").Value * Rs5.Fields("AQ").Value
                                ' Stepping back one record lets the MoveNext at the end of the
                                ' loop land on the same row again, which the header branch then
                                ' prints on the new page. This branch needs Rect <> 1, and the
                                ' first Rs5 row always goes through the header branch, so the step
                                ' back never passes the first record.
                                Rs5.MovePrevious()                  '轉頁時 跳回一筆.

                                ' Closes the grid with a line along the bottom of the last printed
                                ' row.
                                Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                Printer.NewPage()

                                Rect = 1
                                PAGEREST = PAGEHIGH
                                Pag = Pag + 1

                                CX = 150
                                CY = 500

                            End If

                        End If

                        Rs5.MoveNext()

                    End While

                    ' Prints the total below the grid in the third column. The format gives at
                    ' least one integer digit and three decimals, e.g. MC = 12.5 prints 12.500.
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 100
                    Printer.Print("此成品總成本: " & Format(MC, "#######0.000"))

                    ' Each product ends with a page break, so the next product starts on a fresh
                    ' page with the same start position.
                    Printer.NewPage()
                    Rect = 1
                    PAGEREST = PAGEHIGH
                    Pag = Pag + 1

                    CX = 150
                    CY = 500

                End If

                ' Runs for every marked product, including one with no Rs5 rows, so Rs5 is opened
                ' afresh by the calls above for the next marked product.
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"

                If Trim(Dir("C:\TOPEXP\PROD\" & Mdb & ".MDB", FileAttribute.Normal)) <> "" Then     ' 檔案存在 ?

                End If

            End If                      '星號記號

            ' Advances for every Rs1 row, marked or not.
            Rs1.MoveNext()

        End While

        ' Ends the print document, so all pages drawn above go out as one job.
        Printer.EndDoc()

        MsgBox("資料印好了 !!!!")
        FormRenew()
    End Sub

End Class
