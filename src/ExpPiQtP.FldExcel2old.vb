' Writes one printed line of the current Rs1 record into row RowTrn of an Excel sheet through oXL,
' filling columns A to J. The line number xxi, together with TtlLin, BndLin and NcmLin, decides
' whether the row carries the record number and code columns, a description line, a brand line,
' the value columns, or a mix of these. All results pass through form-level fields (FLD1 to FLD10,
' Fld2Nbr, Fld3Nbr, DESVAR1), and RowTrn, Rect, PAGTRN and PAGEREST change on every call. Some
' paths leave FLD fields as the previous call set them, so the code relies on xxi rising by one
' per call from 1 to TtlLin for the same record. Option buttons, ExpTableStru.PRTFORM and CaseType
' pick which record columns feed each cell and how they are formatted.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form
#Region "PRINT CONTINUE"
    ''' <summary>
    ''' Returns nothing; its output is the cells it writes plus the changed form fields. Any FLD
    ''' field a path does not assign still holds the value from the previous call, and that is what
    ''' gets written for it.
    ''' </summary>
    Public Sub FldExcel2old()
        ' LINH gets the same height that every cell row below uses and that PAGEREST is reduced by
        ' at the end.
        LINH = 15.2851
        ' RowTrn moves forward before any cell is written, so each call fills the row after the
        ' one the previous call filled.
        RowTrn = RowTrn + 1
        ' Only the first line of a record carries the record number, the code columns and the
        ' first description (or tax number). A single-line record also gets its value columns
        ' here.
        If xxi = 1 Then
            If OptIndex1.Checked = True Then
                ' The record number is formatted with "####" and gets a trailing dot, so 12
                ' becomes "12.". OptIndex1 takes CSREC, and any other state takes ITMREC.
                FLD1 = Format((Rs1.Fields("CSREC").Value), "####") & "."
            Else
                FLD1 = Format((Rs1.Fields("ITMREC").Value), "####") & "."
            End If
            ' The OptNbr buttons choose the text for columns B and C. OptNbr10 blanks both,
            ' OptNbr1 to OptNbr3 fill only B, and OptNbr4 to OptNbr9 fill a pair. If none is
            ' checked, PINBR alone goes to B.
            If OptNbr10.Checked = True Then
                FLD2 = ""
                FLD3 = ""
            Else
                If OptNbr1.Checked = True Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = ""
                Else
                    If OptNbr2.Checked = True Then
                        FLD2 = Rs1.Fields("OURNBR").Value
                        FLD3 = ""
                    Else
                        If OptNbr3.Checked = True Then
                            FLD2 = Rs1.Fields("FCTYNBR").Value
                            FLD3 = ""
                        Else
                            If OptNbr4.Checked = True Then
                                FLD2 = Rs1.Fields("PINBR").Value
                                FLD3 = Rs1.Fields("NBR").Value
                            Else
                                If OptNbr5.Checked = True Then
                                    FLD2 = Rs1.Fields("PINBR").Value
                                    FLD3 = Rs1.Fields("OURNBR").Value
                                Else
                                    If OptNbr6.Checked = True Then
                                        FLD2 = Rs1.Fields("PINBR").Value
                                        FLD3 = Rs1.Fields("FCTYNBR").Value
                                    Else
                                        If OptNbr7.Checked = True Then
                                            FLD2 = Rs1.Fields("NBR").Value
                                            FLD3 = Rs1.Fields("OURNBR").Value
                                        Else
                                            If OptNbr8.Checked = True Then
                                                FLD2 = Rs1.Fields("NBR").Value
                                                FLD3 = Rs1.Fields("FCTYNBR").Value
                                            Else
                                                If OptNbr9.Checked = True Then
                                                    FLD2 = Rs1.Fields("OURNBR").Value
                                                    FLD3 = Rs1.Fields("FCTYNBR").Value
                                                Else
                                                    FLD2 = Rs1.Fields("PINBR").Value
                                                    FLD3 = ""
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Counts up to five leading zeros of a numeric code by testing the longest prefix
            ' first. For "00123", the five-character prefix "00123" and the four-character prefix
            ' "0012" fail, "001" fails, and "00" matches, giving NUM2. Six or more zeros still
            ' give NUM5. A code that is empty or not numeric gives CHR, and CHR later gets no
            ' number format.
            If IsNumeric(FLD2) Then
                If Trim(Mid(FLD2, 1, 5)) = "00000" Then
                    Fld2Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD2, 1, 4)) = "0000" Then
                        Fld2Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD2, 1, 3)) = "000" Then
                            Fld2Nbr = "NUM3"
                        Else
                            If Trim(Mid(FLD2, 1, 2)) = "00" Then
                                Fld2Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD2, 1, 1)) = "0" Then
                                    Fld2Nbr = "NUM"
                                Else
                                    Fld2Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                Fld2Nbr = "CHR"
            End If
            ' Column C's code gets the same leading-zero classification as column B. Because FLD3
            ' is "" on the single-code options, it falls to CHR.
            If IsNumeric(FLD3) Then
                If Trim(Mid(FLD3, 1, 5)) = "00000" Then
                    Fld3Nbr = "NUM5"
                Else
                    If Trim(Mid(FLD3, 1, 4)) = "0000" Then
                        Fld3Nbr = "NUM4"
                    Else
                        If Trim(Mid(FLD3, 1, 3)) = "000" Then
                            Fld3Nbr = "NUM3"
                        Else
                            If Trim(Mid(FLD3, 1, 2)) = "00" Then
                                Fld3Nbr = "NUM2"
                            Else
                                If Trim(Mid(FLD3, 1, 1)) = "0" Then
                                    Fld3Nbr = "NUM"
                                Else
                                    Fld3Nbr = "CHR"
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                Fld3Nbr = "CHR"
            End If
            ' When NcmLin is 1, the first line shows the tax number instead of description 1. The
            ' description lines below then shift down by one.
            If NcmLin = 1 Then
                FLD4 = "TAX NO: " & Rs1.Fields("NCMNBR").Value
            Else
                ' OptWord1 and OptWord2 pick the DES and DESE column family. Any other state uses
                ' DESP. The same choice builds DESVAR1 on later lines.
                If OptWord1.Checked = True Then
                    FLD4 = Trim(Rs1.Fields("DES1").Value)
                Else
                    If OptWord2.Checked = True Then
                        FLD4 = Trim(Rs1.Fields("DESE1").Value)
                    Else
                        FLD4 = Trim(Rs1.Fields("DESP1").Value)
                    End If
                End If
            End If
            ' A record that fits on one line gets its value columns on this first line. A longer
            ' record blanks them here and fills them on its last description or brand line.
            If TtlLin <= 1 Then
                ' The three PRTFORM values and CaseType "HKS" give the same results throughout:
                ' quantity, MDLR in G and I, and SAMT in J. Every other case can hide the quantity
                ' and shows QNTY/PACK in J.
                If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                    ' Format with "#######" prints no digits for zero, so a QTY of 0 shows as an
                    ' empty cell.
                    FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                Else
                    If (CaseType = "HKS") Then
                        FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                    Else
                        ' Outside the forms and case above, OptKind2 leaves the quantity column
                        ' empty.
                        If OptKind2.Checked = True Then
                            FLD5 = ""
                        Else
                            FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                        End If
                    End If
                End If
                FLD6 = Rs1.Fields("UNIT").Value
                FLD7 = ExpTableStru.MDLR
                ' Fld8Excel is called on all three paths. Only FLD9 differs: it is MDLR for the
                ' listed forms and HKS, and empty otherwise.
                If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                    Fld8Excel()
                    FLD9 = ExpTableStru.MDLR
                Else
                    If (CaseType = "HKS") Then
                        Fld8Excel()
                        FLD9 = ExpTableStru.MDLR
                    Else
                        Fld8Excel()
                        FLD9 = ""
                    End If
                End If
                If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                    ' SAMT always shows two decimals with at least one integer digit, so 0 becomes
                    ' "0.00" and 1234.5 becomes "1234.50".
                    FLD10 = Format(SAMT, "######0.00")
                Else
                    If (CaseType = "HKS") Then
                        FLD10 = Format(SAMT, "######0.00")
                    Else
                        ' Both QNTY and PACK must be non-null and non-zero. For example, QNTY 12
                        ' and PACK 1.5 give "12/1.500". If either is null or zero, the cell stays
                        ' empty.
                        If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                            FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
                        Else
                            FLD10 = ""
                        End If
                    End If
                End If
            Else
                FLD5 = ""
                FLD6 = ""
                FLD7 = Space(6)
                FLD8 = ""
                FLD9 = Space(6)
                FLD10 = ""
            End If
        End If
        If BndLin = 0 Then
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                If NcmLin = 1 Then
                    If OptWord1.Checked = True Then
                        DESVAR1 = "DES" & Format(xxi - 1, "##")
                    Else
                        If OptWord2.Checked = True Then
                            DESVAR1 = "DESE" & Format(xxi - 1, "##")
                        Else
                            DESVAR1 = "DESP" & Format(xxi - 1, "##")
                        End If
                    End If
                Else
                    If OptWord1.Checked = True Then
                        DESVAR1 = "DES" & Format(xxi, "##")
                    Else
                        If OptWord2.Checked = True Then
                            DESVAR1 = "DESE" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DESP" & Format(xxi, "##")
                        End If
                    End If
                End If
                ' A null or blank description assigns nothing. The row is then written with
                ' whatever FLD values the previous call left, including the value columns if that
                ' call set them.
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    If xxi < TtlLin Then
                        FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    Else
                        ' (xxi = TtlLin) Then
                        FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
                        ' Uses the same form and case split as the first line, so a record's
                        ' values look the same whether it has one line or several.
                        If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                        Else
                            If (CaseType = "HKS") Then
                                FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                            Else
                                If OptKind2.Checked = True Then
                                    FLD5 = ""
                                Else
                                    FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                                End If
                            End If
                        End If
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = ExpTableStru.MDLR
                        If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            Fld8Excel()
                            FLD9 = ExpTableStru.MDLR
                        Else
                            If (CaseType = "HKS") Then
                                Fld8Excel()
                                FLD9 = ExpTableStru.MDLR
                            Else
                                Fld8Excel()
                                FLD9 = ""
                            End If
                        End If
                        If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            FLD10 = Format(SAMT, "######0.00")
                        Else
                            If (CaseType = "HKS") Then
                                FLD10 = Format(SAMT, "######0.00")
                            Else
                                If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                                    FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
                                Else
                                    FLD10 = ""
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Else
            If (xxi > 1 And xxi <= (TtlLin - BndLin)) Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                If OptWord1.Checked = True Then
                    DESVAR1 = "DES" & Format(xxi, "##")
                Else
                    If OptWord2.Checked = True Then
                        DESVAR1 = "DESE" & Format(xxi, "##")
                    Else
                        DESVAR1 = "DESP" & Format(xxi, "##")
                    End If
                End If
                ' As in the branch without brand lines, a blank or null description leaves every
                ' FLD field unassigned for this row.
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                End If
            End If
            If xxi > TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                If (xxi = (TtlLin - BndLin) + 1) Then    ' 1st Line Bynd
                    ' With a single brand line, this row holds the brand, both models and the
                    ' year, and also the record's value columns.
                    If (BndLin = 1) Then
                        ' For ELBEFEN on the PIFBND form the brand text comes from FBND in
                        ' brackets. An empty FBND gives an empty line.
                        If CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                            If Trim(Rs1.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(Rs1.Fields("FBND").Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            ' The four trimmed columns are joined with single spaces. An empty
                            ' MODELB therefore leaves two spaces between MODELA and the year.
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                        End If
                        If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                        Else
                            ' The combined test gives the same result as the nested HKS and
                            ' OptKind2 checks on the description lines.
                            If OptKind2.Checked = True And CaseType <> "HKS" Then
                                FLD5 = ""
                            Else
                                FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                            End If
                        End If
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = ExpTableStru.MDLR
                        If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            Fld8Excel()
                            FLD9 = ExpTableStru.MDLR
                        Else
                            If (CaseType = "HKS") Then
                                Fld8Excel()
                                FLD9 = ExpTableStru.MDLR
                            Else
                                Fld8Excel()
                                FLD9 = ""
                            End If
                        End If
                        If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                            FLD10 = Format(SAMT, "######0.00")
                        Else
                            If (CaseType = "HKS") Then
                                FLD10 = Format(SAMT, "######0.00")
                            Else
                                If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                                    FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
                                Else
                                    FLD10 = ""
                                End If
                            End If
                        End If
                    End If
                    ' With two brand lines, the first sets only the text. FLD5 to FLD10 keep the
                    ' values from the row before, which the line-1 or description-line paths above
                    ' usually leave blank.
                    If (BndLin = 2) Then
                        If CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                            If Trim(Rs1.Fields("FBND").Value) <> "" Then
                                FLD4 = "[" & Trim(Rs1.Fields("FBND").Value) & "] BRAND"
                            Else
                                FLD4 = ""
                            End If
                        Else
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                        End If
                    End If
                End If
                ' Reached only when BndLin is 2 or more. This second brand line carries MODELB and
                ' the year, plus the value columns. For ELBEFEN PIFBND it repeats the FBND text.
                If (xxi = (TtlLin - BndLin) + 2) Then
                    If CaseType = "ELBEFEN" And ExpTableStru.PRTFORM = "PIFBND" Then
                        If Trim(Rs1.Fields("FBND").Value) <> "" Then
                            FLD4 = "[" & Trim(Rs1.Fields("FBND").Value) & "] BRAND"
                        Else
                            FLD4 = ""
                        End If
                    Else
                        ' The second brand line continues the first with MODELB and the year, then
                        ' fills the value columns in the same way as the single-brand case.
                        FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                    End If
                    If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                        FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                    Else
                        If OptKind2.Checked = True And CaseType <> "HKS" Then
                            FLD5 = ""
                        Else
                            FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                        End If
                    End If
                    FLD6 = Rs1.Fields("UNIT").Value
                    FLD7 = ExpTableStru.MDLR
                    If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                        Fld8Excel()
                        FLD9 = ExpTableStru.MDLR
                    Else
                        If (CaseType = "HKS") Then
                            Fld8Excel()
                            FLD9 = ExpTableStru.MDLR
                        Else
                            Fld8Excel()
                            FLD9 = ""
                        End If
                    End If
                    If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                        FLD10 = Format(SAMT, "######0.00")
                    Else
                        If (CaseType = "HKS") Then
                            FLD10 = Format(SAMT, "######0.00")
                        Else
                            If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                                FLD10 = Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
                            Else
                                FLD10 = ""
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Column A holds the record number. It is the only column that gets a left-edge border
        ' style (Borders(7)).
        Range1 = "A" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
        ' Borders(9) is the bottom edge. Drawing it continuous only on line TtlLin closes each
        ' record's block of rows, and every column A to J does the same.
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        ' FLD1 is written through Value, unlike the code and description columns, which use
        ' Characters.Text.
        oXL.Range(Range1).Value = FLD1

        Range1 = "B" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        ' The number format's count of forced zeros matches the leading zeros counted earlier, up
        ' to five. CHR applies no format, so the cell keeps whatever format it already had.
        If Fld2Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        Else
            If Fld2Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            Else
                If Fld2Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                Else
                    If Fld2Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    Else
                        If Fld2Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                    End If
                End If
            End If
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        ' Columns B, C and D get their text through Characters.Text.
        oXL.Range(Range1).Characters.Text = FLD2

        Range1 = "C" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        ' Column C follows the same zero-count format rule as column B, keyed on Fld3Nbr.
        If Fld3Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        Else
            If Fld3Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            Else
                If Fld3Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                Else
                    If Fld3Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    Else
                        If Fld3Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                    End If
                End If
            End If
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Characters.Text = FLD3

        Range1 = "D" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        ' The description or brand text chosen above goes into column D, whose right edge uses the
        ' same style as B and C.
        oXL.Range(Range1).Characters.Text = FLD4

        Range1 = "E" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD5

        Range1 = "F" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        ' Column F shows the record's UNIT, or an empty value on rows without value columns.
        oXL.Range(Range1).Value = FLD6

        Range1 = "G" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        ' Column G shows FLD7 only when PAGTRN is "Y", or while both Rect and Pag are 1. Otherwise
        ' it is written empty, even if FLD7 holds MDLR.
        If PAGTRN = "Y" Then
            oXL.Range(Range1).Value = FLD7
        Else
            If Rect = 1 And Pag = 1 Then
                oXL.Range(Range1).Value = FLD7
            Else
                oXL.Range(Range1).Value = ""
            End If
        End If

        Range1 = "H" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        ' The column H format follows the decimal option: OptDci0, 1, 3 and 4 give 0, 1, 3 and 4
        ' places, and any other state gives 2. For example, 2.5 under OptDci3 shows "2.500".
        If OptDci0.Checked Then
            oXL.Range(Range1).NumberFormat = "##########"
        Else
            If OptDci1.Checked Then
                oXL.Range(Range1).NumberFormat = "#######0.0"
            Else
                If OptDci3.Checked Then
                    oXL.Range(Range1).NumberFormat = "#####0.000"
                Else
                    If OptDci4.Checked Then
                        oXL.Range(Range1).NumberFormat = "####0.0000"
                    Else
                        oXL.Range(Range1).NumberFormat = "######0.00"
                    End If
                End If
            End If
        End If
        oXL.Range(Range1).Value = FLD8

        Range1 = "I" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        If PAGTRN = "Y" Then
            oXL.Range(Range1).Value = FLD9
            PAGTRN = "N"
        Else
            If Rect = 1 And Pag = 1 Then
                oXL.Range(Range1).Value = FLD9
            Else
                oXL.Range(Range1).Value = ""
            End If
        End If

        Range1 = "J" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Column J's right edge uses style 9, a different style from the 3 used on columns A to D,
        ' F and H.
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 9
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        ' Column J always gets two decimals. The QNTY/PACK text built for other forms is text and
        ' does not take this number format.
        oXL.Range(Range1).NumberFormat = "######0.00"
        oXL.Range(Range1).Value = FLD10

        ' Rect goes up once per record, on its last line. This means Rect stays 1 only for the
        ' rows of the first record written.
        If xxi = TtlLin Then
            Rect = Rect + 1
        End If
        ' Each row subtracts the same height it was given from PAGEREST, which keeps PAGEREST
        ' equal to the page space still left after this row.
        PAGEREST = PAGEREST - 15.2851
    End Sub
#End Region

End Class
