' Prints a bill-of-materials cost report with one block of pages per finished product, drawn
' through the VB6-compatible Printer object. BomPartsPrintNtu walks Rs1, and each row whose MEMK
' is "*" is cleaned, marked as read and written back. It is then expanded into the detail
' recordset Rs5 by CallRs5 and Rs1ToRs5. Each Rs5 row is printed into a nine-column ruled grid
' with a running total cost, and every product ends with its total and a page break. Layout state
' (CY, PAGEREST, Rect, Pag) and the FSTPRT printer flag are form-level fields shared across calls,
' so their resets here matter for the next product and the next run.
Imports ADODB
Imports System.Drawing.Printing
Imports System.Drawing.Font
Imports System.Drawing.Graphics
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Requires Rs1 to be open and positioned on an updatable recordset before the call; afterwards
    ''' FormRenew resets the form, whether the report printed or there was no data.
    ''' </summary>
    Public Sub BomPartsPrintNtu()
        ControlHide()
        CmdPrtA.Visible = False
        '打開印表機做報表
        If FSTPRT = "Y" Then
            ' The dialog is shown only when FSTPRT is "Y". With "N" the dialog is skipped and the
            ' Printer object made on an earlier run is reused.
            AA = PDialog1.ShowDialog()
            ' A result other than 1 (DialogResult.OK) means the user cancelled, and FSTPRT becomes
            ' "STOP" so the block below shows the return button instead of printing.
            If AA <> 1 Then     '點選取消 10/02新加的
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' Makes the chosen printer the Windows default. Wait is True, so the change is
                ' done before the next line creates Printer, which then prints to that printer.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)           '改變Window 內定的印表機
                Printer = New VB6.Printer   '可以印報表
            End If
        End If
        ' Hides all controls and turns the first return button into a full-width message. Its
        ' position and size are scaled by ScrRate and ScrRate2, so it fits the current screen.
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

        '======================    計算 PAGE 行數預備﹝start﹞
        FldPnt1 = 500       '每一欄開始位置預備印報表
        ' Column edges in twips, left to right, for the columns: item, material number, name,
        ' quantity, rate, cost, subtotal, factory. FldPnt9 is the right edge of the grid, so
        ' moving any edge shifts both the ruling and the text offsets used below.
        FldPnt2 = 1000
        FldPnt3 = 3500
        FldPnt4 = 6700
        FldPnt5 = 7100
        FldPnt6 = 7800
        FldPnt7 = 8400
        FldPnt8 = 9400
        FldPnt9 = 11150
        LINH = 300      '每一行的高度單位
        ' 14400 twips is ten inches of printable height. Only PAGEREST decides page breaks; CY
        ' just places the text.
        PAGEHIGH = 100 * 144     ' PAGE 的高度單位 (A4紙或 A3紙都一樣高度)
        PAGEREST = PAGEHIGH   ' 每 PAGE 可利用列印的剩餘空間
        CX = 150     ' CURRENT X 座標
        ' CY starts at 800 only for the first product. After every page break below it restarts at
        ' 500, so later pages begin higher.
        CY = 800     ' CURRENT y 座標
        '======================    計算 PAGE 行數預備﹝END﹞

        If Rs1.RecordCount = 0 Then
            MsgBox("沒有資料, 無資料可印 !!!!")
            FormRenew()         '跟VB6.0 FORM_LOAD 一樣
            Exit Sub
        End If
        '開始讀 MFA1.MDB 資料列印, 符合條件時
        Rs1.MoveFirst()
        ' Only Rs1 rows flagged with MEMK "*" produce output. All other rows are just stepped
        ' over, so the outer loop prints nothing if none are flagged.
        Do Until Rs1.EOF = True       '依次將資料逐筆讀出
            '準備打通品號
            MPRN = Rs1.Fields("PRONBR").Value
            'Rs1剛好讀完, 寫回Rs1 SET MEMK ="" 表示已讀過
            If Not IsDBNull(Rs1.Fields("MEMK").Value) AndAlso Rs1.Fields("MEMK").Value = "*" Then        '表示要寫 SQL TABLE 的東西.(只有在選項2才會出現)
                ' Replaces every null field before Update: type 202 (adVarWChar) gets an empty
                ' string and any other type gets 0. This keeps the later write-back and the copy
                ' into Rs5 free of nulls.
                For i = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(i).Value) Then
                        If Rs1.Fields(i).Type = 202 Then
                            Rs1.Fields(i).Value = ""
                        Else
                            Rs1.Fields(i).Value = 0
                        End If
                    End If
                Next

                ' Clearing MEMK and calling Update marks this product as done in Rs1. A second run
                ' will therefore skip it even if printing later fails.
                Rs1.Fields("MEMK").Value = ""
                Rs1.Update()
                CallRs5()
                Rs1ToRs5()      '將 Rs1 (Filename) 資料填入該成品的 RS5 SQL DATABASE 的 TABLE中
                ' When Rs5 has no rows, no page is produced for this product, but Rs5 and Conn5
                ' are still closed further down.
                If Rs5.RecordCount > 0 Then     '有資料才可以印此成品的結構明細
                    MC = 0   '將明細成品的物料成本, 將所有的物料成本加總成為 MC= 該成品的總成本
                    '開始讀 RS5 (一張成品一張成品表) SQL Server TABLE MFABOM
                    Pag = 1     'Printer page number
                    ' Rect = 1 means the next pass must print the page header and column titles
                    ' before the row. Once a row has printed, Rect goes to 2 and stays above 1
                    ' until a page break sets it back to 1.
                    Rect = 1    ' calculate = 1, print =0,  and new page= 2, new line = 3
                    Rs5.MoveFirst()
                    ' Page-fit trace on the first page: PAGEREST starts at 14400, and the header
                    ' pass uses 325 + 350 + 300 + 300 = 1275, leaving 13125. Each later row uses
                    ' 300, so 43 more rows fit, leaving 225. The 44th detail row then takes the
                    ' page-break branch.
                    Do Until Rs5.EOF = True
                        ' Subtotal is SCST * AQ * DLRRATE, already in local currency. For example,
                        ' 2.5 * 4 * 30 = 300. It is added only on a pass that prints the row, so a
                        ' row moved to the next page is counted once.
                        If Rect = 1 Or PAGEREST >= LINH Then MC = MC + Rs5.Fields("SCST").Value * Rs5.Fields("AQ").Value * Rs5.Fields("DLRRATE").Value     ' 12/22 NOW Change all to 台幣 成本
                        ' The header pass prints the title, date and page number, then the product
                        ' line, then the ruled column titles. It also prints the current Rs5 row
                        ' without checking PAGEREST, so the first row on a page is never deferred.
                        If Rect = 1 Then      ' RECT= NEW PAGE 時
                            Printer.CurrentX = FldPnt1     '日期跟 PAGE 放在每一頁的最上方
                            Printer.CurrentY = CY
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 16
                            Printer.Print("產品結構明細")
                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt3     '日期跟 PAGE 放在每一頁的最上方
                            Printer.CurrentY = CY
                            Printer.Print("日期: " & Today)
                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt7     '日期跟 PAGE 放在每一頁的最上方
                            Printer.CurrentY = CY
                            Printer.Print("PAGE: " & Pag)
                            CY = CY + LINH + 25
                            PAGEREST = PAGEREST - LINH - 25

                            '印每一個成品開始印表時的欄位名稱
                            Printer.CurrentX = FldPnt1     '物料編號
                            Printer.CurrentY = CY
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 12
                            Printer.Print("成品編號: " & Rs1.Fields("PRONBR").Value & "   品名: " & Rs1.Fields("PRODES").Value)
                            CY = CY + LINH + 50
                            PAGEREST = PAGEREST - LINH - 50

                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1     '筆號
                            Printer.CurrentY = CY
                            ' The title row is ruled with pen width 4: a top rule, ten vertical
                            ' edges at every FldPnt, and a bottom rule. Width then drops back to 2
                            ' for the data rows.
                            Printer.DrawWidth = 4
                            Printer.Line(FldPnt1, CY, FldPnt9, CY)      '橫線
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                            Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH) '橫線
                            Printer.DrawWidth = 2
                            Printer.CurrentX = FldPnt1 + 100     '筆號
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("筆號")

                            Printer.CurrentX = FldPnt2 + 600     '物料編號
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("物 料 編 號")

                            Printer.CurrentX = FldPnt3 + 700     '物料名稱
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("物料名稱第 1 行")

                            Printer.CurrentX = FldPnt4 + 50    '數量
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("數量")

                            Printer.CurrentX = FldPnt5 + 50    '匯率
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            Printer.Print("兌率")

                            Printer.CurrentX = FldPnt6 + 50    '0 - 自製 1 - 外購 2-託外加工
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            ' CaseType "NTU" labels columns 6 to 8 as cost, subtotal and factory.
                            ' Any other value gives the other captions, and the matching data
                            ' columns below switch fields in the same way.
                            If CaseType = "NTU" Then
                                Printer.Print("成本")
                            Else
                                Printer.Print("1自製2外購")
                            End If

                            Printer.CurrentX = FldPnt7 + 100     '0 - 自製 1 - 外購 2-託外加工
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            If CaseType = "NTU" Then
                                Printer.Print("小計")
                            Else
                                Printer.Print("*模具OK")
                            End If

                            Printer.CurrentX = FldPnt8 + 500     '供應商識別
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 11
                            If CaseType = "NTU" Then
                                Printer.Print("工廠")
                            Else
                                Printer.Print("*模具OK")
                            End If

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                            '結構明細開始印表
                            Printer.CurrentX = FldPnt2 - g.MeasureString(Rs5.Fields("PNO").Value, XFont).Width * 15 - g.MeasureString(".", XFont).Width * 15 - 30    '筆號+公司別資料
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            Printer.Print(Rs5.Fields("PNO").Value & ".")

                            Printer.CurrentX = FldPnt2 + 30     '物料編號
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            Printer.Print(Rs5.Fields("MATNBR").Value)

                            Printer.CurrentX = FldPnt3 + 30     '物料名稱第 1 行
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            Printer.Print(Rs5.Fields("MATDES").Value)

                            ' Quantity is right-aligned so that it ends 200 twips before FldPnt5,
                            ' inside the quantity column that starts at FldPnt4.
                            Printer.CurrentX = FldPnt5 - g.MeasureString(Rs5.Fields("AQ").Value, XFont).Width * 15 - 200    '數量
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            Printer.Print(Rs5.Fields("AQ").Value)

                            Printer.CurrentX = FldPnt5 + 30    '匯率
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            Printer.Print(Rs5.Fields("DLRRATE").Value)

                            Printer.CurrentX = FldPnt6 + 30    '0 - 自製 1 - 外購 2-託外加工
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            If CaseType = "NTU" Then
                                Printer.Print(Rs5.Fields("SCST").Value)
                            Else
                                Printer.Print(Rs5.Fields("PH").Value)
                            End If

                            Printer.CurrentX = FldPnt7 + 30    '小計
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            ' The row subtotal is printed as DLRRATE * AQ * SCST, the same product
                            ' that was added to MC for this row.
                            Printer.Print(Rs5.Fields("DLRRATE").Value * Rs5.Fields("AQ").Value * Rs5.Fields("SCST").Value)      ' 12/22 成品以台幣為單位

                            Printer.CurrentX = FldPnt8 + 30     '供應商識別
                            Printer.CurrentY = CY + 30
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontSize = 10
                            If CaseType = "NTU" Then
                                Printer.Print(Rs5.Fields("SFCTY").Value & Rs5.Fields("SIMPNAME").Value)
                            Else
                                Printer.Print(Rs5.Fields("MODELSTATUS").Value)
                            End If
                            ' The data row is ruled with the thinner pen: the same verticals plus
                            ' a bottom rule. The top edge is the previous row's bottom rule, so
                            ' skipping a row's drawing would leave a gap in the grid.
                            Printer.DrawWidth = 2
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                            Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH) '橫線
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                            ' Moving Rect past 1 ensures that later rows on this page take the
                            ' fit-checked branch rather than printing a second header.
                            Rect = Rect + 1
                        Else


                            ' A row is printed only if a full LINH (300) still fits in PAGEREST.
                            ' With 225 left, for example, the row goes to the next page instead.
                            If PAGEREST >= LINH Then    '每一頁的每一筆明細
                                '結構明細開始印表
                                Printer.CurrentX = FldPnt2 - g.MeasureString(Rs5.Fields("PNO").Value, XFont).Width * 15 - g.MeasureString(".", XFont).Width * 15 - 30   '筆號+公司別資料
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                Printer.Print(Rs5.Fields("PNO").Value & ".")

                                Printer.CurrentX = FldPnt2 + 30     '物料編號
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                Printer.Print(Rs5.Fields("MATNBR").Value)

                                Printer.CurrentX = FldPnt3 + 30     '物料名稱第 1 行
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                Printer.Print(Rs5.Fields("MATDES").Value)

                                Printer.CurrentX = FldPnt5 - g.MeasureString(Rs5.Fields("AQ").Value, XFont).Width * 15 - 200   '數量
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                Printer.Print(Rs5.Fields("AQ").Value)

                                Printer.CurrentX = FldPnt5 + 30    '匯率
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                Printer.Print(Rs5.Fields("DLRRATE").Value)

                                Printer.CurrentX = FldPnt6 + 30    '0 - 自製 1 - 外購 2-託外加工
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                If CaseType = "NTU" Then
                                    Printer.Print(Rs5.Fields("SCST").Value)
                                Else
                                    Printer.Print(Rs5.Fields("PH").Value)
                                End If

                                Printer.CurrentX = FldPnt7 + 30    '小計
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                Printer.Print(Rs5.Fields("DLRRATE").Value * Rs5.Fields("AQ").Value * Rs5.Fields("SCST").Value)      ' 12/22 成品以台幣為單位
                                Printer.CurrentX = FldPnt8 + 30     '供應商識別
                                Printer.CurrentY = CY + 30
                                Printer.FontName = "TIMES NEW ROMAN"
                                Printer.FontSize = 10
                                If CaseType = "NTU" Then
                                    Printer.Print(Rs5.Fields("SFCTY").Value & Rs5.Fields("SIMPNAME").Value)
                                Else
                                    Printer.Print(Rs5.Fields("MODELSTATUS").Value)
                                End If
                                Printer.DrawWidth = 2
                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                                Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH) '橫線
                                CY = CY + LINH
                                PAGEREST = PAGEREST - LINH
                            Else
                                ' MovePrevious here is cancelled by the MoveNext at the end of the
                                ' loop, so the same row is read again on the next pass. Because
                                ' Rect is then 1, it becomes the first row under a new header, and
                                ' MC adds it on that pass only.
                                Rs5.MovePrevious()    '印不下的再到下頁印
                                ' Draws a closing rule under the last row before the page is
                                ' ejected.
                                Printer.Line(FldPnt1, CY, FldPnt8, CY)      '橫線
                                Printer.NewPage()
                                Rect = 1
                                ' Resets the page state so the fit test starts again from the full
                                ' 14400 and the header shows the next page number.
                                PAGEREST = PAGEHIGH
                                Pag = Pag + 1
                                CX = 150
                                CY = 500
                            End If
                        End If
                        Rs5.MoveNext()
                    Loop
                    'Filename precalculate 資料以印完
                    Printer.CurrentX = FldPnt3     '成品總成本 12/22 成品以台幣為單位
                    Printer.CurrentY = CY + 100
                    Printer.Print("此成品總成本: " & Format(MC, "#######0.000"))
                    ' Each product ends on its own page. The state is reset here so the next
                    ' product's header starts at CY 500 with a full PAGEREST, and Pag is set back
                    ' to 1 when that product begins.
                    Printer.NewPage()
                    Rect = 1
                    PAGEREST = PAGEHIGH
                    Pag = Pag + 1
                    CX = 150
                    CY = 500
                End If
                '關閉暫時成品的 RS5 不要存檔, 用過即丟掉
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"     '表示已關閉
                If Trim(Dir("C:\TOPEXP\PROD\" & Mdb & ".MDB")) <> "" Then
                End If
            End If
            ' Moves to the next Rs1 row after the flagged product's pages are done, or right away
            ' for rows without the flag.
            Rs1.MoveNext()
        Loop

        ' EndDoc sends the whole job, with every product's pages, to the printer in one go. The
        ' confirmation message then appears and the form is reset.
        Printer.EndDoc()
        MsgBox("資料印好了 !!!!")
        FormRenew()         '跟VB6.0 FORM_LOAD 一樣
        Exit Sub
    End Sub


End Class
