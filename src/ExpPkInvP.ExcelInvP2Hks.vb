' Writes the closing rows of a sheet into the Excel worksheet oXL and keeps a running page layout
' as it goes. First it writes up to ten shipping-mark lines. Unless ExpTableStru.PRTFORM is
' "QTPRT", it then fills pairs of quantity text boxes from Rs8 and writes a TOTAL line. After that
' it writes a SAY TOTAL line that spells TAMT + OTAMT in words looked up in
' ExpOdrToHistory.UpLtrRs, followed by remark lines. Every row advances the shared RowTrn and
' subtracts its height from PAGEREST. When too little height is left, a page-number footer fills
' the rest of the page, Pag and SignHeight advance, and ExcelTitle runs with MTIT "2" before
' writing continues.
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports Microsoft.Office.Interop
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Starts from the current RowTrn and PAGEREST, so oXL, LINH, PAGEHIGH and the earlier rows
    ''' must already be set up; each added row increments RowTrn by one and subtracts that row's
    ''' height from PAGEREST.
    ''' </summary>
    Public Sub ExcelInvP2Hks()
        ' XSTR0 holds the total as fixed-width text, LtrKey1 to LtrKey6 hold the lookup field
        ' names cut from it, and XStr1 to XStr6 hold the spelled pieces read from those fields.
        Dim XSTR0 As Object
        Dim LtrKey1, LtrKey2, LtrKey3, LtrKey4, LtrKey5, LtrKey6 As Object
        Dim XStr1, XStr2, XStr3, XStr4, XStr5, XStr6 As Object

        ' Shipping marks come from controls Text80 to Text89, since "Text8" & ii yields those
        ' names; a blank box is skipped and uses no row.
        For ii As Integer = 0 To 9 Step 1
            If Trim(Me.Controls.Item("Text8" & ii).Text) <> "" Then
                ' A line is written in place only while more than one and a half line heights
                ' remain; with LINH 15 this needs PAGEREST above 22.5.
                If (PAGEREST > (LINH * 1.5)) Then
                    ' Only index 0 gets the "SHIPPING MARK: " caption and the others are indented
                    ' with 33 spaces, so when Text80 is blank the later marks print indented with
                    ' no caption.
                    If ii = 0 Then
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn
                        Range2 = "J" & RowTrn
                        ' Columns B to J are merged into one wide cell; alignment, font, height
                        ' and value are then set through its top-left cell B.
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = "SHIPPING MARK: " & Me.Controls.Item("Text8" & ii).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        ' A continuation mark uses the same B to J layout and one LINH of height
                        ' as the captioned first line.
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
                        oXL.Range(Range1).Value = Space(33) & Me.Controls.Item("Text8" & ii).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                Else
                    ' Clamped so that an overfilled page never makes the footer row shorter than
                    ' LINH.
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    ' The footer spans A to J and carries the page number; its height LINH +
                    ' PAGEREST takes up the rest of the page, so LINH 15 with PAGEREST 10 gives a
                    ' 25-high row.
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                    ' Pag, SignHeight and PAGEREST move to the next page before ExcelTitle runs,
                    ' and PAGEREST restarts at the full PAGEHIGH.
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH

                    ' MTIT is set to "2" right before each ExcelTitle call made at a page break in
                    ' this method.
                    MTIT = "2"
                    ExcelTitle()
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    ' A 5-high bordered spacer row follows the title, and its height is taken from
                    ' the fresh page budget.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = 5
                    oXL.Range(Range1).Value = ""

                    PAGEREST = PAGEREST - 5

                    ' The shipping mark that triggered the break is then written at the top of the
                    ' new page with the same caption-or-indent rule.
                    If ii = 0 Then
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
                        oXL.Range(Range1).Value = "SHIPPING MARK: " & Me.Controls.Item("Text8" & ii).Text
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
                        oXL.Range(Range1).Value = Space(33) & Me.Controls.Item("Text8" & ii).Text
                        PAGEREST = PAGEREST - LINH
                    End If

                End If
            End If
        Next

        ' With PRTFORM "QTPRT" the method ends after the shipping marks, with no quantity boxes,
        ' TOTAL line, amount in words or remark lines.
        If ExpTableStru.PRTFORM = "QTPRT" Then
        Else
            ' Rs8 is padded with blank records until it holds 18, so the fill loop below reaches
            ' at least 18 box pairs even for a short list.
            II1 = Rs8.RecordCount
            Do While II1 < 18
                Rs8.AddNew()
                For JJD As Integer = 0 To Rs8.Fields.Count - 1 Step 1
                    ' Fields of type 202 get an empty string and all other fields get 0, so every
                    ' field of a padding record is given a value before Update.
                    If Rs8.Fields(JJD).Type = 202 Then
                        Rs8.Fields(JJD).Value = ""
                    Else
                        Rs8.Fields(JJD).Value = 0
                    End If
                Next JJD
                ' ITMREC continues the count, so a list of 15 gets padding rows 16, 17 and 18;
                ' with UNITQ left at 0 these rows take the zero branch of the fill loop.
                Rs8.Fields("ITMREC").Value = II1 + 1
                Rs8.Fields("UNIT").Value = "ZZZZZ"
                Rs8.Update()
                II1 = II1 + 1
            Loop
            ' REC selects the target boxes: Text4 & REC gets the quantity and Text4 & (REC + 30)
            ' gets the printed piece, so the first record fills Text40 and Text430.
            ExpTableStru.REC = 0
            Rs8.Requery()
            ' Requery comes first so the added records are included; the UNIT index then sets the
            ' order in which the box pairs are filled.
            Rs8.Index = "UNIT"
            Rs8.MoveFirst()
            Do While Rs8.EOF = False
                ' A positive quantity becomes its digits followed by the unit and a comma, so
                ' UNITQ 120 with unit PCS gives "120PCS,"; OptKind1 picks CUNIT over UNIT as the
                ' unit.
                If Rs8.Fields("UNITQ").Value > 0 Then
                    Me.Controls.Item("Text4" & ExpTableStru.REC).Text = Rs8.Fields("UNITQ").Value
                    If OptKind1.Checked = True Then
                        Me.Controls.Item("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Me.Controls.Item("Text4" & ExpTableStru.REC).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                    Else
                        Me.Controls.Item("Text4" & ExpTableStru.REC + 30).Text = Format(CDbl(Me.Controls.Item("Text4" & ExpTableStru.REC).Text), "########") & Rs8.Fields("UNIT").Value & ","
                    End If
                    ExpTableStru.REC = ExpTableStru.REC + 1
                Else
                    ' A record without a positive quantity still uses one box pair, set to 0 and a
                    ' single space, so every later record keeps its box position.
                    Me.Controls.Item("Text4" & ExpTableStru.REC).Text = 0
                    Me.Controls.Item("Text4" & ExpTableStru.REC + 30).Text = Space(1)
                    ExpTableStru.REC = ExpTableStru.REC + 1
                End If
                Rs8.MoveNext()
            Loop
            ' The TOTAL line joins the trimmed pieces from Text430 to Text446 in order and keeps
            ' each trailing comma, for example "TOTAL: 120PCS,35CTNS,".
            VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)
            ' Over 100 characters the line is split after Text438: FASNME keeps the label and the
            ' first nine pieces and OMK the remaining eight; otherwise OMK is empty and no second
            ' row is written.
            If Len(VOTP1) > 100 Then
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
                OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)
            Else
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text)
                OMK = ""
            End If

            ' The block stays on this page only with more than three and a half line heights left,
            ' enough for one blank row, the TOTAL row and its possible continuation.
            If (PAGEREST > (LINH * 3.5)) Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                ' This spacer row is not merged; only its height and the value of column A are
                ' set.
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

                ' The continuation row is written only when OMK is non-blank, so a short TOTAL
                ' line uses two rows here and not three.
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
                ' Not enough room: the footer, ExcelTitle call and 5-high spacer come first, and
                ' then the blank row, TOTAL row and optional continuation go on the new page.
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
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
                ExcelTitle()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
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
            End If

            '//////////////////////////////////////////////////////////////////////////
            '(6)'SUM UP TOTAL AMOUNT
            '//////////////////////////////////////////////////////////////////////////
            XSTR0 = Format(TAMT + OTAMT, "00000000.00")
            ' XSTR0 has eight integer digits and two decimals, so fixed positions hold the groups:
            ' 1 to 2 millions, 3 hundred-thousands, 4 to 5 thousands, 6 hundreds, 7 to 8 the last
            ' two digits and 10 to 11 cents. These positions hold only while the total has at most
            ' eight integer digits.
            LtrKey1 = Mid(XSTR0, 1, 2)
            ' Each group becomes a field name of "M" plus two digits, and a zero group maps to
            ' M00; 1234567.89 formats as "01234567.89" and gives the keys M01, M02, M34, M05, M67
            ' and M89.
            If LtrKey1 = "00" Then
                LtrKey1 = "M00"

            Else
                If CDbl(LtrKey1) < 10 Then
                    LtrKey1 = "M0" & Mid(LtrKey1, 2, 1)
                Else
                    LtrKey1 = "M" & LtrKey1
                End If

            End If
            ' A single-digit group is prefixed with "M0", so a hundreds digit of 5 reads field
            ' M05, the same field as a two-digit group of 05.
            LtrKey2 = Mid(XSTR0, 3, 1)
            If LtrKey2 = "0" Then
                LtrKey2 = "M00"

            Else
                LtrKey2 = "M0" & LtrKey2
            End If
            LtrKey3 = Mid(XSTR0, 4, 2)
            If LtrKey3 = "00" Then
                LtrKey3 = "M00"
            Else
                If CDbl(LtrKey3) < 10 Then
                    LtrKey3 = "M0" & Mid(LtrKey3, 2, 1)
                Else
                    LtrKey3 = "M" & LtrKey3
                End If
            End If
            LtrKey4 = Mid(XSTR0, 6, 1)
            If LtrKey4 = "0" Then
                LtrKey4 = "M00"
            Else
                LtrKey4 = "M0" & LtrKey4
            End If
            LtrKey5 = Mid(XSTR0, 7, 2)
            If LtrKey5 = "00" Then
                LtrKey5 = "M00"
            Else
                If CDbl(LtrKey5) < 10 Then
                    LtrKey5 = "M0" & Mid(LtrKey5, 2, 1)
                Else
                    LtrKey5 = "M" & LtrKey5
                End If
            End If
            LtrKey6 = Mid(XSTR0, 10, 2)
            If LtrKey6 = "00" Then
                LtrKey6 = "M00"
            Else
                If CDbl(LtrKey6) < 10 Then
                    LtrKey6 = "M0" & Mid(LtrKey6, 2, 1)
                Else
                    LtrKey6 = "M" & LtrKey6
                End If
            End If

            ' The lookup recordset has to be open before the reads below; it is closed, together
            ' with its connection, only after all six pieces have been read.
            Call OpenUpLtrFile() '開啟LETTER檔案
            ' All six reads come from the first record of UpLtrRs, one field per key built above.
            ExpOdrToHistory.UpLtrRs.MoveFirst()
            XStr1 = Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey1).Value)
            ' A group whose looked-up text trims to blank is left out, with no scale word, so no
            ' stray "MILLION" or "HUNDRED" is printed. THOUSAND stays after a hundred-thousands word.
            If XStr1 <> "" Then
                XStr1 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey1).Value) & " MILLION"
            Else
                XStr1 = Space(0)
            End If

            XStr2 = Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey2).Value)
            If XStr2 <> "" Then
                XStr2 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey2).Value) & " HUNDRED"
            Else
                XStr2 = Space(0)
            End If

            XStr3 = Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey3).Value)
            If XStr3 <> "" Then
                XStr3 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey3).Value) & " THOUSAND"
            Else
                If XStr2 <> "" Then XStr3 = " THOUSAND" Else XStr3 = Space(0)
            End If

            XStr4 = Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey4).Value)
            If XStr4 <> "" Then
                XStr4 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey4).Value) & " HUNDRED"
            Else
                XStr4 = Space(0)
            End If

            XStr5 = Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey5).Value)
            If XStr5 <> "" Then
                XStr5 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey5).Value)

            Else
                XStr5 = Space(0)
            End If

            ' The two-digit group before the cents gets no scale word, while cents are appended as
            ' " AND " plus the looked-up text plus " CENTS"; when the cents field trims to blank,
            ' nothing is added.
            XStr6 = Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey6).Value)
            If XStr6 <> "" Then
                XStr6 = " AND " & Trim(ExpOdrToHistory.UpLtrRs.Fields(LtrKey6).Value) & " CENTS"
            Else
                XStr6 = Space(0)
            End If
            ' The recordset is closed before its connection, and the next call of this method
            ' reopens both through OpenUpLtrFile.
            ExpOdrToHistory.UpLtrRs.Close()
            ExpOdrToHistory.UpLtrConn.Close()

            ' Text875 sits between "SAY TOTAL: " and the words; over 79 characters the line is
            ' split after XStr4, so XStr5, XStr6 and " ONLY." move to OMK on a second row.
            VOTP1 = "SAY TOTAL: " & Trim(Text875.Text) & XStr1 & XStr2 & XStr3 & XStr4 & XStr5 & XStr6 & " ONLY."
            If Len(VOTP1) > 79 Then
                FASNME = "SAY TOTAL: " & Trim(Text875.Text) & XStr1 & XStr2 & XStr3 & XStr4
                OMK = XStr5 & XStr6 & " ONLY."
            Else
                FASNME = "SAY TOTAL: " & Trim(Text875.Text) & XStr1 & XStr2 & XStr3 & XStr4 & XStr5 & XStr6 & " ONLY."
                OMK = ""
            End If
            ' Uses the same three-and-a-half-line room check and page-break sequence as the TOTAL
            ' block, here with the spelled-out amount in FASNME and OMK.
            If (PAGEREST > (LINH * 3.5)) Then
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

                ' As with TOTAL, a second row appears only when the amount line was split.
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
                ' Page-break path for the amount lines: footer and title first, then the 5-high
                ' spacer, a blank row and the amount rows on the new page.
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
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
                ExcelTitle()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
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
            End If

            ' Remark lines come from Text833 to Text872 as full-width A to J rows, and blank boxes
            ' are skipped without using a row.
            For II As Integer = 33 To 72 Step 1
                If Trim(Me.Controls.Item("Text8" & II).Text) <> "" Then
                    ' Uses the same one-and-a-half-line room check as the shipping marks; after a
                    ' page break the pending remark follows the spacer row directly, with no blank
                    ' row between them.
                    If (PAGEREST > (LINH * 1.5)) Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Me.Controls.Item("Text8" & II).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        ' Clamped for the same reason as the earlier breaks, so the footer row
                        ' never drops below LINH in height.
                        If PAGEREST < 0 Then
                            PAGEREST = 0
                        End If
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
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
                        ExcelTitle()
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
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
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).VerticalAlignment = 3
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Me.Controls.Item("Text8" & II).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            Next II

            '===========================================================================
            If Trim(Dir(DistDir & SignJpgName & ".JPG", FileAttribute.Normal)) <> "" Then

            End If
            '===========================================================================
        End If
    End Sub

End Class
