' Prints the packing list held in Rs1 through the VB6-compatible Printer object. PkP lays out the
' column positions from widths that PkFldLen sets, asks for a printer on the first run, and then
' walks the records. For each item it counts the lines it needs and writes them through PkFldKind
' and PkMix. When the page is full, it closes the page and repeats the heading and column titles.
' It relies on shared form-level state, such as CY, PAGEREST, Pag, LINH, MTIT and TOPRINT, that
' the helper methods also read and move, and it ends with PkP2 and a finish button.
Imports ADODB
Imports ADOX
Imports System.Deployment.Application
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    Public Sub PkP()
        Dim I As Integer

        For I = 0 To 30
            Me.Controls("Label1" & I).Visible = False
            Me.Controls("Text1" & I).Visible = False
        Next

        ' PkFldLen must run first, because the FldLen widths and the AUTOOPEN and TOOLONG flags
        ' read just below are set there.
        Call PkFldLen()
        If ExpTableStru.AUTOOPEN = "X" Then Exit Sub

        ' When TOOLONG is "Y", nothing is printed. A "CMB" quote type stops here, and any other
        ' type closes the recordset and connection before handing control to
        ' CallPiRcReturnToPkstm.
        If TOOLONG = "Y" Then
            If ExpTableStru.PIQT = "CMB" Then Exit Sub
            Call CloseRsConn()
            Call CallPiRcReturnToPkstm()
            Exit Sub
        End If

        ' FldPnt values are the x positions of the vertical rules, and FldChr values are where
        ' each column's text starts. Each one adds a gap and the previous width to its
        ' predecessor. For example, with EaMLen = 30, FldChr1 = 20 + 2 + 30 = 52, and FldLen1 =
        ' 400 gives FldChr2 = 52 + 10 + 400 = 462.
        FldPnt1 = 20
        FldChr1 = FldPnt1 + 2 + EaMLen
        FldChr2 = FldChr1 + 10 + FldLen1
        FldChr3 = FldChr2 + FldLen2
        FldChr4 = FldChr3 + FldLen3
        FldChr5 = FldChr4 + 10 + FldLen4
        FldPnt2 = FldChr5 + FldLen5 + EaMLen + 30
        FldChr6 = FldPnt2 + EaMLen
        FldPnt3 = FldChr6 + FldLen6 + EaMLen + 30
        FldChr7 = FldPnt3 + EaMLen
        FldPnt4 = FldChr7 + FldLen7 + EaMLen
        ' Column 8 keeps its own width only when none of the OptNbr options is chosen. Otherwise
        ' FldLen8 is set to 0 and FldPnt5 is placed on FldPnt4, so that column takes no space and
        ' the columns after it shift left.
        If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            FldChr8 = FldPnt4 + EaMLen
            FldPnt5 = FldChr8 + FldLen8 + EaMLen
            FldChr9 = FldPnt5 + EaMLen
        Else
            FldPnt5 = FldPnt4
            FldChr8 = FldPnt5 + EaMLen
            FldLen8 = 0
            FldChr9 = FldPnt5 + EaMLen
        End If
        FldPnt6 = FldChr9 + FldLen9 + EaMLen
        FldChr10 = FldPnt6 + EaMLen
        FldChr11 = FldChr10 + FldLen10
        FldChr12 = FldChr11 + 40 + FldLen11
        FldPnt7 = FldChr12 + FldLen12 + EaMLen + 10
        FldChr13 = FldPnt7 + EaMLen
        FldChr14 = FldChr13 + FldLen13
        FldPnt8 = FldChr14 + FldLen14 + EaMLen + 40
        FldChr15 = FldPnt8 + EaMLen
        FldChr16 = FldChr15 + FldLen15
        FldPnt9 = FldChr16 + FldLen16 + EaMLen + 40
        FldChr17 = FldPnt9 + EaMLen
        FldChr18 = FldChr17 + FldLen17
        FldPnt10 = FldChr18 + FldLen18 + EaMLen + 40
        FldChr19 = FldPnt10 + EaMLen
        FldPnt11 = FldChr19 + FldLen19 + EaMLen + 2

        ' The printer dialog appears only while FSTPRT is "Y". OK changes it to "N", so later
        ' calls print without asking again. Cancel changes it to "STOP", and the check below then
        ' ends the run.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            If AA <> vbOK Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                Dim defMySetName2 As String
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                defMySetName2 = ChoPrinter
                ' PrintUIEntry /y makes the chosen printer the Windows default. The shell call
                ' waits for it to finish, so the new Printer created next uses that printer.
                ' Quotes are removed from the name so they cannot break the quoted argument.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", Replace(defMySetName2, """", "")), AppWinStyle.MinimizedFocus, True)

                Printer = New Printer
            End If
        End If

        If FSTPRT = "STOP" Then

            ' On cancel, the form's controls are hidden and only CmdEnd is left, resized by the
            ' screen ratios, as the way back to the main screen.
            Call ControlHide()
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdEnd.Top = 2500 * ScrRate
            CmdEnd.Left = 2000 * ScrRate2
            CmdEnd.Height = 600 * ScrRate
            CmdEnd.Width = 5600 * ScrRate2
            Exit Sub

        End If

        ' HAVEPRT becomes "Y" once any record falls on a page chosen for printing. EndDoc is
        ' called only in that case.
        HAVEPRT = "N"

        ' PAGEHIGH is the usable height for the chosen paper, and PAGEREST counts down from it as
        ' lines are drawn. CX and CY reset the pen to the top-left starting point.
        If OptPaper0.Checked Then
            PAGEHIGH = 14000
        Else
            PAGEHIGH = 13000
        End If
        PAGEREST = PAGEHIGH
        CX = 20
        CY = 400
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.DrawStyle = 0
        Rect = 1
        Pag = 1
        I = 1
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' Records marked "*" in OTR1 are skipped. So are records with zero Q and a blank
            ' PKTYPE.
            If Rs1.Fields("OTR1").Value <> "*" Then
                If Rs1.Fields("Q").Value <> 0 Or Trim(Rs1.Fields("PKTYPE").Value) <> "" Then
                    TtlLin = 1
                    OMK = Rs1.Fields("PK2").Value
                    MON = Rs1.Fields("PK1").Value

                    ' TtlLin counts the printed lines for the item. The first description line is
                    ' always counted, and each non-blank description field from 2 to 10 adds one.
                    ' For example, if DESP1 to DESP3 are filled and the rest are blank, TtlLin is
                    ' 3. Format(X, "##") gives field names such as DESP1 and DESP10.
                    For X = 1 To 10

                        If OptDes0.Checked = True Then
                            DESVAR1 = "DESP" & Format(X, "##")
                        ElseIf OptDes1.Checked = True Then
                            DESVAR1 = "DESE" & Format(X, "##")
                        ElseIf OptDes2.Checked = True Then
                            DESVAR1 = "DESC" & Format(X, "##")
                        Else
                            DESVAR1 = "DES" & Format(X, "##")
                        End If

                        If X > 1 Then
                            If IsDBNull(Rs1.Fields(DESVAR1)) = False And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then TtlLin = TtlLin + 1
                        End If
                    Next

                    If OptBnd1.Checked = True Then

                        ' MeasureString returns a width in pixels. Multiplying by 15 turns it into
                        ' twips at 96 DPI, and LENPCNT then scales it. If the combined
                        ' brand/model/year text is narrower than column 9 it needs one extra line,
                        ' otherwise two, and it needs none when the option is off or the width is
                        ' 0.
                        If IsDBNull(Rs1.Fields("BRAND")) = False Or IsDBNull(Rs1.Fields("MODELA")) = False Or IsDBNull(Rs1.Fields("MODELB")) = False Then
                            Text69.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " &
                                                          Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT
                            Text620.Text = g.MeasureString(Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value), XFont).Width * 15 * LENPCNT
                            Text621.Text = g.MeasureString(Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value), XFont).Width * 15 * LENPCNT
                        Else
                            Text69.Text = 0
                            Text620.Text = 0
                            Text621.Text = 0
                        End If

                        If Text69.Text > 0 Then
                            If CDbl(Text69.Text) < FldLen9 Then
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

                    ' This decides whether the current page is really drawn. OptPage1 prints from
                    ' page Text57 onward, OptPage2 prints only that page, and the default prints
                    ' every page. Pages that are skipped are still laid out, so the page numbers
                    ' stay correct.
                    If OptPage1.Checked = True Then
                        If Pag >= Text57.Text Then
                            TOPRINT = "Y"
                            HAVEPRT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    ElseIf OptPage2.Checked = True Then
                        If Pag = Text57.Text Then
                            TOPRINT = "Y"
                            HAVEPRT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                        HAVEPRT = "Y"
                    End If

                    ' Rect is 1 only for the first qualifying record. That pass draws the title,
                    ' the heavy outer box, and the column rules and titles, calls PkFldKind with
                    ' MTIT "1", and then moves on without entering the per-line branch.
                    If Rect = 1 Then

                        Printer.CurrentX = CX
                        Printer.CurrentY = CY

                        ' MTIT "0" asks EngTitle for the first-page heading, and "1" asks for the
                        ' heading used on later pages.
                        If Pag = 1 Then
                            MTIT = "0"
                            Call EngTitle()
                        Else
                            MTIT = "1"
                            Call EngTitle()
                        End If

                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 300
                        LINH = 300
                        CY = Printer.CurrentY + 100
                        Printer.DrawWidth = 4
                        If TOPRINT = "Y" Then
                            ' The thick border of the column-title band runs from FldPnt1 to
                            ' FldPnt11, LINH (300) deep, and the thinner rules that follow divide
                            ' it at each inner column point.
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
                            Printer.Line(FldPnt1, CY, FldPnt11, CY)
                            Printer.Line(FldPnt1, CY + LINH, FldPnt11, CY + LINH)
                        End If

                        Printer.DrawWidth = 2

                        If TOPRINT = "Y" Then
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)                 'BOX STYLE
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)                 'BOX UIT
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)                 'BOX QTY
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)                 'BOX RATE
                            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)                 'BOX RATE
                            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)                 'BOX AMT1
                            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)                 'BOX AMT2
                            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)                 'BOX MEAS
                            Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)               'BOX REMARK
                        End If
                        Call PkClmTle()

                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        ' On page 1 only, Text820 and, if present, Text821 are printed as extra
                        ' centered lines, each 300 high. When Text821 is blank, a plain closing
                        ' rule is drawn under Text820 instead.
                        If Pag = 1 Then
                            If Trim(Text820.Text) <> "" Then
                                LINH = 300
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                Printer.DrawWidth = 4
                                If TOPRINT = "Y" Then
                                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                    Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
                                End If

                                ' The centering x is (box width − 10 − text width in twips) / 2.
                                ' For example, with FldPnt1 = 20, FldPnt11 = 10020 and a 200-pixel
                                ' text, it is (10000 − 10 − 3000) / 2 = 3495.
                                Printer.CurrentX = ((((FldPnt11 - FldPnt1) - 10) - (g.MeasureString(Text820.Text, XFont).Width * 15)) / 2)
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Print(Text820.Text)
                                End If


                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH

                                If Trim(Text821.Text) <> "" Then
                                    Printer.CurrentX = FldPnt1
                                    Printer.CurrentY = CY
                                    Printer.DrawWidth = 4
                                    If TOPRINT = "Y" Then
                                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
                                    End If
                                    Printer.CurrentX = ((((FldPnt11 - FldPnt1) - 10) - (g.MeasureString(Text821.Text, XFont).Width * 15)) / 2)
                                    Printer.CurrentY = CY
                                    If TOPRINT = "Y" Then
                                        Printer.Print(Text821.Text)
                                    End If

                                    Printer.DrawWidth = 2
                                    Printer.CurrentX = FldPnt1
                                    Printer.CurrentY = CY + LINH
                                    If TOPRINT = "Y" Then
                                        Printer.Line(FldPnt1, CY + LINH, FldPnt11, CY + LINH)
                                    End If

                                    PAGEREST = PAGEREST - 250
                                    CY = CY + LINH
                                Else
                                    Printer.CurrentX = FldPnt1
                                    Printer.CurrentY = CY
                                    Printer.DrawWidth = 2
                                    If TOPRINT = "Y" Then
                                        Printer.Line(FldPnt1, CY, FldPnt11, CY)
                                    End If
                                End If


                            End If
                        End If
                        MTIT = "1"
                        I = 1
                        xxi = I
                        Call PkFldKind()

                        Rect = Rect + 1
                        Rs1.MoveNext()
                    Else
                        For I = 1 To TtlLin
                            xxi = I
                            ' A line is written only while the remaining height can hold it. On
                            ' the item's last line, if PK2 is non-zero, PkMix adds one more line
                            ' of LINH.
                            If PAGEREST >= LINH Then
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                CY = Printer.CurrentY
                                LINH = 300

                                MTIT = "2"
                                Call PkFldKind()
                                If TtlLin = I And OMK <> 0 Then
                                    MTIT = "M1"
                                    Call PkMix()
                                    PAGEREST = PAGEREST - LINH
                                    CY = CY + LINH
                                End If

                            Else
                                I = I - 1
                                xxi = I

                                ' Closes the full page with a thick rule and a bold "PAGE n"
                                ' label. The label is right-aligned 300 twips inside the right
                                ' border, and its width is measured with XFont.
                                Printer.DrawWidth = 4
                                Printer.FontBold = True
                                If TOPRINT = "Y" Then
                                    Printer.Line(FldPnt1, CY, FldPnt11, CY)
                                End If

                                CY = CY + 10
                                Printer.CurrentY = CY
                                Printer.FontSize = FONTSZ
                                Printer.FontBold = True

                                Printer.CurrentX = FldPnt11 - g.MeasureString("PAGE   " & Format(Pag, "####"), XFont).Width * 15 - 300
                                If TOPRINT = "Y" Then
                                    Printer.Print("PAGE   " & Format(Pag, "####"))
                                End If
                                Printer.FontBold = False
                                Printer.DrawWidth = 2

                                ' After the page number goes up, CY and PAGEREST are reset for the
                                ' new page. NewPage is sent only when the page just finished was
                                ' printed, so skipped pages produce no blank sheets.
                                Pag = Pag + 1

                                CX = 20
                                CY = 400
                                PAGEREST = PAGEHIGH
                                If TOPRINT = "Y" Then
                                    Printer.NewPage()

                                End If

                                ' TOPRINT is worked out again for the new page number with the
                                ' same rules as above. HAVEPRT is not changed here.
                                If OptPage1.Checked = True Then
                                    If Pag >= Text57.Text Then
                                        TOPRINT = "Y"
                                    Else
                                        TOPRINT = "N"

                                    End If
                                ElseIf OptPage2.Checked = True Then
                                    If Pag = Text57.Text Then
                                        TOPRINT = "Y"

                                    Else
                                        TOPRINT = "N"
                                    End If
                                Else
                                    TOPRINT = "Y"

                                End If

                                MTIT = "1"
                                Call EngTitle()

                                ' PAGTRN "Y" marks that a page break happened inside an item, and
                                ' the heading and column-title band are then redrawn just as on
                                ' the first page.
                                PAGTRN = "Y"
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY + 300
                                LINH = 300
                                CY = Printer.CurrentY + 100
                                Printer.DrawWidth = 4

                                If TOPRINT = "Y" Then
                                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                    Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH)
                                    Printer.Line(FldPnt1, CY, FldPnt11, CY)
                                    Printer.Line(FldPnt1, CY + LINH, FldPnt11, CY + LINH)
                                End If

                                Printer.DrawWidth = 2

                                If TOPRINT = "Y" Then
                                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)                 'BOX STYLE
                                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)                 'BOX UIT
                                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)                 'BOX QTY
                                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)                 'BOX QTY
                                    Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)                 'BOX QTY
                                    Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)                 'BOX AMT1
                                    Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)                 'BOX AMT2
                                    Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)                 'BOX MEAS
                                    Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH)               'BOX REMARK
                                End If
                                Call PkClmTle()

                                PAGEREST = PAGEREST - LINH
                                CY = CY + LINH
                            End If

                        Next I

                        ' The rule under an item depends on its data. NMK "Y" draws a thin line
                        ' that leaves the gap between FldPnt2 and FldPnt4 open. Records with zero
                        ' PK2, NW and GW get a thin line starting at FldPnt2, whether PK1 is zero
                        ' or not. Every other record gets a heavier rule across the full width.
                        If Not IsDBNull(Rs1.Fields("NMK")) And Rs1.Fields("NMK").Value = "Y" Then

                            Printer.DrawWidth = 1
                            If TOPRINT = "Y" Then
                                Printer.Line(FldPnt1, CY, FldPnt2, CY)
                                Printer.Line(FldPnt4, CY, FldPnt11, CY)
                            End If
                        ElseIf Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then

                            Printer.DrawWidth = 1
                            If TOPRINT = "Y" Then
                                Printer.Line(FldPnt2, CY, FldPnt11, CY)
                            End If
                        ElseIf Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then


                            Printer.DrawWidth = 1
                            If TOPRINT = "Y" Then
                                Printer.Line(FldPnt2, CY, FldPnt11, CY)
                            End If
                        Else

                            Printer.DrawWidth = 3
                            If TOPRINT = "Y" Then
                                Printer.Line(FldPnt1, CY, FldPnt11, CY)
                            End If
                        End If

                        Rs1.MoveNext()

                    End If

                Else
                    Rs1.MoveNext()
                End If
            Else
                Rs1.MoveNext()
            End If
        Loop

        ' The thick closing rule is drawn only if the last page is being printed. PkP2 then adds
        ' whatever follows the item rows.
        If TOPRINT = "Y" Then
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt11, CY)
        End If
        Call PkP2()

        ' EndDoc sends the job only when at least one page was chosen for printing. After that,
        ' the form is cleared down to CmdEnd, which now reports that printing is done.
        If HAVEPRT = "Y" Then Printer.EndDoc()

        Call ControlHide()
        CmdEnd.Visible = True
        CmdEnd.Text = "印好了, 請點一下這裏 !!"
        CmdEnd.Top = 1750 * ScrRate
        CmdEnd.Left = 1500 * ScrRate2
        CmdEnd.Height = 500 * ScrRate
        CmdEnd.Width = 2000 * ScrRate2


    End Sub
End Class
