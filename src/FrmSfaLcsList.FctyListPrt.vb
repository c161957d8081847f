' Prints a directory of factories from the form's recordset Rs1 as a ruled table, in the order
' chosen by the OptIndex buttons and with one, two or three table rows per record depending on the
' OptKind buttons. FctyListPrt reads the form-level flag FSTPRT to decide whether a printer must
' be chosen first; a cancelled dialog turns the flag into "STOP" and leaves a return button on
' screen instead of printing. Each record's fields are staged through the Text1 text boxes and
' drawn with the VB6-compatible Printer object, while CY tracks the vertical position of the next
' row and PAGEREST the height still free on the page. When the next record would not fit, a new
' page begins with a numbered title and repeated column headings, and that record is printed
' there. After the last record the print job is ended, a message is shown, the form closes and
' CMBALL is shown.
#Region "Imports"
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
#End Region
Partial Public Class FrmSfaLcsList
    '--------------- 工廠名錄列印
    Public Sub FctyListPrt()
        ' FSTPRT is shared form state: "Y" means a printer must be chosen first and "STOP" means
        ' the user cancelled. Any other value, such as the "N" set below, skips the dialog and
        ' prints on whatever Printer object is already in place.
        If FSTPRT = "Y" Then   '印表
            AA = PDialog1.ShowDialog()
            ' ShowDialog returns a DialogResult and 1 is OK, so Cancel or closing the dialog (any
            ' other result) marks the run as stopped.
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"   '印表選項開始執行
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' The printui /y /n command makes the named printer the Windows default printer.
                ' Shell is called with Wait set to True so the switch completes before the next
                ' line runs, and the Printer object is created only afterwards so it picks up the
                ' newly chosen default.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)
                Printer = New Printer
            End If
        End If
        ' On cancel, no record is read and nothing is printed; the button CmdReturn(0) is placed
        ' and sized on the form instead. ScrRate scales the vertical values and ScrRate2 the
        ' horizontal ones, so with both at 1 the button sits at top 2500, left 500 and measures
        ' 5600 by 600.
        If FSTPRT = "STOP" Then
            CmdReturn(0).Visible = True
            CmdReturn(0).Text = "你選了取消, 請點一下這裏回主畫面 !! "
            CmdReturn(0).Top = CInt(ScrRate * 2500)
            CmdReturn(0).Left = CInt(ScrRate2 * 500)
            CmdReturn(0).Height = CInt(ScrRate * 600)
            CmdReturn(0).Width = CInt(ScrRate2 * 5600)
            Exit Sub
        End If
        ' Each branch calls Requery before setting Index, so the freshly fetched rows are ordered
        ' by the chosen index. OptIndex0 selects ADD1, OptIndex1 selects NAME, and any other
        ' choice falls back to CODE.
        If OptIndex0.Checked = True Then
            Rs1.Requery()
            Rs1.Index = "ADD1"
        Else
            If OptIndex1.Checked = True Then
                Rs1.Requery()
                Rs1.Index = "NAME"
            Else
                Rs1.Requery()
                Rs1.Index = "CODE"
            End If
        End If
        ' The layout is in printer units. FldPnt1 to FldPnt5 are the x positions of the five
        ' vertical rules, giving columns 1500, 3850, 3850 and 1900 wide. LINH is the height of one
        ' table row, PAGEHIGH is the usable page height, PAGEREST is the height still free on the
        ' current page, and CY is the y of the next row.
        FldPnt1 = 150 : FldPnt2 = 1650 : FldPnt3 = 5500 : FldPnt4 = 9350 : FldPnt5 = 11250
        LINH = 300 : PAGEHIGH = 14400
        PAGEREST = PAGEHIGH
        CX = 150 : CY = 300
        ' With no records the method ends here with a message, closes the form and shows CMBALL,
        ' and nothing is sent to the printer.
        If Rs1.RecordCount = 0 Then
            MsgBox("工廠名錄沒有資料, 無資料可印 !!!!")
            Close() : CMBALL.Show() : Exit Sub
        End If
        Dim KK As Integer
        ' KK is the number of table rows one record is assumed to take, and it is used only in the
        ' page-fit test. OptKind1 prints three rows per record (KK = 3) and OptKind2 prints only
        ' the first row (KK = 1). The remaining case reserves two rows, matching OptKind0, which
        ' prints the first two.
        If OptKind2.Checked = True Then  '3個一行
            KK = 1
        Else
            If OptKind1.Checked = True Then  '1個一行
                KK = 3
            Else  '2個一行
                KK = 2
            End If
        End If
        ' Pag counts pages for the "PAGE:" label that is printed on the second and later pages;
        ' Rect is the first-record flag tested inside the loop.
        Pag = 1 : Rect = 1
        '工廠名錄資料列印
        Rs1.MoveFirst()
        ' The loop starts at the first row in the index order set above and ends on EOF. Each
        ' record goes through exactly one of three paths: the first-record block, the same-page
        ' branch or the new-page branch.
        Do Until Rs1.EOF
            Dim Filled As Boolean = False
            ' Every Null field of the current record is overwritten in the edit buffer so the
            ' later copies of Value into Text1(..).Text never receive DBNull. Type 202 is ADO's
            ' adVarWChar and gets an empty string, while every other field type gets 0. Filled
            ' records whether at least one field was changed.
            For KX As Integer = 0 To Rs1.Fields.Count - 1  '要去掉nulls
                If IsDBNull(Rs1.Fields(KX).Value) = True Then
                    Filled = True
                    If Rs1.Fields(KX).Type = 202 Then
                        Rs1.Fields(KX).Value = ""  '202 for String
                    Else
                        Rs1.Fields(KX).Value = 0
                    End If
                End If
            Next
            ' The replaced Nulls stay in the edit buffer only. The edit is cancelled on the current
            ' record before MoveNext, so printing does not change stored rows.
            ' Rect is 1 only for the first record. It then becomes 2 and is never reset, so the
            ' first page is headed here without a page number, and every later page is headed in
            ' the page-break branch.
            If Rect = 1 Then  '第1個
                ' The first-page title is printed at CY 300 in 16-point 標楷體. The title line takes
                ' LINH + 25, so CY moves to 625 and PAGEREST drops to 14075 before the heading
                ' rows.
                Printer.CurrentX = CSng(FldPnt1)
                Printer.CurrentY = CSng(CY)
                Printer.FontName = "標楷體"
                Printer.FontSize = 16
                Printer.Print("工廠名錄")
                CY = CY + LINH + 25
                PAGEREST = PAGEREST - LINH - 25
                Printer.FontSize = 11
                Printer.CurrentX = CSng(FldPnt1)   '第1行
                Printer.CurrentY = CSng(CY)
                ' Every ruled row is built the same way: a horizontal rule at CY, five vertical
                ' rules of height LINH at the column edges, then text placed 30 units below CY.
                ' Heading text is indented 50 or 500 from its left rule, and record text is
                ' indented 20.
                Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt5), CSng(CY))
                Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                Printer.CurrentX = CSng(FldPnt1 + 50)
                Printer.CurrentY = CSng(CY + 30)
                Printer.Print("工廠代碼")
                Printer.CurrentX = CSng(FldPnt2 + 500)
                Printer.CurrentY = CSng(CY + 30)
                Printer.Print("工  廠  全  名")
                Printer.CurrentX = CSng(FldPnt3 + 500)
                Printer.CurrentY = CSng(CY + 30)
                Printer.Print("工  廠  地  址")
                Printer.CurrentX = CSng(FldPnt4 + 50)
                Printer.CurrentY = CSng(CY + 30)
                Printer.Print("電  話")
                ' The heading rows mirror the record rows that follow. The second heading row
                ' appears for OptKind0 or OptKind1 and the third only for OptKind1, so the labels
                ' always match the rows each record prints.
                CY = CY + LINH  '第2行
                PAGEREST = PAGEREST - LINH
                If OptKind0.Checked = True Or OptKind1.Checked = True Then
                    Printer.CurrentX = CSng(FldPnt1)
                    Printer.CurrentY = CSng(CY)
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                    Printer.CurrentX = CSng(FldPnt1 + 50)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("郵區碼")
                    Printer.CurrentX = CSng(FldPnt2 + 500)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("電  子  信  箱")
                    Printer.CurrentX = CSng(FldPnt3 + 500)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("工  廠  地  址")
                    Printer.CurrentX = CSng(FldPnt4 + 50)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("傳  真")
                    CY = CY + LINH  '第3行
                    PAGEREST = PAGEREST - LINH
                End If
                If OptKind1.Checked = True Then
                    Printer.CurrentX = CSng(FldPnt1)
                    Printer.CurrentY = CSng(CY)
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                    Printer.CurrentX = CSng(FldPnt1 + 50)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("工廠簡名")
                    Printer.CurrentX = CSng(FldPnt2 + 500)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("負責人: ")
                    Printer.CurrentX = CSng(FldPnt3 + 500)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("主  要  產  品")
                    Printer.CurrentX = CSng(FldPnt4 + 50)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("電  話")
                    CY = CY + LINH  '第4行
                    PAGEREST = PAGEREST - LINH
                End If
                ' This rule closes the heading block, and the record's first row starts on it, so
                ' the record needs no top rule of its own.
                Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt5), CSng(CY))
                ' Fields are copied into the Text1 boxes and printed from there, so Text1(0) to
                ' Text1(12) hold the current record's values in this order: CODE, NAME, ADD1,
                ' TEL1, MAILCODE, EMAIL1, ADD2, FAX1, SNME, BOSS, an empty slot, PROD and TEL2.
                Text1(0).Text = Rs1.Fields("CODE").Value
                Text1(1).Text = Rs1.Fields("NAME").Value
                Text1(2).Text = Rs1.Fields("ADD1").Value
                Text1(3).Text = Rs1.Fields("TEL1").Value
                Text1(4).Text = Rs1.Fields("MAILCODE").Value
                Text1(5).Text = Rs1.Fields("EMAIL1").Value
                Text1(6).Text = Rs1.Fields("ADD2").Value
                Text1(7).Text = Rs1.Fields("FAX1").Value
                Text1(8).Text = Rs1.Fields("SNME").Value
                Text1(9).Text = Rs1.Fields("BOSS").Value
                Text1(10).Text = ""
                Text1(11).Text = Rs1.Fields("PROD").Value
                Text1(12).Text = Rs1.Fields("TEL2").Value
                Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                Printer.CurrentX = CSng(FldPnt1 + 20)
                Printer.CurrentY = CSng(CY + 30)
                Printer.Print(Text1(0).Text)
                Printer.CurrentX = CSng(FldPnt2 + 20)
                Printer.CurrentY = CSng(CY + 30)
                Printer.Print(Text1(1).Text)
                Printer.CurrentX = CSng(FldPnt3 + 20)
                Printer.CurrentY = CSng(CY + 30)
                Printer.Print(Text1(2).Text)
                Printer.CurrentX = CSng(FldPnt4 + 20)
                Printer.CurrentY = CSng(CY + 30)
                Printer.Print(Text1(3).Text)
                ' Each printed row advances CY and lowers PAGEREST by the same LINH, as every
                ' title and heading step does. This keeps CY + PAGEREST equal to PAGEHIGH + 300 on
                ' every page, which is what the fit test for the next record relies on.
                CY = CY + LINH   '第2行
                PAGEREST = PAGEREST - LINH
                If OptKind0.Checked = True Or OptKind1.Checked = True Then
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                    Printer.CurrentX = CSng(FldPnt1 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(4).Text)
                    Printer.CurrentX = CSng(FldPnt2 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(5).Text)
                    Printer.CurrentX = CSng(FldPnt3 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(6).Text)
                    Printer.CurrentX = CSng(FldPnt4 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(7).Text)
                    CY = CY + LINH   '第3行
                    PAGEREST = PAGEREST - LINH
                End If
                If OptKind1.Checked = True Then
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                    Printer.CurrentX = CSng(FldPnt1 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(8).Text)
                    Printer.CurrentX = CSng(FldPnt2 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(9).Text)
                    Printer.CurrentX = CSng(FldPnt3 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    ' Text1(10) is always cleared just before this, so this cell prints eight
                    ' spaces followed by PROD.
                    Printer.Print(Text1(10).Text & "        " & Text1(11).Text)
                    Printer.CurrentX = CSng(FldPnt4 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(12).Text)
                    CY = CY + LINH   '第4行
                    PAGEREST = PAGEREST - LINH
                End If
                ' This is the bottom rule of the record. The next record on the same page starts
                ' directly on it, which is why the same-page branch draws no top rule.
                Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt5), CSng(CY))
                Rect = Rect + 1 '完成第一個
            Else
                ' A further record stays on this page only if the free height covers all its rows,
                ' KK * LINH. For example, with OptKind1 the first page spends 325 on the title,
                ' 900 on headings and 900 on the first record, leaving 12275. Each later record
                ' uses 900, so 13 more fit, leaving 575 (less than 900), and the fifteenth record
                ' starts page 2.
                If PAGEREST >= (KK * LINH) Then '在同一頁內
                    ' This branch prints the record exactly as the first-record block does, but
                    ' without the title, the headings or a top rule.
                    Text1(0).Text = Rs1.Fields("CODE").Value
                    Text1(1).Text = Rs1.Fields("NAME").Value
                    Text1(2).Text = Rs1.Fields("ADD1").Value
                    Text1(3).Text = Rs1.Fields("TEL1").Value
                    Text1(4).Text = Rs1.Fields("MAILCODE").Value
                    Text1(5).Text = Rs1.Fields("EMAIL1").Value
                    Text1(6).Text = Rs1.Fields("ADD2").Value
                    Text1(7).Text = Rs1.Fields("FAX1").Value
                    Text1(8).Text = Rs1.Fields("SNME").Value
                    Text1(9).Text = Rs1.Fields("BOSS").Value
                    Text1(10).Text = ""
                    Text1(11).Text = Rs1.Fields("PROD").Value
                    Text1(12).Text = Rs1.Fields("TEL2").Value
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                    Printer.CurrentX = CSng(FldPnt1 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(0).Text)
                    Printer.CurrentX = CSng(FldPnt2 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(1).Text)
                    Printer.CurrentX = CSng(FldPnt3 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(2).Text)
                    Printer.CurrentX = CSng(FldPnt4 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(3).Text)
                    CY = CY + LINH   '第2行
                    PAGEREST = PAGEREST - LINH
                    If OptKind0.Checked = True Or OptKind1.Checked = True Then
                        Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                        Printer.CurrentX = CSng(FldPnt1 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(4).Text)
                        Printer.CurrentX = CSng(FldPnt2 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(5).Text)
                        Printer.CurrentX = CSng(FldPnt3 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(6).Text)
                        Printer.CurrentX = CSng(FldPnt4 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(7).Text)
                        CY = CY + LINH   '第3行
                        PAGEREST = PAGEREST - LINH
                    End If
                    If OptKind1.Checked = True Then
                        Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                        Printer.CurrentX = CSng(FldPnt1 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(8).Text)
                        Printer.CurrentX = CSng(FldPnt2 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(9).Text)
                        Printer.CurrentX = CSng(FldPnt3 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(10).Text & "        " & Text1(11).Text)
                        Printer.CurrentX = CSng(FldPnt4 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(12).Text)
                        CY = CY + LINH   '第4行
                        PAGEREST = PAGEREST - LINH
                    End If
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt5), CSng(CY)) '最後一行
                Else
                    '不同頁時, 先結尾作一行
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt5), CSng(CY))
                    ' NewPage ejects the current page. PAGEREST and CY then restart from the same
                    ' values used on the first page, so the CY + PAGEREST invariant holds again.
                    Printer.NewPage()
                    PAGEREST = PAGEHIGH
                    ' Pag becomes 2 at the first break, so the first page carries no number and
                    ' the second is labelled "PAGE: 2".
                    Pag = Pag + 1 : CX = 150 : CY = 300
                    Printer.CurrentX = CSng(FldPnt1)   '第1行
                    Printer.CurrentY = CSng(CY)
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 16
                    Printer.Print("工廠名錄")
                    Printer.FontSize = 11
                    ' The page number is printed at 11 points on the title line at FldPnt4, at the
                    ' same y as the title. Only after both are printed does CY move down by LINH +
                    ' 25.
                    Printer.CurrentX = CSng(FldPnt4)   '第1行
                    Printer.CurrentY = CSng(CY)
                    Printer.Print("PAGE: " & Pag)
                    CY = CY + LINH + 25
                    PAGEREST = PAGEREST - LINH - 25
                    Printer.FontSize = 11
                    Printer.CurrentX = CSng(FldPnt1)   '第1行
                    Printer.CurrentY = CSng(CY)
                    ' The headings are redrawn here with the same OptKind conditions as on the
                    ' first page, so every page opens with the same column labels.
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt5), CSng(CY))
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                    Printer.CurrentX = CSng(FldPnt1 + 50)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("工廠代碼")
                    Printer.CurrentX = CSng(FldPnt2 + 500)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("工  廠  全  名")
                    Printer.CurrentX = CSng(FldPnt3 + 500)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("工  廠  地  址")
                    Printer.CurrentX = CSng(FldPnt4 + 50)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print("電  話")
                    CY = CY + LINH   '第2行
                    PAGEREST = PAGEREST - LINH
                    If OptKind0.Checked = True Or OptKind1.Checked = True Then
                        Printer.CurrentX = CSng(FldPnt1)
                        Printer.CurrentY = CSng(CY)
                        Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                        Printer.CurrentX = CSng(FldPnt1 + 50)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print("郵區碼")
                        Printer.CurrentX = CSng(FldPnt2 + 500)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print("電  子  信  箱")
                        Printer.CurrentX = CSng(FldPnt3 + 500)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print("工  廠  地  址")
                        Printer.CurrentX = CSng(FldPnt4 + 50)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print("傳  真")
                        CY = CY + LINH  '第3行
                        PAGEREST = PAGEREST - LINH
                    End If
                    If OptKind1.Checked = True Then
                        Printer.CurrentX = CSng(FldPnt1)
                        Printer.CurrentY = CSng(CY)
                        Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                        Printer.CurrentX = CSng(FldPnt1 + 50)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print("工廠簡名")
                        Printer.CurrentX = CSng(FldPnt2 + 500)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print("負責人: ")
                        Printer.CurrentX = CSng(FldPnt3 + 500)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print("主  要  產  品")
                        Printer.CurrentX = CSng(FldPnt4 + 50)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print("電  話")
                        CY = CY + LINH   '第4行
                        PAGEREST = PAGEREST - LINH
                    End If
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt5), CSng(CY))
                    ' The record that failed the fit test is printed here under the new headings,
                    ' so a page break never skips a record.
                    Text1(0).Text = Rs1.Fields("CODE").Value
                    Text1(1).Text = Rs1.Fields("NAME").Value
                    Text1(2).Text = Rs1.Fields("ADD1").Value
                    Text1(3).Text = Rs1.Fields("TEL1").Value
                    Text1(4).Text = Rs1.Fields("MAILCODE").Value
                    Text1(5).Text = Rs1.Fields("EMAIL1").Value
                    Text1(6).Text = Rs1.Fields("ADD2").Value
                    Text1(7).Text = Rs1.Fields("FAX1").Value
                    Text1(8).Text = Rs1.Fields("SNME").Value
                    Text1(9).Text = Rs1.Fields("BOSS").Value
                    Text1(10).Text = ""
                    Text1(11).Text = Rs1.Fields("PROD").Value
                    Text1(12).Text = Rs1.Fields("TEL2").Value
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                    Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                    Printer.CurrentX = CSng(FldPnt1 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(0).Text)
                    Printer.CurrentX = CSng(FldPnt2 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(1).Text)
                    Printer.CurrentX = CSng(FldPnt3 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(2).Text)
                    Printer.CurrentX = CSng(FldPnt4 + 20)
                    Printer.CurrentY = CSng(CY + 30)
                    Printer.Print(Text1(3).Text)
                    CY = CY + LINH   '第2行
                    PAGEREST = PAGEREST - LINH
                    If OptKind0.Checked = True Or OptKind1.Checked = True Then
                        Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                        Printer.CurrentX = CSng(FldPnt1 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(4).Text)
                        Printer.CurrentX = CSng(FldPnt2 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(5).Text)
                        Printer.CurrentX = CSng(FldPnt3 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(6).Text)
                        Printer.CurrentX = CSng(FldPnt4 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(7).Text)
                        CY = CY + LINH   '第3行
                        PAGEREST = PAGEREST - LINH
                    End If
                    If OptKind1.Checked = True Then
                        Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt1), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt2), CSng(CY), CSng(FldPnt2), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt3), CSng(CY), CSng(FldPnt3), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt4), CSng(CY), CSng(FldPnt4), CSng(CY + LINH))
                        Printer.Line(CSng(FldPnt5), CSng(CY), CSng(FldPnt5), CSng(CY + LINH))
                        Printer.CurrentX = CSng(FldPnt1 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(8).Text)
                        Printer.CurrentX = CSng(FldPnt2 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(9).Text)
                        Printer.CurrentX = CSng(FldPnt3 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(10).Text & "        " & Text1(11).Text)
                        Printer.CurrentX = CSng(FldPnt4 + 20)
                        Printer.CurrentY = CSng(CY + 30)
                        Printer.Print(Text1(12).Text)
                        CY = CY + LINH   '第4行
                        PAGEREST = PAGEREST - LINH
                    End If
                    Printer.Line(CSng(FldPnt1), CSng(CY), CSng(FldPnt5), CSng(CY))
                End If
            End If
            ' Moving off a record with pending changes makes ADO save them. That is why this call
            ' must come before MoveNext, and it runs only when Filled shows an edit exists.
            If Filled Then Rs1.CancelUpdate()
            Rs1.MoveNext()
        Loop
        ' EndDoc finishes the print job started by the first Print call. It is reached once, after
        ' the last record.
        Printer.EndDoc()
        ' After this message the form closes and CMBALL is shown, which is the same exit taken
        ' when the recordset is empty.
        MsgBox("工廠名錄資料印好了 !!!!")
        Close() : CMBALL.Show()
    End Sub


End Class
