' Prints the closing block of an invoice report on the VB6-compatible Printer. It prints a total
' line, then up to six additions and up to six deductions read from form text boxes, then a double
' rule under the total, and then hands off to JalrinexInvP2. Each text line is right-aligned by
' subtracting its measured width from FldPnt6 - EaMLen. The form fields CY, PAGEREST and Pag carry
' the vertical position, the space left on the page and the page number through every step. When a
' line does not fit, a continuation footer is printed, a new page is started and EngTitle is
' called with MTIT set to "2" before the line is placed.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Class OldOrigin
    Inherits System.Windows.Forms.Form

    Private Printer As New Printer 'Report Printer

    Dim XFont As System.Drawing.Font
    Private OMK As Object
    Private VOTP1 As Object
    Private Pag As Integer
    ''' <summary>
    ''' CY is the running vertical print position. CX and TX hold the start and end X of the rules
    ''' drawn under the total.
    ''' </summary>
    Private CX, CY, TX As Object
    ''' <summary>
    ''' LINH is the height taken by one printed line. It is subtracted from PAGEREST and added to CY
    ''' after every line.
    ''' </summary>
    Private LINH As Single
    ''' <summary>
    ''' PAGEREST is the space left on the current page and is reset to PAGEHIGH after each page
    ''' break. FldPnt6 - EaMLen is the right edge that lines end at, and FldPnt1 is the left margin
    ''' used for the continuation footer.
    ''' </summary>
    Private FONTSZ, FldPnt1, FldPnt6, EaMLen, PAGEREST, PAGEHIGH As Object
    Private MTIT As Object ' TITLE TYPE
    ''' <summary>
    ''' Only "Y" sends output to the printer. With any other value, CY, PAGEREST and Pag still
    ''' advance, so the layout is worked out without drawing anything.
    ''' </summary>
    Private TOPRINT As String
    Public Sub JalrinexInvP3()
        Dim EMX As Object
        EMX = 0
        ' Built at the same size as the printer font, so measured widths match the printed text.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Printer.FontSize = FONTSZ
        '=============== TOTAL(1)  =========================
        If PAGEREST >= LINH Then
            ' "N" labels the total with MTERM. Any other value uses MPTERM.
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & MTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                ' The measured width times 15 is taken off the right edge. For example, FldPnt6
                ' 10000, EaMLen 500 and a width of 100 give CurrentX 8000, so the text ends at
                ' 9500.
                Printer.CurrentX = FldPnt6 - EaMLen - (g.MeasureString(OMK, XFont).Width * 15)
                ' The total is printed 50 below CY, while the additions and deductions below are
                ' printed at CY itself.
                Printer.CurrentY = CY + 50
                If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & MTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00"))
            Else
                OMK = "TOTAL:  " & MPTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                Printer.CurrentX = FldPnt6 - EaMLen - (g.MeasureString(OMK, XFont).Width * 15)
                Printer.CurrentY = CY + 50
                If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & MPTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00"))
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        Else
            ' Page break: a footer with the current page number is printed at the left margin 10
            ' below CY, and then a new page is started.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            If TOPRINT = "Y" Then
                Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                Printer.NewPage()
            End If

            ' Pag advances even when nothing is printed, so page numbers stay consistent between a
            ' silent pass and a printed one.
            Pag = Pag + 1

            PAGEREST = PAGEHIGH
            ' After a break, output is always enabled for the rest of the report.
            TOPRINT = "Y"
            MTIT = "2"
            EngTitle()
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & MTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                Printer.CurrentX = FldPnt6 - EaMLen - (g.MeasureString(OMK, XFont).Width * 15)
                Printer.CurrentY = CY + 50
                If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & MTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00"))

            Else
                OMK = "TOTAL:  " & MPTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                Printer.CurrentX = FldPnt6 - EaMLen - (g.MeasureString(OMK, XFont).Width * 15)
                Printer.CurrentY = CY + 50
                If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & MPTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00"))
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        '----------------------------------------------------------------------------------------------------------------
        For df As Integer = 1 To 6
            ' Additions come in label/amount pairs named Text8 plus a number. df = 1 reads Text881
            ' and Text882, and df = 6 reads Text891 and Text892. A blank label skips the pair.
            If Trim(Me.Controls("Text8" & (df * 2 - 1 + 80)).Text) <> "" Then
                VOTP1 = Trim(Me.Controls("Text8" & (df * 2 - 1 + 80)).Text) & "..... + " & Trim(MDLR) & Trim(Format(Me.Controls("Text8" & (df * 2 - 1 + 81)).Text, "##,###,##0.00"))
                If (g.MeasureString(VOTP1, XFont).Width * 15) > EMX Then EMX = g.MeasureString(VOTP1, XFont).Width * 15
                ' Unlike the total, an addition stays on this page only when more than LINH
                ' remains.
                If PAGEREST > LINH Then
                    Printer.CurrentX = FldPnt6 - EaMLen - (g.MeasureString(VOTP1, XFont).Width * 15)
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(VOTP1)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    TOPRINT = "Y"
                    MTIT = "2"
                    EngTitle()
                    Printer.CurrentX = FldPnt6 - EaMLen - (g.MeasureString(VOTP1, XFont).Width * 15)
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(VOTP1)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            End If
        Next
        '----------------------------------------------------------------------------------------------------------------
        For dm As Integer = 1 To 6
            ' Deductions use the next pairs: dm = 1 reads Text893 and Text894, and dm = 6 reads
            ' Text8103 and Text8104. They are shown with "- " in place of "+ ".
            If Trim(Me.Controls("Text8" & (dm * 2 - 1 + 92)).Text) <> "" Then
                VOTP1 = Trim(Me.Controls("Text8" & (dm * 2 - 1 + 92)).Text) & "..... - " & MDLR & Trim(Format(Me.Controls("Text8" & (dm * 2 - 1 + 93)).Text, "##,###,##0.00"))
                If (g.MeasureString(VOTP1, XFont).Width * 15) > EMX Then EMX = g.MeasureString(VOTP1, XFont).Width * 15
                If PAGEREST > LINH Then
                    Printer.CurrentX = FldPnt6 - EaMLen - (g.MeasureString(VOTP1, XFont).Width * 15)
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(VOTP1)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If

                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    TOPRINT = "Y"
                    TOPRINT = "Y"
                    MTIT = "2"
                    EngTitle()
                    Printer.CurrentX = FldPnt6 - EaMLen - (g.MeasureString(VOTP1, XFont).Width * 15)
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(VOTP1)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            End If
        Next
        '----------------------------------------------------------------------------------------------------------------
        '============== FOR TOTAL  ==========
        If PAGEREST > LINH Then
            ' OMK still holds the total text built above, so the rules are sized to the total line
            ' and not to the last addition or deduction.
            Printer.CurrentX = FldPnt6 - EaMLen - (g.MeasureString(OMK, XFont).Width * 15)
            Printer.CurrentY = CY

            ' The rules start 100 left of where the total text starts and run to FldPnt6, past the
            ' text's right end by EaMLen.
            CX = Printer.CurrentX - 100
            TX = FldPnt6
            ' FontBold and DrawWidth are still set when JalrinexInvP2 runs.
            Printer.FontBold = True
            Printer.DrawWidth = 4
            If TOPRINT = "Y" Then
                ' The two lines are 70 apart, forming a double rule. They take up one LINH of page
                ' space like a text line.
                Printer.Line(CX, CY + 30, TX, CY + 30, , False)
                Printer.Line(CX, CY + 100, TX, CY + 100, , False)
            End If

            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        Else
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            If TOPRINT = "Y" Then
                Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                Printer.NewPage()
            End If
            Pag = Pag + 1

            PAGEREST = PAGEHIGH
            TOPRINT = "Y"
            MTIT = "2"
            EngTitle()
            Printer.CurrentX = FldPnt6 - EaMLen - (g.MeasureString(OMK, XFont).Width * 15)
            Printer.CurrentY = CY

            CX = Printer.CurrentX - 100
            TX = FldPnt6
            Printer.FontBold = True
            Printer.DrawWidth = 4
            If TOPRINT = "Y" Then
                Printer.Line(CX, CY + 30, TX, CY + 30, , False)
                Printer.Line(CX, CY + 100, TX, CY + 100, , False)
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        ' JalrinexInvP2 continues from the CY, PAGEREST and Pag left here.
        JalrinexInvP2()
    End Sub
End Class
