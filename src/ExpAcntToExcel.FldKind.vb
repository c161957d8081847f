' Writes one block of rows into an Excel worksheet for a shipment and payment statement, picked by
' the shared mode string MTIT. The modes are "1" for an item line read from the current Rs4
' record, "1-0" for a line carrying only PKNO and CSAMT, "2" for the per-order totals block, and
' "3" for the batch total line plus a blank separator. Each row is written at RowTrn after
' incrementing it, so the caller must leave RowTrn on the last row already used; PAGEREST drops by
' LINH for every row written. All inputs are class-level fields, such as the formatted amount
' strings, FONTSZ, LINH, MTIT and Rect, and the caller must set them before each call. The routine
' reads Rs4 only at its current record and never moves it.
Imports System.Math
Imports Microsoft.Office.Interop


Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' At most one branch runs per call, because MTIT is compared with distinct literal strings. An
    ''' MTIT matching none of them writes nothing and leaves RowTrn and PAGEREST unchanged.
    ''' </summary>
    Public Sub FldKind()               '寫入  - 欄位 -   本表只置入 1 筆 Record  ,並跳出此 Sub程式 !!
        ' In item mode the buffers FLD1 to FLD12 are filled first, then written left to right into
        ' one row.
        If MTIT = "1" Then            'MTIT=1 資料內容
            ' A Rect of exactly 2 marks the first item line. Only that line gets the "NT$"
            ' currency labels in columns G and I, and Rect is then raised to 3 so that later lines
            ' take the Else branch with blank currency cells. Any other Rect value also takes the
            ' Else branch.
            If Rect = 2 Then          'Rect=2 左邊 , Rect=4 右邊
                ' MSNM and PKPI are written on every item line, not just the first.
                FLD1 = MSNM                              ''商店名稱                 A
                FLD2 = PKPI                              ''品名/規格                B
                ' Column C gets CSREC when CaseType is "RT" and SRCN otherwise. The "###0" pattern
                ' keeps at least one digit, so 7 becomes "7." and 0 becomes "0.".
                If CaseType = "RT" Then
                    FLD3 = Format(Rs4.Fields("CSREC").Value, "###0") + "."
                Else
                    FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") + "."
                End If
                ' Text5(6) selects the item-number column written to column D. "2" gives OURNBR,
                ' "3" gives PINBR and "4" gives FCTYNBR; a blank or any other value falls back to
                ' NBR. Trim makes surrounding spaces irrelevant.
                If Trim(Text5(6).Text) = "2" Then
                    FLD4 = Rs4.Fields("OURNBR").Value    ''貨號廠碼                C
                Else
                    If Trim(Text5(6).Text) = "3" Then
                        FLD4 = Rs4.Fields("PINBR").Value    ''貨號廠碼                C
                    Else
                        If Trim(Text5(6).Text) = "4" Then
                            FLD4 = Rs4.Fields("FCTYNBR").Value    ''貨號廠碼                C
                        Else
                            FLD4 = Rs4.Fields("NBR").Value    ''貨號廠碼                C
                        End If
                    End If
                End If
                ' Quantity and unit are copied from the record as stored, with no formatting.
                FLD5 = Rs4.Fields("PSHQTY").Value         ''數量                     D
                FLD6 = Rs4.Fields("UNIT").Value            ''單位                     E
                FLD7 = "NT$"           ''幣別N          F
                ' The unit cost always shows three decimals, so 12.5 becomes "12.500".
                FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")     ''單價$                F
                FLD9 = "NT$"                              ''幣別N          G
                ' The line amount is cost times quantity, cut to one decimal. For example, CST
                ' 12.345 and PSHQTY 3 give 37.035, shown as "37.0". FLD10 then applies the
                ' thousands-grouped pattern for column J.
                NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                FLD10 = Format(NISAM, "###,###,##0.0")  ''金額$                J
                FLD11 = ""                             ''單位                     K
                ' The "####" pattern prints no digit for zero, so a MoreRec of 0 leaves column L
                ' empty.
                FLD12 = Format(MoreRec, "####")          '' 點數    L
                Rect = Rect + 1
            Else
                FLD1 = MSNM                              ''商店名稱                 A
                FLD2 = PKPI                              ''品名/規格                B
                If CaseType = "RT" Then
                    FLD3 = Format(Rs4.Fields("CSREC").Value, "###0") + "."
                Else
                    FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") + "."
                End If
                If Trim(Text5(6).Text) = "2" Then
                    FLD4 = Rs4.Fields("OURNBR").Value    ''貨號廠碼                C
                Else
                    If Trim(Text5(6).Text) = "3" Then
                        FLD4 = Rs4.Fields("PINBR").Value    ''貨號廠碼                C
                    Else
                        If Trim(Text5(6).Text) = "4" Then
                            FLD4 = Rs4.Fields("FCTYNBR").Value    ''貨號廠碼                C
                        Else
                            FLD4 = Rs4.Fields("NBR").Value    ''貨號廠碼                C
                        End If
                    End If
                End If
                FLD5 = Rs4.Fields("PSHQTY").Value             ''數量                     D
                FLD6 = Rs4.Fields("UNIT").Value             ''單位                     E
                FLD7 = ""        ''幣別N          F
                FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")     ''單價$                F
                FLD9 = ""                                 ''幣別N          G
                NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                FLD10 = Format(NISAM, "###,###,##0.0")  ''金額$                J
                FLD11 = ""                                ''單位                     K
                FLD12 = Format(MoreRec, "####")                    '' 點數    L
            End If

            '' -----------------------  3 send Print
            RowTrn = RowTrn + 1
            ' Each FLDn goes to the nth column, FLD1 in A through FLD12 in L. Column A gets a left
            ' edge (border index 7) and column L a right edge (index 10), both in style 9, which
            ' frame the row. Inner columns take style 3 on their right edge (index 10).
            Range1 = "A" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 2 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).Cells.Borders(7).LineStyle = 9 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD1
            Range1 = "B" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 2 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD2
            Range1 = "C" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD3
            Range1 = "D" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 2 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD4
            Range1 = "E" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD5
            Range1 = "F" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 2 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Text = FLD6
            Range1 = "G" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Text = FLD7
            Range1 = "H" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Text = FLD8
            Range1 = "I" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD9
            Range1 = "J" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Text = FLD10
            Range1 = "K" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Text = FLD11
            Range1 = "L" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 9 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Text = FLD12
            ' Each written row uses LINH of the page height left in PAGEREST, so RowTrn and
            ' PAGEREST advance together.
            PAGEREST = PAGEREST - LINH
        End If     ''MTIT=1                ''資料內容           End If  Print Line
        ' This summary line fills only B (ExpTableStru.PKNO), I ("NT$") and J (the
        ' caller-formatted CSAMT). Every other buffer is cleared so that values from a previous
        ' item line are not written again.
        If MTIT = "1-0" Then            'MTIT=1-0  資料內容       '' 產生只有PKNO 的一行
            FLD1 = MSNM                              ''商店名稱                 A
            FLD2 = ExpTableStru.PKNO                 ''關係人                   B
            FLD3 = ""
            FLD4 = ""
            FLD5 = ""
            FLD6 = ""
            FLD7 = ""
            FLD8 = ""
            FLD9 = "NT$"
            FLD10 = CSAMT
            FLD11 = ""
            FLD12 = ""
            RowTrn = RowTrn + 1
            ' Cells A to G reuse the item-line formatting, so this line lines up with the item
            ' rows above it.
            Range1 = "A" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 2 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).Cells.Borders(7).LineStyle = 9 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD1
            Range1 = "B" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 2 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD2
            Range1 = "C" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD3
            Range1 = "D" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 2 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD4
            Range1 = "E" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD5
            Range1 = "F" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 2 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD6
            Range1 = "G" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD7
            ' Unlike item lines, H, J and L use horizontal alignment 2 here instead of 4.
            Range1 = "H" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 2 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD8
            Range1 = "I" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD9
            Range1 = "J" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 2 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Text = FLD10
            Range1 = "K" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD11
            Range1 = "L" + CStr(RowTrn) : oXL.Range(Range1).HorizontalAlignment = 2 : oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(10).LineStyle = 9 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = FLD12
            PAGEREST = PAGEREST - LINH
        End If     ''MTIT=1-0                ''資料內容           End If  Print Line
        '交易總淨額/應稅金額/已付貨款/預付款餘額
        If MTIT = "2" Then            'MTIT=2
            ' The totals block spans three rows, plus a fourth when MINAB or MOUAB is nonzero.
            ' Each row is split into merged groups A:C, D:G, H:J and K:L. Font and alignment go on
            ' the first cell of a group and the right border (index 10) on its last cell.
            RowTrn = RowTrn + 1
            ' Row one holds the shipped amount CSAMT, then the discount percentage CDCNT with its
            ' amount CSDNTAM. The amounts are caller-built strings joined directly to the labels.
            Range1 = "A" + CStr(RowTrn) : Range2 = "C" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 : oXL.Range(Range1).Cells.Borders(7).LineStyle = 9 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = "出貨金額" + CSAMT
            Range1 = "D" + CStr(RowTrn) : Range2 = "G" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = " - 折扣[" + CDCNT + "%]" + CSDNTAM
            ' H:J shows the invoice text MUNIB. K:L stays empty but keeps its style 9 right edge,
            ' so the frame continues down the block.
            Range1 = "H" + CStr(RowTrn) : Range2 = "J" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = "發票: " + MUNIB
            Range1 = "K" + CStr(RowTrn) : Range2 = "L" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range2).Cells.Borders(10).LineStyle = 9 : oXL.Range(Range1).RowHeight = LINH
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            ' Row two holds the tax percentage CTXPT with amount CTAXA, then the already-paid
            ' amount CPPAYA.
            Range1 = "A" + CStr(RowTrn) : Range2 = "C" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 : oXL.Range(Range1).Cells.Borders(7).LineStyle = 9 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = " + 應稅[" + CTXPT + "%]" + CTAXA
            Range1 = "D" + CStr(RowTrn) : Range2 = "G" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = " - 已付貨款" + CPPAYA
            Range1 = "H" + CStr(RowTrn) : Range2 = "J" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge()
            ' H:J is styled and filled with the prepayment balance CAVRS only when NAVRS is
            ' positive. Otherwise it stays an empty merged cell with just its right border and
            ' height.
            If NAVRS > 0 Then
                oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3
            End If
            oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 : oXL.Range(Range1).RowHeight = LINH
            If NAVRS > 0 Then oXL.Range(Range1).Value = " 預付款餘額" + CAVRS
            Range1 = "K" + CStr(RowTrn) : Range2 = "L" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range2).Cells.Borders(10).LineStyle = 9 : oXL.Range(Range1).RowHeight = LINH
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" + CStr(RowTrn) : Range2 = "C" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 : oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
            ' When MINAB and MOUAB are both zero, this third row closes the block. It then gets
            ' the bottom borders (edge index 9) in every group, plus the payable label in H:J and
            ' CBEPAY in K:L; otherwise all of these move to the fourth row.
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
            End If
            ' The third row joins MOURA with COUAA after a plus sign, and MINRA with CINAA after a
            ' minus sign.
            oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = " + " + MOURA + COUAA
            Range1 = "D" + CStr(RowTrn) : Range2 = "G" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 ''Range1 RowSt
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = " - " + MINRA + CINAA
            Range1 = "H" + CStr(RowTrn) : Range2 = "J" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge()
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 : oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = "此單應付金額:"
            Else
                ' When a fourth row follows, H:J here keeps only its height and right border, with
                ' no text.
                oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range2).Cells.Borders(10).LineStyle = 1
            End If
            Range1 = "K" + CStr(RowTrn) : Range2 = "L" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge()
            ' K:L takes CBEPAY and a bottom border only when this row is the last of the block;
            ' otherwise it only carries the frame edge.
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range2).Cells.Borders(10).LineStyle = 9 : oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Text = CBEPAY '' G
            Else
                oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range2).Cells.Borders(10).LineStyle = 9
            End If
            PAGEREST = PAGEREST - LINH
            '' 1-1
            If MINAB <> 0 Or MOUAB <> 0 Then
                ' The fourth row is written only when MINAB or MOUAB is nonzero. It holds MOURB
                ' with COUAB, MINRB with CINAB, the payable label and CBEPAY, all with bottom
                ' borders so the block still closes under its last row. For example, MINAB 0 with
                ' MOUAB 150 gives four rows, and CBEPAY appears here instead of on row three.
                RowTrn = RowTrn + 1
                Range1 = "A" + CStr(RowTrn) : Range2 = "C" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 : oXL.Range(Range1).Cells.Borders(7).LineStyle = 9 : oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = " + " + MOURB + COUAB
                Range1 = "D" + CStr(RowTrn) : Range2 = "G" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 ''Range2 RowdB
                oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = " - " + MINRB + CINAB
                Range1 = "H" + CStr(RowTrn) : Range2 = "J" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(10).LineStyle = 1 : oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = "此單應付金額:"
                Range1 = "K" + CStr(RowTrn) : Range2 = "L" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge()   '' G
                oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range2).Cells.Borders(10).LineStyle = 9 : oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Text = CBEPAY
                PAGEREST = PAGEREST - LINH
            End If
        End If
        If MTIT = "3" Then            'MTIT=3
            RowTrn = RowTrn + 1
            ' The batch total row holds the invoice net total CTNETA in A:C (centred) and the tax
            ' CTXAMT in D:G. A style 9 bottom border runs under each group.
            Range1 = "A" + CStr(RowTrn) : Range2 = "C" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 3 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1).Cells.Borders(7).LineStyle = 9 : oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = "發票總淨額" + CTNETA
            Range1 = "D" + CStr(RowTrn) : Range2 = "G" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 3 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = "  應  稅" + CTXAMT
            ' H:L is merged into one wide cell for the batch payable CTBEPAY, placed after a fixed
            ' label.
            Range1 = "H" + CStr(RowTrn) : Range2 = "L" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).HorizontalAlignment = 4 : oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = FONTSZ : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).VerticalAlignment = 3 : oXL.Range(Range2).Cells.Borders(10).LineStyle = 9 : oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9 : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Value = " 此批應付款總額 ... NT$" + CTBEPAY
            '此批應付款總額 ... NT$700.00
            PAGEREST = PAGEREST - LINH
            ' A second row always follows, so this mode uses two rows and two LINH of PAGEREST.
            ' PAGEREST is reduced before the row is drawn, which does not change the cells.
            RowTrn = RowTrn + 1
            PAGEREST = PAGEREST - LINH
            ' The separator row is one merged A:L cell with no text, only a style 9 bottom border
            ' (index 9).
            Range1 = "A" + CStr(RowTrn) : Range2 = "L" + CStr(RowTrn) : oXL.Range(Range1, Range2).Merge() : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9
        End If
    End Sub

End Class
