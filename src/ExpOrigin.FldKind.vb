' Prints the body rows of a ruled table on the Printer. With MTIT "1" it prints a run of TtlLin
' rows, and with MTIT "2" it prints a single row. Each row draws its vertical rules at the FldPnt
' positions and calls FldKind2 before reading FLD1 to FLD9. It then prints those values from the
' FldChr column starts, right-aligning four of them against a FldLen width. CY, LINH and PAGEREST
' are shared class state: each row moves CY down by LINH and takes LINH off PAGEREST. Drawing
' happens only when TOPRINT is "Y", but CY and PAGEREST advance either way.
Imports System.Math
Imports ADODB
Imports System.Data.SqlClient

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Class-level row counter, so the MTIT "2" branch reads whatever value the caller or an
    ''' earlier MTIT "1" loop left in it.
    ''' </summary>
    Dim xxi As Integer
    ''' <summary>
    ''' Counts rows output by the MTIT "1" loop; the MTIT "2" branch does not increment it.
    ''' </summary>
    Dim Rect As Integer
    ''' <summary>
    ''' Row count for the MTIT "1" loop, and the last-row index that xxi is compared against in both
    ''' branches.
    ''' </summary>
    Dim TtlLin As Object
    ''' <summary>
    ''' Widths used for right alignment, paired as FldLen1 with FldChr1, FldLen4 with FldChr4,
    ''' FldLen6 with FldChr7 and FldLen7 with FldChr9.
    ''' </summary>
    Dim FldLen1, FldLen4, FldLen6, FldLen7 As Object
    Dim FldLen2, FldLen3, FldLen9, FldLen10, FldLen11, FldLen12, FldLen13, FldLen14, FldLen15 As Object
    Dim FldLen16, FldLen17, FldLen18, FldLen19, FldLen20, FldLen21, FldLen22, FldLen23 As Object
    Dim FldPnt7, FldPnt8, FldPnt9, FldPnt10, FldPnt11 As Object
    Dim TtlWidth, DifLen, Frest1, Frest2, Frest3, Frest4, PIQTTLE, FASNME, OTAMT, NewDci As Object
    Dim NoTitleHigh As Double
    Dim ToPrt, HAVEPRT, XlsOpen, ODBGN, OPINO2, DEPTCODE, DEPTDIR As String
    Dim PiRec As Object
    Dim TEMPQ, SHPBTH, PIRECNO As Double
    Dim TTNW, TTGW, TTMEA, TTPKG As Double
    ''' <summary>
    ''' X positions where each field's text starts, or the left base of the column for right-aligned
    ''' fields.
    ''' </summary>
    Dim FldChr1, FldChr2, FldChr3, FldChr4, FldChr5, FldChr6, FldChr7, FldChr8, FldChr9 As Object
    ''' <summary>
    ''' X positions of the thin inner rules; the thick outer rules sit at FldPnt1 and FldPnt6.
    ''' </summary>
    Dim FldPnt2 As Object
    Dim FldPnt3 As Object
    Dim FldPnt4 As Object
    Dim FldPnt5 As Object
    ''' <summary>
    ''' Read after FldKind2 returns and printed as columns one to nine of the current row.
    ''' </summary>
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
    ''' When "Y", the MTIT "2" row prints FLD6 and FLD8; the flag is cleared after FLD8 prints, so
    ''' only one row shows them.
    ''' </summary>
    Dim PAGTRN As Object
    Public Sub FldKind()

        If MTIT = "1" Then
            Printer.CurrentX = FldPnt1
            ' CurrentY is computed with LINH before it is reset to 300 below, so the first row
            ' starts one previous line height below the old CY.
            Printer.CurrentY = CY + LINH
            CY = Printer.CurrentY
            LINH = 300

            ' The old font is disposed before being replaced, because a new Font is built on every
            ' call.
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", CSng(FONTSZ))
            Printer.FontSize = FONTSZ
            Printer.FontBold = False

            With Me
                For xxi = 1 To TtlLin
                    ' The outer border rules are drawn thicker (width 4) than the inner column
                    ' rules (width 2).
                    Printer.DrawWidth = 4
                    If TOPRINT = "Y" Then
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
                    End If
                    Printer.DrawWidth = 2
                    If TOPRINT = "Y" Then
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
                    End If

                    ' Called on every iteration before the FLD values are measured and printed.
                    FldKind2()

                    ' Right-aligns FLD1: the measured width is scaled by 15 into printer units.
                    ' For example, FldChr1 1000, FldLen1 800 and a width of 40 give 1000 + 800 -
                    ' 600 = 1200, so the text ends at 1800.
                    Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print(FLD1)
                        Printer.CurrentX = FldChr2
                        Printer.CurrentY = CY + 10
                        Printer.FontSize = FONTSZ
                        Printer.Print(FLD2)
                        ' FLD3 is left blank on the last row of the run.
                        If xxi <= TtlLin - 1 Then
                            Printer.CurrentX = FldChr3
                            Printer.CurrentY = CY + 10
                            Printer.FontSize = FONTSZ
                            Printer.Print(FLD3)
                        End If

                        ' Right-aligned like FLD1, but pulled a further 30 units left of the
                        ' column edge.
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

                    ' These advance even when TOPRINT is not "Y", so page space can be tallied
                    ' without printing.
                    Rect = Rect + 1
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Next xxi
            End With

        End If

        If MTIT = "2" Then
            Printer.CurrentX = FldPnt1
            ' Unlike the MTIT "1" branch, CY is not moved here, so this row is drawn at the
            ' current CY.
            Printer.CurrentY = CY + LINH
            LINH = 300
            Printer.DrawWidth = 4
            If TOPRINT = "Y" Then
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            End If

            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, -1, False, False)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, -1, False, False)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, -1, False, False)
            End If

            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", CSng(FONTSZ))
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
                ' This depends on the xxi value left from before this call, because this branch
                ' has no loop of its own.
                If xxi <= TtlLin - 1 Then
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
                ' Six spaces replace FLD6 unless PAGTRN is "Y".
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
                    ' Resetting the flag here means FLD6 and FLD8 appear on only one row until the
                    ' flag is set again.
                    PAGTRN = "N"
                Else
                    Printer.Print(Space(6))
                End If

                Printer.CurrentX = FldChr9 + FldLen7 - (g.MeasureString(FLD9, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)
                ' On the last row, a horizontal rule closes the table across from FldPnt1 to
                ' FldPnt6 at the row's bottom edge.
                If xxi = TtlLin Then
                    Printer.DrawWidth = 2
                    Printer.Line(FldPnt1, CY + LINH, FldPnt6, CY + LINH, -1, False, False)
                End If
            End If
            ' Only CY and PAGEREST advance here; Rect is left unchanged.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
    End Sub

End Class
