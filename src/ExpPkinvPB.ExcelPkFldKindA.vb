' Writes one detail row of a packing sheet into the Excel worksheet held by oXL, filling columns A
' to K from the form-level fields FLD1 to FLD19, which are read but not set here. Each call first
' lets ExcelPkFldKind2 run when MTIT is "1" or "2", then moves RowTrn down one row, styles that
' row and fills its cells. Cell formats depend on ExpTableStru settings and on the form's option
' buttons. PAGEREST is reduced by the row height, so repeated calls append rows and use up page
' space together.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

    ''' <summary>
    ''' FLD1 to FLD19 are late-bound Object values, so the &amp; and + operators below follow VB's
    ''' runtime rules for whatever they hold.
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
    Dim FLD10 As Object
    Dim FLD11 As Object
    Dim FLD12 As Object
    Dim FLD13 As Object
    Dim FLD14 As Object
    Dim FLD15 As Object
    Dim FLD16 As Object
    Dim FLD17 As Object
    Dim FLD18 As Object
    Dim FLD19 As Object
    Dim Title, Myvalue, Message, DefaultValue, PiRec, VOTP1, OTAMT, PIQTTLE, FldLen1, FldLen2 As Object
    Dim FldLen3, DifLen, FldLen4, FldLen5, FldLen6, DESVAR1, DESVAR2, FldLen7, FldLen8, FldLen9 As Object
    Dim FldChr1, FldChr5, FldChr7, FldChr8, FldLen10, TtlWidth, EaMLen, FldChr10, FldChr11, NewDci As Object
    Dim PAGTRN, FldChr2, FldChr3, FldChr4, FASNME, FldChr6, FldChr9, NBRATLE1, NBRATLE2, NBRATLE3 As Object
    Dim NBRBTLE1, NBRBTLE2, NBRBTLE3, LENPCNT, FldLen11, FldLen12, FldLen13, FldLen14, FldLen15, FldLen16 As Object
    Dim FldLen17, FldLen18, FldLen19, SAMT, FldLen20, FldLen21, FldLen22, FldLen23, FldLen24, FldLen25 As Object
    Dim FldChr12, FldChr13 As Object
    Dim OPINO2, DEPTCODE, DEPTDIR, ODBGN, SPCMFA, NowPkNo, WrongUnitMrk, HAVEPRT, ToPrt, OMK3 As String
    Dim OMK2, NBRLINE, PrintDlr, TOPRINT, OMFA As String
    Dim TTNW, TTGW, TTMEA, TTPKG, TEMPQ, SHPBTH, TAMTINV, TAMTCBC, TAMTUDR As Double
    Dim FONTSZ2 As Single
    Dim BTL1WIDTH, PIRECNO, BTLLEN, NcmLin, OmkLin As Double
    Dim BndLin, BTLOK, Rect As Integer
#End Region

#Region "Print Form Excel"
    Sub ExcelPkFldKindA()


        'MTIT=1 ---> IN TIEU DE
        'MTIT=2 ---> IN TIEU DE
        'MTIT=3 ---> KHONG IN TIEU DE
        If MTIT = "1" OrElse MTIT = "2" Then
            ' This runs before RowTrn is incremented, so the detail row goes on the row after
            ' wherever RowTrn stands once this call returns.
            ExcelPkFldKind2()
        End If


        XFont = New System.Drawing.Font("TIMES NEW ROMAN", CType(FONTSZ, Single))

        ' RowTrn is advanced before writing, so after the method returns it points at the row just
        ' filled.
        RowTrn = RowTrn + 1
        ' The row height set here is the same LINH that is taken off PAGEREST at the end, which
        ' keeps the page-space count in step with the sheet.
        oXL.Range("A" & RowTrn, "K" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "K" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "K" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "K" & RowTrn).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

        'CHI TIET  :KHE HAI
        ''FLD1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        ' The leading apostrophe makes Excel keep the joined FLD1 to FLD5 text as a string rather
        ' than converting it to a number. & turns an empty (Nothing) field into an empty string,
        ' so missing parts simply drop out.
        oXL.Range(Range1).Value = "'" & FLD1 & FLD2 & FLD3 & FLD4 & FLD5

        ''FLD2
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = FLD6

        ''FLD3
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        ' The number of leading 0 placeholders rises from one for "NUM" to five for "NUM5". Any
        ' other Fld2Nbr value sets no format, and the cell keeps whatever format it already had.
        If ExpTableStru.Fld2Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM4" Then
            oXL.Range(Range1).Cells.NumberFormat = "0000##################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM3" Then
            oXL.Range(Range1).Cells.NumberFormat = "000###################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM2" Then
            oXL.Range(Range1).Cells.NumberFormat = "00####################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM" Then
            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
        End If
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Text = FLD7

        'FLD4
        If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            ' This uses the same NUM to NUM5 format ladder as column C, but keyed on Fld3Nbr.
            If ExpTableStru.Fld3Nbr = "NUM5" Then
                oXL.Range(Range1).Cells.NumberFormat = "00000#################"
            ElseIf ExpTableStru.Fld3Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            ElseIf ExpTableStru.Fld3Nbr = "NUM3" Then
                oXL.Range(Range1).Cells.NumberFormat = "000###################"
            ElseIf ExpTableStru.Fld3Nbr = "NUM2" Then
                oXL.Range(Range1).Cells.NumberFormat = "00####################"
            ElseIf ExpTableStru.Fld3Nbr = "NUM" Then
                oXL.Range(Range1).Cells.NumberFormat = "0#####################"
            End If
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Text = FLD8
        End If

        ''FLD5
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Text = FLD9

        ''FLD6
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        ' Column F is the only detail cell in A to G that gets no right border, so it runs
        ' visually into G.
        oXL.Range(Range1).Value = FLD10 & FLD11

        ''FLD7
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = FLD12

        'CHI TIET  :KHE BO BIM
        ''FLD8
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            ' If FLD13 is non-blank, it is combined with FLD14 using +. On Object operands, +
            ' concatenates when both are strings but adds when either is numeric. If FLD13 is
            ' blank, only FLD14 is written, as a formatted number.
            If Trim(FLD13) <> "" Then
                oXL.Range(Range1).Value = FLD13 + FLD14
            Else
                ' "OVER" shows one decimal and anything else shows two. For example, 12.346
                ' displays as 12.3 under "OVER" and as 12.35 otherwise.
                If ExpTableStru.FldGw = "OVER" Then
                    oXL.Range(Range1).Cells.NumberFormat = "####0.0"
                Else
                    oXL.Range(Range1).Cells.NumberFormat = "###0.00"
                End If
                oXL.Range(Range1).Value = FLD14
            End If

            ''FLD9
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            If Trim(FLD15) <> "" Then
                oXL.Range(Range1).Value = FLD15 + FLD16
            Else
                If ExpTableStru.FldGw = "OVER" Then
                    oXL.Range(Range1).Cells.NumberFormat = "####0.0"
                Else
                    oXL.Range(Range1).Cells.NumberFormat = "###0.00"
                End If
                oXL.Range(Range1).Value = FLD16
            End If

            ''FLD10
            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            ' Column J applies no number format, so FLD18 is shown in the cell's existing format.
            If Trim(FLD17) <> "" Then
                oXL.Range(Range1).Value = FLD17 + FLD18
            Else
                oXL.Range(Range1).Value = FLD18
            End If

            ''FLD11
            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Text = FLD19

        End If
        ' The deduction happens on every call, even when columns D or H to K were skipped, because
        ' the row still takes up LINH of height.
        PAGEREST = PAGEREST - LINH
    End Sub

#End Region

End Class
