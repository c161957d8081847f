' Prints, on the shared Printer, the shipping-mark lines, a packing-unit total line, the amount
' spelled out in words and the remark lines, in that order. Each printed line moves the shared
' cursor CY down by LINH and takes LINH from PAGEREST. When too little room is left, the same
' page-break sequence runs: it prints a continuation footer, increments Pag, recomputes TOPRINT
' from the page options, calls EngTitle with MTIT "2", and then prints the pending line. TOPRINT
' only decides whether text reaches the Printer, so positions and page numbers advance the same
' way whether or not a page is printed. PRTFORM selects which sections appear and which unit words
' the total line uses.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts from the cursor and pagination state already in CY, PAGEREST, LINH, PAGEHIGH, Pag,
    ''' TOPRINT, FldPnt1 and FldPnt2, and leaves them updated for whatever prints next. The Text4n,
    ''' Text43n/Text44n and Text8n controls it addresses by built-up names must exist on the form.
    ''' </summary>
    Sub InvP2()
        Dim i1 As Integer, I0 As Integer
        Dim ll1 As Object, ll2 As Object, ll3 As Object, ll4 As Object, ll5 As Object, ll6 As Object
        '*** Print Controls Field 
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.FontBold = False
        ' XFont mirrors the printer font so that label widths measured below match the printed
        ' text.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
        '*** Print Shipping Marks
        For i1 = 0 To 9
            ' Shipping marks come from Text80 through Text89, and blank ones are skipped without
            ' using a line.
            If Trim(Me.Controls("Text8" & i1).Text) <> "" Then
                ' The mark is printed on the current page only while PAGEREST is still greater
                ' than one line height; otherwise the else branch breaks the page first.
                If PAGEREST > LINH Then
                    ' Only the first mark carries the label. Later marks start at FldPnt2 plus the
                    ' label's measured width times 15, so they sit under the text of the first
                    ' mark.
                    If i1 = 0 Then
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print("SHIPPING MARK:  " & Me.Controls("Text8" & i1).Text)
                    Else
                        Printer.CurrentX = FldPnt2 + (g.MeasureString("SHIPPING MARK: ", XFont).Width * 15)
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(Me.Controls("Text8" & i1).Text)
                    End If
                    ' Each line costs LINH from both counters, which keeps PAGEREST and CY in
                    ' step.
                    PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Else
                    '*** Form End
                    Printer.CurrentX = FldPnt1
                    ' The footer goes 10 units below the current line. NewPage is issued only for
                    ' printed pages, so a suppressed page sends nothing to the printer.
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If
                    ' Pag advances and PAGEREST is refilled even when nothing was printed, so
                    ' numbering matches a full print. With OptPage1, every page from the number in
                    ' Text57 onward prints. With OptPage2, only the page equal to it prints.
                    ' Otherwise every page prints. For example, with Text57 = 3, OptPage1 prints
                    ' pages 3, 4, 5 and so on, while OptPage2 prints page 3 alone.
                    Pag = Pag + 1 : PAGEREST = PAGEHIGH
                    If OptPage1.Checked = True Then
                        If Pag >= Text57.Text Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        If OptPage2.Checked = True Then
                            If Pag = Text57.Text Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            TOPRINT = "Y"
                        End If
                    End If
                    '*** new Page
                    MTIT = "2" : Call EngTitle() : XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    ' After the title call and the XFont rebuild used for the indent, the mark
                    ' that did not fit is printed with the same label-or-indent rule at the CY
                    ' left after the title call.
                    If i1 = 0 Then
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print("SHIPPING MARK:  " & Me.Controls("Text8" & i1).Text)
                    Else
                        Printer.CurrentX = FldPnt2 + (g.MeasureString("SHIPPING MARK: ", XFont).Width * 15)
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(Me.Controls("Text8" & i1).Text)
                    End If
                    PAGEREST = PAGEREST - LINH : CY = CY + LINH
                End If
            End If
        Next i1
        '*** 120529 add Kit's Unit
        If PRTFORM = "PRCPRT" Then
            ' For PRCPRT, the unit total and the amount in words are skipped entirely, and only a
            ' two-line gap is reserved before the remarks.
            CY = CY + (LINH * 2) : PAGEREST = PAGEREST - (LINH * 2)
        Else
            '*** Added 2018/04/05 {
            If PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
                ' For RTMEXICO and MEXICOPI, the totals come from the quantities already in Text40
                ' through Text417 rather than from Rs8. Each one is written into the matching
                ' Text430 through Text447 with a fixed unit word and a comma. A zero quantity
                ' leaves a single space, which Trim removes when the total line is built. For
                ' example, Text40 = 120 gives "120PZAS,". The "########" format prints whole
                ' numbers, so fractions are rounded.
                If Not CDbl(Text40.Text) = 0 Then
                    If PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
                        Text430.Text = Format(CDbl(Text40.Text), "########") & "PZAS,"
                    Else
                        Text430.Text = Format(CDbl(Text40.Text), "########") & "PCS,"
                    End If
                Else
                    Text430.Text = Space(1)
                End If
                If Not CDbl(Text41.Text) = 0 Then
                    If PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
                        Text431.Text = Format(CDbl(Text41.Text), "########") & "JGOS,"
                    Else
                        Text431.Text = Format(CDbl(Text41.Text), "########") & "SETS,"
                    End If
                Else
                    Text431.Text = Space(1)
                End If
                ' Inside this branch PRTFORM is one of the two Mexico forms, so Text432 always
                ' ends up as a single space.
                If PRTFORM <> "RTMEXICO" And PRTFORM <> "MEXICOPI" Then
                    If Not CDbl(Text42.Text) = 0 Then
                        Text432.Text = Format(CDbl(Text42.Text), "########") & "KITS,"
                    Else
                        Text432.Text = Space(1)
                    End If
                Else
                    Text432.Text = Space(1)
                End If
                If Not CDbl(Text43.Text) = 0 Then
                    ' Text433 picks its own suffix. If its text already trims to "UDS", the
                    ' quantity is written with UDS; otherwise it is written with UNITS.
                    If Trim(Text433.Text) = "UDS" Then
                        Text433.Text = Format(CDbl(Text43.Text), "########") & "UDS,"
                    Else
                        Text433.Text = Format(CDbl(Text43.Text), "########") & "UNITS,"
                    End If
                Else
                    Text433.Text = Space(1)
                End If
                If Not CDbl(Text44.Text) = 0 Then
                    If PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
                        Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLO,"
                    Else
                        Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLS,"
                    End If
                Else
                    Text434.Text = Space(1)
                End If
                If Not CDbl(Text45.Text) = 0 Then
                    Text435.Text = Format(CDbl(Text45.Text), "########") & "METER,"
                Else
                    Text435.Text = Space(1)
                End If
                If Not CDbl(Text46.Text) = 0 Then
                    Text436.Text = Format(CDbl(Text46.Text), "########") & "KGS,"
                Else
                    Text436.Text = Space(1)
                End If
                If Not CDbl(Text47.Text) = 0 Then
                    Text437.Text = Format(CDbl(Text47.Text), "########") & "GROSS,"
                Else
                    Text437.Text = Space(1)
                End If
                If Not CDbl(Text48.Text) = 0 Then
                    Text438.Text = Format(CDbl(Text48.Text), "########") & "DOZEN,"
                Else
                    Text438.Text = Space(1)
                End If
                If Not CDbl(Text49.Text) = 0 Then
                    Text439.Text = Format(CDbl(Text49.Text), "########") & "BOXES,"
                Else
                    Text439.Text = Space(1)
                End If
                If Not CDbl(Text410.Text) = 0 Then
                    Text440.Text = Format(CDbl(Text410.Text), "########") & "BAGS,"
                Else
                    Text440.Text = Space(1)
                End If
                If Not CDbl(Text411.Text) = 0 Then
                    Text441.Text = Format(CDbl(Text411.Text), "########") & "PAIRS,"
                Else
                    Text441.Text = Space(1)
                End If
                If Not CDbl(Text412.Text) = 0 Then
                    Text442.Text = Format(CDbl(Text412.Text), "########") & "CARDS,"
                Else
                    Text442.Text = Space(1)
                End If
                If Not CDbl(Text413.Text) = 0 Then
                    Text443.Text = Format(CDbl(Text413.Text), "########") & "FEET,"
                Else
                    Text443.Text = Space(1)
                End If
                If Not CDbl(Text414.Text) = 0 Then
                    Text444.Text = Format(CDbl(Text414.Text), "########") & "POUND,"
                Else
                    Text444.Text = Space(1)
                End If
                If Not CDbl(Text415.Text) = 0 Then
                    Text445.Text = Format(CDbl(Text415.Text), "########") & "BOT,"
                Else
                    Text445.Text = Space(1)
                End If
                If Not CDbl(Text416.Text) = 0 Then
                    Text446.Text = Format(CDbl(Text416.Text), "########") & "NOS,"
                Else
                    Text446.Text = Space(1)
                End If
                If Not CDbl(Text417.Text) = 0 Then
                    ' This last entry has no trailing comma, so it closes the total line without
                    ' one.
                    Text447.Text = Format(CDbl(Text417.Text), "########") & "DRU"
                Else
                    Text447.Text = Space(1)
                End If
                '*** }
            Else
                '*** Print Packing Unit 
                II1 = Rs8.RecordCount
                ' Rs8 is padded with placeholder records until it holds at least 18, so the loop
                ' below reaches every slot pair from Text40/Text430 to Text417/Text447 and blanks
                ' the unused ones. A pad record gets empty text in fields of type 202 and zero
                ' elsewhere, ITMREC set to the next sequence number, and UNIT set to "ZZZZZ". With
                ' 5 real records, for example, the pads get ITMREC 6 through 18.
                Do While II1 < 18 : Rs8.AddNew() : For I0 = 0 To Rs8.Fields.Count - 1
                        If Rs8.Fields(I0).Type = 202 Then Rs8.Fields(I0).Value = "" Else Rs8.Fields(I0).Value = 0
                    Next I0 : Rs8.Fields("ITMREC").Value = II1 + 1
                    Rs8.Fields("UNIT").Value = "ZZZZZ" : Rs8.Update() : II1 = II1 + 1
                Loop
                ' Requery brings in the added records, and the UNIT index sets the order in which
                ' units fill the slots. i1 counts slots and advances once per record, whether the
                ' record is used or not.
                i1 = 0 : Rs8.Requery() : Rs8.Index = "UNIT" : Rs8.MoveFirst()
                Do While Not Rs8.EOF
                    ' Only a positive UNITQ fills a slot. A zero or negative value, as in every
                    ' pad record, sets the quantity text to 0 and the slot to one space.
                    If Rs8.Fields("UNITQ").Value > 0 Then
                        ' Because + binds tighter than &, "Text4" & i1 + 30 names Text430 when i1
                        ' is 0 and Text447 when i1 is 17, while "Text4" & i1 names Text40 through
                        ' Text417.
                        Me.Controls("Text4" & i1).Text = Rs8.Fields("UNITQ").Value
                        ' A decimal point in Str of the quantity selects the two-decimal format;
                        ' otherwise the whole-number format is used. OptKind1 takes the unit word
                        ' from CUNIT instead of UNIT. For example, 12.5 with UNIT "KGS" and
                        ' OptKind1 off gives "12.5KGS,".
                        If Not InStr(1, Str(Rs8.Fields("UNITQ").Value), ".") = 0 Then
                            '*** 130129 change KG to KGS To GROSS
                            If OptKind1.Checked = True Then
                                Me.Controls("Text4" & i1 + 30).Text = Format(CDbl(Me.Controls("Text4" & i1).Text), "######.##") & Rs8.Fields("CUNIT").Value & ","
                            Else
                                Me.Controls("Text4" & i1 + 30).Text = Format(CDbl(Me.Controls("Text4" & i1).Text), "######.##") & Rs8.Fields("UNIT").Value & ","
                            End If
                            If PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
                                If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" Or Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then Me.Controls("Text4" & i1 + 30).Text = Format(CDbl(Me.Controls("Text4" & i1).Text), "########") & "PZAS,"
                                If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" Or Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then Me.Controls("Text4" & i1 + 30).Text = Format(CDbl(Me.Controls("Text4" & i1).Text), "########") & "JGOS,"
                                If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" Or Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then Me.Controls("Text4" & i1 + 30).Text = Format(CDbl(Me.Controls("Text4" & i1).Text), "########") & "ROLLO,"
                            End If
                        Else
                            '*** 130129 change KG to KGS To GROSS
                            If OptKind1.Checked = True Then
                                Me.Controls("Text4" & i1 + 30).Text = Format(CDbl(Me.Controls("Text4" & i1).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                            Else
                                Me.Controls("Text4" & i1 + 30).Text = Format(CDbl(Me.Controls("Text4" & i1).Text), "########") & Rs8.Fields("UNIT").Value & ","
                            End If
                            If PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
                                If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or Rs8.Fields("UNIT").Value = "PCE" Or Rs8.Fields("UNIT").Value = "PIEZA" Or Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then Me.Controls("Text4" & i1 + 30).Text = Format(CDbl(Me.Controls("Text4" & i1).Text), "########") & "PZAS,"
                                If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or Rs8.Fields("UNIT").Value = "JGO" Or Rs8.Fields("UNIT").Value = "JUEGO" Or Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or Rs8.Fields("UNIT").Value = "KITS" Then Me.Controls("Text4" & i1 + 30).Text = Format(CDbl(Me.Controls("Text4" & i1).Text), "########") & "JGOS,"
                                If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or Rs8.Fields("UNIT").Value = "ROL" Or Rs8.Fields("UNIT").Value = "ROLS" Or Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then Me.Controls("Text4" & i1 + 30).Text = Format(CDbl(Me.Controls("Text4" & i1).Text), "########") & "ROLLO,"
                            End If
                        End If
                        i1 = i1 + 1
                    Else
                        ' A cleared slot gets "0" as its quantity and one space as its total text,
                        ' so Trim drops it from the total line.
                        Me.Controls("Text4" & i1).Text = 0
                        Me.Controls("Text4" & i1 + 30).Text = Space(1)
                        i1 = i1 + 1
                    End If
                    Rs8.MoveNext()
                Loop
            End If
            ' The total line joins the eighteen entries Text430 through Text447 in slot order, and
            ' blank slots vanish through Trim.
            VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            ' When the line is over 100 characters, it is split after the ninth entry (Text438)
            ' and the rest goes to OMK as a second line. Otherwise OMK is empty and a single line
            ' prints.
            If Len(VOTP1) > 100 Then
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
                OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            Else
                FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
                OMK = ""
            End If
            '*** Form End
            If PAGEREST > (LINH * 3) Then
                ' The block prints here only when more than three lines of room remain, enough for
                ' a blank line, the total line and the possible second line.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then Printer.Print("")
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then Printer.Print(FASNME)
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
                ' OMK prints only when the split happened, and it starts at FldPnt1 with no
                ' indent.
                If Trim(OMK) <> "" Then
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    PAGEREST = PAGEREST - LINH : CY = CY + LINH

                End If
            Else
                ' With too little room, the page is closed and a new one started exactly as for
                ' the shipping marks. The same blank, total and continuation lines are then
                ' printed on the new page.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                If TOPRINT = "Y" Then
                    Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                    Printer.NewPage()
                End If
                Pag = Pag + 1 : PAGEREST = PAGEHIGH
                If OptPage1.Checked = True Then
                    If Pag >= Text57.Text Then
                        TOPRINT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    If OptPage2.Checked = True Then
                        If Pag = Text57.Text Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                    End If
                End If
                '*** new Page
                MTIT = "2" : Call EngTitle()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then Printer.Print("")
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then Printer.Print(FASNME)
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
                If Trim(OMK) <> "" Then
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    PAGEREST = PAGEREST - LINH : CY = CY + LINH
                End If
                ' This extra advance happens only on the page-break path and leaves one more blank
                ' line after the block.
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
            End If
            '*** Print Say Total: ..... Only
            DIM HHM AS Object = Format(TAMT + OTAMT, "00000000.00")
            DIM HHM1 AS Object, HHM2 As Object, HHM3 As Object, HHM4 As Object, HHM5 As Object, HHM6 As Object
            ' Each digit group becomes a field name of "M" plus two digits. Two-digit groups keep
            ' their digits ("45" gives M45, "07" gives M07, "00" gives M00), and one-digit groups
            ' are zero-padded ("3" gives M03, "0" gives M00). Characters 1–2 are millions, 3 is
            ' hundred-thousands, 4–5 are thousands, 6 is hundreds, 7–8 are the last two digits and
            ' 10–11 are cents. So "01234567.89" yields M01, M02, M34, M05, M67 and M89.
            HHM1 = Mid(HHM, 1, 2)
            If HHM1 = "00" Then HHM1 = "M00" Else If HHM1 < 10 Then HHM1 = "M0" & Mid(HHM1, 2, 1) Else HHM1 = "M" & HHM1
            HHM2 = Mid(HHM, 3, 1)
            If HHM2 = "0" Then HHM2 = "M00" Else HHM2 = "M0" + HHM2
            HHM3 = Mid(HHM, 4, 2)
            If HHM3 = "00" Then HHM3 = "M00" Else If HHM3 < 10 Then HHM3 = "M0" & Mid(HHM3, 2, 1) Else HHM3 = "M" & HHM3
            HHM4 = Mid(HHM, 6, 1)
            If HHM4 = "0" Then HHM4 = "M00" Else HHM4 = "M0" & HHM4
            HHM5 = Mid(HHM, 7, 2)
            If HHM5 = "00" Then HHM5 = "M00" Else If HHM5 < 10 Then HHM5 = "M0" & Mid(HHM5, 2, 1) Else HHM5 = "M" & HHM5
            HHM6 = Mid(HHM, 10, 2)
            If HHM6 = "00" Then HHM6 = "M00" Else If HHM6 < 10 Then HHM6 = "M0" & Mid(HHM6, 2, 1) Else HHM6 = "M" & HHM6
            ' UpLtrRs must be open once OpenUpLtrFile returns, because it is read straight away
            ' and then closed together with UpLtrConn after the six lookups.
            Call OpenUpLtrFile()
            UpLtrRs.MoveFirst()
            ' Only the first record of UpLtrRs is read. A group whose field trims to empty is left
            ' out together with its scale word, except that THOUSAND stays after a hundred-thousands
            ' word.
            ll1 = Trim(UpLtrRs.Fields(HHM1).Value)
            ' Each group's field text gets a leading space and its scale word: MILLION, HUNDRED,
            ' THOUSAND, HUNDRED, and none for the last two digits. Cents are introduced by " AND
            ' CENTS " and followed by a space. The example therefore reads as the M01 text with
            ' MILLION, the M02 text with HUNDRED, the M34 text with THOUSAND, the M05 text with
            ' HUNDRED, then the M67 text, then AND CENTS and the M89 text.
            If ll1 <> "" Then ll1 = " " & Trim(UpLtrRs.Fields(HHM1).Value) & " MILLION" Else ll1 = Space(0)
            ll2 = Trim(UpLtrRs.Fields(HHM2).Value)
            If ll2 <> "" Then ll2 = " " & Trim(UpLtrRs.Fields(HHM2).Value) & " HUNDRED" Else ll2 = Space(0)
            ll3 = Trim(UpLtrRs.Fields(HHM3).Value)
            If ll3 <> "" Then ll3 = " " & Trim(UpLtrRs.Fields(HHM3).Value) & " THOUSAND" Else If ll2 <> "" Then ll3 = " THOUSAND" Else ll3 = Space(0)
            ll4 = Trim(UpLtrRs.Fields(HHM4).Value)
            If ll4 <> "" Then ll4 = " " & Trim(UpLtrRs.Fields(HHM4).Value) & " HUNDRED" Else ll4 = Space(0)
            ll5 = Trim(UpLtrRs.Fields(HHM5).Value)
            If ll5 <> "" Then ll5 = " " & Trim(UpLtrRs.Fields(HHM5).Value) Else ll5 = Space(0)
            ll6 = Trim(UpLtrRs.Fields(HHM6).Value)
            If ll6 <> "" Then ll6 = " AND CENTS " & Trim(UpLtrRs.Fields(HHM6).Value) & " " Else ll6 = Space(0)
            UpLtrRs.Close() : UpLtrConn.Close()
            ' The trimmed Text875 text goes right after "SAY TOTAL: ", followed by the groups and
            ' " ONLY.".
            VOTP1 = "SAY TOTAL: " & Trim(Text875.Text) & ll1 & ll2 & ll3 & ll4 & ll5 & ll6 & " ONLY."
            ' A sentence over 79 characters is split after the hundreds group. The last two
            ' digits, the cents and ONLY then go to OMK as a second line.
            If Len(VOTP1) > 79 Then
                FASNME = "SAY TOTAL: " & Trim(Text875.Text) & ll1 & ll2 & ll3 & ll4
                OMK = ll5 & ll6 & " ONLY."
            Else
                FASNME = "SAY TOTAL: " & Trim(Text875.Text) & ll1 & ll2 & ll3 & ll4 & ll5 & ll6 & " ONLY."
                OMK = ""
            End If
            '*** Form End
            If PAGEREST > (LINH * 3) Then
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then Printer.Print("")
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then Printer.Print(FASNME)
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
                If Trim(OMK) <> "" Then
                    ' The second line is indented by the measured width of "SAY TOTAL: " times 15
                    ' plus 90, so it starts to the right of the label.
                    Printer.CurrentX = FldPnt1 + (g.MeasureString("SAY TOTAL: ", XFont).Width * 15) + 90
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    PAGEREST = PAGEREST - LINH : CY = CY + LINH
                End If
            Else
                ' Page break as for the unit total, followed by the same two or three lines on the
                ' new page.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                If TOPRINT = "Y" Then
                    Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                    Printer.NewPage()
                End If
                Pag = Pag + 1 : PAGEREST = PAGEHIGH
                If OptPage1.Checked = True Then
                    If Pag >= Text57.Text Then
                        TOPRINT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    If OptPage2.Checked = True Then
                        If Pag = Text57.Text Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                    End If
                End If
                '*** new Page
                MTIT = "2" : Call EngTitle()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then Printer.Print("")
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then Printer.Print(FASNME)
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
                If Trim(OMK) <> "" Then
                    Printer.CurrentX = FldPnt1 + (g.MeasureString("SAY TOTAL: ", XFont).Width * 15) + 90
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    PAGEREST = PAGEREST - LINH : CY = CY + LINH
                End If
                ' As with the unit total, the page-break path alone adds one more blank line after
                ' the block.
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
            End If
        End If

        ' Remarks are read from Text833 upward, to Text862 normally and to Text872 when PRTFORM is
        ' NTURMK. This section runs for every PRTFORM, including PRCPRT, and empty remarks are
        ' skipped without using a line.
        If PRTFORM <> "NTURMK" Then
            '*** print (remark fields) 
            For i1 = 33 To 62
                ' On every pass, blank or not, the control's font and the printer's font name are
                ' both set to the font named here. The control gets size FONTSZ, while
                ' Printer.FontSize is not touched in this loop.
                Me.Controls("Text8" & i1).Font = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                If Trim(Me.Controls("Text8" & i1).Text) <> "" Then
                    If PAGEREST > LINH Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(Me.Controls("Text8" & i1).Text)
                        PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Else
                        '*** Form End
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1 : PAGEREST = PAGEHIGH
                        If OptPage1.Checked = True Then
                            If Pag >= Text57.Text Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            If OptPage2.Checked = True Then
                                If Pag = Text57.Text Then
                                    TOPRINT = "Y"
                                Else
                                    TOPRINT = "N"
                                End If
                            Else
                                TOPRINT = "Y"
                            End If
                        End If
                        '*** new Page
                        MTIT = "2" : Call EngTitle()
                        ' The font is applied again after EngTitle, so the carried-over remark
                        ' prints in it rather than in whatever font the title call leaves set.
                        ' XFont is not rebuilt here because nothing in this loop measures text.
                        Me.Controls("Text8" & i1).Font = New Font("標楷體", FONTSZ)
                        Printer.FontName = "標楷體"
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(Me.Controls("Text8" & i1).Text)
                        PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    End If
                End If
            Next i1
        Else
            '*** print (remark fields) 
            For i1 = 33 To 72
                ' Same steps as the loop above, running over ten more remark controls.
                Me.Controls("Text8" & i1).Font = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                If Trim(Me.Controls("Text8" & i1).Text) <> "" Then
                    If PAGEREST > LINH Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(Me.Controls("Text8" & i1).Text)
                        PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    Else
                        '*** Form End
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1 : PAGEREST = PAGEHIGH
                        If OptPage1.Checked = True Then
                            If Pag >= Text57.Text Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            If OptPage2.Checked = True Then
                                If Pag = Text57.Text Then
                                    TOPRINT = "Y"
                                Else
                                    TOPRINT = "N"
                                End If
                            Else
                                TOPRINT = "Y"
                            End If
                        End If
                        '*** new Page
                        MTIT = "2" : Call EngTitle()
                        Me.Controls("Text8" & i1).Font = New Font("標楷體", FONTSZ)
                        Printer.FontName = "標楷體"
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(Me.Controls("Text8" & i1).Text)
                        PAGEREST = PAGEREST - LINH : CY = CY + LINH
                    End If
                End If
            Next i1
        End If
    End Sub
End Class
