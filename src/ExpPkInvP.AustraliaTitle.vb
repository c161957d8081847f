' Writes the fixed title block that opens an Australian packing list or commercial invoice onto
' the Excel sheet reached through oXL, using the form's text boxes for the shipment details.
' AustraliaTitle picks one of two layouts from PRTFORM, then writes fourteen rows in a fixed
' order, each merged across columns A to N or A to Q and styled the same way. It shares state with
' the rest of the form. RowTrn is the last row already written and is advanced before each row,
' and PAGEREST is the space left on the page, reduced by each row's height. The sheet behind oXL
' and the values RowTrn, PAGEREST, PPINO and PKTRN must be set before the call.
Imports Excel = Microsoft.Office.Interop.Excel
Imports EXCEL_TLB
Imports Microsoft.Office.Interop
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appends rows below RowTrn, and on return RowTrn holds the last row written, so the next
    ''' block can start with the same pre-increment pattern. For example, entering with RowTrn = 5
    ''' writes rows 6 to 19, leaves RowTrn at 19 and lowers PAGEREST by 14 × 16 = 224. If PRTFORM
    ''' matches neither layout name, nothing on the sheet or in the shared counters changes.
    ''' </summary>
    Public Sub AustraliaTitle()
        ' Packing-list layout: every row is merged across columns A to N, which is fourteen
        ' columns, against seventeen (A to Q) for the invoice.
        If PRTFORM = "AUSTRALIAPK" Then
            ' LINH is both the row height handed to Excel and the amount taken off PAGEREST per
            ' row, so the page budget stays in step with what is drawn, and changing it here
            ' changes both.
            LINH = 16
            ' XFont is given the same Tahoma 10 face and size as the cells. It is a shared field,
            ' so it stays set after this method returns.
            XFont = New Font("Tahoma", 10)
            ' RowTrn enters as the last used row, so incrementing first puts the title on the next
            ' free row instead of overwriting that row.
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            ' Merging before writing makes the whole A-to-N span show the text placed in its
            ' top-left cell, which is why the value below is written to Range1 only.
            oXL.Range(Range1, Range2).Merge()
            ' Height, font and alignment are set on the full span. The same block of settings
            ' repeats for every row below, so a style change must be made in each copy and again
            ' in the invoice branch.
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            ' Only the first and last rows set Bold to True, and only the separator row sets it to
            ' False. The rows in between leave Bold as the cells already had it.
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Bold = True
            ' The alignment codes 3 and 2 are passed unchanged to every row of both layouts.
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            ' With PPINO = "A1" and PKTRN = "2", the title reads "PACKING LIST NO. A1[2]", with no
            ' space before the bracket.
            oXL.Range(Range1).Value = "PACKING LIST NO. " & PPINO & "[" & PKTRN & "]"
            ' Each row costs LINH (16) of PAGEREST. The method never compares PAGEREST with zero
            ' or starts a new page, so the value may go below zero when little space remained.
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Bold = False
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            ' Row two is a non-bold rule of equals signs under the title.
            oXL.Range(Range1).Text = "==========================================================="
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            ' Row three names the party from Text820. The text box is read at the moment of the
            ' call, so later edits do not reach the sheet.
            oXL.Range(Range1).Value = "PACKING LIST OF: " & Text820.Text
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            ' Blank rows are still merged, sized and counted against PAGEREST, so they act as
            ' fixed-height spacers. Writing an empty value also clears whatever that cell held
            ' before.
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            ' This second spacer gives two blank lines before the shipper line.
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            ' The shipper line takes its value from Text824.
            oXL.Range(Range1).Value = "SHIPPER PER: " & Text824.Text
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            ' The route line joins Text825 and Text826 with " TO ", so values "A" and "B" give
            ' "SHIPMENT FROM: A TO B".
            oXL.Range(Range1).Value = "SHIPMENT FROM: " & Text825.Text & " TO " & Text826.Text
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            ' Text827 supplies the account party.
            oXL.Range(Range1).Value = "FOR ACCOUNT OF: " & Text827.Text
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            ' The payment terms are a fixed literal, not read from the form, so every sheet of
            ' this layout shows the same terms.
            oXL.Range(Range1).Value = "PAYMENT DRAWN UNDER: T/T (B/L DATE)"
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "N" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "N" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Size = 10
            ' The closing row repeats the bold title, ending the block with the document number.
            oXL.Range("A" & RowTrn, "N" & RowTrn).Font.Bold = True
            oXL.Range("A" & RowTrn, "N" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "N" & RowTrn).HorizontalAlignment = 2
            ' This is the same string as the first row, so a change to the title format needs the
            ' same edit in both places.
            oXL.Range(Range1).Value = "PACKING LIST NO. " & PPINO & "[" & PKTRN & "]"
            ' After this row the packing-list block has used fourteen rows, and RowTrn points at
            ' this closing title row.
            PAGEREST -= LINH
        End If
        ' Invoice layout. It is a separate If rather than ElseIf, but PRTFORM can equal only one
        ' of the two names, so at most one block runs per call. It keeps the same fourteen-row
        ' order and text sources as the packing list, merged across A to Q.
        If PRTFORM = "AUSTRALIAINV" Then
            LINH = 16
            XFont = New Font("Tahoma", 10)
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            ' Range2 uses column Q here, and every style line in this block also spells out "Q",
            ' so widening the invoice title means changing each of them.
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Bold = True
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            ' With PPINO = "A1" and PKTRN = "2", the invoice title ends in "NO. A1[2]", built the
            ' same way as the packing-list title.
            oXL.Range(Range1).Value = "COMMERICAL INVOICE NO. " & PPINO & "[" & PKTRN & "]"
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Bold = False
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            ' This separator row is not bold, matching row two of the packing-list layout.
            oXL.Range(Range1).Text = "==========================================================="
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            ' Row three labels the Text820 value "INVOICE OF:" instead of "PACKING LIST OF:".
            ' Apart from the titles, it is the only row whose text differs between the two
            ' layouts.
            oXL.Range(Range1).Value = "INVOICE OF: " & Text820.Text
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            ' Two spacer rows follow, as in the packing list, and each still takes 16 from
            ' PAGEREST.
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            ' The shipper line takes its value from Text824, as in the packing-list layout.
            oXL.Range(Range1).Value = "SHIPPER PER: " & Text824.Text
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            ' The route line gives, for example, "SHIPMENT FROM: A TO B" from Text825 and Text826.
            oXL.Range(Range1).Value = "SHIPMENT FROM: " & Text825.Text & " TO " & Text826.Text
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            ' The account party comes from Text827.
            oXL.Range(Range1).Value = "FOR ACCOUNT OF: " & Text827.Text
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            ' These are the same fixed payment terms as in the packing list.
            oXL.Range(Range1).Value = "PAYMENT DRAWN UNDER: T/T (B/L DATE)"
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            oXL.Range(Range1).Value = ""
            PAGEREST -= LINH
            RowTrn += 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "Q" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range("A" & RowTrn, "Q" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Name = "Tahoma"
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Size = 10
            ' Bold is switched on again for the closing title row.
            oXL.Range("A" & RowTrn, "Q" & RowTrn).Font.Bold = True
            oXL.Range("A" & RowTrn, "Q" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn, "Q" & RowTrn).HorizontalAlignment = 2
            ' The invoice title is repeated so the block ends on the document number, and both
            ' copies must be kept alike.
            oXL.Range(Range1).Value = "COMMERICAL INVOICE NO. " & PPINO & "[" & PKTRN & "]"
            ' This is the last deduction, so the invoice block also takes 224 from PAGEREST over
            ' its fourteen rows.
            PAGEREST -= LINH
        End If
    End Sub
End Class
