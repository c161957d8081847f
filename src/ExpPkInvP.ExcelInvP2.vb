' Appends the closing rows of a worksheet through the Excel object oXL: shipping-mark lines, a
' quantity total by unit, the amount spelled out in words, up to forty free-text lines and space
' for a signature picture. Each row goes at RowTrn + 1, and its height is subtracted from
' PAGEREST, the space left on the current page. When a block does not fit, a footer row takes the
' leftover height, Pag and SignHeight advance, PAGEREST resets to PAGEHIGH, and ExcelTitle is
' called before writing resumes. For RTMEXICO and MEXICOPI the quantities come from the form's
' Text40 to Text417 boxes; for other forms the Rs8 recordset fills those boxes first. Either way,
' Text430 to Text447 end up holding the unit fragments that are joined into the TOTAL line. The
' words for the amount are read from fields of the UpLtrRs record, which OpenUpLtrFile opens and
' this method closes.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop.Excel
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no parameters and returns nothing. It reads and updates class-level layout state
    ''' (RowTrn, PAGEREST, Pag, SignHeight, MTIT, XFont), so it continues from wherever earlier
    ''' output left the sheet.
    ''' </summary>
    Sub ExcelInvP2()
        Dim nn, kk, kk1, j, z, z1, z2, z3, z4, z5, z6, z7, z8, z9 As Object
        Dim vv, p, ktotal, mtotal, OtherStr1 As Object
        Dim i, k, Tcount As Integer
        Dim a, b, c, d, e, f, d1, x, y As Object
        ' XFont is reassigned next to each block, so it holds the font of the most recent block.
        ' The Excel cells get their font separately through Font.Name and Font.Size.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)


        ' Both values are cleared first so that a picture found on an earlier run does not carry
        ' over when none of the three files exists now.
        ProSinMdl01.PicFileName = ""
        ProSinMdl01.HavePic = ""
        ' The three file types are tried in the order BMP, PNG, JPG, and the first one Dir finds
        ' wins. Dir returns an empty string when nothing matches, which sends the test to the next
        ' type.
        If Trim(Dir("C:\JALMETRO\PKINSIGN.BMP")) <> "" Then
            ProSinMdl01.PicFileName = "C:\JALMETRO\PKINSIGN.BMP"
            ProSinMdl01.HavePic = "Y"
        Else
            If Trim(Dir("C:\JALMETRO\PKINSIGN.PNG")) <> "" Then
                ProSinMdl01.PicFileName = "C:\JALMETRO\PKINSIGN.PNG"
                ProSinMdl01.HavePic = "Y"
            Else
                If Trim(Dir("C:\JALMETRO\PKINSIGN.JPG")) <> "" Then
                    ProSinMdl01.PicFileName = "C:\JALMETRO\PKINSIGN.JPG"
                    ProSinMdl01.HavePic = "Y"
                End If
            End If
        End If


        ' Text80 to Text89 hold up to ten shipping-mark lines. Blank ones are skipped but keep
        ' their index, so the label goes only with Text80, and if Text80 is blank no line carries
        ' the label at all.
        For i = 0 To 9
            If Trim(Me.Controls("Text8" & i).Text) <> "" Then
                ' A line is written directly only when more than one and a half line heights
                ' remain. With LINH 15 the threshold is 22.5, so a PAGEREST of 20 forces a page
                ' break before the line.
                If PAGEREST > (LINH * 1.5) Then
                    If i = 0 Then
                        RowTrn = RowTrn + 1
                        ' Shipping-mark rows merge columns B to J and leave column A empty, while
                        ' the footer, total and note rows below merge A to J.
                        Range1 = "B" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = "SHIPPING MARK: " & Me.Controls("Text8" & i).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        ' Continuation lines get 33 leading spaces in place of the label, so their
                        ' text starts further right than the first line's.
                        oXL.Range(Range1).Text = Space(33) & Me.Controls("Text8" & i).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                Else
                    ' PAGEREST can already be negative when earlier rows overran the page.
                    ' Clamping it keeps the footer row from being made shorter than one line
                    ' height.
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    ' The footer row is one line height plus whatever is left on the page, which
                    ' uses up the rest of the page before the next row is written.
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    ' Pag is printed before it is incremented, so the footer shows the number of
                    ' the page being closed.
                    Pag = Pag + 1
                    ' SignHeight grows by one full page height at this break, and PAGEREST then
                    ' starts over at PAGEHIGH.
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    ' MTIT is set to 2 ahead of every ExcelTitle call in this method.
                    MTIT = "2"
                    ExcelTitle()
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    ' A 5-point spacer row with a top border separates whatever ExcelTitle wrote
                    ' from the resumed content, and those 5 points come off the new page's
                    ' PAGEREST.
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - 5
                    ' After the break, the pending shipping-mark line is written just as in the
                    ' no-break branch, with the label or the indent chosen by the same index test.
                    If i = 0 Then
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = "SHIPPING MARK: " & Me.Controls("Text8" & i).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = Space(33) & Me.Controls("Text8" & i).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            End If
        Next

        ' With PRTFORM PRCEXCEL the method ends after the shipping marks: no totals, words, note
        ' lines or picture space are written.
        If ExpTableStru.PRTFORM = "PRCEXCEL" Then

        Else
            ' For these two forms, each nonzero box from Text40 to Text417 becomes a unit-suffixed
            ' fragment in the matching box from Text430 to Text447. A zero gives a single space,
            ' which Trim drops when the total is assembled.
            If (ExpTableStru.PRTFORM = "RTMEXICO") Or (ExpTableStru.PRTFORM = "MEXICOPI") Then

                ' The box text is compared with the number 0, so it is converted to a number for
                ' the test. The fragment then formats it with no decimals, so 120 becomes 120PZAS
                ' followed by a comma.
                If Text40.Text <> 0 Then
                    If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                        Text430.Text = Format(CDbl(Text40.Text), "########") & "PZAS" & ","
                    Else
                        Text430.Text = Format(CDbl(Text40.Text), "########") & "PCS" & ","
                    End If
                Else
                    Text430.Text = Space(1)
                End If

                If Text41.Text <> 0 Then
                    If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                        Text431.Text = Format(CDbl(Text41.Text), "########") & "JGOS" & ","
                    Else
                        Text431.Text = Format(CDbl(Text41.Text), "########") & "SETS" & ","
                    End If
                Else
                    Text431.Text = Space(1)
                End If

                If (ExpTableStru.PRTFORM <> "RTMEXICO" And ExpTableStru.PRTFORM <> "MEXICOPI") Then
                    If Text42.Text <> 0 Then
                        Text432.Text = Format(CDbl(Text42.Text), "########") & "KITS" & ","
                    Else
                        Text432.Text = Space(1)
                    End If
                Else
                    Text432.Text = Space(1)
                End If

                If Text43.Text <> 0 Then
                    ' The unit word depends on what Text433 holds before this line overwrites it.
                    ' Exactly UDS after trimming keeps UDS; anything else gives UNITS.
                    If Trim(Text433.Text) = "UDS" Then
                        Text433.Text = Format(CDbl(Text43.Text), "########") & "UDS" & ","
                    Else
                        Text433.Text = Format(CDbl(Text43.Text), "########") & "UNITS" & ","
                    End If
                Else
                    Text433.Text = Space(1)
                End If

                If Text44.Text <> 0 Then
                    If (ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI") Then
                        Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLO" & ","
                    Else
                        Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLS" & ","
                    End If
                Else
                    Text434.Text = Space(1)
                End If

                If Text45.Text <> 0 Then
                    Text435.Text = Format(CDbl(Text45.Text), "########") & "METER" & ","
                Else
                    Text435.Text = Space(1)
                End If

                If Text46.Text <> 0 Then
                    Text436.Text = Format(CDbl(Text46.Text), "########") & "KGS" & ","
                Else
                    Text436.Text = Space(1)
                End If

                If Text47.Text <> 0 Then
                    Text437.Text = Format(CDbl(Text47.Text), "########") & "GROSS" & ","
                Else
                    Text437.Text = Space(1)
                End If

                If Text48.Text <> 0 Then
                    Text438.Text = Format(CDbl(Text48.Text), "########") & "DOZEN" & ","
                Else
                    Text438.Text = Space(1)
                End If

                If Text49.Text <> 0 Then
                    Text439.Text = Format(CDbl(Text49.Text), "########") & "BOXES" & ","
                Else
                    Text439.Text = Space(1)
                End If

                If Text410.Text <> 0 Then
                    Text440.Text = Format(CDbl(Text410.Text), "########") & "BAGS" & ","
                Else
                    Text440.Text = Space(1)
                End If

                If Text411.Text <> 0 Then
                    Text441.Text = Format(CDbl(Text411.Text), "########") & "PAIRS" & ","
                Else
                    Text441.Text = Space(1)
                End If

                If Text412.Text <> 0 Then
                    Text442.Text = Format(CDbl(Text412.Text), "########") & "CARDS" & ","
                Else
                    Text442.Text = Space(1)
                End If


                If Text413.Text <> 0 Then
                    Text443.Text = Format(CDbl(Text413.Text), "########") & "FEET" & ","
                Else
                    Text443.Text = Space(1)
                End If

                If Text414.Text <> 0 Then
                    Text444.Text = Format(CDbl(Text414.Text), "########") & "POUND" & ","
                Else
                    Text444.Text = Space(1)
                End If

                If Text415.Text <> 0 Then
                    Text445.Text = Format(CDbl(Text415.Text), "########") & "BOT" & ","
                Else
                    Text445.Text = Space(1)
                End If

                If Text416.Text <> 0 Then
                    Text446.Text = Format(CDbl(Text416.Text), "########") & "NOS" & ","
                Else
                    Text446.Text = Space(1)
                End If

                If Text417.Text <> 0 Then
                    ' This last fragment has no trailing comma, unlike the seventeen before it.
                    Text447.Text = Format(CDbl(Text417.Text), "########") & "DRU"
                Else
                    Text447.Text = Space(1)
                End If

            Else
                ' Rs8 is topped up with placeholder records until it has 18, one per slot from
                ' Text40 to Text417, so the scan below writes every slot. A recordset with 18 or
                ' more records is left as it is.
                ProSinMdl01.II1 = Rs8.RecordCount
                While ProSinMdl01.II1 < 18
                    Rs8.AddNew()
                    For k = 0 To Rs8.Fields.Count - 1
                        ' Fields with type code 202 get an empty string and all other fields get
                        ' 0. UNITQ is therefore 0, and the scan below treats the placeholder as an
                        ' empty slot.
                        If Rs8.Fields(k).Type = 202 Then
                            Rs8.Fields(k).Value = ""
                        Else
                            Rs8.Fields(k).Value = 0
                        End If
                    Next k
                    ' ITMREC continues the existing count: with 15 records already present, the
                    ' placeholders are numbered 16, 17 and 18.
                    Rs8.Fields("ITMREC").Value = ProSinMdl01.II1 + 1
                    Rs8.Fields("UNIT").Value = "ZZZZZ"
                    Rs8.Update()
                    ProSinMdl01.II1 = ProSinMdl01.II1 + 1
                End While
                ' REC is the slot counter. The nth record of the scan, counting from zero, fills
                ' Text4n with its quantity and Text4(n+30) with its fragment; the third record,
                ' for example, goes to Text42 and Text432.
                ExpTableStru.REC = 0
                ' Requery picks up the added records, and setting Index to UNIT makes the scan
                ' follow that index. Slot numbers therefore follow index order, not ITMREC.
                Rs8.Requery()
                Rs8.Index = "UNIT"
                Rs8.MoveFirst
                While Not Rs8.EOF
                    ' Only a positive UNITQ produces a fragment. Zero or negative quantities take
                    ' the else branch below.
                    If Rs8.Fields("UNITQ").Value > 0 Then
                        Me.Controls("Text4" & ExpTableStru.REC).Text = Rs8.Fields("UNITQ").Value
                        ' Str gives the quantity as text. A value such as 12.5 contains a decimal
                        ' point and takes the format with up to two decimals; whole numbers take
                        ' the integer format.
                        If Not InStr(1, Str(Rs8.Fields("UNITQ").Value), ".") = 0 Then
                            ' With OptKind1 checked, the formatted entry uses CUNIT instead of
                            ' UNIT and goes into Text4<REC+30> like the other entries.
                            If OptKind1.Checked = True Then
                                Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "######.##") & Rs8.Fields("CUNIT").Value & ","
                            Else
                                Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "######.##") & Rs8.Fields("UNIT").Value & ","
                            End If
                            ' For these forms, a recognised UNIT spelling replaces the fragment
                            ' just built with a fixed word. The test reads UNIT even when OptKind1
                            ' put CUNIT into the text, and the replacement formats the quantity
                            ' with no decimals.
                            If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                                ' The six piece spellings all become PZAS. Matching is exact, so a
                                ' different case or extra spaces in UNIT leave the earlier
                                ' fragment in place.
                                If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" Or
                                Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then
                                    Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "PZAS" & ","
                                End If

                                ' The nine set and kit spellings all become JGOS.
                                If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" Or
                                    Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or
                                    Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then
                                    Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "JGOS" & ","
                                End If

                                ' The six roll spellings all become ROLLO.
                                If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" Or
                                Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then
                                    Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "ROLLO" & ","
                                End If
                            End If
                        Else
                            ' Whole quantities go through the same unit choice and replacements as
                            ' above, with the integer format throughout.
                            If OptKind1.Checked = True Then
                                Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                            Else
                                Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & Rs8.Fields("UNIT").Value & ","
                            End If
                            If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                                If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" Or
                                Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then
                                    Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "PZAS" & ","
                                End If
                                If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" Or
                                    Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or
                                    Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then
                                    Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "JGOS" & ","
                                End If
                                If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" Or
                                Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then
                                    Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Format(CDbl(Me.Controls("Text4" & ExpTableStru.REC).Text), "########") & "ROLLO" & ","
                                End If
                            End If
                        End If
                        ' REC advances once per record in both branches, so each slot number
                        ' matches the record's position in the scan.
                        ExpTableStru.REC = ExpTableStru.REC + 1
                    Else
                        ' A non-positive quantity is written as 0, and its fragment is a single
                        ' space.
                        Me.Controls("Text4" & ExpTableStru.REC).Text = 0
                        Me.Controls("Text4" & (ExpTableStru.REC + 30)).Text = Space(1)
                        ExpTableStru.REC = ExpTableStru.REC + 1
                    End If
                    Rs8.MoveNext()
                End While
            End If


            ' The TOTAL line joins all eighteen fragments in slot order. Each fragment already
            ' ends in a comma, so no separator is added between them.
            VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            If Len(VOTP1) > 100 Then
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
                OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            Else
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
                OMK = Space(0)
            End If
            ' FASNME and OMK take their final values from this test. Text over 110 characters is
            ' split after Text438, the ninth fragment, into two rows; otherwise it stays whole and
            ' OMK is empty.
            VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            If Len(VOTP1) > 110 Then
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
                OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            Else
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
                OMK = Space(0)
            End If

            ' More than 3.5 line heights leaves room for the blank row, the total row and a
            ' possible second row. Otherwise the page is closed first, using the same footer steps
            ' as above.
            If PAGEREST > (LINH * 3.5) Then
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - LINH
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = FASNME
                PAGEREST = PAGEREST - LINH
                ' OMK gets its own row only when the total was split.
                If Trim(OMK) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = OMK
                    PAGEREST = PAGEREST - LINH
                End If
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = 5
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 5
                ' After a break, the blank separator row is written again before the total, so the
                ' spacing matches the no-break branch.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - LINH
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = FASNME
                PAGEREST = PAGEREST - LINH
                If Trim(OMK) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = OMK
                    PAGEREST = PAGEREST - LINH
                End If
            End If

            ' The combined amount is padded to eight integer digits and two decimals, 11
            ' characters in all, so each digit group sits at a fixed position. For 1234567.89 the
            ' text is 01234567.89. Amounts of 100,000,000 or more give a longer string, which
            ' shifts these positions.
            d1 = Format(TAMT + OTAMT, "00000000.00")
            ' Characters 1 and 2 are the millions group. Each group becomes a field name made of M
            ' and two digits: 01 gives M01, and 00 gives M00.
            a = Mid(d1, 1, 2)
            If a = "00" Then
                a = "M00"
            Else
                ' a is a two-character string compared with the number 10, so 01 to 09 count as
                ' below ten. Only their second digit is kept after M0, which still gives a
                ' two-digit name.
                If a < 10 Then
                    a = "M0" & Mid(a, 2, 1)
                Else
                    a = "M" & a
                End If
            End If
            ' Character 3 is the hundred-thousands digit; in the example, 2 gives M02.
            b = Mid(d1, 3, 1)
            If b = "0" Then
                b = "M00"
            Else
                b = "M0" & b
            End If
            ' Characters 4 and 5 are the thousands below one hundred; in the example, 34 gives
            ' M34.
            c = Mid(d1, 4, 2)
            If c = "00" Then
                c = "M00"
            Else
                If c < 10 Then
                    c = "M0" & Mid(c, 2, 1)
                Else
                    c = "M" & c
                End If
            End If
            ' Character 6 is the hundreds digit; in the example, 5 gives M05.
            d = Mid(d1, 6, 1)
            If d = "0" Then
                d = "M00"
            Else
                d = "M0" & d
            End If
            ' Characters 7 and 8 are the tens and units; in the example, 67 gives M67.
            x = Mid(d1, 7, 2)
            If x = "00" Then
                x = "M00"
            Else
                If x < 10 Then
                    x = "M0" & Mid(x, 2, 1)
                Else
                    x = "M" & x
                End If
            End If
            ' Characters 10 and 11, after the decimal point at position 9, are the cents; in the
            ' example, 89 gives M89.
            y = Mid(d1, 10, 2)
            If y = "00" Then
                y = "M00"
            Else
                If y < 10 Then
                    y = "M0" & Mid(y, 2, 1)
                Else
                    y = "M" & y
                End If
            End If
            ' OpenUpLtrFile makes UpLtrRs available. Only its first record is read, with the six
            ' names built above used as field names.
            OpenUpLtrFile()
            ExpOdrToHistory.UpLtrRs.MoveFirst()
            ' For 1234567.89 the pieces become: the text of M01 followed by MILLION, M02 with
            ' HUNDRED, M34 with THOUSAND, M05 with HUNDRED, then M67 on its own, and M89 after AND
            ' CENTS.
            e = Trim(ExpOdrToHistory.UpLtrRs.Fields(a).Value)
            ' When the looked-up value trims to empty, the whole group is left out, including its
            ' MILLION, HUNDRED or THOUSAND word, except that THOUSAND stays after a hundred-thousands
            ' word.
            If e <> "" Then
                e = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(a).Value) & " MILLION"
            Else
                e = Space(0)
            End If
            f = Trim(ExpOdrToHistory.UpLtrRs.Fields(b).Value)
            If f <> "" Then
                f = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(b).Value) & " HUNDRED"
            Else
                f = Space(0)
            End If
            d1 = Trim(ExpOdrToHistory.UpLtrRs.Fields(c).Value)
            If d1 <> "" Then
                d1 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(c).Value) & " THOUSAND"
            Else
                If f <> "" Then d1 = " THOUSAND" Else d1 = Space(0)
            End If
            z = Trim(ExpOdrToHistory.UpLtrRs.Fields(d).Value)
            If z <> "" Then
                z = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(d).Value) & " HUNDRED"
            Else
                z = Space(0)
            End If
            z1 = Trim(ExpOdrToHistory.UpLtrRs.Fields(x).Value)
            If z1 <> "" Then
                z1 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(x).Value)
            Else
                z1 = Space(0)
            End If
            z2 = Trim(ExpOdrToHistory.UpLtrRs.Fields(y).Value)
            If z2 <> "" Then
                z2 = " AND CENTS " & Trim(ExpOdrToHistory.UpLtrRs.Fields(y).Value) & " "
            Else
                z2 = Space(0)
            End If


            ' Once these are closed, UpLtrRs cannot be read again in this method without another
            ' OpenUpLtrFile.
            ExpOdrToHistory.UpLtrRs.Close()
            ExpOdrToHistory.UpLtrConn.Close()

            ' Text875 goes between the prefix and the words. A line over 110 characters is split
            ' after the hundreds phrase, so the second row holds the tens-and-units words, the
            ' cents and ONLY.
            VOTP1 = "SAY TOTAL: " & Trim(Text875.Text) & e & f & d1 & z & z1 & z2 & " ONLY."
            If Len(VOTP1) > 110 Then
                FASNME = "SAY TOTAL: " & Trim(Text875.Text) & e & f & d1 & z
                OMK = z1 & z2 & " ONLY."
            Else
                FASNME = "SAY TOTAL: " & Trim(Text875.Text) & e & f & d1 & z & z1 & z2 & " ONLY."
                OMK = Space(0)
            End If

            ' The same 3.5-line test is used as for the quantity total. This block also ends with
            ' an empty merged row after the words.
            If PAGEREST > (LINH * 3.5) Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - LINH
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = FASNME
                PAGEREST = PAGEREST - LINH
                If Trim(OMK) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = OMK
                    PAGEREST = PAGEREST - LINH
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ExcelTitle()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = 5
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 5
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - LINH
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = FASNME
                PAGEREST = PAGEREST - LINH
                If Trim(OMK) <> "" Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = 3
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = OMK
                    PAGEREST = PAGEREST - LINH
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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

            ' Text833 to Text872, forty lines, are printed for every form except NTURMK. NTURMK
            ' stops at Text862, thirty lines, and also sets XFont to 標楷體.
            If ExpTableStru.PRTFORM <> "NTURMK" Then
                For i = 33 To 72
                    ' Numeric lines get padding. CC is the position of the first non-blank
                    ' character, and DD adds the trimmed length. A line of three spaces followed
                    ' by 1250 gives CC 4, DD 8, and (80 − 8) + 36 = 108 spaces before the closing
                    ' period.
                    If IsNumeric(Me.Controls("Text8" & i).Text) Then
                        GG = "NUM"
                        For k = 1 To 80
                            If Trim(Mid(Me.Controls("Text8" & i).Text, k, 1)) <> "" Then
                                CC = k
                                ' Setting k to 80 ends the scan at the first non-blank character,
                                ' because Next then moves k past the limit.
                                k = 80
                            End If
                        Next
                        DD = Len(Trim(Me.Controls("Text8" & i).Text)) + CC
                    Else
                        GG = "CHR"
                    End If
                    ' GG, CC and DD are worked out before this test, but only non-blank lines are
                    ' written.
                    If Trim(Me.Controls("Text8" & i).Text) <> "" Then
                        If PAGEREST > (LINH * 1.5) Then
                            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).RowHeight = LINH
                            If GG = "NUM" Then
                                ' The padding shrinks as DD grows, so a number that ends further
                                ' right gets fewer spaces. The period is written in the same cell
                                ' as the number.
                                oXL.Range(Range1).Value = Me.Controls("Text8" & i).Text & Space(CInt((80 - DD) + 36)) & "."
                            Else
                                oXL.Range(Range1).Value = Me.Controls("Text8" & i).Text
                            End If
                            PAGEREST = PAGEREST - LINH
                        Else
                            If PAGEREST < 0 Then
                                PAGEREST = 0
                            End If
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                            Pag = Pag + 1
                            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                            PAGEREST = PAGEHIGH
                            MTIT = "2"
                            ExcelTitle()
                            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                            oXL.Range(Range1).RowHeight = 5
                            oXL.Range(Range1).Value = ""
                            PAGEREST = PAGEREST - 5
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).RowHeight = LINH
                            If GG = "NUM" Then
                                oXL.Range(Range1).Value = Me.Controls("Text8" & i).Text & Space(CInt((80 - DD) + 36)) & "."
                            Else
                                oXL.Range(Range1).Value = Me.Controls("Text8" & i).Text
                            End If
                            PAGEREST = PAGEREST - LINH
                        End If
                    End If
                Next i
            Else
                For i = 33 To 62
                    If IsNumeric(Me.Controls("Text8" & i).Text) Then
                        GG = "NUM"
                        For k = 1 To 80
                            If Trim(Mid(Me.Controls("Text8" & i).Text, k, 1)) <> "" Then
                                CC = k
                                k = 80
                            End If
                        Next
                        DD = Len(Trim(Me.Controls("Text8" & i).Text)) + CC
                    Else
                        GG = "CHR"
                    End If
                    If Trim(Me.Controls("Text8" & i).Text) <> "" Then
                        ' The break and write steps here mirror the loop above; only the font
                        ' names differ.
                        If PAGEREST > (LINH * 1.5) Then
                            XFont = New System.Drawing.Font("標楷體", 10)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).RowHeight = LINH
                            If GG = "NUM" Then
                                oXL.Range(Range1).Value = Me.Controls("Text8" & i).Text & Space(CInt((80 - DD) + 36)) & "."
                            Else
                                oXL.Range(Range1).Value = Me.Controls("Text8" & i).Text
                            End If
                            PAGEREST = PAGEREST - LINH
                        Else
                            If PAGEREST < 0 Then
                                PAGEREST = 0
                            End If
                            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 4
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                            oXL.Range(Range1).RowHeight = LINH + PAGEREST
                            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                            Pag = Pag + 1
                            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                            PAGEREST = PAGEHIGH
                            MTIT = "2"
                            ExcelTitle()
                            XFont = New System.Drawing.Font("標楷體", 10)
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                            oXL.Range(Range1).RowHeight = 5
                            oXL.Range(Range1).Value = ""
                            PAGEREST = PAGEREST - 5
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 2
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 10
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).VerticalAlignment = 3
                            oXL.Range(Range1).RowHeight = LINH
                            If GG = "NUM" Then
                                oXL.Range(Range1).Value = Me.Controls("Text8" & i).Text & Space(CInt((80 - DD) + 36)) & "."
                            Else
                                oXL.Range(Range1).Value = Me.Controls("Text8" & i).Text
                            End If
                            PAGEREST = PAGEREST - LINH
                        End If
                    End If
                Next i
            End If

            ' When HavePic is Y, CaculatePictureSize is called directly if more than eight line
            ' heights remain; otherwise a page break comes first.
            If HavePic = "Y" Then
                If PAGEREST > (LINH * 8) Then
                    CaculatePictureSize()
                Else
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    ' This footer adds a continuation note to the page number and, unlike the
                    ' other breaks in this method, does not add PAGEHIGH to SignHeight.
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ExcelTitle()
                    ' Xsz receives the size that g measures for the label text in the 11-point 標楷體
                    ' font set here.
                    XFont = New System.Drawing.Font("標楷體", 11)
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    ' This row is formatted as bold 11-point 標楷體, but its text is left empty.
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = ""
                    ' Three quarters of PicHeight come off PAGEREST before CaculatePictureSize
                    ' runs, whereas the branch above calls it with PAGEREST unchanged.
                    PAGEREST = PAGEREST - ((PicHeight * 3) / 4)
                    CaculatePictureSize()
                End If
            End If
        End If

    End Sub

End Class
