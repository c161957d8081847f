' Prints the closing totals of an invoice body: a TOTAL line listing quantity per unit, then a SAY
' TOTAL line giving TAMT plus OTAMT in words, each split over two lines when too long. Unit
' quantities go from the Rs8 recordset into the Text4 boxes. The words come from columns of the
' first UpLtrRs record, read after OpenUpLtrFile. Both blocks share the cursor CY, the remaining
' page height PAGEREST and the page counter Pag, and start a continuation page through EngTitle
' when no more than three line heights remain.
Imports System.Drawing.Printing

Partial Public Class ExpOrigin
    Inherits Form

    Public Sub JalrinexInvP2()
        ' XFont is given the same face and size as the printer font, so the measurement of the SAY
        ' TOTAL label further down matches what is printed.
        XFont = New Font("TIMES NEW ROMAN", 11)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 11
        Printer.FontBold = False
        ' For QTPRT the cursor only moves down two lines and PAGEREST shrinks to match; no
        ' quantities or words are printed.
        If ExpTableStru.PRTFORM = "QTPRT" Then
            CY = CY + (LINH * 2)
            PAGEREST = PAGEREST - (LINH * 2)
            GoTo XxQtN
        End If
        '***PROFORMA  
        II1 = Rs8.RecordCount
        ' Pads Rs8 to 18 records so that every box from Text430 to Text447 is filled by the loop
        ' below. Each padding row gets empty strings in adVarWChar fields and zero in all others,
        ' so its UNITQ is 0. It also gets the next ITMREC number and the unit ZZZZZ.
        While II1 < 18
            Rs8.AddNew()
            Dim XG As Integer
            For XG = 0 To Rs8.Fields.Count - 1
                If Rs8.Fields(XG).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs8.Fields(XG).Value = ""
                Else
                    Rs8.Fields(XG).Value = 0
                End If
            Next
            Rs8.Fields("ITMREC").Value = II1 + 1
            Rs8.Fields("UNIT").Value = "ZZZZZ"
            Rs8.Update()
            II1 = II1 + 1
        End While
        ExpTableStru.REC = 0
        ' Requery makes the padding rows part of the walk. REC counts records from 0 and picks the
        ' pair Text4{REC} and Text4{REC+30}, because + binds tighter than &. Record 0 fills Text40
        ' and Text430, and record 17 fills Text417 and Text447.
        Rs8.Requery(ADODB.ExecuteOptionEnum.adOptionUnspecified)
        Rs8.Index = "UNIT"
        Rs8.MoveFirst()
        Do While Not Rs8.EOF
            ' A positive quantity becomes a piece such as 120PCS, when UNITQ is 120 and CUNIT is
            ' PCS; the # format shows no decimals or leading zeros. Rows with zero or less,
            ' padding included, leave a single space that Trim drops from the TOTAL line.
            If Rs8.Fields("UNITQ").Value > 0 Then
                Controls("Text4" & ExpTableStru.REC).Text = Rs8.Fields("UNITQ").Value
                Controls("Text4" & ExpTableStru.REC + 30).Text = Format((CDbl(Controls("Text4" & ExpTableStru.REC).Text)), "########") & Rs8.Fields("CUNIT").Value & ","
                ExpTableStru.REC = ExpTableStru.REC + 1
            Else
                Controls("Text4" & ExpTableStru.REC).Text = 0
                Controls("Text4" & ExpTableStru.REC + 30).TEXT = Space(1)
                ExpTableStru.REC = ExpTableStru.REC + 1
            End If
            Rs8.MoveNext()
        Loop
        'PROFORMA
        VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        ' Over 100 characters, the pieces split after Text438: the first nine follow TOTAL: and
        ' the other nine go on a second line at the same left margin.
        If Len(VOTP1) > 100 Then
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
            OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        Else
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            OMK = ""
        End If

        ' More than three line heights left means the whole block fits: a blank line, the TOTAL
        ' line and an optional overflow line, each moving CY down and PAGEREST down by LINH.
        If PAGEREST > (LINH * 3) Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("")
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print(FASNME)
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            If Trim(OMK) <> "" Then
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print(OMK)
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
        Else
            ' Otherwise a continuation footer is placed 10 units below CY, and a new page starts
            ' only when printing is on. Pag, PAGEREST and TOPRINT are then reset and EngTitle runs
            ' with MTIT 2. CY is not reset here, so the lines below sit wherever CY stands after
            ' EngTitle returns.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            If TOPRINT = "Y" Then
                Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                Printer.NewPage()
            End If
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
            TOPRINT = "Y"
            MTIT = "2"
            EngTitle()
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("")
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print(FASNME)
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            If Trim(OMK) <> "" Then
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print(OMK)
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
            ' This branch adds one more blank line than the branch that fits, so after a page
            ' break the words block starts one line lower.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If

        'Proformer
        Dim ch1, Ch11, Ch12, Ch13, Ch15, CH16, CH18 As Object
        ' The total is laid out as eight integer digits, a point and two decimals, then cut into
        ' groups. Digits 1-2 are millions, 3 is hundred-thousands, 4-5 are thousands, 6 is
        ' hundreds, 7-8 are tens and units, and 10-11 are cents. For 1234567.89 the text is
        ' 01234567.89, which gives M01, M02, M34, M05, M67 and M89.
        ch1 = Format(TAMT + OTAMT, "00000000.00")
        Ch11 = Mid(ch1, 1, 2)
        If Ch11 = "00" Then
            Ch11 = "M00"
        Else
            ' For a slice such as 07, keeping only its second digit after M0 still gives M07, so
            ' every two-digit group maps to M plus the slice.
            If Ch11 < 10 Then
                Ch11 = "M0" & Mid(Ch11, 2, 1)
            Else
                Ch11 = "M" & Ch11
            End If
        End If
        Ch12 = Mid(ch1, 3, 1)
        If Ch12 = "0" Then
            Ch12 = "M00"
        Else
            Ch12 = "M0" + Ch12
        End If
        Ch13 = Mid(ch1, 4, 2)
        If Ch13 = "00" Then
            Ch13 = "M00"
        Else
            If Ch13 < 10 Then
                Ch13 = "M0" & Mid(Ch13, 2, 1)
            Else
                Ch13 = "M" & Ch13
            End If
        End If
        Ch15 = Mid(ch1, 6, 1)
        If Ch15 = "0" Then
            Ch15 = "M00"
        Else
            Ch15 = "M0" & Ch15
        End If
        CH16 = Mid(ch1, 7, 2)
        If CH16 = "00" Then
            CH16 = "M00"
        Else
            If CH16 < 10 Then
                CH16 = "M0" & Mid(CH16, 2, 1)
            Else
                CH16 = "M" & CH16
            End If
        End If
        CH18 = Mid(ch1, 10, 2)
        If CH18 = "00" Then
            CH18 = "M00"
        Else
            If CH18 < 10 Then
                CH18 = "M0" & Mid(CH18, 2, 1)
            Else
                CH18 = "M" & CH18
            End If
        End If
        ' OpenUpLtrFile has to run before UpLtrRs is read, and only its first record is used.
        OpenUpLtrFile()

        UpLtrRs.MoveFirst()
        'Proformer
        Dim B4, B5, B6, B7, B8, B9 As Object
        ' Each slice names a column M00 to M99 in the first UpLtrRs record. An empty word leaves
        ' out both that group and its scale word, except that THOUSAND stays after a
        ' hundred-thousands word.
        B4 = Trim(UpLtrRs.Fields(Ch11).Value)
        If B4 <> "" Then
            B4 = " " & Trim(UpLtrRs.Fields(Ch11).Value) & " MILLION"
        Else
            B4 = Space(0)
        End If
        B5 = Trim(UpLtrRs.Fields(Ch12).Value)
        If B5 <> "" Then
            B5 = " " & Trim(UpLtrRs.Fields(Ch12).Value) & " HUNDRED"
        Else
            B5 = Space(0)
        End If
        B6 = Trim(UpLtrRs.Fields(Ch13).Value)
        If B6 <> "" Then
            B6 = " " & Trim(UpLtrRs.Fields(Ch13).Value) & " THOUSAND"
        Else
            If B5 <> "" Then B6 = " THOUSAND" Else B6 = Space(0)
        End If
        B7 = Trim(UpLtrRs.Fields(Ch15).Value)
        If B7 <> "" Then
            B7 = " " & Trim(UpLtrRs.Fields(Ch15).Value) & " HUNDRED"
        Else
            B7 = Space(0)
        End If
        ' The tens-and-units group carries no scale word. Cents are joined with AND and followed
        ' by CENTS, and zero cents leave both out.
        B8 = Trim(UpLtrRs.Fields(CH16).Value)
        If B8 <> "" Then
            B8 = " " & Trim(UpLtrRs.Fields(CH16).Value)
        Else
            B8 = Space(0)
        End If
        B9 = Trim(UpLtrRs.Fields(CH18).Value)
        If B9 <> "" Then
            B9 = " AND " & Trim(UpLtrRs.Fields(CH18).Value) & " CENTS"
        Else
            B9 = Space(0)
        End If
        ' Text879 sits between the label and the words. Past 79 characters the line breaks after
        ' the hundreds group B7, and the tens, the cents and ONLY. go on the second line.
        VOTP1 = "SAY TOTAL: " & Trim(Text879.Text) & B4 & B5 & B6 & B7 & B8 & B9 & " ONLY."
        If Len(VOTP1) > 79 Then
            FASNME = "SAY TOTAL: " & Trim(Text879.Text) & B4 & B5 & B6 & B7
            OMK = B8 & B9 & " ONLY."
        Else
            FASNME = "SAY TOTAL: " & Trim(Text879.Text) & B4 & B5 & B6 & B7 & B8 & B9 & " ONLY."
            OMK = ""
        End If

        If PAGEREST > (LINH * 3) Then

            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("")
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print(FASNME)
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            If Trim(OMK) <> "" Then
                ' The overflow line is indented by the measured width of SAY TOTAL: in XFont,
                ' scaled by 15 and offset by 90, so that it starts past the label's position on
                ' the line above.
                Printer.CurrentX = FldPnt1 + (g.MeasureString("SAY TOTAL: ", XFont).Width * 15) + 90
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print(OMK)
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
        Else
            ' This is the same page-break sequence as the TOTAL block, including the extra closing
            ' line.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            If TOPRINT = "Y" Then
                Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                Printer.NewPage()
            End If
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
            TOPRINT = "Y"
            MTIT = "2"
            EngTitle()
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("")
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print(FASNME)
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            If Trim(OMK) <> "" Then
                Printer.CurrentX = FldPnt1 + (g.MeasureString("SAY TOTAL: ", XFont).Width * 15) + 90
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print(OMK)
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
' The QTPRT jump lands here, so it skips both blocks and the UpLtrRs lookup.
XxQtN:
    End Sub
End Class
