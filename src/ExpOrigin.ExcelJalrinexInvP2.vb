Imports Microsoft
Imports ADODB
Imports ADOX
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Depends on shared state set before the call: Rs8, the sheet oXL, RowTrn at the last written
    ''' row, and PAGEREST, PAGEHIGH, LINH and Pag. Each row is written by first incrementing RowTrn,
    ''' so on return RowTrn is the last row used and PAGEREST is the height still free on the
    ''' current page.
    ''' </summary>
    Public Sub ExcelJalrinexInvP2()
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
        ' II1 starts at the current record count, so the padding loop below adds only what is
        ' missing up to eighteen; a recordset with eighteen or more records gets no filler.
        II1 = Rs8.RecordCount
        ' These are declared without types, so each is an Object and the later Mid, CDbl and
        ' concatenation calls on them are late-bound.
        Dim zamth, tam, tam1, tam2, tam3, tam4, tam5, tamli, tamli1, tamli2, tamli3, tamli4, tamli5

        ' Eighteen records match the eighteen slot pairs Text40 to Text417 and Text430 to Text447.
        ' Every slot is rewritten below, so no slot keeps text from an earlier call.
        Do While II1 < 18
            Rs8.AddNew()
            For i As Integer = 0 To Rs8.Fields.Count - 1
                ' Text fields get an empty string and every other field gets 0, so a filler record
                ' always has UNITQ 0 and takes the blank branch of the copy loop.
                If Rs8.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs8.Fields(i).Value = ""
                Else
                    Rs8.Fields(i).Value = 0
                End If
            Next
            ' Filler records are numbered after the real ones. With three real records, ITMREC
            ' runs 4 to 18.
            Rs8.Fields("ITMREC").Value = II1 + 1
            ' For alphabetic unit codes, this value puts filler records late in the UNIT index
            ' order, after the real units.
            Rs8.Fields("UNIT").Value = "ZZZZZ"
            Rs8.Update()
            II1 = II1 + 1
        Loop
        ' REC counts records from 0 and picks the slot pair: REC 5 writes Text45 and Text435.
        REC = 0
        ' Requery makes the added filler records part of the set before the UNIT index sets the
        ' order of the walk.
        Rs8.Requery()
        Rs8.Index = "UNIT"
        Rs8.MoveFirst()
        Do Until Rs8.EOF
            ' A positive quantity fills both slots of the pair. Zero or a negative value gives 0
            ' and a single space, and that space trims away when the TOTAL line is built.
            If Rs8.Fields("UNITQ").Value > 0 Then
                Controls("Text4" & REC).Text = Rs8.Fields("UNITQ").Value
                ' The quantity is read back from its text box and formatted with no decimals, then
                ' joined to the unit code and a comma. UNITQ 250 with CUNIT PCS gives 250PCS, in
                ' the matching slot.
                Controls("Text4" & REC + 30).Text = Format(CDbl(Controls("Text4" & REC).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                REC = REC + 1
            Else
                Controls("Text4" & REC).Text = 0
                Controls("Text4" & REC + 30).text = Space(1)
                REC = REC + 1
            End If


            Rs8.MoveNext()
        Loop
        '============================
        VOTP1 = "TOTAL: " + Trim(Text430.Text) + Trim(Text431.Text) + Trim(Text432.Text) + Trim(Text433.Text) + Trim(Text434.Text) + Trim(Text435.Text) + Trim(Text436.Text) + Trim(Text437.Text) + Trim(Text438.Text) + Trim(Text439.Text) + Trim(Text440.Text) + Trim(Text441.Text) + Trim(Text442.Text) + Trim(Text443.Text) + Trim(Text444.Text) + Trim(Text445.Text) + Trim(Text446.Text) + Trim(Text447.Text)
        ' A line longer than 110 characters is split. Slots 430-438 stay on the first line and
        ' slots 439-447 move to OMK, which is printed only when non-blank.
        If Len(VOTP1) > 110 Then
            ' Slot texts already end in a comma, so the line reads like TOTAL: 250PCS,30CTNS, with
            ' the last comma kept.
            FASNME = "TOTAL: " + Trim(Text430.Text) + Trim(Text431.Text) + Trim(Text432.Text) + Trim(Text433.Text) + Trim(Text434.Text) + Trim(Text435.Text) + Trim(Text436.Text) + Trim(Text437.Text) + Trim(Text438.Text)
            OMK = Trim(Text439.Text) + Trim(Text440.Text) + Trim(Text441.Text) + Trim(Text442.Text) + Trim(Text443.Text) + Trim(Text444.Text) + Trim(Text445.Text) + Trim(Text446.Text) + Trim(Text447.Text)
        Else
            FASNME = "TOTAL: " + Trim(Text430.Text) + Trim(Text431.Text) + Trim(Text432.Text) + Trim(Text433.Text) + Trim(Text434.Text) + Trim(Text435.Text) + Trim(Text436.Text) + Trim(Text437.Text) + Trim(Text438.Text) + Trim(Text439.Text) + Trim(Text440.Text) + Trim(Text441.Text) + Trim(Text442.Text) + Trim(Text443.Text) + Trim(Text444.Text) + Trim(Text445.Text) + Trim(Text446.Text) + Trim(Text447.Text)
            OMK = ""
        End If
        ' Writes the TOTAL block on this page only when more than three and a half line heights
        ' remain. With LINH 15 that means PAGEREST above 52.5; otherwise the page is closed first.
        If PAGEREST > LINH * 3.5 Then
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            ' A spacer row of one line height separates the TOTAL line from the rows above it.
            oXL(Range1).RowHeight = LINH
            oXL(Range1).Value = ""
            PAGEREST = PAGEREST - LINH

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL(Range1).Font.Size = 10
            oXL(Range1).Font.Bold = False
            oXL(Range1).VerticalAlignment = 3
            oXL(Range1).RowHeight = LINH
            oXL(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH

            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 2
                oXL(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL(Range1).Font.Size = 10
                oXL(Range1).Font.Bold = False
                oXL(Range1).VerticalAlignment = 3
                oXL(Range1).RowHeight = LINH
                oXL(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If

        Else
            ' Page break: the row after the last content row becomes the footer, with a top border
            ' and the page number set to the right.
            RowTrn = RowTrn + 1

            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 4 ' RIGHT
            oXL(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL(Range1).Font.Size = 10
            oXL(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' The footer row grows by whatever height is left, so the page number sits at the page
            ' bottom. With PAGEREST 40, the row is 55.2851 high.
            oXL(Range1).RowHeight = 15.2851 + PAGEREST
            oXL(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1

            ' The budget for the new page is reset before ExcelTitle is called, and every row
            ' written afterwards is deducted from PAGEHIGH.
            PAGEREST = PAGEHIGH

            MTIT = "2"
            ExcelTitle()

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn

            ' On the new page, a 5-high row with a top border follows the title, then a one-line
            ' spacer, before the TOTAL text is repeated here.
            oXL(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL(Range1).RowHeight = 5
            oXL(Range1).Value = ""
            PAGEREST = PAGEREST - 5

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL(Range1).RowHeight = LINH
            oXL(Range1).Value = ""
            PAGEREST = PAGEREST - LINH


            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL(Range1).Font.Size = 10
            oXL(Range1).Font.Bold = False
            oXL(Range1).VerticalAlignment = 3
            oXL(Range1).RowHeight = LINH
            oXL(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH


            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 2
                oXL(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL(Range1).Font.Size = 10
                oXL(Range1).Font.Bold = False
                oXL(Range1).VerticalAlignment = 3
                oXL(Range1).RowHeight = LINH
                oXL(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If

        End If
        '-----------------------------------
        zamth = Format((TAMT + OTAMT), "00000000.00")
        ' The amount is formatted as eight integer digits, a point and two decimals, and the
        ' positions sliced below assume exactly that layout. For 12345678.90, tam is 12, tam1 is
        ' 3, tam2 is 45, tam3 is 6, tam4 is 78 and tam5 is 90.
        tam = Mid(zamth, 1, 2)
        If tam = "00" Then
            tam = "M00"
        Else
            ' Each two-digit group becomes a field name M plus two digits. 05 becomes M05 and 12
            ' becomes M12, so every group maps to one of M00 to M99.
            If CDbl(tam) < 10 Then
                tam = "M0" + Mid(tam, 2, 1)
            Else
                tam = "M" & tam
            End If
        End If

        ' The single hundred-thousands digit is padded to the same two-digit name form, so 3
        ' becomes M03.
        tam1 = Mid(zamth, 3, 1)
        If tam1 = "0" Then
            tam1 = "M00"
        Else
            tam1 = "M0" + tam1
        End If
        tam2 = Mid(zamth, 4, 2)
        If tam2 = "00" Then
            tam2 = "M00"
        Else
            If CDbl(tam2) < 10 Then
                tam2 = "M0" + Mid(tam2, 2, 1)
            Else
                tam2 = "M" & tam2
            End If
        End If

        ' The single hundreds digit is padded the same way, so 6 becomes M06.
        tam3 = Mid(zamth, 6, 1)
        If tam3 = "0" Then
            tam3 = "M00"
        Else
            tam3 = "M0" & tam3
        End If
        tam4 = Mid(zamth, 7, 2)
        If tam4 = "00" Then
            tam4 = "M00"
        Else
            If CDbl(tam4) < 10 Then
                tam4 = "M0" + Mid(tam4, 2, 1)
            Else
                tam4 = "M" & tam4
            End If
        End If

        ' Characters 10 and 11 are the two decimals after the point, giving the cents group. For
        ' 0.07 this is 07, which becomes M07.
        tam5 = Mid(zamth, 10, 2)
        If tam5 = "00" Then
            tam5 = "M00"
        Else
            If CDbl(tam5) < 10 Then
                tam5 = "M0" + Mid(tam5, 2, 1)
            Else
                tam5 = "M" & tam5
            End If
        End If

        ' Words come from the first record of UpLtrRs. A field that trims to blank drops that
        ' group and its scale word, so a zero group is left out only when M00 holds nothing. THOUSAND
        ' stays after a hundred-thousands word.
        OpenUpLtrFile()
        UpLtrRs.MoveFirst()
        ' Each group's word is the trimmed value of the field named by its code, taken from the
        ' first UpLtrRs record.
        tamli = Trim(UpLtrRs.Fields(tam).Value)
        If tamli <> "" Then
            tamli = " " & Trim(UpLtrRs.Fields(tam).Value) & " MILLION"
        Else
            tamli = Space(0)
        End If
        tamli1 = Trim(UpLtrRs.Fields(tam1).Value)
        If tamli1 <> "" Then
            tamli1 = " " & Trim(UpLtrRs.Fields(tam1).Value) & " HUNDRED"
        Else
            tamli1 = Space(0)
        End If

        tamli2 = Trim(UpLtrRs.Fields(tam2).Value)
        If tamli2 <> "" Then
            tamli2 = " " & Trim(UpLtrRs.Fields(tam2).Value) & " THOUSAND"
        Else
            If tamli1 <> "" Then tamli2 = " THOUSAND" Else tamli2 = Space(0)
        End If
        tamli3 = Trim(UpLtrRs.Fields(tam3).Value)
        If tamli3 <> "" Then
            tamli3 = " " & Trim(UpLtrRs.Fields(tam3).Value) & " HUNDRED"
        Else
            tamli3 = Space(0)
        End If

        tamli4 = Trim(UpLtrRs.Fields(tam4).Value)
        If tamli4 <> "" Then
            ' The tens-and-units group takes no scale word, so the words end directly after the
            ' hundreds of the last group.
            tamli4 = " " & Trim(UpLtrRs.Fields(tam4).Value) & ""
        Else
            tamli4 = Space(0)
        End If
        tamli5 = Trim(UpLtrRs.Fields(tam5).Value)
        If tamli5 <> "" Then
            ' Cents are added as AND CENTS plus their word, and nothing is added when the cents
            ' field is blank.
            tamli5 = " AND CENTS " & Trim(UpLtrRs.Fields(tam5).Value) & " "
        Else
            tamli5 = Space(0)
        End If

        ' Text875 is placed between SAY TOTAL: and the words. For 1,200.50 with words found for
        ' M01, M02 and M50, the line reads SAY TOTAL: then Text875, ONE THOUSAND TWO HUNDRED AND
        ' CENTS FIFTY ONLY.
        VOTP1 = "SAY TOTAL: " & Trim(Text875.Text) & tamli & tamli1 & tamli2 & tamli3 & tamli4 & tamli5 & " ONLY."
        ' Past 110 characters, the break comes after the hundreds word: the first line ends there,
        ' and the tens, units, cents and ONLY. go to OMK.
        If Len(VOTP1) > 110 Then
            FASNME = "SAY TOTAL: " & Trim(Text875.Text) & tamli & tamli1 & tamli2 & tamli3
            OMK = tamli4 & tamli5 & " ONLY."
        Else
            FASNME = "SAY TOTAL: " & Trim(Text875.Text) & tamli & tamli1 & tamli2 & tamli3 & tamli4 & tamli5 & " ONLY."
            OMK = ""
        End If
        '------------------------------------------

        If PAGEREST > LINH * 3.5 AndAlso (Trim(OMK) = "" OrElse PAGEREST > LINH * 4) Then
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL(Range1).RowHeight = LINH
            oXL(Range1).Value = ""
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL(Range1).Font.Size = 10
            oXL(Range1).Font.Bold = False
            oXL(Range1).VerticalAlignment = 3
            oXL(Range1).RowHeight = LINH
            oXL(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH

            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 2
                oXL(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL(Range1).Font.Size = 10
                oXL(Range1).Font.Bold = False
                oXL(Range1).VerticalAlignment = 3
                oXL(Range1).RowHeight = LINH
                oXL(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If

            ' A merged blank row of one line height closes the SAY TOTAL block, before the
            ' free-text lines start.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL(Range1).Font.Size = 10
            oXL(Range1).Font.Bold = False
            oXL(Range1).VerticalAlignment = 3
            oXL(Range1).RowHeight = LINH
            oXL(Range1).Value = ""
            PAGEREST = PAGEREST - LINH

        Else
            ' Same page-break sequence as for the TOTAL block; after it the SAY TOTAL rows and the
            ' closing blank row are written on the new page.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 4 ' RIGHT
            oXL(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL(Range1).Font.Size = 10
            oXL(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL(Range1).RowHeight = 15.2851 + PAGEREST
            oXL(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
            Pag = Pag + 1

            PAGEREST = PAGEHIGH

            MTIT = "2"
            ExcelTitle()

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn

            oXL(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL(Range1).RowHeight = 5
            oXL(Range1).Value = ""
            PAGEREST = PAGEREST - 5

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL(Range1).RowHeight = LINH
            oXL(Range1).Value = ""
            PAGEREST = PAGEREST - LINH


            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL(Range1).Font.Size = 10
            oXL(Range1).Font.Bold = False
            oXL(Range1).VerticalAlignment = 3
            oXL(Range1).RowHeight = LINH
            oXL(Range1).Value = FASNME
            PAGEREST = PAGEREST - LINH


            If Trim(OMK) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "I" & RowTrn
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 2
                oXL(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL(Range1).Font.Size = 10
                oXL(Range1).Font.Bold = False
                oXL(Range1).VerticalAlignment = 3
                oXL(Range1).RowHeight = LINH
                oXL(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If


            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "I" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL(Range1).Font.Size = 10
            oXL(Range1).Font.Bold = False
            oXL(Range1).VerticalAlignment = 3
            oXL(Range1).RowHeight = LINH
            oXL(Range1).Value = ""
            PAGEREST = PAGEREST - LINH

        End If

        ' Scans Text837 to Text876 in order and writes one merged row for each box whose text is
        ' not blank. Text875, used above in the SAY TOTAL line, lies in this range and is also
        ' printed here when not blank.
        For i As Integer = 37 To 76
            If Trim(Controls("Text8" & i).Text) <> "" Then
                ' Each line needs more than one and a half line heights of room. With LINH 15, a
                ' line is written only while PAGEREST is above 22.5.
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL(Range1, Range2).Merge()
                    oXL(Range1).HorizontalAlignment = 2
                    ' The free-text rows use a different font from the totals, set by name on each
                    ' row.
                    oXL(Range1).Font.Name = "細明體"
                    oXL(Range1).Font.Size = 10
                    oXL(Range1).Font.Bold = False
                    oXL(Range1).VerticalAlignment = 3
                    oXL(Range1).RowHeight = LINH
                    oXL(Range1).Value = Controls("Text8" & i).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    ' If the line does not fit, the page is closed with a footer and a title, and
                    ' the line itself is written first on the new page.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    oXL(Range1, Range2).Merge()
                    oXL(Range1).HorizontalAlignment = 4 ' RIGHT
                    oXL(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL(Range1).Font.Size = 10
                    oXL(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    ' As at every page break, the footer absorbs the leftover height before
                    ' PAGEREST is reset to PAGEHIGH.
                    oXL(Range1).RowHeight = 15.2851 + PAGEREST
                    oXL(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn

                    oXL(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL(Range1).RowHeight = 5
                    oXL(Range1).Value = ""
                    PAGEREST = PAGEREST - 5

                    ' After a break, no spacer row is added: the line follows the 5-high border
                    ' row directly.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "I" & RowTrn
                    oXL(Range1, Range2).Merge()
                    oXL(Range1).HorizontalAlignment = 2
                    oXL(Range1).Font.Name = "細明體"
                    oXL(Range1).Font.Size = 10
                    oXL(Range1).Font.Bold = False
                    oXL(Range1).VerticalAlignment = 3
                    oXL(Range1).RowHeight = LINH
                    oXL(Range1).Value = Controls("Text8" & i).Text
                    PAGEREST = PAGEREST - LINH

                End If
            End If
        Next
    End Sub
End Class
