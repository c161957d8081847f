' Writes one detail row of the current Rs1 record into the Excel sheet in oXL, using shared form
' state rather than parameters. The row index RowTrn, the record line counters El and TtlLin, the
' font settings and the running totals TTMEA, TTNW and TTGW are all fields that the caller sets or
' reads. Option buttons choose which record numbers go into columns B and C. Leading zeros in
' those numbers pick a cell number format. Per-line shares of PACK, NW and GW are derived from QTY
' and added to the totals. After writing A to K, it advances Rect and reduces PAGEREST by the row
' height.
Imports System.Data.SqlClient
Imports ADODB
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class ExpPiQtPrt
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The caller must position Rs1 on the record and set El and TtlLin before each call, because
  ''' every value below is read from those fields.
  ''' </summary>
  Public Sub PiMeaGwFldExcel()
    ' LINH is set to the same height that is used for RowHeight on every cell below and that is
    ' subtracted from PAGEREST at the end.
    LINH = 15.2851
    ' RowTrn is incremented before any cell is written, so on entry it must point at the last row
    ' already filled.
    RowTrn += 1
    ' Column A shows either CSREC or ITMREC, depending on OptIndex1, with a trailing period, e.g.
    ' 7 becomes "7.".
    If OptIndex1.Checked Then
      FLD1 = Format(Rs1.Fields("CSREC").Value, "####") & "." '--NUM
    Else
      FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "." '--NUM
    End If
    ' The option buttons are checked in order OptNbr10, then 1 to 9; the first checked one wins.
    ' OptNbr10 blanks both columns, 1 to 3 fill only B, and 4 to 9 fill B and C with a pair. If
    ' none is checked, PINBR goes to B alone. For example, OptNbr5 gives PINBR in B and OURNBR in
    ' C.
    If OptNbr10.Checked Then
      FLD2 = "" '--NUM
      FLD3 = "" '--NUM
    Else
      If OptNbr1.Checked Then
        FLD2 = Rs1.Fields("NBR").Value '--NUM
        FLD3 = "" '--NUM
      Else
        If OptNbr2.Checked Then
          FLD2 = Rs1.Fields("OURNBR").Value '--NUM
          FLD3 = "" '--NUM
        Else
          If OptNbr3.Checked Then
            FLD2 = Rs1.Fields("FCTYNBR").Value '--NUM
            FLD3 = "" '--NUM
          Else
            If OptNbr4.Checked Then
              FLD2 = Rs1.Fields("PINBR").Value '--NUM
              FLD3 = Rs1.Fields("NBR").Value   '--NUM
            Else
              If OptNbr5.Checked Then
                FLD2 = Rs1.Fields("PINBR").Value '--NUM
                FLD3 = Rs1.Fields("OURNBR").Value   '--NUM
              Else
                If OptNbr6.Checked Then
                  FLD2 = Rs1.Fields("PINBR").Value '--NUM
                  FLD3 = Rs1.Fields("FCTYNBR").Value   '--NUM
                Else
                  If OptNbr7.Checked Then
                    FLD2 = Rs1.Fields("NBR").Value '--NUM
                    FLD3 = Rs1.Fields("OURNBR").Value   '--NUM
                  Else
                    If OptNbr8.Checked Then
                      FLD2 = Rs1.Fields("NBR").Value '--NUM
                      FLD3 = Rs1.Fields("FCTYNBR").Value   '--NUM
                    Else
                      If OptNbr9.Checked Then
                        FLD2 = Rs1.Fields("OURNBR").Value '--NUM
                        FLD3 = Rs1.Fields("FCTYNBR").Value   '--NUM
                      Else
                        FLD2 = Rs1.Fields("PINBR").Value '--NUM
                        FLD3 = "" '--NUM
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

    ' The longest run of leading zeros is tested first, up to five. For example, "00123" fails the
    ' 5, 4 and 3 prefixes, matches "00" and gets NUM2, while "123" gets CHR. Values that are not
    ' numeric, such as text numbers, also get CHR.
    If IsNumeric(FLD2) Then
      If Trim(Mid(FLD2, 1, 5)) = "00000" Then
        ExpTableStru.Fld2Nbr = "NUM5" '--APP
      Else
        If Trim(Mid(FLD2, 1, 4)) = "0000" Then
          ExpTableStru.Fld2Nbr = "NUM4" '--APP
        Else
          If Trim(Mid(FLD2, 1, 3)) = "000" Then
            ExpTableStru.Fld2Nbr = "NUM3" '--APP
          Else
            If Trim(Mid(FLD2, 1, 2)) = "00" Then
              ExpTableStru.Fld2Nbr = "NUM2" '--APP
            Else
              If Trim(Mid(FLD2, 1, 1)) = "0" Then
                ExpTableStru.Fld2Nbr = "NUM" '--APP
              Else
                ExpTableStru.Fld2Nbr = "CHR" '--APP
              End If
            End If
          End If
        End If
      End If
    Else
      ExpTableStru.Fld2Nbr = "CHR" '--APP
    End If
    ' Same classification for FLD3. An empty FLD3 is not numeric, so a blanked column C always
    ' gets CHR.
    If IsNumeric(FLD3) Then
      If Trim(Mid(FLD3, 1, 5)) = "00000" Then
        ExpTableStru.Fld3Nbr = "NUM5" '--APP
      Else
        If Trim(Mid(FLD3, 1, 4)) = "0000" Then
          ExpTableStru.Fld3Nbr = "NUM4" '--APP
        Else
          If Trim(Mid(FLD3, 1, 3)) = "000" Then
            ExpTableStru.Fld3Nbr = "NUM3" '--APP
          Else
            If Trim(Mid(FLD3, 1, 2)) = "00" Then
              ExpTableStru.Fld3Nbr = "NUM2" '--APP
            Else
              If Trim(Mid(FLD3, 1, 1)) = "0" Then
                ExpTableStru.Fld3Nbr = "NUM" '--APP
              Else
                ExpTableStru.Fld3Nbr = "CHR" '--APP
              End If
            End If
          End If
        End If
      End If
    Else
      ExpTableStru.Fld3Nbr = "CHR" '--APP
    End If

    ' QTY is kept as trimmed text for column D and is also the multiplier in the shares below.
    FLD4 = Trim(Rs1.Fields("QTY").Value) '--NUM
    ' Quantity, pack and weight figures are filled only when the record takes a single line. For a
    ' record spread over several lines, every line gets blanks in E to K, and the totals are not
    ' increased.
    If TtlLin <= 1 Then
      FLD5 = Format(Rs1.Fields("QNTY").Value, "####0") '--NUM
      FLD6 = Format(Rs1.Fields("PACK").Value, "#0.000") '--NUM
      FLD7 = Format(Rs1.Fields("NW").Value, "##0.00") '--NUM
      FLD8 = Format(Rs1.Fields("GW").Value, "##0.00") '--NUM
      If Not IsDBNull(Rs1.Fields("QNTY").Value) And Rs1.Fields("QNTY").Value <> 0 And _
         Not IsDBNull(Rs1.Fields("PACK").Value) And Rs1.Fields("PACK").Value <> 0 Then
        ' The share is PACK rounded to two decimals, divided by QNTY rounded to a whole number by
        ' its format, times QTY. For example, PACK 1.5, QNTY 10 and QTY 4 give 1.50 / 10 * 4 =
        ' "0.60".
        FLD9 = Format(Format(Rs1.Fields("PACK").Value, "##0.00") / Format(Rs1.Fields("QNTY").Value, "#####") * _
               Rs1.Fields("QTY").Value, "###,##0.00") '--NUM
        ' TTMEA accumulates the same share across calls and is stored back as formatted text. This
        ' method never resets it.
        TTMEA = Format(TTMEA + (Format(Rs1.Fields("PACK").Value, "##0.00") / Format(Rs1.Fields("QNTY").Value, "#####") * _
                                Rs1.Fields("QTY").Value), "###,##0.00")
      Else
        FLD9 = "" '--NUM
      End If
      ' Same share rule for NW, giving column J and the running TTNW.
      If Not IsDBNull(Rs1.Fields("NW").Value) And Rs1.Fields("NW").Value <> 0 And _
         Not IsDBNull(Rs1.Fields("QNTY").Value) And Rs1.Fields("QNTY").Value <> 0 Then
        FLD10 = Format(Format(Rs1.Fields("NW").Value, "##0.00") / Format(Rs1.Fields("QNTY").Value, "#####") * _
                Rs1.Fields("QTY").Value, "###,##0.00") '--NUM
        TTNW = Format(TTNW + (Format(Rs1.Fields("NW").Value, "##0.00") / Format(Rs1.Fields("QNTY").Value, "#####") * _
                              Rs1.Fields("QTY").Value), "###,##0.00")
      Else
        FLD10 = "" '--NUM
      End If
      ' Same share rule for GW, giving column K and the running TTGW.
      If Not IsDBNull(Rs1.Fields("GW").Value) And Rs1.Fields("GW").Value <> 0 And _
         Not IsDBNull(Rs1.Fields("QNTY").Value) And Rs1.Fields("QNTY").Value <> 0 Then
        FLD11 = Format(Format(Rs1.Fields("GW").Value, "##0.00") / Format(Rs1.Fields("QNTY").Value, "#####") * _
                Rs1.Fields("QTY").Value, "###,##0.00") '--NUM
        TTGW = Format(TTGW + (Format(Rs1.Fields("GW").Value, "##0.00") / Format(Rs1.Fields("QNTY").Value, "#####") * _
                              Rs1.Fields("QTY").Value), "###,##0.00")
      Else
        FLD11 = "" '--NUM
      End If
    Else
      ' On multi-line records, FLD7 and FLD9 get six spaces while the other figure fields get
      ' empty strings.
      FLD5 = "" '--NUM
      FLD6 = ""
      FLD7 = Space(6)
      FLD8 = "" '--NUM
      FLD9 = Space(6)
      FLD10 = "" '--NUM
      FLD11 = "" '--NUM
    End If
    ' Every cell in this row gets the same font, row height and vertical alignment. Only the
    ' alignment, borders and value differ per column.
    Range1 = "A" & RowTrn
    oXL.Range(Range1).HorizontalAlignment = 4
    oXL.Range(Range1).Font.Name = FONTNME
    oXL.Range(Range1).Font.Size = FONTSZ
    oXL.Range(Range1).Font.Bold = False
    oXL.Range(Range1).VerticalAlignment = 3
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
    ' Only columns A and E get a left edge, and K's right edge uses the same style as those left
    ' edges. Together they frame two blocks, A to D and E to K.
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
    ' El is the record's line that PiMeaGwToExcel is writing; its last line gets a bottom edge.
    Dim CurLin As Double = El
    ' The bottom edge is drawn only on the last line of the record, so a multi-line record reads
    ' as one bordered block. The same test repeats for every column.
    If CurLin = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    oXL.Range(Range1).RowHeight = 15.2851
    oXL.Range(Range1).Value = FLD1

    Range1 = "B" & RowTrn
    oXL.Range(Range1).HorizontalAlignment = 2
    oXL.Range(Range1).Font.Name = FONTNME
    oXL.Range(Range1).Font.Size = FONTSZ
    oXL.Range(Range1).Font.Bold = False
    ' The format is the zero count followed by enough '#' to make 22 characters, e.g. NUM2 gives
    ' "00" plus 20 '#'. This keeps the leading zeros visible if Excel stores the number as
    ' numeric. CHR leaves the cell's format untouched.
    If ExpTableStru.Fld2Nbr = "NUM5" Then
      oXL.Range(Range1).Cells.NumberFormat = "00000" & New String("#", 17)
    Else
      If ExpTableStru.Fld2Nbr = "NUM4" Then
        oXL.Range(Range1).Cells.NumberFormat = "0000" & New String("#", 18)
      Else
        If ExpTableStru.Fld2Nbr = "NUM3" Then
          oXL.Range(Range1).Cells.NumberFormat = "000" & New String("#", 19)
        Else
          If ExpTableStru.Fld2Nbr = "NUM2" Then
            oXL.Range(Range1).Cells.NumberFormat = "00" & New String("#", 20)
          Else
            If ExpTableStru.Fld2Nbr = "NUM" Then
              oXL.Range(Range1).Cells.NumberFormat = "0" & New String("#", 21)
            End If
          End If
        End If
      End If
    End If
    oXL.Range(Range1).VerticalAlignment = 3
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
    If CurLin = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    oXL.Range(Range1).RowHeight = 15.2851
    oXL.Range(Range1).Text = FLD2

    ' Column C repeats column B's formatting, driven by Fld3Nbr instead of Fld2Nbr.
    Range1 = "C" & RowTrn
    oXL.Range(Range1).HorizontalAlignment = 2
    oXL.Range(Range1).Font.Name = FONTNME
    oXL.Range(Range1).Font.Size = FONTSZ
    oXL.Range(Range1).Font.Bold = False
    If ExpTableStru.Fld3Nbr = "NUM5" Then
      oXL.Range(Range1).Cells.NumberFormat = "00000" & New String("#", 17)
    Else
      If ExpTableStru.Fld3Nbr = "NUM4" Then
        oXL.Range(Range1).Cells.NumberFormat = "0000" & New String("#", 18)
      Else
        If ExpTableStru.Fld3Nbr = "NUM3" Then
          oXL.Range(Range1).Cells.NumberFormat = "000" & New String("#", 19)
        Else
          If ExpTableStru.Fld3Nbr = "NUM2" Then
            oXL.Range(Range1).Cells.NumberFormat = "00" & New String("#", 20)
          Else
            If ExpTableStru.Fld3Nbr = "NUM" Then
              oXL.Range(Range1).Cells.NumberFormat = "0" & New String("#", 21)
            End If
          End If
        End If
      End If
    End If
    oXL.Range(Range1).VerticalAlignment = 3
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
    If CurLin = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    oXL.Range(Range1).RowHeight = 15.2851
    oXL.Range(Range1).Text = FLD3

    ' Column D gets the QTY text, right-side alignment and no left edge, closing the first block.
    Range1 = "D" & RowTrn
    oXL.Range(Range1).HorizontalAlignment = 4
    oXL.Range(Range1).Font.Name = FONTNME
    oXL.Range(Range1).Font.Size = FONTSZ
    oXL.Range(Range1).Font.Bold = False
    oXL.Range(Range1).VerticalAlignment = 3
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
    If CurLin = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    oXL.Range(Range1).RowHeight = 15.2851
    oXL.Range(Range1).Text = FLD4

    ' Column E opens the second block with its own left edge and holds the formatted QNTY, or a
    ' blank.
    Range1 = "E" & RowTrn
    oXL.Range(Range1).HorizontalAlignment = 4
    oXL.Range(Range1).Font.Name = FONTNME
    oXL.Range(Range1).Font.Size = FONTSZ
    oXL.Range(Range1).Font.Bold = False
    oXL.Range(Range1).VerticalAlignment = 3
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
    If CurLin = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    oXL.Range(Range1).RowHeight = 15.2851
    oXL.Range(Range1).Value = FLD5

    ' Column F holds PACK to three decimals.
    Range1 = "F" & RowTrn
    oXL.Range(Range1).HorizontalAlignment = 4
    oXL.Range(Range1).Font.Name = FONTNME
    oXL.Range(Range1).Font.Size = FONTSZ
    oXL.Range(Range1).Font.Bold = False
    oXL.Range(Range1).VerticalAlignment = 3
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
    If CurLin = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    oXL.Range(Range1).RowHeight = 15.2851
    oXL.Range(Range1).Value = FLD6

    ' Columns G and H hold NW and GW to two decimals.
    Range1 = "G" & RowTrn
    oXL.Range(Range1).HorizontalAlignment = 4
    oXL.Range(Range1).Font.Name = FONTNME
    oXL.Range(Range1).Font.Size = FONTSZ
    oXL.Range(Range1).Font.Bold = False
    oXL.Range(Range1).VerticalAlignment = 3
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
    If CurLin = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    oXL.Range(Range1).RowHeight = 15.2851
    oXL.Range(Range1).Value = FLD7

    Range1 = "H" & RowTrn
    oXL.Range(Range1).HorizontalAlignment = 4
    oXL.Range(Range1).Font.Name = FONTNME
    oXL.Range(Range1).Font.Size = FONTSZ
    oXL.Range(Range1).Font.Bold = False
    oXL.Range(Range1).VerticalAlignment = 3
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
    If CurLin = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    oXL.Range(Range1).RowHeight = 15.2851
    oXL.Range(Range1).Value = FLD8

    ' Columns I, J and K hold the per-line shares computed above, not the record's raw values.
    Range1 = "I" & RowTrn
    oXL.Range(Range1).HorizontalAlignment = 4
    oXL.Range(Range1).Font.Name = FONTNME
    oXL.Range(Range1).Font.Size = FONTSZ
    oXL.Range(Range1).Font.Bold = False
    oXL.Range(Range1).VerticalAlignment = 3
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
    If CurLin = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    oXL.Range(Range1).RowHeight = 15.2851
    oXL.Range(Range1).Value = FLD9

    Range1 = "J" & RowTrn
    oXL.Range(Range1).HorizontalAlignment = 4
    oXL.Range(Range1).Font.Name = FONTNME
    oXL.Range(Range1).Font.Size = FONTSZ
    oXL.Range(Range1).Font.Bold = False
    oXL.Range(Range1).VerticalAlignment = 3
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
    If CurLin = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    oXL.Range(Range1).RowHeight = 15.2851
    oXL.Range(Range1).Value = FLD10

    Range1 = "K" & RowTrn
    oXL.Range(Range1).HorizontalAlignment = 4
    oXL.Range(Range1).Font.Name = FONTNME
    oXL.Range(Range1).Font.Size = FONTSZ
    oXL.Range(Range1).Font.Bold = False
    oXL.Range(Range1).VerticalAlignment = 3
    ' K's right edge closes the row, matching the left edges of A and E.
    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
    If CurLin = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    oXL.Range(Range1).RowHeight = 15.2851
    oXL.Range(Range1).Value = FLD11

    ' Rect counts the rows written. PAGEREST drops by exactly the height given to this row, so it
    ' stays in the same units as RowHeight.
    Rect = Rect + 1
    PAGEREST = PAGEREST - 15.2851
  End Sub

End Class
