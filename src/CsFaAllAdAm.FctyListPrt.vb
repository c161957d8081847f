' Prints the factory directory held in Rs1 to the Printer object as a ruled table, in the row
' order chosen by the OptIndex buttons and with one, two or three lines per factory as chosen by
' the OptKind buttons. FctyListPrt does all the work in one pass. It settles the print dialog
' through FSTPRT, requeries and indexes Rs1, then walks every row, drawing the title and column
' headings before the first row and again after each page break. Layout state lives in shared
' members (CY, PAGEREST, Pag, Rect and the FldPnt column borders) that the loop advances line by
' line. Each row's nulls are filled in a pending edit so the values can pass through the Text
' properties of Text10 to Text112, and that edit is cancelled before moving on.
Partial Public Class CsFaAllAdAm

    ''' <summary>
    ''' Rs1 must be open before this runs. When FSTPRT is "Y", the dialog is shown and FSTPRT
    ''' becomes "N" on OK, so a later call prints without asking. Any value other than "Y" or "STOP"
    ''' also prints straight away.
    ''' </summary>
    Sub FctyListPrt()

        ' PDialog1's result is compared with 1, the value of DialogResult.OK. Any other result,
        ' such as Cancel, turns FSTPRT into "STOP" and suppresses all printing below.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
            End If
        End If

        ' On cancel nothing is printed and the form stays open. The only way back is the
        ' CmdReturn0 button, whose text says the user cancelled and should click it to return to
        ' the main screen.
        If FSTPRT = "STOP" Then
            CmdReturn0.Visible = True
            CmdReturn0.Text = "你選了取消, 請點一下這裏回主畫面 !!"

            ' Top and height are multiplied by ScrRate, and left and width by ScrRate2. The width
            ' works out to 5600 times ScrRate2.
            CmdReturn0.Top = 2500 * ScrRate
            CmdReturn0.Left = ScrRate2 * 500
            CmdReturn0.Height = 600 * ScrRate
            CmdReturn0.Width = 400 * 14 * ScrRate2

        Else

            ' The index name sets the order in which the rows are walked: ADD1 for OptIndex0, NAME
            ' for OptIndex1, and CODE when neither is checked. Requery runs first in every branch,
            ' so RecordCount and the rows reflect the table as it is now.
            If OptIndex0.Checked = True Then
                Rs1.Requery(-1)
                Rs1.Index = "ADD1"
            ElseIf OptIndex1.Checked = True Then
                Rs1.Requery(-1)
                Rs1.Index = "NAME"
            Else
                Rs1.Requery(-1)
                Rs1.Index = "CODE"
            End If

            ' FldPnt1 to FldPnt5 are the x positions of the five vertical rules, giving four
            ' columns: 150 to 1650, 1650 to 5500, 5500 to 9350 and 9350 to 11250. Headings sit 50
            ' or 500 right of a rule, and data sits 20 right.
            FldPnt1 = 150
            FldPnt2 = 1650
            FldPnt3 = 5500
            FldPnt4 = 9350
            FldPnt5 = 11250

            ' Every printed line subtracts from PAGEREST exactly what it adds to CY, so the two
            ' move in step throughout the method.
            LINH = 300

            ' PAGEREST counts down the space left on the page from PAGEHIGH, and it is the only
            ' value the page-break test reads. CY starts 300 from the top.
            PAGEHIGH = 14400
            PAGEREST = PAGEHIGH

            CX = 150
            CY = 300

            ' An empty directory ends here with a message that there is nothing to print. No print
            ' job is started, the form closes and EXPALL is shown.
            If Rs1.RecordCount = 0 Then
                MsgBox("工廠名錄沒有資料, 無資料可印 !!!!")
                Me.Close()
                EXPALL.Show()
            Else

                ' PRWCNT is the number of table lines one factory takes: 1 for OptKind2, 3 for
                ' OptKind1, and 2 otherwise, which matches OptKind0's two lines. The page test
                ' needs PRWCNT times LINH of room, so with OptKind1 a record starts on the current
                ' page only if at least 900 remains.
                Dim PRWCNT As Integer
                If OptKind2.Checked = True Then
                    PRWCNT = 1
                ElseIf OptKind1.Checked = True Then
                    PRWCNT = 3
                Else
                    PRWCNT = 2
                End If

                ' Pag numbers the pages for the PAGE label printed after each break. Rect is 1
                ' only for the first row, which selects the branch that draws the first page's
                ' title and headings with no space check.
                Pag = 1
                Rect = 1

                ' The walk starts at the first row of the chosen index order; the RecordCount
                ' check above has already ruled out an empty set.
                Rs1.MoveFirst()
                While Not Rs1.EOF
                    ' Filled records whether any null in this row was replaced. That decides, at
                    ' the end of the loop, whether a pending edit must be cancelled.
                    Dim Filled As Boolean = False
                    ' Every field is checked because the values are later assigned to Text
                    ' properties, and converting DBNull to a string throws. A null adVarWChar
                    ' field becomes an empty string, and a null of any other type becomes 0, so a
                    ' null numeric field prints as 0.
                    For II As Integer = 0 To Rs1.Fields.Count - 1
                        If IsDBNull(Rs1.Fields(II).Value) = True Then
                            Filled = True
                            If Rs1.Fields(II).Type = ADODB.DataTypeEnum.adVarWChar Then
                                Rs1.Fields(II).Value = ""
                            Else
                                Rs1.Fields(II).Value = 0
                            End If
                        End If
                    Next

                    ' The filled values stay only in the row's pending edit while it is printed.
                    ' That edit is cancelled before moving to the next row, so stored nulls are
                    ' left as they are.

                    If Rect = 1 Then

                        ' First-page title block: the directory title at the top left in a
                        ' 16-point font. Unlike the title printed after each page break, it has no
                        ' PAGE label.
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 16
                        Printer.Print("工廠名錄")

                        ' The title step is LINH plus 25. With LINH at 300, the first heading line
                        ' starts at CY 625 and PAGEREST drops from 14400 to 14075.
                        CY = CY + LINH + 25
                        PAGEREST = PAGEREST - LINH - 25

                        ' The table is printed at 11 points, and the font name set above stays in
                        ' effect.
                        Printer.FontSize = 11

                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        ' Top rule of the heading block, followed by the five vertical rules of
                        ' its first line, each LINH tall from CY down.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY, -1, False, False)

                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)

                        '標題
                        Printer.CurrentX = FldPnt1 + 50
                        ' Heading text sits 30 below the line's top so it clears the rule. The
                        ' first heading line covers factory code, full name, address and
                        ' telephone.
                        Printer.CurrentY = CY + 30
                        Printer.Print("工廠代碼")
                        Printer.CurrentX = FldPnt2 + 500
                        Printer.CurrentY = CY + 30
                        Printer.Print("工  廠  全  名")
                        Printer.CurrentX = FldPnt3 + 500
                        Printer.CurrentY = CY + 30
                        Printer.Print("工  廠  地  址")
                        Printer.CurrentX = FldPnt4 + 50
                        Printer.CurrentY = CY + 30
                        Printer.Print("電  話")

                        ' The second and third heading lines use the same OptKind conditions as
                        ' the second and third data lines, so the headings always match the lines
                        ' each record prints.
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        ' Second heading line, for OptKind0 and OptKind1: postal code, e-mail, a
                        ' repeated address heading over ADD2, and fax.
                        If OptKind0.Checked = True Or OptKind1.Checked = True Then
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                            Printer.CurrentX = FldPnt1 + 50
                            Printer.CurrentY = CY + 30
                            Printer.Print("郵區碼")
                            Printer.CurrentX = FldPnt2 + 500
                            Printer.CurrentY = CY + 30
                            Printer.Print("電  子  信  箱")
                            Printer.CurrentX = FldPnt3 + 500
                            Printer.CurrentY = CY + 30
                            Printer.Print("工  廠  地  址")
                            Printer.CurrentX = FldPnt4 + 50
                            Printer.CurrentY = CY + 30
                            Printer.Print("傳  真")

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                        End If

                        ' Third heading line, for OptKind1 only: short name, person in charge,
                        ' main products, and a second telephone heading over TEL2.
                        If OptKind1.Checked = True Then

                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                            Printer.CurrentX = FldPnt1 + 50
                            Printer.CurrentY = CY + 30
                            Printer.Print("工廠簡名")
                            Printer.CurrentX = FldPnt2 + 500
                            Printer.CurrentY = CY + 30
                            Printer.Print("負責人: ")
                            Printer.CurrentX = FldPnt3 + 500
                            Printer.CurrentY = CY + 30
                            Printer.Print("主  要  產  品")
                            Printer.CurrentX = FldPnt4 + 50
                            Printer.CurrentY = CY + 30
                            Printer.Print("電  話")
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                        End If

                        ' This rule closes the heading block and also forms the top edge of the
                        ' first record's first line.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY, -1, False, False)

                        ' Values are copied into the Text controls and printed from there, which
                        ' converts each field to text; this is why the null filling above is
                        ' needed. All fields are copied, even when the chosen layout prints only
                        ' some of them.
                        Text10.Text = Rs1.Fields("CODE").Value
                        Text11.Text = Rs1.Fields("NAME").Value
                        Text12.Text = Rs1.Fields("ADD1").Value
                        Text13.Text = Rs1.Fields("TEL1").Value

                        Text14.Text = Rs1.Fields("MAILCODE").Value
                        Text15.Text = Rs1.Fields("EMAIL1").Value
                        Text16.Text = Rs1.Fields("ADD2").Value
                        Text17.Text = Rs1.Fields("FAX1").Value

                        Text18.Text = Rs1.Fields("SNME").Value
                        Text19.Text = Rs1.Fields("BOSS").Value

                        ' Text110 is always empty, so the third column of the third data line
                        ' prints eight spaces followed by PROD.
                        Text110.Text = ""
                        Text111.Text = Rs1.Fields("PROD").Value

                        Text112.Text = Rs1.Fields("TEL2").Value

                        ' First data line: CODE, NAME, ADD1 and TEL1, each 20 right of its column
                        ' rule and 30 below the line's top.
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)

                        Printer.CurrentX = FldPnt1 + 20
                        Printer.CurrentY = CY + 30
                        Printer.Print(Text10.Text)
                        Printer.CurrentX = FldPnt2 + 20
                        Printer.CurrentY = CY + 30
                        Printer.Print(Text11.Text)
                        Printer.CurrentX = FldPnt3 + 20
                        Printer.CurrentY = CY + 30
                        Printer.Print(Text12.Text)
                        Printer.CurrentX = FldPnt4 + 20
                        Printer.CurrentY = CY + 30
                        Printer.Print(Text13.Text)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        ' Second data line, under the same condition as the second heading line:
                        ' MAILCODE, EMAIL1, ADD2 and FAX1.
                        If OptKind0.Checked = True Or OptKind1.Checked = True Then

                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                            Printer.CurrentX = FldPnt1 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text14.Text)
                            Printer.CurrentX = FldPnt2 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text15.Text)
                            Printer.CurrentX = FldPnt3 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text16.Text)
                            Printer.CurrentX = FldPnt4 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text17.Text)

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                        End If

                        ' Third data line, for OptKind1 only: SNME, BOSS, the indented PROD, and
                        ' TEL2.
                        If OptKind1.Checked = True Then

                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                            Printer.CurrentX = FldPnt1 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text18.Text)
                            Printer.CurrentX = FldPnt2 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text19.Text)
                            Printer.CurrentX = FldPnt3 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text110.Text & "        " & Text111.Text)
                            Printer.CurrentX = FldPnt4 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text112.Text)

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                        End If

                        ' Bottom rule of the first record. Later records start at this CY and use
                        ' it as their top edge, drawing only their own bottom rule.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY, -1, False, False)

                        ' Raising Rect past 1 sends every later row to the Else branch, so the
                        ' first-page block runs once per print job.
                        Rect = Rect + 1

                    Else
                        ' The next record goes on this page only if all PRWCNT of its lines fit in
                        ' PAGEREST. With OptKind1, the title and three heading lines leave 13175
                        ' and the first record leaves 12275. Thirteen more records of 900 each
                        ' leave 575, which is below 900, so the fifteenth record starts page 2.
                        If PAGEREST >= PRWCNT * LINH Then

                            ' This is the same copy and line drawing as for the first record, but
                            ' without headings; CY continues from the previous record's bottom
                            ' rule.
                            Text10.Text = Rs1.Fields("CODE").Value
                            Text11.Text = Rs1.Fields("NAME").Value
                            Text12.Text = Rs1.Fields("ADD1").Value
                            Text13.Text = Rs1.Fields("TEL1").Value

                            Text14.Text = Rs1.Fields("MAILCODE").Value
                            Text15.Text = Rs1.Fields("EMAIL1").Value
                            Text16.Text = Rs1.Fields("ADD2").Value
                            Text17.Text = Rs1.Fields("FAX1").Value

                            Text18.Text = Rs1.Fields("SNME").Value
                            Text19.Text = Rs1.Fields("BOSS").Value

                            Text110.Text = ""
                            Text111.Text = Rs1.Fields("PROD").Value

                            Text112.Text = Rs1.Fields("TEL2").Value

                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)

                            Printer.CurrentX = FldPnt1 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text10.Text)
                            Printer.CurrentX = FldPnt2 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text11.Text)
                            Printer.CurrentX = FldPnt3 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text12.Text)
                            Printer.CurrentX = FldPnt4 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text13.Text)

                            ' Each data line advances CY and PAGEREST by LINH, so a full OptKind1
                            ' record uses 900.
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                            If OptKind0.Checked = True Or OptKind1.Checked = True Then

                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                                Printer.CurrentX = FldPnt1 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text14.Text)
                                Printer.CurrentX = FldPnt2 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text15.Text)
                                Printer.CurrentX = FldPnt3 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text16.Text)
                                Printer.CurrentX = FldPnt4 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text17.Text)

                                CY = CY + LINH
                                PAGEREST = PAGEREST - LINH

                            End If

                            If OptKind1.Checked = True Then

                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                                Printer.CurrentX = FldPnt1 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text18.Text)
                                Printer.CurrentX = FldPnt2 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text19.Text)
                                Printer.CurrentX = FldPnt3 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text110.Text & "        " & Text111.Text)
                                Printer.CurrentX = FldPnt4 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text112.Text)

                                CY = CY + LINH
                                PAGEREST = PAGEREST - LINH

                            End If

                            ' Bottom rule of this record. The next record, or the closing rule
                            ' before a page break, builds on it.
                            Printer.Line(FldPnt1, CY, FldPnt5, CY, -1, False, False)

                        Else

                            ' This rule is drawn at the current CY, where the previous record's
                            ' bottom rule already lies, so the page's table ends on a rule before
                            ' NewPage.
                            Printer.Line(FldPnt1, CY, FldPnt5, CY, -1, False, False)

                            ' NewPage ends the page. PAGEREST is reset to PAGEHIGH, Pag is
                            ' advanced and CY returns to 300, so the heading block is redrawn in
                            ' the same place as on page 1.
                            Printer.NewPage()

                            PAGEREST = PAGEHIGH

                            Pag = Pag + 1

                            CX = 150
                            CY = 300

                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.FontName = "標楷體"
                            Printer.FontSize = 16
                            Printer.Print("工廠名錄")

                            Printer.FontSize = 11

                            ' Pages after a break carry a PAGE label at FldPnt4 on the title line.
                            ' Pag is 2 on the first such page.
                            Printer.CurrentX = FldPnt4
                            Printer.CurrentY = CY
                            Printer.Print("PAGE: " & Pag)

                            ' From here the headings repeat the first-page block line for line,
                            ' under the same OptKind conditions, so each new page uses as much
                            ' space before its first record as page 1 did.
                            CY = CY + LINH + 25
                            PAGEREST = PAGEREST - LINH - 25

                            Printer.FontSize = 11

                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt5, CY, -1, False, False)
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)

                            Printer.CurrentX = FldPnt1 + 50
                            Printer.CurrentY = CY + 30
                            Printer.Print("工廠代碼")
                            Printer.CurrentX = FldPnt2 + 500
                            Printer.CurrentY = CY + 30
                            Printer.Print("工  廠  全  名")
                            Printer.CurrentX = FldPnt3 + 500
                            Printer.CurrentY = CY + 30
                            Printer.Print("工  廠  地  址")
                            Printer.CurrentX = FldPnt4 + 50
                            Printer.CurrentY = CY + 30
                            Printer.Print("電  話")

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                            If OptKind0.Checked = True Or OptKind1.Checked = True Then
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                                Printer.CurrentX = FldPnt1 + 50
                                Printer.CurrentY = CY + 30
                                Printer.Print("郵區碼")
                                Printer.CurrentX = FldPnt2 + 500
                                Printer.CurrentY = CY + 30
                                Printer.Print("電  子  信  箱")
                                Printer.CurrentX = FldPnt3 + 500
                                Printer.CurrentY = CY + 30
                                Printer.Print("工  廠  地  址")
                                Printer.CurrentX = FldPnt4 + 50
                                Printer.CurrentY = CY + 30
                                Printer.Print("傳  真")

                                CY = CY + LINH
                                PAGEREST = PAGEREST - LINH
                            End If

                            If OptKind1.Checked = True Then

                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                                Printer.CurrentX = FldPnt1 + 50
                                Printer.CurrentY = CY + 30
                                Printer.Print("工廠簡名")
                                Printer.CurrentX = FldPnt2 + 500
                                Printer.CurrentY = CY + 30
                                Printer.Print("負責人: ")
                                Printer.CurrentX = FldPnt3 + 500
                                Printer.CurrentY = CY + 30
                                Printer.Print("主  要  產  品")
                                Printer.CurrentX = FldPnt4 + 50
                                Printer.CurrentY = CY + 30
                                Printer.Print("電  話")
                                CY = CY + LINH
                                PAGEREST = PAGEREST - LINH

                            End If

                            ' This rule closes the repeated headings. The row that failed the
                            ' space test is printed under them, so a page break never skips a row.
                            Printer.Line(FldPnt1, CY, FldPnt5, CY, -1, False, False)

                            ' The row that triggered the break is copied and printed exactly as in
                            ' the first-record block.
                            Text10.Text = Rs1.Fields("CODE").Value
                            Text11.Text = Rs1.Fields("NAME").Value
                            Text12.Text = Rs1.Fields("ADD1").Value
                            Text13.Text = Rs1.Fields("TEL1").Value

                            Text14.Text = Rs1.Fields("MAILCODE").Value
                            Text15.Text = Rs1.Fields("EMAIL1").Value
                            Text16.Text = Rs1.Fields("ADD2").Value
                            Text17.Text = Rs1.Fields("FAX1").Value

                            Text18.Text = Rs1.Fields("SNME").Value
                            Text19.Text = Rs1.Fields("BOSS").Value

                            Text110.Text = ""
                            Text111.Text = Rs1.Fields("PROD").Value

                            Text112.Text = Rs1.Fields("TEL2").Value

                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)

                            Printer.CurrentX = FldPnt1 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text10.Text)
                            Printer.CurrentX = FldPnt2 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text11.Text)
                            Printer.CurrentX = FldPnt3 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text12.Text)
                            Printer.CurrentX = FldPnt4 + 20
                            Printer.CurrentY = CY + 30
                            Printer.Print(Text13.Text)

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                            If OptKind0.Checked = True Or OptKind1.Checked = True Then

                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                                Printer.CurrentX = FldPnt1 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text14.Text)
                                Printer.CurrentX = FldPnt2 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text15.Text)
                                Printer.CurrentX = FldPnt3 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text16.Text)
                                Printer.CurrentX = FldPnt4 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text17.Text)

                                CY = CY + LINH
                                PAGEREST = PAGEREST - LINH

                            End If

                            If OptKind1.Checked = True Then

                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                                Printer.CurrentX = FldPnt1 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text18.Text)
                                Printer.CurrentX = FldPnt2 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text19.Text)
                                Printer.CurrentX = FldPnt3 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text110.Text & "        " & Text111.Text)
                                Printer.CurrentX = FldPnt4 + 20
                                Printer.CurrentY = CY + 30
                                Printer.Print(Text112.Text)

                                CY = CY + LINH
                                PAGEREST = PAGEREST - LINH

                            End If

                            ' Bottom rule of the record that opened this page, which the next
                            ' record uses as its top edge.
                            Printer.Line(FldPnt1, CY, FldPnt5, CY, -1, False, False)

                        End If


                    End If


                    ' The cancel must come before MoveNext because ADO writes a pending edit to
                    ' the table when the cursor leaves the row. Rows that had no nulls never
                    ' entered an edit and skip it.
                    If Filled Then
                        Rs1.CancelUpdate()
                    End If
                    Rs1.MoveNext()
                End While

                ' EndDoc sends the finished pages to the printer after the last row. The message
                ' then reports that the directory has been printed, the form closes and EXPALL is
                ' shown.
                Printer.EndDoc()

                MsgBox("工廠名錄資料印好了 !!!!")
                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub

End Class
