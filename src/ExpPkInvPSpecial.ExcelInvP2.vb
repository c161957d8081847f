' Writes the closing part of a packing-list or invoice worksheet through the Excel object oXL, row
' by row under the item rows. Every block follows the same paging pattern. If PAGEREST leaves
' room, the block writes its rows and subtracts each height. If not, it writes a bordered footer
' row that absorbs the rest of the page, advances Pag and SignHeight, resets PAGEREST to PAGEHIGH,
' calls ExcelTitle with MTIT "2", adds a spacer, and then writes the same rows. The unit totals
' come from form boxes or from Rs8, and the amount in words comes from word fields in UpLtrRs. The
' order is fixed: shipping marks, then totals, then the amount in words, then clause lines, then
' the signature picture.
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

#Region "Excel 信用狀條款 "
    ''' <summary>
    ''' Writes everything after the item rows: shipping marks, then, except for PRCEXCEL, the unit
    ''' totals, the amount in words, the clause lines and the signature. RowTrn is the last row
    ''' written and PAGEREST is the height left on the current page; every row written adds one to
    ''' RowTrn and takes its height off PAGEREST.
    ''' </summary>
    Public Sub ExcelInvP2()
        ' Within this method XFont is read only by the MeasureString call near the end. The Excel
        ' cells get their font through Font.Name and Font.Size on each range instead. XFont is
        ' still reassigned before ExcelTitle and CaculatePictureSize, which share the form's
        ' fields.
        XFont = New Font("TIMES NEW ROMAN", 10)
        ' Both values are cleared first, so a run with no image file leaves HavePic empty and the
        ' signature block at the end is skipped entirely. Dir$ returns an empty string when no
        ' file matches, which is what the checks below test.
        PicFileName = ""
        HavePic = ""
        ' Looks for the signature image as BMP, then PNG, then JPG; the first file found is used
        ' and HavePic is "Y" only if one exists.
        If Trim(Dir$("C:\TOPEXP\PKINSIGN.BMP")) <> "" Then
            PicFileName = "C:\TOPEXP\PKINSIGN.BMP"
            HavePic = "Y"
        Else
            If Trim(Dir$("C:\TOPEXP\PKINSIGN.PNG")) <> "" Then
                PicFileName = "C:\TOPEXP\PKINSIGN.PNG"
                HavePic = "Y"
            Else
                If Trim(Dir$("C:\TOPEXP\PKINSIGN.JPG")) <> "" Then
                    PicFileName = "C:\TOPEXP\PKINSIGN.JPG"
                    HavePic = "Y"
                End If
            End If
        End If
        ' Declared As Object because they hold text slices of the formatted amount and are also
        ' compared through CDbl. After the slicing they hold field names such as "M34" that index
        ' UpLtrRs.Fields, and the WordX values later hold the word text read from those fields.
        Dim X1, X2, X3, X4, X5, y, WordX1, WordX2, WordX3, WordX4, WordX5, WordY, OTMT As Object
        ' OK is shared by two loops: the shipping-mark loop counts 0 to 9 with it, and the clause
        ' loop reuses it to scan character columns 1 to 80.
        Dim OK As Integer
        Dim OK4 As Integer
        ' LineNo picks the clause box by name: 33 gives Text833 and 72 gives Text872.
        Dim LineNo As Integer
        ' OK 0 to 9 selects boxes Text80 to Text89 by name through Controls. A blank box is
        ' skipped before any height check, so it uses no row and no page space.
        For OK = 0 To 9
            If Trim(Controls("Text8" & OK).Text) <> "" Then
                ' A line is written only while more than one and a half line heights remain, which
                ' keeps room for the page footer row.
                If PAGEREST > LINH * 1.5 Then
                    ' Only Text80 gets the "SHIPPING MARK: " label; later lines are indented 33
                    ' spaces to sit under its text. If Text80 is blank, no label is printed.
                    If OK = 0 Then
                        ' RowTrn is incremented before each write, so it always names the row just
                        ' written. For example, RowTrn 40 becomes 41 and the row is merged across
                        ' B41:J41; formatting set on B41, the top-left cell, applies to the whole
                        ' merged row.
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        ' RowHeight is set in points, and PAGEREST is kept in the same unit: a row
                        ' of LINH takes LINH off PAGEREST, and a 5-point spacer later takes 5.
                        ' Worked case with LINH 15: PAGEREST 25 passes the 22.5 check, and the row
                        ' leaves 10.
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = "SHIPPING MARK: " & Controls("Text8" & OK).Text
                        ' With PAGEREST now 10 in the example, the next non-blank line fails the
                        ' 22.5 check and goes through the page-break branch below.
                        PAGEREST = PAGEREST - LINH
                    Else
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        ' Continuation lines are merged from column B like the first line. The 33
                        ' spaces are plain text padding, so their visual alignment depends on the
                        ' cell font.
                        oXL.Range(Range1).Value = Space(33) & Controls("Text8" & OK).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                Else
                    ' Clamped so the footer row is never shorter than LINH.
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    ' The footer row spans A:J, one column wider than the shipping-mark rows, so
                    ' its top border runs across the full printed width.
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    ' Borders(8) is the top edge of the range, so the footer row is ruled off from
                    ' the content above it across A:J.
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    ' The footer row takes up all the height left on the page, so the next row
                    ' starts the next page.
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    ' Format with "####" prints the page number without padding, so page 3 reads
                    ' "PAGE   3" followed by five spaces inside the cell.
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    ' SignHeight grows by one page height for each page started here.
                    SignHeight = SignHeight + PAGEHIGH
                    ' PAGEREST is reset before ExcelTitle, so any height ExcelTitle takes off
                    ' PAGEREST comes from the new page.
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ' The spacer row after this call is written at RowTrn + 1, so ExcelTitle has
                    ' to leave RowTrn on the last row it wrote. Otherwise the page header would be
                    ' overwritten.
                    Call ExcelTitle()
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    ' The spacer carries the same top border as the footer row, giving a ruled
                    ' line directly below the new page's title.
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    ' A 5-point spacer row; its height is taken off PAGEREST like any other row.
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5
                    ' After a break, the line that did not fit is written on the new page with the
                    ' same label rule. No shipping-mark line is dropped at a page boundary.
                    If OK = 0 Then
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = "SHIPPING MARK: " & Controls("Text8" & OK).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Space(33) & Controls("Text8" & OK).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            End If
        Next OK
        ' PRCEXCEL prints only the shipping marks.
        If ExpTableStru.PRTFORM = "PRCEXCEL" Then
        Else
            ' The Mexican forms take their quantities from the fixed boxes Text40 to Text417, one
            ' box per unit, and write the labels into Text430 to Text447.
            If (ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI") Then
                ' Each quantity box is compared with 0, so it must hold a number; an empty box
                ' fails the conversion.
                If Text40.Text <> 0 Then
                    If (ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI") Then
                        ' Example: Text40 holding "1200" gives "1200PZAS,". The whole-number
                        ' format prints no decimals, and each label ends with a comma so the
                        ' labels can be joined directly into the TOTAL line.
                        Text430.Text = Format(CDbl(Text40.Text), "########") & "PZAS,"
                    Else
                        Text430.Text = Format(CDbl(Text40.Text), "########") & "PCS,"
                    End If
                Else
                    ' A single space, not an empty string, marks an unused slot; Trim strips it
                    ' when the TOTAL line is built.
                    Text430.Text = Space(1)
                End If
                ' Each slot box Text4n is paired with label box Text4(n+30), so Text41 feeds
                ' Text431 and Text417 feeds Text447. The same pairing is used by the Rs8 branch
                ' below.
                If Text41.Text <> 0 Then
                    If (ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI") Then
                        Text431.Text = Format(CDbl(Text41.Text), "########") & "JGOS,"
                    Else
                        Text431.Text = Format(CDbl(Text41.Text), "########") & "SETS,"
                    End If
                Else
                    Text431.Text = Space(1)
                End If
                ' No KITS slot is printed on the Mexican forms; it is always left as a single
                ' space.
                If ExpTableStru.PRTFORM <> "RTMEXICO" And ExpTableStru.PRTFORM <> "MEXICOPI" Then
                    If Text42.Text <> 0 Then
                        Text432.Text = Format(CDbl(Text42.Text), "########") & "KITS,"
                    Else
                        Text432.Text = Space(1)
                    End If
                Else
                    Text432.Text = Space(1)
                End If
                If Text43.Text <> 0 Then
                    ' The UDS label is used only when Text433 holds exactly "UDS" before this line
                    ' overwrites it.
                    If Trim(Text433.Text) = "UDS" Then
                        Text433.Text = Format(CDbl(Text43.Text), "########") & "UDS,"
                    Else
                        Text433.Text = Format(CDbl(Text43.Text), "########") & "UNITS,"
                    End If
                Else
                    Text433.Text = Space(1)
                End If
                If Text44.Text <> 0 Then
                    If (ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI") Then
                        Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLO,"
                    Else
                        Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLS,"
                    End If
                Else
                    Text434.Text = Space(1)
                End If
                If Text45.Text <> 0 Then
                    ' METER, KGS and the later labels are written the same on every form that
                    ' reaches this branch.
                    Text435.Text = Format(CDbl(Text45.Text), "########") & "METER,"
                Else
                    Text435.Text = Space(1)
                End If
                If Text46.Text <> 0 Then
                    Text436.Text = Format(CDbl(Text46.Text), "########") & "KGS,"
                Else
                    Text436.Text = Space(1)
                End If
                If Text47.Text <> 0 Then
                    Text437.Text = Format(CDbl(Text47.Text), "########") & "GROSS,"
                Else
                    Text437.Text = Space(1)
                End If
                If Text48.Text <> 0 Then
                    Text438.Text = Format(CDbl(Text48.Text), "########") & "DOZEN,"
                Else
                    Text438.Text = Space(1)
                End If
                If Text49.Text <> 0 Then
                    Text439.Text = Format(CDbl(Text49.Text), "########") & "BOXES,"
                Else
                    Text439.Text = Space(1)
                End If
                If Text410.Text <> 0 Then
                    Text440.Text = Format(CDbl(Text410.Text), "########") & "BAGS,"
                Else
                    Text440.Text = Space(1)
                End If
                If Text411.Text <> 0 Then
                    Text441.Text = Format(CDbl(Text411.Text), "########") & "PAIRS,"
                Else
                    Text441.Text = Space(1)
                End If
                If Text412.Text <> 0 Then
                    Text442.Text = Format(CDbl(Text412.Text), "########") & "CARDS,"
                Else
                    Text442.Text = Space(1)
                End If
                If Text413.Text <> 0 Then
                    Text443.Text = Format(CDbl(Text413.Text), "########") & "FEET,"
                Else
                    Text443.Text = Space(1)
                End If
                If Text414.Text <> 0 Then
                    Text444.Text = Format(CDbl(Text414.Text), "########") & "POUND,"
                Else
                    Text444.Text = Space(1)
                End If
                If Text415.Text <> 0 Then
                    Text445.Text = Format(CDbl(Text415.Text), "########") & "BOT,"
                Else
                    Text445.Text = Space(1)
                End If
                If Text416.Text <> 0 Then
                    Text446.Text = Format(CDbl(Text416.Text), "########") & "NOS,"
                Else
                    Text446.Text = Space(1)
                End If
                If Text417.Text <> 0 Then
                    ' The last slot has no trailing comma, so the TOTAL line ends without one.
                    Text447.Text = Format(CDbl(Text417.Text), "########") & "DRU"
                Else
                    Text447.Text = Space(1)
                End If
            Else
                ' Pads Rs8 to 18 records. Text fields get "", other fields get 0 and UNIT is
                ' "ZZZZZ", so every slot Text40 to Text417 and its label Text430 to Text447 is
                ' rewritten and none keeps a value from an earlier print.
                II1 = Rs8.RecordCount
                Do While II1 < 18
                    ' AddNew starts a blank record; every field is given a value in the loop
                    ' before Update commits it, so no field is left unset.
                    Rs8.AddNew()
                    For OK4 = 0 To Rs8.Fields.Count - 1
                        ' 202 is the ADO type for variable-length Unicode text (adVarWChar); any
                        ' other field type gets 0.
                        If Rs8.Fields(OK4).Type = 202 Then
                            Rs8.Fields(OK4).Value = ""
                        Else
                            Rs8.Fields(OK4).Value = 0
                        End If
                    Next OK4
                    ' ITMREC numbers the filler rows after the existing count; this runs after the
                    ' field loop, so it overwrites the 0 just given to ITMREC.
                    Rs8.Fields("ITMREC").Value = II1 + 1
                    ' Filler rows carry quantity 0, so the loop below only blanks their slots.
                    ' "ZZZZZ" is meant to sort after real unit names in the UNIT index.
                    Rs8.Fields("UNIT").Value = "ZZZZZ"
                    ' Update commits each filler record before the next AddNew, so each pass of
                    ' the loop adds one row.
                    Rs8.Update()
                    II1 = II1 + 1
                Loop
                ' REC is the slot number: the quantity goes in Text4 & REC and its label in Text4
                ' & (REC + 30).
                ExpTableStru.REC = 0
                ' Requery brings the added rows into the recordset before it is walked in UNIT
                ' index order.
                Rs8.Requery()
                Rs8.Index = "UNIT"
                ' MoveFirst starts the walk at the first record in UNIT order. Every record, real
                ' or filler, takes the next slot.
                Rs8.MoveFirst()
                ' With exactly 18 records, REC runs 0 to 17 and fills Text40 to Text417 with their
                ' labels in Text430 to Text447. REC ends at 18.
                Do Until Rs8.EOF
                    If Rs8.Fields("UNITQ").Value > 0 Then
                        ' The quantity is written back into the slot box first because the label
                        ' lines below reread it from that box through CDbl instead of from the
                        ' record.
                        Controls("Text4" & ExpTableStru.REC).Text = Rs8.Fields("UNITQ").Value
                        ' print unit
                        If InStr(1, Str(Rs8.Fields("UNITQ").Value), ".") Then
                            ' With OptKind1 checked, the CUNIT label goes into the label box;
                            ' otherwise the UNIT label goes into the label box.
                            If OptKind1.Checked = True Then Controls("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Controls("Text4" & ExpTableStru.REC).Text), "######.##") & Rs8.Fields("CUNIT").Value & "," Else Controls("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Controls("Text4" & ExpTableStru.REC).Text), "######.##") & Rs8.Fields("UNIT").Value & ","
                            ' For the Mexican forms, known synonyms are relabelled PZAS, JGOS or
                            ' ROLLO and decimals are dropped. KIT and KITS count as JGOS here. Any
                            ' other unit keeps the label set on the line above.
                            If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                                If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" Or Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then Controls("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Controls("Text4" & ExpTableStru.REC).Text), "########") & "PZAS,"
                                If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" Or Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then Controls("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Controls("Text4" & ExpTableStru.REC).Text), "########") & "JGOS,"
                                If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" Or Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then Controls("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Controls("Text4" & ExpTableStru.REC).Text), "########") & "ROLLO,"
                            End If
                        Else
                            ' Whole quantities use the eight-digit format. Example: 300 with UNIT
                            ' "SETS" on a non-Mexican form gives "300SETS,", while on RTMEXICO the
                            ' lines below replace that with "300JGOS,".
                            If OptKind1.Checked = True Then Controls("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Controls("Text4" & ExpTableStru.REC).Text), "########") & Rs8.Fields("CUNIT").Value & "," Else Controls("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Controls("Text4" & ExpTableStru.REC).Text), "########") & Rs8.Fields("UNIT").Value & ","
                            If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                                If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" Or Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then Controls("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Controls("Text4" & ExpTableStru.REC).Text), "########") & "PZAS,"
                                If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" Or Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then Controls("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Controls("Text4" & ExpTableStru.REC).Text), "########") & "JGOS,"
                                If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" Or Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then Controls("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Controls("Text4" & ExpTableStru.REC).Text), "########") & "ROLLO,"
                            End If
                        End If
                        ' REC advances for every record, not only for those with a quantity, so
                        ' slot positions follow the UNIT order of all records, zero rows included.
                        ExpTableStru.REC = ExpTableStru.REC + 1
                    Else
                        ' A zero quantity leaves a single space in the label box, which Trim
                        ' removes from the TOTAL line.
                        Controls("Text4" & ExpTableStru.REC).Text = 0
                        Controls("Text4" & ExpTableStru.REC + 30).Text = Space(1)
                        ExpTableStru.REC = ExpTableStru.REC + 1
                    End If
                    Rs8.MoveNext()
                Loop
            End If
            ' Every used label ends with a comma except DRU, and unused slots are a single space
            ' that Trim removes. Example: slots "1200PZAS," and "50JGOS," with all others blank
            ' give "TOTAL: 1200PZAS,50JGOS,".
            VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            If Len(VOTP1) > 100 Then
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
                OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            Else
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
                OMK = ""
            End If
            ' The line is rebuilt and measured again against 110 characters; the FASNME and OMK
            ' chosen by the test below are the values that get printed.
            VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            ' Over 110 characters, the TOTAL line splits after the DOZEN slot (Text438); the
            ' remaining slots go to a second row through OMK.
            If Len(VOTP1) > 110 Then
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
                ' If every slot from Text439 on is blank, OMK is empty even after a split. In that
                ' case the second row is not written, and FASNME holds the whole total.
                OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            Else
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
                OMK = ""
            End If
            ' Three and a half lines are needed: a blank row, the TOTAL row, a possible second
            ' row, and room for the footer.
            If PAGEREST > LINH * 3.5 Then
                XFont = New Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                ' This blank separator row is not merged; only its height and an empty value in
                ' column A are set.
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - LINH
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = FASNME
                PAGEREST = PAGEREST - LINH
                ' The second row is written only when the totals were split.
                If Trim(OMK) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK
                    PAGEREST = PAGEREST - LINH
                End If
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                ' This branch does not write a partial total on the old page. The footer fills the
                ' page, and the blank row, TOTAL row and optional second row are written on the
                ' new page after the title and spacer.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call ExcelTitle()
                XFont = New Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = 5
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 5
                ' The blank row repeats the separator from the fitting branch, so the totals look
                ' the same whether or not a break came first.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - LINH
                XFont = New Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = FASNME
                PAGEREST = PAGEREST - LINH
                If Trim(OMK) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK
                    PAGEREST = PAGEREST - LINH
                End If
            End If
            ' Fixed layout of the 11-character string: 1-2 millions, 3 hundred-thousands, 4-5
            ' thousands, 6 hundreds, 7-8 units, 9 the point, 10-11 cents. The positions hold only
            ' for a total from 0 up to 99,999,999.99, so a minus sign or a ninth integer digit
            ' shifts every slice.
            OTMT = Format(TAMT + OTAMT, "00000000.00")
            ' Worked example: 1234567.89 gives "01234567.89", so X1 "M01", X2 "M02", X3 "M34", X4
            ' "M05", X5 "M67" and y "M89". These are field names in UpLtrRs.
            X1 = Mid(CStr(OTMT), 1, 2)
            ' A zero group maps to M00. Whether a word prints for it depends on what the M00 field
            ' holds, because the checks below test the trimmed field text, not the digits.
            If X1 = "00" Then
                X1 = "M00"
            Else
                If CDbl(X1) < 10 Then
                    X1 = "M0" & Mid(CStr(X1), 2, 1)
                Else
                    X1 = "M" & X1
                End If
            End If
            ' X2 and X4 are single digits, so they are padded to two digits: "2" becomes "M02".
            ' The + here joins two strings, the same as &.
            X2 = Mid(CStr(OTMT), 3, 1)
            If X2 = "0" Then
                X2 = "M00"
            Else
                X2 = "M0" + X2
            End If
            X3 = Mid(CStr(OTMT), 4, 2)
            If X3 = "00" Then
                X3 = "M00"
            Else
                If CDbl(X3) < 10 Then
                    X3 = "M0" & Mid(CStr(X3), 2, 1)
                Else
                    X3 = "M" & X3
                End If
            End If
            ' The hundreds digit sits at position 6, between the two-digit thousands and units
            ' groups. For 1,234,567 that is the 5.
            X4 = Mid(CStr(OTMT), 6, 1)
            If X4 = "0" Then
                X4 = "M00"
            Else
                X4 = "M0" & X4
            End If
            X5 = Mid(CStr(OTMT), 7, 2)
            If X5 = "00" Then
                X5 = "M00"
            Else
                If CDbl(X5) < 10 Then
                    X5 = "M0" & Mid(CStr(X5), 2, 1)
                Else
                    X5 = "M" & X5
                End If
            End If
            ' Position 9 is the decimal point, which is skipped. The cents are the last two
            ' characters, so 0.05 gives "05" and field M05.
            y = Mid(CStr(OTMT), 10, 2)
            If y = "00" Then
                y = "M00"
            Else
                If CDbl(y) < 10 Then
                    y = "M0" & Mid(CStr(y), 2, 1)
                Else
                    y = "M" & y
                End If
            End If
            ' OpenUpLtrFile has to leave UpLtrConn and UpLtrRs open with at least one record,
            ' since MoveFirst on an empty ADO recordset raises an error. Both are closed again
            ' below.
            Call OpenUpLtrFile()
            ' Only the first record of UpLtrRs is read; its fields M00 to M99 give the word for
            ' each two-digit group.
            UpLtrRs.MoveFirst()
            WordX1 = Trim(UpLtrRs.Fields(X1).Value)
            ' An empty word drops the whole group together with its scale word, so a zero group
            ' leaves no "THOUSAND" or "HUNDRED" behind, except that "THOUSAND" stays after a
            ' non-zero hundred-thousands digit.
            If WordX1 <> "" Then
                ' For 1,234,567.89 the groups read the fields M01, M02, M34, M05, M67 and M89. The
                ' result is " <M01 word> MILLION <M02 word> HUNDRED <M34 word> THOUSAND <M05 word>
                ' HUNDRED <M67 word> AND CENTS <M89 word> ".
                WordX1 = " " & Trim(UpLtrRs.Fields(X1).Value) & " MILLION"
            Else
                WordX1 = Space(0)
            End If
            WordX2 = Trim(UpLtrRs.Fields(X2).Value)
            If WordX2 <> "" Then
                WordX2 = " " & Trim(UpLtrRs.Fields(X2).Value) & " HUNDRED"
            Else
                WordX2 = Space(0)
            End If
            ' Example: 200,000.00 formats to "00200000.00", so the thousands group is "00" while
            ' the hundred-thousands digit is 2. If M00 holds no text, the words read " <M02 word>
            ' HUNDRED THOUSAND" with nothing after.
            WordX3 = Trim(UpLtrRs.Fields(X3).Value)
            If WordX3 <> "" Then
                WordX3 = " " & Trim(UpLtrRs.Fields(X3).Value) & " THOUSAND"
            Else
                If WordX2 <> "" Then WordX3 = " THOUSAND" Else WordX3 = Space(0)
            End If
            WordX4 = Trim(UpLtrRs.Fields(X4).Value)
            If WordX4 <> "" Then
                WordX4 = " " & Trim(UpLtrRs.Fields(X4).Value) & " HUNDRED"
            Else
                WordX4 = Space(0)
            End If
            ' The units group has no scale word; only a leading space is added to separate it from
            ' the previous group.
            WordX5 = Trim(UpLtrRs.Fields(X5).Value)
            If WordX5 <> "" Then
                WordX5 = " " & Trim(UpLtrRs.Fields(X5).Value)
            Else
                WordX5 = Space(0)
            End If
            WordY = Trim(UpLtrRs.Fields(y).Value)
            If WordY <> "" Then
                ' The cents phrase opens with " AND CENTS" and ends with its own trailing space.
                ' It is appended directly after the units group, before " ONLY.".
                WordY = " AND CENTS " & Trim(UpLtrRs.Fields(y).Value) & " "
            Else
                WordY = Space(0)
            End If
            ' The word table is opened and closed on every call.
            UpLtrRs.Close()
            UpLtrConn.Close()
            ' The trimmed text of Text875 goes right after "SAY TOTAL: " with no separator of its
            ' own. Each word group brings its leading space, so a blank Text875 still leaves one
            ' space between the label and the first word.
            VOTP1 = "SAY TOTAL: " & Trim(Text875.Text) & WordX1 & WordX2 & WordX3 & WordX4 & WordX5 & WordY & " ONLY."
            ' Over 110 characters, the sentence splits after the hundreds group; units, cents and
            ' " ONLY." go to a second row.
            If Len(VOTP1) > 110 Then
                FASNME = "SAY TOTAL: " & Trim(Text875.Text) & WordX1 & WordX2 & WordX3 & WordX4
                ' OMK starts with WordX5's leading space, or with " AND CENTS" when the units
                ' group is empty, so the second row always begins with a space.
                OMK = WordX5 & WordY & " ONLY."
            Else
                FASNME = "SAY TOTAL: " & Trim(Text875.Text) & WordX1 & WordX2 & WordX3 & WordX4 & WordX5 & WordY & " ONLY."
                OMK = ""
            End If
            ' Same room check as for the totals; a blank row follows the amount in words.
            If PAGEREST > LINH * 3.5 Then
                ' Up to four LINH rows follow a 3.5-line check here, so PAGEREST can end below
                ' zero. The clamp before the next footer row resets it to 0 before it is added to
                ' the footer height.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - LINH
                XFont = New Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = FASNME
                PAGEREST = PAGEREST - LINH
                If Trim(OMK) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK
                    PAGEREST = PAGEREST - LINH
                End If
                ' The trailing blank row separates the amount in words from the clause lines that
                ' follow.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - LINH
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                ' On a break, the whole sentence moves to the new page. It keeps its blank rows
                ' before and after it, as in the fitting branch.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call ExcelTitle()
                XFont = New Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = 5
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 5
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - LINH
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = FASNME
                PAGEREST = PAGEREST - LINH
                If Trim(OMK) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK
                    PAGEREST = PAGEREST - LINH
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - LINH
            End If
            ' NTURMK prints clause lines Text833 to Text862; every other form prints Text833 to
            ' Text872.
            If ExpTableStru.PRTFORM <> "NTURMK" Then
                For LineNo = 33 To 72
                    ' Str-free check: a line that is a number gets a dot padded out to a fixed
                    ' column; any other line is printed as it stands.
                    If IsNumeric(Controls("Text8" & LineNo).Text) = True Then
                        GG = "NUM"
                        ' Finds CC, the first non-blank column within the first 80 characters.
                        ' Setting OK to 80 ends the loop at the first hit.
                        For OK = 1 To 80
                            ' Mid returns one character at column OK. The first column whose
                            ' trimmed character is not empty becomes CC, the 1-based position of
                            ' the first digit.
                            If Trim(Mid(Controls("Text8" & LineNo).Text, OK, 1)) <> "" Then
                                CC = OK
                                OK = 80
                            End If
                        Next OK
                        ' DD is one past the column of the last non-blank character. Example: "
                        ' 123" gives CC 3 and DD 6, so 80 - 6 + 36 = 110 spaces are added and the
                        ' dot lands at column 116. A numeric line must end before column 116,
                        ' because a negative count makes Space throw.
                        DD = Len(Trim(Controls("Text8" & LineNo).Text)) + CC
                    Else
                        GG = "CHR"
                    End If
                    ' Blank clause lines are skipped without using a row, so gaps between filled
                    ' boxes do not show as empty rows on the sheet.
                    If Trim(Controls("Text8" & LineNo).Text) <> "" Then
                        If PAGEREST > LINH * 1.5 Then
                            ' In this branch XFont stays Times New Roman, while the cell itself is
                            ' set to 標楷體 below; only the NTURMK branch changes XFont as well.
                            XFont = New Font("TIMES NEW ROMAN", 10)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 2
                            ' Clause rows are merged across A:J and use 標楷體 instead of the Times
                            ' New Roman used by the rows above.
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).RowHeight = LINH
                            If GG = "NUM" Then
                                ' Numeric lines end with a dot padded out to column 116.
                                oXL.Range(Range1).Value = Controls("Text8" & LineNo).Text & Space(80 - DD + 36) & "."
                            Else
                                ' Non-numeric lines are written exactly as typed, including
                                ' leading spaces, so indentation in the clause boxes carries into
                                ' the sheet.
                                oXL.Range(Range1).Value = Controls("Text8" & LineNo).Text
                            End If
                            PAGEREST = PAGEREST - LINH
                        Else
                            If PAGEREST < 0 Then
                                PAGEREST = 0
                            End If
                            ' The break for a clause line follows the same steps as the earlier
                            ' blocks: footer, ExcelTitle, spacer, and then the clause row on the
                            ' new page.
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "J" & RowTrn
                            XFont = New Font("TIMES NEW ROMAN", 10)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                            Pag = Pag + 1
                            SignHeight = SignHeight + PAGEHIGH
                            PAGEREST = PAGEHIGH
                            MTIT = "2"
                            Call ExcelTitle()
                            XFont = New Font("TIMES NEW ROMAN", 10)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                            oXL.Range(Range1).RowHeight = 5
                            oXL.Range(Range1).Value = ""
                            PAGEREST = PAGEREST - 5
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).RowHeight = LINH
                            If GG = "NUM" Then
                                oXL.Range(Range1).Value = Controls("Text8" & LineNo).Text & Space(80 - DD + 36) & "."
                            Else
                                oXL.Range(Range1).Value = Controls("Text8" & LineNo).Text
                            End If
                            PAGEREST = PAGEREST - LINH
                        End If
                    End If
                Next LineNo
            Else
                ' NTURMK handles 30 clause boxes; the numeric test, padding and paging follow the
                ' same rules as the 40-line loop above.
                For LineNo = 33 To 62
                    If IsNumeric(Controls("Text8" & LineNo).Text) = True Then
                        GG = "NUM"
                        For OK = 1 To 80
                            If Trim(Mid(Controls("Text8" & LineNo).Text, OK, 1)) <> "" Then
                                CC = OK
                                OK = 80
                            End If
                        Next OK
                        DD = Len(Trim(Controls("Text8" & LineNo).Text)) + CC
                    Else
                        GG = "CHR"
                    End If
                    If Trim(Controls("Text8" & LineNo).Text) <> "" Then
                        If PAGEREST > LINH * 1.5 Then
                            ' In this branch XFont is also set to 標楷體 for the clause text.
                            XFont = New Font("標楷體", 10)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).RowHeight = LINH
                            If GG = "NUM" Then
                                oXL.Range(Range1).Value = Controls("Text8" & LineNo).Text & Space(80 - DD + 36) & "."
                            Else
                                oXL.Range(Range1).Value = Controls("Text8" & LineNo).Text
                            End If
                            PAGEREST = PAGEREST - LINH
                        Else
                            If PAGEREST < 0 Then
                                PAGEREST = 0
                            End If
                            ' Before the footer, XFont is switched back to Times New Roman to
                            ' match the footer cell's font.
                            XFont = New Font("TIMES NEW ROMAN", 10)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "J" & RowTrn
                            XFont = New Font("TIMES NEW ROMAN", 10)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                            Pag = Pag + 1
                            SignHeight = SignHeight + PAGEHIGH
                            PAGEREST = PAGEHIGH
                            MTIT = "2"
                            Call ExcelTitle()
                            ' After the new title, XFont returns to 標楷體, so the following clause
                            ' lines continue in the clause font.
                            XFont = New Font("標楷體", 10)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                            oXL.Range(Range1).RowHeight = 5
                            oXL.Range(Range1).Value = ""
                            PAGEREST = PAGEREST - 5
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).RowHeight = LINH
                            If GG = "NUM" Then
                                oXL.Range(Range1).Value = Controls("Text8" & LineNo).Text & Space(80 - DD + 36) & "."
                            Else
                                oXL.Range(Range1).Value = Controls("Text8" & LineNo).Text
                            End If
                            PAGEREST = PAGEREST - LINH
                        End If
                    End If
                Next LineNo
            End If
            ' HavePic is "Y" only when one of the three image files was found at the top, so
            ' without a file no signature and no extra page are produced.
            If HavePic = "Y" Then
                ' The signature needs more than eight line heights on the page; otherwise a new
                ' page is started before it.
                If PAGEREST > LINH * 8 Then
                    ' CaculatePictureSize is called with PicFileName chosen at the top of the
                    ' method and with SignHeight and PAGEREST as accumulated by every break above.
                    Call CaculatePictureSize()
                Else
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    ' This break differs from the earlier ones: the footer is centred and reads
                    ' "To be Continued", SignHeight is left unchanged, and instead of the 5-point
                    ' spacer a bold 11-point blank row follows the title.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    ' This footer is centred and reads "To be Continued"; SignHeight is not
                    ' changed here.
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    Call ExcelTitle()
                    XFont = New Font("標楷體", 11)
                    ' Xsz receives the size of the label text drawn in the 11-point XFont on g.
                    ' The worksheet row written next is left empty.
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    ' Unlike the other rows, this row's LINH is not subtracted from PAGEREST; the
                    ' picture allowance below is subtracted instead.
                    oXL.Range(Range1).Value = ""
                    ' Takes three quarters of PicHeight off the page; for example, a PicHeight of
                    ' 120 removes 90. PicHeight here still holds the value it had before the
                    ' CaculatePictureSize call below.
                    PAGEREST = PAGEREST - ((PicHeight * 3) / 4)
                    ' CaculatePictureSize is called here after PAGEREST has already been reduced,
                    ' so it sees a fresh page minus the allowance and minus whatever ExcelTitle
                    ' took.
                    Call CaculatePictureSize()
                End If
            End If
        End If
    End Sub
#End Region
End Class
