' Writes a header block into the spreadsheet reached through oXL, one row at a time. Customer name
' and two address lines go on the left (A–F), and commission, insurance, per-cubic-foot and
' exchange-rate values go on the right (H–K). After a blank row it writes the order number and a
' confirmation-date label. Each row first advances the shared counter RowTrn, so the caller must
' leave RowTrn on the row above where the block should start. Every row, the blank one included,
' lowers PAGEREST by LINH, and nothing is written unless MTIT is "0" or "1".
Partial Public Class ExpPiQtP
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Remaining page height. SppTitle subtracts LINH six times, once per row it advances, so with
  ''' LINH at 15 PAGEREST falls by 90 per call.
  ''' </summary>
  Dim PAGEREST As Object
  Dim MTIT As Object
  ''' <summary>
  ''' Scratch cell addresses rebuilt for every cell as a column letter joined to RowTrn, for example
  ''' "A" &amp; 12 gives "A12".
  ''' </summary>
  Dim Range1 As Object
  Dim Range2 As Object

  Public Sub SppPrtOLD()

  End Sub

  Public Sub SppTitle()

    ' With any other MTIT value, RowTrn, PAGEREST and the sheet are left unchanged.
    If MTIT = "0" Or MTIT = "1" Then

      RowTrn = RowTrn + 1

      Range1 = "A" & RowTrn
      Range2 = "F" & RowTrn

      ' The cells are merged first so the text spans A–F. Font, alignment, height and value are
      ' then set through the top-left cell Range1 alone.
      oXL.Range(Range1, Range2).Merge()

      oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
      oXL.Range(Range1).Font.Size = 10
      oXL.Range(Range1).HorizontalAlignment = 2
      oXL.Range(Range1).RowHeight = LINH
      oXL.Range(Range1).Value = "CLIENTE: " & ExpTableStru.CSTMNAME


      Range1 = "H" & RowTrn
      Range2 = "K" & RowTrn

      oXL.Range(Range1, Range2).Merge()

      oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
      oXL.Range(Range1).Font.Size = 10
      oXL.Range(Range1).HorizontalAlignment = 2
      oXL.Range(Range1).RowHeight = LINH
      oXL.Range(Range1).Value = "VALOR COMISION: " & ExpTableStru.MPFT

      ' PAGEREST is charged once per row, not once per cell pair, since both halves share the row.
      PAGEREST = PAGEREST - LINH

      RowTrn = RowTrn + 1

      Range1 = "A" & RowTrn
      Range2 = "F" & RowTrn

      oXL.Range(Range1, Range2).Merge()

      oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
      oXL.Range(Range1).Font.Size = 10
      oXL.Range(Range1).HorizontalAlignment = 2
      oXL.Range(Range1).RowHeight = LINH
      oXL.Range(Range1).Value = "            " & ExpTableStru.MADDA

      Range1 = "H" & RowTrn
      Range2 = "K" & RowTrn

      oXL.Range(Range1, Range2).Merge()

      oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
      oXL.Range(Range1).Font.Size = 10
      oXL.Range(Range1).HorizontalAlignment = 2
      oXL.Range(Range1).RowHeight = LINH
      oXL.Range(Range1).Value = "VALOR SEGRO: " & ExpTableStru.MINS

      PAGEREST = PAGEREST - LINH

      RowTrn = RowTrn + 1

      Range1 = "A" & RowTrn
      Range2 = "F" & RowTrn

      oXL.Range(Range1, Range2).Merge()

      oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
      oXL.Range(Range1).Font.Size = 10
      oXL.Range(Range1).HorizontalAlignment = 2
      oXL.Range(Range1).RowHeight = LINH
      oXL.Range(Range1).Value = "            " & ExpTableStru.MADDB

      Range1 = "H" & RowTrn
      Range2 = "K" & RowTrn

      oXL.Range(Range1, Range2).Merge()

      oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
      ' Only this label uses size 11; every other cell uses 10.
      oXL.Range(Range1).Font.Size = 11
      oXL.Range(Range1).HorizontalAlignment = 2
      oXL.Range(Range1).RowHeight = LINH
      oXL.Range(Range1).Value = "VALOR CU/FT (DOLAR): " & ExpTableStru.MFRT

      PAGEREST = PAGEREST - LINH

      RowTrn = RowTrn + 1

      Range1 = "H" & RowTrn
      Range2 = "K" & RowTrn

      oXL.Range(Range1, Range2).Merge()

      oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
      oXL.Range(Range1).Font.Size = 10
      oXL.Range(Range1).HorizontalAlignment = 2
      oXL.Range(Range1).RowHeight = LINH
      oXL.Range(Range1).Value = "VALOR TASA CAMBIO: " & ExpTableStru.MQRAT

      PAGEREST = PAGEREST - LINH

      ' This increment and the next subtraction leave an empty spacer row that still uses page
      ' space.
      RowTrn = RowTrn + 1

      PAGEREST = PAGEREST - LINH

      RowTrn = RowTrn + 1

      Range1 = "A" & RowTrn
      ' The last row uses A–E and G–K, one column left of the earlier A–F and H–K pairs.
      Range2 = "E" & RowTrn

      oXL.Range(Range1, Range2).Merge()

      oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
      oXL.Range(Range1).Font.Size = 10
      oXL.Range(Range1).HorizontalAlignment = 2
      oXL.Range(Range1).RowHeight = LINH
      oXL.Range(Range1).Value = "PEDIDO NUMERO: " & ExpTableStru.PINO

      Range1 = "G" & RowTrn
      Range2 = "K" & RowTrn

      oXL.Range(Range1, Range2).Merge()

      oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
      oXL.Range(Range1).Font.Size = 10
      oXL.Range(Range1).HorizontalAlignment = 2
      oXL.Range(Range1).RowHeight = LINH
      ' Only the label is written, so the rest of the merged cell stays empty.
      oXL.Range(Range1).Value = "FECHA DE CONFIRMACION: "

      PAGEREST = PAGEREST - LINH

    End If

  End Sub

End Class
