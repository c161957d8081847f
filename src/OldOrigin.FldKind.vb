' Prints one block of a nine-column table through the PowerPacks Printer, keeping the vertical
' position in CY. MTIT chooses between a title block of TtlLin rows and a single content row. For
' each row, FldKind draws the column rules, calls FldKind2, and then places FLD1–FLD9 at the
' FldChr column starts, right-aligning four of them by measuring their text with g and XFont. Each
' row moves CY down by LINH and takes LINH off PAGEREST. TOPRINT = "Y" controls whether anything
' is drawn, but the position bookkeeping runs either way.
Imports Microsoft.VisualBasic.PowerPacks.Printing

Partial Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' xxi is a field rather than a local, so the content-row branch sees whatever value it was
    ''' last left at, including TtlLin + 1 after the title loop ends.
    ''' </summary>
    Dim xxi, Rect As Integer
    Dim TtlLin As Object
    Dim FldLen1, FldLen4, FldLen6, FldLen7 As Object
    Dim FldLen2, FldLen3, FldLen9, FldLen10, FldLen11 As Object
    Dim FldPnt7, FldPnt8, FldPnt9, FldPnt10, FldPnt11 As Object
    Dim TtlWidth, DifLen, Frest1, Frest2, Frest3, Frest4, PIQTTLE, FASNME, OTAMT, NewDci As Object
    Dim NoTitleHigh As Double
    Dim ToPrt, HAVEPRT, XlsOpen, ODBGN, OPINO2, DEPTCODE, DEPTDIR As String
    Dim PiRec As Object
    Dim TEMPQ, SHPBTH, PIRECNO As Double
    Dim TTNW, TTGW, TTMEA, TTPKG As Double
    Dim RowTrn As Double
    Dim Range1, Range2 As Object
    Dim oXL As Microsoft.Office.Interop.Excel.Application
    Dim oBook As Microsoft.Office.Interop.Excel.Workbook
    Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet
    Dim InsuAmt As Double
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9 As Object
    Dim FldPnt2 As Object
    Dim FldPnt3 As Object
    Dim FldPnt4 As Object
    Dim FldPnt5 As Object
    Dim FLD1 As Object
    Dim FLD2 As Object
    Dim FLD3 As Object
    Dim FLD4 As Object
    Dim FLD5 As Object
    Dim FLD6 As Object
    Dim FLD7 As Object
    Dim FLD8 As Object
    Dim FLD9 As Object
    ''' <summary>
    ''' Compared with "Y" in the content branch, where it is reset to "N" once FLD8 has printed.
    ''' </summary>
    Dim PAGTRN As Object

    '##########################################################################################
    '####   PRINT  FIELD INFORMATION    #######################################################
    '##########################################################################################
    Sub FldKind()
        '#####   TITLE PRINT    ###############################################
        If MTIT = "1" Then

            ' Moves down by the previous row's LINH and copies that position into CY before LINH
            ' is reset to 300 for the rows that follow.
            Printer.CurrentX = Me.FldPnt1
            Printer.CurrentY = CY + Me.LINH
            CY = Printer.CurrentY
            LINH = 300
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontSize = FONTSZ
            Printer.FontBold = False

            ' TtlLin is late-bound, so it must convert to a number; a value below 1 prints no
            ' title rows.
            For xxi = 1 To TtlLin
                ' The outer rules at FldPnt1 and FldPnt6 are drawn at width 4 and the inner
                ' separators at width 2, so the table's frame stands out.
                Printer.DrawWidth = 4
                If TOPRINT = "Y" Then
                    Printer.Line(Me.FldPnt1, CY, Me.FldPnt1, CY + Me.LINH)
                    Printer.Line(Me.FldPnt6, CY, Me.FldPnt6, CY + Me.LINH)
                End If
                Printer.DrawWidth = 2
                If TOPRINT = "Y" Then
                    Printer.Line(Me.FldPnt2, CY, Me.FldPnt2, CY + Me.LINH)
                    Printer.Line(Me.FldPnt3, CY, Me.FldPnt3, CY + Me.LINH)
                    Printer.Line(Me.FldPnt4, CY, Me.FldPnt4, CY + Me.LINH)
                    Printer.Line(Me.FldPnt5, CY, Me.FldPnt5, CY + Me.LINH)
                End If

                ' FldKind2 runs before any measuring, so whatever it leaves in the FLD and FldChr
                ' values is what gets placed.
                FldKind2()

                ' Right-aligns FLD1: the measured width times 15 is subtracted from the column's
                ' right edge. For example, FldChr1 = 500, FldLen1 = 1200 and a 40-unit string give
                ' X = 1700 − 600 = 1100.
                Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
                Printer.CurrentY = CY + 10

                If TOPRINT = "Y" Then
                    Printer.Print(FLD1)

                    Printer.CurrentX = FldChr2
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD2)
                    ' FLD3 is skipped on the last title row, where xxi equals TtlLin.
                    If xxi <= (TtlLin - 1) Then

                        Printer.CurrentX = FldChr3
                        Printer.CurrentY = CY + 10
                        Printer.FontSize = FONTSZ
                        Printer.Print(FLD3)
                    End If
                    ' The extra 30 keeps FLD4 slightly clear of the rule that follows it.
                    Printer.CurrentX = FldChr4 + FldLen4 - (g.MeasureString(FLD4, XFont).Width * 15) - 30
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD4)

                    Printer.CurrentX = FldChr5
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD5)

                    Printer.CurrentX = FldChr6
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD6)

                    ' FLD7 is aligned against FldLen6 and FLD9 against FldLen7, not against
                    ' lengths that share their numbers.
                    Printer.CurrentX = FldChr7 + FldLen6 - (g.MeasureString(FLD7, XFont).Width * 15)
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD7)

                    Printer.CurrentX = FldChr8
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD8)

                    Printer.CurrentX = FldChr9 + FldLen7 - (g.MeasureString(FLD9, XFont).Width * 15)
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD9)
                End If

                ' These updates sit outside the TOPRINT check, so a non-printing pass still uses
                ' up page space and advances CY.
                Rect = Rect + 1
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

            Next xxi
        End If
        '#####   CONTENT OR BL/CN/NT/INV/PKL PRINT    #################################
        If MTIT = "2" Then
            ' Unlike the title branch, CY is not advanced first, so the rules are drawn starting
            ' at the current CY.
            Printer.CurrentX = Me.FldPnt1
            Printer.CurrentY = CY + LINH
            LINH = 300
            Printer.DrawWidth = 4
            If TOPRINT = "Y" Then
                Printer.Line(Me.FldPnt1, CY, Me.FldPnt1, CY + Me.LINH)
                Printer.Line(Me.FldPnt6, CY, Me.FldPnt6, CY + Me.LINH)
            End If
            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then
                Printer.Line(Me.FldPnt2, CY, Me.FldPnt2, CY + Me.LINH)
                Printer.Line(Me.FldPnt3, CY, Me.FldPnt3, CY + Me.LINH)
                Printer.Line(Me.FldPnt4, CY, Me.FldPnt4, CY + Me.LINH)
                Printer.Line(Me.FldPnt5, CY, Me.FldPnt5, CY + Me.LINH)
            End If

            ' Disposes the previous font before replacing it, so repeated calls do not pile up
            ' font handles.
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontSize = FONTSZ
            Printer.FontBold = False

            FldKind2()

            Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
            Printer.CurrentY = CY + 10

            If TOPRINT = "Y" Then
                Printer.Print(FLD1)

                Printer.CurrentX = FldChr2
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)
                ' Depends on xxi as it was left elsewhere, because this branch has no loop of its
                ' own.
                If xxi <= (TtlLin - 1) Then

                    Printer.CurrentX = FldChr3
                    Printer.CurrentY = CY + 10
                    Printer.FontSize = FONTSZ
                    Printer.Print(FLD3)
                End If

                Printer.CurrentX = FldChr4 + FldLen4 - (g.MeasureString(FLD4, XFont).Width * 15) - 30
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)

                Printer.CurrentX = FldChr5
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)

                Printer.CurrentX = FldChr6
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                ' FLD6 and FLD8 print only while PAGTRN is "Y"; otherwise six spaces are printed
                ' in their place.
                If PAGTRN = "Y" Then
                    Printer.Print(FLD6)
                Else
                    Printer.Print(Space(6))
                End If

                Printer.CurrentX = FldChr7 + FldLen6 - (g.MeasureString(FLD7, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)

                Printer.CurrentX = FldChr8
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                If PAGTRN = "Y" Then
                    Printer.Print(FLD8)
                    ' Clearing the flag here means FLD6 and FLD8 appear on only one row until
                    ' something sets PAGTRN to "Y" again.
                    PAGTRN = "N"
                Else
                    Printer.Print(Space(6))
                End If


                Printer.CurrentX = FldChr9 + FldLen7 - (g.MeasureString(FLD9, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                ' When xxi equals TtlLin, a horizontal line across the full width closes the table
                ' at the bottom of this row.
                If xxi = TtlLin Then
                    Printer.DrawWidth = 2
                    Printer.Line(Me.FldPnt1, CY + LINH, Me.FldPnt6, CY + LINH)
                End If

            End If
            ' Each content row uses one LINH (300) of page space and moves CY down by the same
            ' amount.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH

        End If

    End Sub

End Class
