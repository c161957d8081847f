' Prints enquiry sheets, one print document per factory that has a print mark, each listing that
' factory's items in a ruled table. It first makes repeated passes over the item recordset Rs1 to
' find the widest text of every column, dropping the font size by one point until the columns fit
' a width of 10773 with room to spare. From those widths it sets class-level column rule positions
' (FldPnt*) and text start positions (FldChr*). EnqTitle, EnqClmTle and EnqFldKind draw the title,
' the column heads and each item line from these fields, together with MTIT, xxi and CY. Along the
' way it can rewrite ITMREC numbers in Rs1 and clears each printed factory's PRTMK in Rs19.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    'PRINT FROM PROGRAM'S DESK
    Sub PiQtEnqPrt()
        ControlHide()
        Dim PrtDone As String = ""
        ' Printing starts at 11 points. DifLen starts at 0 so the fitting loop below runs at least
        ' once.
        FONTSZ = 11 : DifLen = 0
        ' Each pass measures every record at the current FONTSZ. When the columns leave less than
        ' 14 units of slack, the font shrinks by one point and the pass repeats.
        Do While DifLen < 14
            ' The widest-so-far values are reset on each pass, so widths measured at a larger font
            ' from an earlier pass do not carry over.
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0
            FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
            ' XFont is used only for measuring text, and it matches the font the printer is later
            ' given.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
            TAMT = 0
            ' PIRECNO supplies the new sequential item numbers 1, 2, 3… for the renumbering below.
            PIRECNO = 1
            Rs1.Requery(-1)
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' When MPUMK is null or blank, each record's ITMREC is overwritten with its
                ' position in ITMREC index order and saved. This happens again on every font pass.
                If IsDBNull(MPUMK) Or Trim(MPUMK) = "" Then
                    Rs1.Fields("ITMREC").Value = PIRECNO
                    Rs1.Update()
                    PIRECNO = PIRECNO + 1
                End If
                If OptIndex1.Checked Then
                    ' Widths are scaled by 15 into the units used for printer positions. The
                    ' Text6x boxes only hold numbers here and are read back with CDbl. OptIndex1
                    ' chooses whether the first column shows CSREC or ITMREC. The trailing "." is
                    ' measured with it.
                    Text61.Text = g.MeasureString(Rs1.Fields("CSREC").Value & ".", XFont).Width * 15 'REC
                Else
                    Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 'REC
                End If
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                ' OptNbr10 means no number column, so both number widths stay 0.
                If OptNbr10.Checked Then
                    FldLen2 = 0 : FldLen3 = 0
                End If
                ' Options 0 to 3 show a single number column (PINBR, NBR, OURNBR or FCTYNBR), so
                ' only FldLen2 grows and FldLen3 stays 0.
                If OptNbr0.Checked Then
                    Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 'FCTY
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr1.Checked Then
                    Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 'FACT-NBR
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr2.Checked Then
                    Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 'OUR-NBR
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr3.Checked Then
                    Text62.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 'FCTY-NBR
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                ' Options 4 to 9 show two number columns. FldLen2 takes the first and FldLen3 the
                ' second: 4 is PINBR+NBR, 5 PINBR+OURNBR, 6 PINBR+FCTYNBR, 7 NBR+OURNBR, 8
                ' NBR+FCTYNBR, 9 OURNBR+FCTYNBR.
                If OptNbr4.Checked Then
                    Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 'FCTY
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 'FACT-NBR
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr5.Checked Then
                    Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 'FCTY
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 'OUR-NBR
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr6.Checked Then
                    Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 'FCTY
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 'FCTY-NBR
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr7.Checked Then
                    Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 'FACT-NBR
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 'OUR-NBR
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr8.Checked Then
                    Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 'FACT-NBR
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 'FCTY-NBR
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr9.Checked Then
                    Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 'OUR-NBR
                    If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 'FCTY-NBR
                    If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                ' The description column is as wide as the widest of ten lines, DES1..DES10 or
                ' DESP1..DESP10. Format(Lti, "##") gives "1" to "10" with no padding. A null line
                ' counts as width 0.
                Lti = 1
                Do While Lti <= 10
                    If OptWord1.Checked Then
                        DESVAR1 = "DES" & Format(Lti, "##")
                    Else
                        DESVAR1 = "DESP" & Format(Lti, "##")
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                        Text64.Text = g.MeasureString(Trim(Rs1.Fields(DESVAR1).Value), XFont).Width * 15 'NAME
                    Else
                        Text64.Text = 0
                    End If
                    If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                    Lti = Lti + 1
                Loop
                ' Brand, both models and year are measured as one string. Under 3600 units it sets
                ' the description width as a single line. Otherwise it is split into BRAND+MODELA
                ' and MODELB+YEA, and the wider half can widen the column.
                If OptBnd1.Checked Then
                    If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                        Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value & "") + Trim(Rs1.Fields("MODELB").Value & "") + Trim(Rs1.Fields("YEA").Value & ""), XFont).Width * 15 'NAME
                        Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value & ""), XFont).Width * 15 'NAME
                        Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value & "") + Trim(Rs1.Fields("YEA").Value & ""), XFont).Width * 15 'NAME
                    Else
                        Text64.Text = 0
                        Text610.Text = 0
                        Text611.Text = 0
                    End If
                    If CDbl(Text64.Text) > FldLen4 Then
                        If CDbl(Text64.Text) < 3600 Then
                            FldLen4 = CDbl(Text64.Text)
                            BndLin = 1
                        Else
                            BndLin = 2
                            If CDbl(Text610.Text) > FldLen4 Then FldLen4 = CDbl(Text610.Text)
                            If CDbl(Text611.Text) > FldLen4 Then FldLen4 = CDbl(Text611.Text)
                        End If
                    End If
                Else
                    BndLin = 0
                End If
                ' Quantity and unit are measured separately because they are placed one after the
                ' other inside the same cell.
                Text65.Text = g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15 'QTY
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Text66.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15 'UNIT
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                ' Cases STA, STB and STM read the price from PICST; others read it from CST. The
                ' OptDci buttons pick 0, 1, 3 or 4 decimals, otherwise 2. A zero price contributes
                ' width 0.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    If Rs1.Fields("PICST").Value <> 0 Then 'CST.PRICE
                        If OptDci0.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "##########"), XFont).Width * 15 'NAME
                        ElseIf OptDci1.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "#######0.0"), XFont).Width * 15 'NAME
                        ElseIf OptDci3.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "#####0.000"), XFont).Width * 15 'NAME
                        ElseIf OptDci4.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "####0.0000"), XFont).Width * 15 'NAME
                        Else
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "######0.00"), XFont).Width * 15 'NAME
                        End If
                    Else
                        Text67.Text = "0"
                    End If
                Else
                    If Rs1.Fields("CST").Value <> 0 Then 'CST.PRICE
                        If OptDci0.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "##########"), XFont).Width * 15 'NAME
                        ElseIf OptDci1.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#######0.0"), XFont).Width * 15 'NAME
                        ElseIf OptDci3.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "#####0.000"), XFont).Width * 15 'NAME
                        ElseIf OptDci4.Checked Then
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "####0.0000"), XFont).Width * 15 'NAME
                        Else
                            Text67.Text = g.MeasureString(Format(Rs1.Fields("CST").Value, "######0.00"), XFont).Width * 15 'NAME
                        End If
                    Else
                        Text67.Text = "0"
                    End If
                End If
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                ' The pack text "QNTY/PACK" (for example "12/1.500") is measured only when both
                ' fields are non-null and non-zero.
                If Not IsDBNull(Rs1.Fields("QNTY").Value) And Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Rs1.Fields("PACK").Value <> 0 Then
                    Text68.Text = g.MeasureString(Format(Rs1.Fields("QNTY").Value, "#####") + "/" & Format(Rs1.Fields("PACK").Value, "#0.000"), XFont).Width * 15 'NAME
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                End If
                ' The W123 column width is taken from an empty string, so FldLen9 is whatever
                ' MeasureString reports for "".
                Text69.Text = g.MeasureString("", XFont).Width * 15 'W123
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                Rs1.MoveNext()
            Loop
            ' FldLen9 is counted twice because the W123 width is added at two places in the layout
            ' (FldChr8 and FldPnt8).
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2
            ' DifLen is the slack left on a 10773-wide line after the columns and a margin of 18.
            ' For example, TtlWidth 9000 gives DifLen 1755.
            DifLen = 10773 - TtlWidth - 18
            If DifLen >= 14 Then
                ' With two number columns there are 7 cells, otherwise 6. EaMLen is half of each
                ' cell's share of the slack, used as padding on both sides of the text. For 1755
                ' that is Int(1755/7/2) = 125 or Int(1755/6/2) = 146.
                If Not OptNbr10.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked And Not OptNbr2.Checked And Not OptNbr3.Checked Then
                    EaMLen = Int(DifLen / 7 / 2)
                Else
                    EaMLen = Int(DifLen / 6 / 2)
                End If
            Else
                ' The columns do not fit, so the next pass measures again one point smaller.
                FONTSZ -= 1
            End If
        Loop
        'SET.COLUMN.POINT
        FldPnt1 = 300 'Count
        ' FldPnt values are vertical rule positions and FldChr values are text start positions.
        ' Each cell is padding, then the widest text, then padding. For example, EaMLen 125 and
        ' FldLen1 400 give FldChr1 = 428, FldPnt2 = 953 and FldChr2 = 1080.
        FldChr1 = FldPnt1 + 3 + EaMLen 'ITM-REC 
        FldPnt2 = FldChr1 + FldLen1 + EaMLen 'CODE*
        FldChr2 = FldPnt2 + 2 + EaMLen 'FCTY*
        ' With two number columns, each gets its own cell, separated by the rule at FldPnt3.
        If Not OptNbr10.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked And Not OptNbr2.Checked And Not OptNbr3.Checked Then
            FldPnt3 = FldChr2 + FldLen2 + EaMLen 'FCTY*
            FldChr3 = FldPnt3 + 2 + EaMLen 'NBR
            FldPnt4 = FldChr3 + FldLen3 + EaMLen 'NAME*
        Else
            ' With one or no number column, FldPnt3 coincides with FldPnt2, so no extra cell
            ' appears. The single number's width FldLen2 sets where the description cell starts.
            FldPnt3 = FldPnt2 'FCTY*
            FldChr3 = FldPnt3 + 2 + EaMLen 'NBR
            FldLen3 = 0
            FldPnt4 = FldChr3 + FldLen2 + EaMLen 'NAME*
        End If
        FldChr4 = FldPnt4 + 2 + EaMLen
        FldPnt5 = FldChr4 + FldLen4 + EaMLen 'QTY*
        ' QTY text starts here and UNIT follows 2 units after the widest quantity, so both share
        ' the cell that closes at FldPnt6.
        FldChr5 = FldPnt5 + 2 + EaMLen - 2 'UNIT* 
        FldChr6 = FldChr5 + FldLen5 + 2
        FldPnt6 = FldChr6 + FldLen6 + EaMLen
        ' The price cell holds a W123 slot (FldChr7), then the price at FldChr8, and closes at
        ' FldPnt7.
        FldChr7 = FldPnt6 + 2 + EaMLen - 2 'DATA-C*
        FldChr8 = FldChr7 + FldLen9 + 2  'S/P
        FldPnt7 = FldChr8 + FldLen7 + EaMLen  'PRICE*
        FldChr9 = FldPnt7
        ' The last cell holds a second W123 slot and the pack text. FldPnt8 is the table's right
        ' border.
        FldChr10 = FldPnt7 + 2 + EaMLen 'W123*
        FldPnt8 = FldChr10 + FldLen9 + FldLen8 + EaMLen - 2 'NAME*
        ' Only when FSTPRT is "Y" is the user asked to choose a printer. Any dialog result other
        ' than 1 (OK) cancels the run by setting FSTPRT to "STOP".
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' The chosen printer is made the system default through printui. Shell waits for
                ' it to finish, so the Printer object on the next line is created with that
                ' default already in place.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)
                Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
            End If
        End If
        Dim LinNo As Double
        If FSTPRT <> "STOP" Then
            ' The usable page height comes from Text55. PAGEREST is the height still free on the
            ' current page.
            PAGEHIGH = CDbl(Text55.Text)
            PAGEREST = PAGEHIGH
            CX = 300 : CY = 400
            Rs19.MoveFirst()
            ' Each factory in Rs19 with a non-empty PRTMK gets its own document. Its PRTMK is
            ' cleared and saved, so it is not printed again.
            Do While Not Rs19.EOF
                If Rs19.Fields("PRTMK").Value = "" Then Rs19.MoveNext() : Continue Do
                MFA = Rs19.Fields("CODE").Value
                ' The placeholder code "ZZZZZZZZ" becomes an empty MFA, so it matches items whose
                ' FCTY is empty.
                If MFA = "ZZZZZZZZ" Then MFA = ""
                ' Text61 to Text63 now hold the factory's heading strings instead of widths.
                ' ELBEFEN cases leave the factory code out of the first line.
                If CaseType = "ELBEFEN" Then
                    Text61.Text = Rs19.Fields("MAILCODE").Value & "  " & Rs19.Fields("NAME").Value
                Else
                    Text61.Text = Rs19.Fields("MAILCODE").Value & "  " & Rs19.Fields("NAME").Value & "  " & "[代碼]: " & Rs19.Fields("CODE").Value
                End If
                Text62.Text = Rs19.Fields("ADD1").Value & Rs19.Fields("ADD2").Value
                Text63.Text = "電話:  " & Rs19.Fields("TEL1").Value & ", " & Rs19.Fields("TEL2").Value & "   " & _
                "傳真:  " & Rs19.Fields("FAX1").Value & ", " & Rs19.Fields("FAX2").Value
                Rs19.Fields("PRTMK").Value = ""
                Rs19.Update()
                PAGEREST = PAGEHIGH
                CX = 300 : CY = 400
                ' Each factory's document restarts at the top of page 1, with the font size
                ' settled by the fitting loop.
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", CType(FONTSZ, Single))

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.DrawStyle = 0
                ' Rect = 1 sends the next printable item through the branch that draws the title
                ' and column header first. Pag numbers the pages.
                Rect = 1 : Pag = 1
                Rs1.MoveFirst()
                If Not Rs1.EOF Then
                    Do While Not Rs1.EOF 'Each reccord
                        ' The form's caption shows which factory is being processed.
                        Text = "系統在處理 " & MFA & " 工廠是否要詢價 !!!"
                        ' With OptPSRec0 checked, items with a quantity of 0 or less are skipped.
                        ' Otherwise every quantity is printed.
                        If OptPSRec0.Checked Then
                            If Rs1.Fields("QTY").Value > 0 Then
                                Qty0PorNo = "P"
                            Else
                                Qty0PorNo = "N"
                            End If
                        Else
                            Qty0PorNo = "P"
                        End If
                        If Qty0PorNo <> "P" Then
                            Rs1.MoveNext() : Continue Do
                        End If
                        If Rs1.Fields("FCTY").Value <> MFA Then
                            Rs1.MoveNext() : Continue Do
                        End If
                        ' CSTPON "P" or "B" prints every item of the factory. Otherwise only items
                        ' with no price are printed, meaning a null or zero PICST for STA/STB/STM
                        ' cases, or CST for other cases.
                        If CSTPON = "P" Or CSTPON = "B" Then
                            ENQPRT = "Y"
                        Else
                            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                                If IsDBNull(Rs1.Fields("PICST").Value) Or Rs1.Fields("PICST").Value = 0 Then
                                    ENQPRT = "Y"
                                Else
                                    ENQPRT = "N"
                                End If
                            Else
                                If IsDBNull(Rs1.Fields("CST").Value) Or Rs1.Fields("CST").Value = 0 Then
                                    ENQPRT = "Y"
                                Else
                                    ENQPRT = "N"
                                End If
                            End If
                        End If
                        If ENQPRT = "Y" Then
                            PrtDone = "Y"
                            ' TtlLin counts the printed lines of the item. The first description
                            ' line always counts, further lines count only if non-blank, and the
                            ' brand lines are added after.
                            TtlLin = 1
                            Lti = 1
                            Do While Lti <= 10
                                If OptWord1.Checked Then
                                    DESVAR1 = "DES" & Format(Lti, "##")
                                Else
                                    DESVAR1 = "DESP" & Format(Lti, "##")
                                End If
                                If Lti > 1 Then
                                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                        TtlLin = TtlLin + 1
                                    End If
                                End If
                                Lti = Lti + 1
                            Loop
                            If OptBnd1.Checked Then
                                If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
                                    Text64.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value & "") + Trim(Rs1.Fields("MODELB").Value & "") + Trim(Rs1.Fields("YEA").Value & ""), XFont).Width * 15 'NAME
                                    Text610.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) + Trim(Rs1.Fields("MODELA").Value & ""), XFont).Width * 15 'NAME
                                    Text611.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value & "") + Trim(Rs1.Fields("YEA").Value & ""), XFont).Width * 15 'NAME
                                Else
                                    Text64.Text = 0
                                    Text610.Text = 0
                                    Text611.Text = 0
                                End If
                                ' The brand takes one line if its combined width is below the
                                ' description column width, two lines otherwise, and none when it
                                ' measures 0 or is not shown.
                                If CDbl(Text64.Text) > 0 Then
                                    If CDbl(Text64.Text) < FldLen4 Then
                                        BndLin = 1
                                    Else
                                        BndLin = 2
                                    End If
                                Else
                                    BndLin = 0
                                End If
                            Else
                                BndLin = 0
                            End If
                            TtlLin = TtlLin + BndLin
                            ' On the Rect = 1 path the title is drawn with MTIT "0" on page 1 and
                            ' "1" after that. Then a 300-high header box gets a thick outline and
                            ' thin column rules.
                            If Rect = 1 Then
                                Printer.CurrentX = CX : Printer.CurrentY = CY
                                If Pag = 1 Then
                                    MTIT = "0"
                                    EnqTitle()
                                Else
                                    MTIT = "1"
                                    EnqTitle()
                                End If
                                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 300
                                ' The header row sits 100 below a point 300 under the title's last
                                ' CY.
                                LINH = 300 : CY = Printer.CurrentY + 100
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                Printer.DrawWidth = 1
                                'Start New Line
                                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                                EnqClmTle()
                                MTIT = "1" : LinNo = 1 : xxi = LinNo : EnqFldKind()
                                Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                Rs1.MoveNext() : Continue Do
                            Else
                                ' xxi tells EnqFldKind which of the item's lines to draw. MTIT "2"
                                ' marks an ordinary body line.
                                For LinNo = 1 To TtlLin
                                    xxi = LinNo
                                    ' A line is drawn only when at least one row height (LINH) of
                                    ' page is still free.
                                    If PAGEREST >= LINH Then
                                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                                        CY = Printer.CurrentY : LINH = 300
                                        MTIT = "2"
                                        EnqFldKind()
                                    Else
                                        LinNo -= 1
                                        Printer.FontBold = True
                                        Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                        CY = CY + 10
                                        Printer.CurrentY = CY : Printer.FontSize = FONTSZ : Printer.FontBold = True
                                        ' The page label is right-aligned to end 300 inside the
                                        ' right border, using its measured width scaled by 15.
                                        Printer.CurrentX = FldPnt8 - g.MeasureString("PAGE   " & Format(Pag, "####"), XFont).Width * 15 - 300
                                        Printer.Print("PAGE   " & Format(Pag, "####"))
                                        Printer.FontBold = False
                                        Pag = Pag + 1
                                        CX = 300 : CY = 400
                                        PAGEREST = PAGEHIGH
                                        ' The new page repeats the title (MTIT "1") and the ruled
                                        ' column header before the retried line.
                                        Printer.NewPage()
                                        MTIT = "1"
                                        EnqTitle()
                                        PAGTRN = "Y"
                                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 300
                                        LINH = 300 : CY = Printer.CurrentY + 100
                                        Printer.DrawWidth = 4
                                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                        Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                        Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                        Printer.DrawWidth = 1
                                        'Start New Line
                                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                                        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                                        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                                        EnqClmTle()
                                        ' CY moves below the header row so the next line starts
                                        ' under it.
                                        CY = CY + LINH
                                    End If
                                Next
                                Rs1.MoveNext()
                            End If
                        Else
                            Rs1.MoveNext()
                        End If
                    Loop
                    ' A closing rule is drawn and the document ended only if this factory printed
                    ' at least one item. PrtDone is reset so the next factory starts fresh.
                    If PrtDone = "Y" Then
                        Printer.Line(FldPnt1, CY, FldPnt8, CY)
                        Printer.EndDoc()
                        PrtDone = "N"
                    End If
                End If
                Rs19.MoveNext()
            Loop
            ' The finish button is sized and placed from base values scaled by ScrRate vertically
            ' and ScrRate2 horizontally.
            CmdEnd.Visible = True
            CmdEnd.Text = "印好了, 請點一下這裏 !!"
            CmdEnd.Top = ScrRate * 1750 : CmdEnd.Left = ScrRate2 * 1500
            CmdEnd.Height = ScrRate * 500 : CmdEnd.Width = ScrRate2 * 2000
        Else
            ' When the printer choice was cancelled, nothing is printed and the same button offers
            ' to end the run.
            CmdEnd.Visible = True
            CmdEnd.Text = "印表取消了, 請點這裏結束 !!"
            CmdEnd.Top = ScrRate * 1750 : CmdEnd.Left = ScrRate2 * 1500
            CmdEnd.Height = ScrRate * 500 : CmdEnd.Width = ScrRate2 * 2000
        End If
    End Sub

End Class
