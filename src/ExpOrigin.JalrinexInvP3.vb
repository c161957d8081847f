' Prints the closing section of an invoice to the VB6-compatible Printer: a total line, then up to
' six added charges and six deductions taken from the form's text boxes, then a double rule. Each
' line is right-aligned so its text ends EaMLen before FldPnt6. Every line first checks PAGEREST
' against LINH; when it does not fit, the code prints a continuation footer, starts a new page and
' calls EngTitle before printing. CY, PAGEREST, Pag and TOPRINT are shared form state that
' JalrinexInvP2 picks up afterwards.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All output goes through this one Printer instance, so font, bold and line width settings
    ''' carry over between calls.
    ''' </summary>
    Dim Printer As New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer

    Dim XFont As System.Drawing.Font
    ''' <summary>
    ''' Holds the total-line text, which sets the width of the double rule at the end.
    ''' </summary>
    Dim OMK As Object
    Dim VOTP1 As Object
    Dim OTEXPN As Object
    Dim Pag As Integer
    Dim CX, CY, TX As Object
    Dim LINH As Single
    Dim FONTSZ, FldPnt1, FldPnt6, EaMLen As Object
    ''' <summary>
    ''' PAGEREST is the vertical space left on the current page and is reset to PAGEHIGH on each new
    ''' page.
    ''' </summary>
    Dim PAGEREST, PAGEHIGH, MTIT As Object
    ''' <summary>
    ''' Output is drawn only when this is "Y". Otherwise CY, PAGEREST and Pag still advance, so a
    ''' run lays out the pages without printing.
    ''' </summary>
    Dim TOPRINT As String
    '_________________________________________________________________________________________________________________________
    Sub JalrinexInvP3()

        Dim XV As Object

        XV = 0
        ' Built at the printer's font size so that MeasureString widths match the printed text.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Printer.FontSize = FONTSZ

        ' This first check uses >=, while the later lines use >. A total line fits exactly when
        ' PAGEREST equals LINH.
        If PAGEREST >= LINH Then
            ' OTEXPN of "N" picks the MTERM caption; any other value uses MPTERM.
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                ' Right-aligns the text: the measured width is scaled by 15 into printer units.
                ' For example, a width of 100 places the text start 1500 units left of FldPnt6 -
                ' EaMLen.
                Printer.CurrentX = FldPnt6 - EaMLen - g.MeasureString(OMK, XFont).Width * 15
                Printer.CurrentY = CY + 50
                If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                Printer.CurrentX = FldPnt6 - EaMLen - g.MeasureString(OMK, XFont).Width * 15
                Printer.CurrentY = CY + 50
                If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
            End If

            ' Every printed line uses one LINH of height, whether or not TOPRINT allowed it to be
            ' drawn.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        Else
            ' Page break: the footer goes just below the last line, and Pag is the number of the
            ' page being closed.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            If TOPRINT = "Y" Then
                Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                Printer.NewPage()
            End If

            ' TOPRINT is forced to "Y", so every page after a break is printed. MTIT "2" is set
            ' before EngTitle draws the header.
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
            TOPRINT = "Y"
            MTIT = "2"
            EngTitle()
            If OTEXPN = "N" Then
                OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                Printer.CurrentX = FldPnt6 - EaMLen - g.MeasureString(OMK, XFont).Width * 15
                Printer.CurrentY = CY + 50
                If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
            Else
                OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                Printer.CurrentX = FldPnt6 - EaMLen - g.MeasureString(OMK, XFont).Width * 15
                Printer.CurrentY = CY + 50
                If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
            End If

            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If

        For I As Integer = 1 To 6
            If Trim(Me.Controls("Text8" & I * 2 - 1 + 80).Text) <> "" Then
                ' Val turns non-numeric text into 0, so that amount prints as 0.00. The format
                ' adds thousands separators, so 1234.5 becomes 1,234.50.
                VOTP1 = Trim(Me.Controls("Text8" & I * 2 - 1 + 80).Text) & "..... + " & Trim(ExpTableStru.MDLR) & Trim(Format(Val(Me.Controls("Text8" & I * 2 - 1 + 81).Text), "##,###,##0.00"))
                If g.MeasureString(VOTP1, XFont).Width * 15 > XV Then
                    XV = g.MeasureString(VOTP1, XFont).Width * 15
                End If
                ' For example, with PAGEREST 300 and LINH 200, this line prints and leaves 100.
                ' The next line then forces a page break.
                If PAGEREST > LINH Then
                    Printer.CurrentX = FldPnt6 - EaMLen - g.MeasureString(VOTP1, XFont).Width * 15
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
                    Printer.CurrentX = FldPnt6 - EaMLen - g.MeasureString(VOTP1, XFont).Width * 15
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(VOTP1)

                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If

            End If
        Next

        ' Deductions use the same pattern shifted by 12: J=1 gives Text893 and Text894, and J=6
        ' gives Text8103 and Text8104.
        For J As Integer = 1 To 6
            If Trim(Me.Controls("Text8" & J * 2 - 1 + 92).Text) <> "" Then
                VOTP1 = Trim(Me.Controls("Text8" & J * 2 - 1 + 92).Text) & "..... - " & ExpTableStru.MDLR & Trim(Format(Val(Me.Controls("Text8" & J * 2 - 1 + 93).Text), "##,###,##0.00"))
                If g.MeasureString(VOTP1, XFont).Width * 15 > XV Then
                    XV = g.MeasureString(VOTP1, XFont).Width * 15
                End If
                If PAGEREST > LINH Then
                    Printer.CurrentX = FldPnt6 - EaMLen - g.MeasureString(VOTP1, XFont).Width * 15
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

                    Printer.CurrentX = FldPnt6 - EaMLen - g.MeasureString(VOTP1, XFont).Width * 15
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(VOTP1)

                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If

            End If
        Next

        ' The double rule takes one line slot and breaks to a new page under the same test as the
        ' items.
        If PAGEREST > LINH Then
            Printer.CurrentX = FldPnt6 - EaMLen - g.MeasureString(OMK, XFont).Width * 15
            Printer.CurrentY = CY
            ' The rule starts 100 units left of where the total text begins and ends at FldPnt6,
            ' so its length follows the total line's width.
            CX = Printer.CurrentX - 100
            TX = FldPnt6

            ' Bold and DrawWidth 4 are not reset here, so they stay in effect for JalrinexInvP2 and
            ' later output.
            Printer.FontBold = True
            Printer.DrawWidth = 4

            If TOPRINT = "Y" Then
                ' Two rules 70 units apart are drawn below the last item line, after bold and the
                ' 4-unit draw width are set.
                Printer.Line(CX, CY + 30, TX, CY + 30)
                Printer.Line(CX, CY + 100, TX, CY + 100)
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
            Printer.CurrentX = FldPnt6 - EaMLen - g.MeasureString(OMK, XFont).Width * 15
            Printer.CurrentY = CY
            CX = Printer.CurrentX - 100
            TX = FldPnt6

            Printer.FontBold = True
            Printer.DrawWidth = 4

            If TOPRINT = "Y" Then
                Printer.Line(CX, CY + 30, TX, CY + 30)
                Printer.Line(CX, CY + 100, TX, CY + 100)
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        ' JalrinexInvP2 continues from the CY and PAGEREST left by this block.
        JalrinexInvP2()

    End Sub
    '_________________________________________________________________________________________________________________________
End Class
