' Prints the closing section of a packing list on the Printer object. In order, it prints a totals
' line with package count, net weight, gross weight and optionally measurement, then the
' shipping-mark lines and a per-unit quantity summary. It then prints the package total spelled
' out in words and free-text remark lines, and ends with either a signature picture or a text
' signature block. Every block uses the same pagination state shared across the form: CY is the
' vertical position, PAGEREST the space left on the page, LINH one line height, and TOPRINT
' decides whether anything is actually drawn. When a block does not fit, a continuation footer is
' printed, Pag advances, PAGEREST resets to PAGEHIGH and EngTitle redraws the heading with MTIT
' set to "2". Positions advance even when TOPRINT is "N", so pages outside the chosen range are
' laid out identically but left blank and page numbers stay consistent.
Imports System.Data.OleDb
Imports ADODB
Imports System.Drawing.Printing
Imports System.Object
Imports VB = Microsoft.VisualBasic


Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Continues from the CY, PAGEREST, Pag and TOPRINT values left by the item lines printed
    ''' before it, and prints the totals TTPKG, TTNW, TTGW and TTMEA as they stand. It returns
    ''' nothing: its effects are printed output, updated pagination state and rewritten Text4xx
    ''' boxes.
    ''' </summary>
    Public Sub PkP2()

        ' Looks for a signature image in a fixed folder, trying BMP, then PNG, then JPG. The first
        ' file Dir finds wins. When none exists, HavePic stays empty, which later selects the text
        ' signature block instead of the picture.
        PicFileName = ""
        HavePic = ""
        If Trim(Dir("C:\JALMETRO\PKINSIGN.BMP")) <> "" Then
            PicFileName = "C:\JALMETRO\PKINSIGN.BMP"
            HavePic = "Y"

        ElseIf Trim(Dir("C:\JALMETRO\PKINSIGN.PNG")) <> "" Then
            PicFileName = "C:\JALMETRO\PKINSIGN.PNG"
            HavePic = "Y"

        ElseIf Trim(Dir("C:\JALMETRO\PKINSIGN.JPG")) <> "" Then
            PicFileName = "C:\JALMETRO\PKINSIGN.JPG"
            HavePic = "Y"

        End If


        ' XFont is kept in step with the Printer font because later MeasureString calls use it to
        ' compute indents. Setting both here replaces whatever font was active before this method.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = 10
        Printer.FontBold = False
        ' The totals block needs room for the totals line, a double rule and a blank line, so more
        ' than three line heights must remain. Otherwise the page is closed first and the same
        ' block is printed at the top of the next page.
        If PAGEREST > LINH * 3 Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            If TOPRINT = "Y" Then
                ' Each number is right-aligned by prefixing spaces up to a fixed width. For
                ' example, TTNW = 12.5 formats as "12.50" (5 characters) and gets 9 - 5 = 4
                ' spaces. With OptKind2 the measurement column is left out; otherwise FRTCAC "2"
                ' labels the measurement CBM and any other value labels it CFT.
                If OptKind2.Checked = True Then
                    Printer.Print(("TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & Space(9)) & "")
                ElseIf ExpTableStru.FRTCAC = "2" Then
                    Printer.Print(("TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CBM"))

                Else
                    Printer.Print(("TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT"))
                End If
            End If
            ' Position and remaining space always move together, so the distance consumed on the
            ' page is tracked twice; every printed or skipped line below follows the same pairing.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            ' Draws a double rule 10 units apart under the totals line. The extra 10 units are
            ' also taken from PAGEREST so the next line starts below the second rule.
            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then
                Printer.Line(FldPnt1, CY, FldPnt11, CY, , False, False)
                Printer.Line(FldPnt1, CY + 10, FldPnt11, CY + 10, , False, False)
            End If
            PAGEREST = PAGEREST - 10
            CY = CY + 10
            If TOPRINT = "Y" Then
                Printer.Print("")
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        Else
            ' Closes the page: the "To be Continued" footer and NewPage are issued only when this
            ' page is being printed, but Pag always advances so numbering stays right for skipped
            ' pages.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            If TOPRINT = "Y" Then
                Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                Printer.NewPage()
            End If
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
            ' Recomputes TOPRINT for the new page. OptPage1 prints from the page number in Text57
            ' onward, OptPage2 prints only that page, and with neither checked every page prints.
            ' For example, with OptPage1 and Text57 = 3, pages 1 and 2 are laid out with TOPRINT
            ' "N" and output starts on page 3.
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
            ' MTIT is set to "2" before EngTitle redraws the heading; the totals line that follows
            ' is placed from the CY that EngTitle leaves.
            MTIT = "2"
            EngTitle()
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            If TOPRINT = "Y" Then
                If OptKind2.Checked = True Then
                    ' Same totals line as on the first path, now printed below the new page
                    ' heading.
                    Printer.Print(("TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & Space(9)) & "")
                ElseIf ExpTableStru.FRTCAC = "2" Then
                    Printer.Print(("TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CBM"))
                Else
                    Printer.Print(("TOTAL:  " & Space(6 - Len(Format(TTPKG, "######"))) & Format(TTPKG, "######") & Text51.Text & Space(15 - Len(Text51.Text)) & Space(1) & Space(10) & "N.W.:  " & Space(9 - Len(Format(TTNW, "#####0.00"))) & Format(TTNW, "#####0.00") & Text52.Text & Space(10) & "G.W.:  " & Space(9 - Len(Format(TTGW, "#####0.00"))) & Format(TTGW, "#####0.00") & Text52.Text & Space(10) & "MEA:  " & Space(9 - Len(Format(TTMEA, "#####0.00"))) & Format(TTMEA, "#####0.00") & "CFT"))
                End If
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then
                Printer.Line(FldPnt1, CY, FldPnt11, CY, , False, False)
                Printer.Line(FldPnt1, CY + 10, FldPnt11, CY + 10, , False, False)
            End If
            PAGEREST = PAGEREST - 10
            CY = CY + 10
            If TOPRINT = "Y" Then
                Printer.Print("")
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        ' Prints up to ten shipping-mark lines from Text80 to Text89, skipping blank ones. Only
        ' the box with index 0 carries the "SHIPPING MARK: " prefix. Every other nonblank box is
        ' indented by the measured width of that prefix, which lines it up under the first mark
        ' even when Text80 itself is blank.
        For IZ As Integer = 0 To 9
            If Trim(Controls("Text8" & CStr(IZ)).Text) <> "" Then
                ' Each mark needs only one line of room. When it does not fit, the page is closed
                ' and the same mark is printed at the top of the next page, so no mark is dropped
                ' at a break.
                If PAGEREST > LINH Then
                    If IZ = 0 Then
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print("SHIPPING MARK: " & Controls("Text8" & CStr(IZ)).Text)
                        End If
                    Else
                        ' The prefix width comes from MeasureString with XFont, multiplied by 15
                        ' and offset by 90 to match the Printer's coordinates used by FldPnt2.
                        Printer.CurrentX = FldPnt2 + g.MeasureString("SHIPPING MARK: ", XFont).Width * 15 + 90
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print(Controls("Text8" & CStr(IZ)).Text)
                        End If
                    End If
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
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
                    MTIT = "2"
                    EngTitle()
                    If IZ = 0 Then
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print("SHIPPING MARK: " & Controls("Text8" & CStr(IZ)).Text)
                        End If
                    Else
                        Printer.CurrentX = FldPnt2 + g.MeasureString("SHIPPING MARK: ", XFont).Width * 15 + 90
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print(Controls("Text8" & CStr(IZ)).Text)
                        End If
                    End If
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            End If
        Next IZ
        ' Builds the per-unit texts Text430 to Text447 that make up the "TOTAL:" summary line. For
        ' the MEXICOPK form they come from the quantity boxes Text40 to Text417, each with its own
        ' unit word. A zero quantity yields a single space, which Trim removes later, so that unit
        ' drops out of the summary.
        If ExpTableStru.PRTFORM = "MEXICOPK" Then
            ' Within this branch PRTFORM is "MEXICOPK", so the inner tests take their first arm.
            ' Nonzero quantities in Text40, Text41 and Text44 get PZAS, JGOS and ROLLO, and
            ' Text432 is set to a space.
            If Text40.Text <> 0 Then
                If ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Text430.Text = Format(CDbl(Text40.Text), "########") & "PZAS,"
                Else
                    Text430.Text = Format(CDbl(Text40.Text), "########") & "PCS,"
                End If
            Else
                Text430.Text = Space(1)
            End If
            If Text41.Text <> 0 Then
                If ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Text431.Text = Format(CDbl(Text41.Text), "########") & "JGOS,"
                Else
                    Text431.Text = Format(CDbl(Text41.Text), "########") & "SETS,"
                End If
            Else
                Text431.Text = Space(1)
            End If
            If Text42.Text <> 0 Then
                If ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Text432.Text = Space(1)
                Else
                    Text432.Text = Format(CDbl(Text42.Text), "########") & "KITS,"
                End If
            Else
                Text432.Text = Space(1)
            End If
            If Text43.Text <> 0 Then
                ' Text433 is read as well as written. If it already holds "UDS", that unit word is
                ' kept; otherwise UNITS is used. For example, Text43 = 12 with Text433 "UDS" gives
                ' "12UDS,".
                If Trim(Text433.Text) = "UDS" Then
                    Text433.Text = Format(CDbl(Text43.Text), "########") & "UDS,"
                Else
                    Text433.Text = Format(CDbl(Text43.Text), "########") & "UNITS,"
                End If
            Else
                Text433.Text = Space(1)
            End If
            If Text44.Text <> 0 Then
                If ExpTableStru.PRTFORM = "MEXICOPK" Then
                    Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLO,"
                Else
                    Text434.Text = Format(CDbl(Text44.Text), "########") & "ROLLS,"
                End If
            Else
                Text434.Text = Space(1)
            End If
            If Text45.Text <> 0 Then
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
                ' DRU is the last piece of the summary, so it carries no trailing comma.
                Text447.Text = Format(CDbl(Text417.Text), "########") & "DRU"
            Else
                Text447.Text = Space(1)
            End If
        Else

            ' Other forms take the unit totals from recordset Rs8. It is padded with filler rows
            ' until it holds at least 18, so the loop below writes every pair from Text40/Text430
            ' to Text417/Text447 and clears any values left from an earlier run.
            II1 = Rs8.RecordCount

            Do While II1 < 18
                Rs8.AddNew()

                ' Each filler row gets an empty string in fields whose ADO type code is 202 and
                ' zero in every other field. It then gets a sequential ITMREC and the unit
                ' "ZZZZZ". Its zero UNITQ sends it to the blanking branch below.
                For I06 As Integer = 0 To Rs8.Fields.Count - 1
                    If Rs8.Fields(I06).Type = 202 Then
                        Rs8.Fields(I06).Value = ""
                    Else
                        Rs8.Fields(I06).Value = 0
                    End If
                Next I06

                Rs8.Fields("ITMREC").Value = II1 + 1
                Rs8.Fields("UNIT").Value = "ZZZZZ"
                Rs8.Update()

                II1 = II1 + 1
            Loop

            Dim ik1 As Integer

            ik1 = 0

            ' Requery picks up the added rows, and the UNIT index walks the rows in unit order.
            ' ik1 therefore assigns the boxes in that order: the first row fills Text40 and
            ' Text430, the second Text41 and Text431, and so on.
            Rs8.Requery()
            Rs8.Index = "UNIT"
            Rs8.MoveFirst()
            Do While Not Rs8.EOF

                ' this condition checks how manys of packing code & unit in Ctn line exists information.
                If Rs8.Fields("UNITQ").Value > 0 Then

                    Controls("Text4" & CStr(ik1)).Text = Rs8.Fields("UNITQ").Value

                    ' A decimal point in Str of the quantity selects the two-decimal format; for
                    ' example, 12.5 prints as "12.5" followed by the unit and a comma, while 12
                    ' uses the whole-number format. OptDes2 switches the printed unit word from
                    ' the UNIT field to CUNIT.
                    If InStr(1, Str(Rs8.Fields("UNITQ").Value), ".") Then
                        If OptDes2.Checked Then
                            Controls("Text4" & CStr(ik1 + 30)).Text = Format(CDbl(Controls("Text4" & CStr(ik1)).Text), "#######.##") & Rs8.Fields("CUNIT").Value & ","
                        Else
                            Controls("Text4" & CStr(ik1 + 30)).Text = Format(CDbl(Controls("Text4" & CStr(ik1)).Text), "#######.##") & Rs8.Fields("UNIT").Value & ","
                        End If
                        If ExpTableStru.PRTFORM = "MEXICOPK" Then
                            If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or _
                                Rs8.Fields("UNIT").Value = "PCE" Or Rs8.Fields("UNIT").Value = "PIEZA" Or _
                                Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then
                                Controls("Text4" & CStr(ik1 + 30)).Text = Format(CDbl(Controls("Text4" & CStr(ik1)).Text), "########") & "PZAS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or _
                                 Rs8.Fields("UNIT").Value = "JGO" Or Rs8.Fields("UNIT").Value = "JUEGO" Or _
                                 Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or _
                                 Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or _
                                 Rs8.Fields("UNIT").Value = "KITS" Then
                                Controls("Text4" & CStr(ik1 + 30)).Text = Format(CDbl(Controls("Text4" & CStr(ik1)).Text), "########") & "JGOS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or _
                                Rs8.Fields("UNIT").Value = "ROL" Or Rs8.Fields("UNIT").Value = "ROLS" Or _
                                Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then
                                Controls("Text4" & CStr(ik1 + 30)).Text = Format(CDbl(Controls("Text4" & CStr(ik1)).Text), "########") & "ROLLO,"
                            End If
                        End If
                    Else
                        If OptDes2.Checked Then
                            Controls("Text4" & CStr(ik1 + 30)).Text = Format(CDbl(Controls("Text4" & CStr(ik1)).Text), "########") & Rs8.Fields("CUNIT").Value & ","
                        Else
                            Controls("Text4" & CStr(ik1 + 30)).Text = Format(CDbl(Controls("Text4" & CStr(ik1)).Text), "########") & Rs8.Fields("UNIT").Value & ","
                        End If
                        If ExpTableStru.PRTFORM = "MEXICOPK" Then
                            If Rs8.Fields("UNIT").Value = "PC" Or Rs8.Fields("UNIT").Value = "PCS" Or _
                                Rs8.Fields("UNIT").Value = "PCE" Or Rs8.Fields("UNIT").Value = "PIEZA" Or _
                                Rs8.Fields("UNIT").Value = "PZA" Or Rs8.Fields("UNIT").Value = "PZAS" Then
                                Controls("Text4" & CStr(ik1 + 30)).Text = Format(CDbl(Controls("Text4" & CStr(ik1)).Text), "########") & "PZAS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "SETS" Or Rs8.Fields("UNIT").Value = "SET" Or _
                                 Rs8.Fields("UNIT").Value = "JGO" Or Rs8.Fields("UNIT").Value = "JUEGO" Or _
                                 Rs8.Fields("UNIT").Value = "JGO." Or Rs8.Fields("UNIT").Value = "JGOS" Or _
                                 Rs8.Fields("UNIT").Value = "JGOS." Or Rs8.Fields("UNIT").Value = "KIT" Or _
                                 Rs8.Fields("UNIT").Value = "KITS" Then
                                Controls("Text4" & CStr(ik1 + 30)).Text = Format(CDbl(Controls("Text4" & CStr(ik1)).Text), "########") & "JGOS,"
                            End If
                            If Rs8.Fields("UNIT").Value = "ROLL" Or Rs8.Fields("UNIT").Value = "ROLLS" Or _
                                Rs8.Fields("UNIT").Value = "ROL" Or Rs8.Fields("UNIT").Value = "ROLS" Or _
                                Rs8.Fields("UNIT").Value = "ROLS." Or Rs8.Fields("UNIT").Value = "ROLLO" Then
                                Controls("Text4" & CStr(ik1 + 30)).Text = Format(CDbl(Controls("Text4" & CStr(ik1)).Text), "########") & "ROLLO,"
                            End If
                        End If
                    End If

                    ' ik1 advances once per row whether or not the row had a quantity, so the box
                    ' numbers always match the row position in UNIT order.
                    ik1 = ik1 + 1


                Else
                    ' Rows with no quantity, including every filler row, set the quantity box to 0
                    ' and the text box to a space, so they add nothing to the summary.
                    Controls("Text4" & CStr(ik1)).Text = 0
                    Controls("Text4" & CStr(ik1 + 30)).Text = Space(1)
                    ik1 = ik1 + 1

                End If


                Rs8.MoveNext()
            Loop
        End If
        ' Joins the eighteen unit texts after "TOTAL: ", with blanks removed by Trim. If the
        ' joined line is longer than 100 characters, it is split: FASNME takes the first nine
        ' pieces and OMK the last nine, which print as a second line.
        VOTP1 = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        If Len(VOTP1) > 100 Then
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text)
            OMK = Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
        Else
            FASNME = "TOTAL: " & Trim(Text430.Text) & Trim(Text431.Text) & Trim(Text432.Text) & Trim(Text433.Text) & Trim(Text434.Text) & Trim(Text435.Text) & Trim(Text436.Text) & Trim(Text437.Text) & Trim(Text438.Text) & Trim(Text439.Text) & Trim(Text440.Text) & Trim(Text441.Text) & Trim(Text442.Text) & Trim(Text443.Text) & Trim(Text444.Text) & Trim(Text445.Text) & Trim(Text446.Text) & Trim(Text447.Text)
            OMK = ""
        End If
        ' Prints a blank spacer line, the summary line and, when OMK holds text, its continuation.
        ' On the page-break path an extra line height is added after the block.
        If PAGEREST > LINH * 3 Then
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
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            If TOPRINT = "Y" Then
                Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                Printer.NewPage()
            End If
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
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
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        Dim a1 As Object
        Dim a2 As Object
        Dim a3 As Object
        Dim a4 As Object
        Dim b1 As Object
        Dim b2 As Object
        Dim b3 As Object
        Dim c1 As Object
        Dim d1 As Object
        Dim d2 As Object
        Dim e1 As Object
        Dim e2 As Object
        Dim SrCD As Object

        ' Spells out the package total TTPKG in words. For values from 0 up to 99999999.99, the
        ' format "00000000.00" yields 11 characters: eight integer digits, the point and two
        ' decimals. Fixed positions then pick out the millions pair, the hundred-thousands digit,
        ' the thousands pair, the hundreds digit, the last two digits and the decimals. For
        ' example, 1234567.5 becomes "01234567.50", giving the column names M01, M02, M34, M05,
        ' M67 and M50.
        SrCD = Format(TTPKG, "00000000.00")

        b1 = Mid(SrCD, 1, 2)

        ' Each slice becomes a column name of the form M plus two digits. A single digit gets a
        ' leading zero, so "0" and "00" both map to M00, and "7" or "07" map to M07.
        If b1 = "00" Then
            b1 = "M00"
        Else
            If CDbl(b1) < 10 Then
                b1 = "M0" & Mid(b1, 2, 1)
            Else
                b1 = "M" & b1
            End If
        End If

        b2 = Mid(SrCD, 3, 1)

        If b2 = "0" Then
            b2 = "M00"
        Else
            b2 = "M0" & b2
        End If

        b3 = Mid(SrCD, 4, 2)

        If b3 = "00" Then
            b3 = "M00"
        Else
            If CDbl(b3) < 10 Then
                b3 = "M0" & Mid(b3, 2, 1)
            Else
                b3 = "M" & b3
            End If
        End If
        d1 = Mid(SrCD, 6, 1)

        If d1 = "0" Then
            d1 = "M00"
        Else
            d1 = "M0" & d1
        End If

        d2 = Mid(SrCD, 7, 2)

        If d2 = "00" Then
            d2 = "M00"
        Else
            If CDbl(d2) < 10 Then
                d2 = "M0" & Mid(d2, 2, 1)
            Else
                d2 = "M" & d2
            End If
        End If

        ' Position 9 is the decimal point, so the two decimal digits start at position 10.
        c1 = Mid(SrCD, 10, 2)

        If c1 = "00" Then
            c1 = "M00"
        Else
            If CDbl(c1) < 10 Then
                c1 = "M0" & Mid(c1, 2, 1)
            Else
                c1 = "M" & c1
            End If
        End If
        ' OpenUpLtrFile opens the lookup recordset whose first row holds the words, and each Mnn
        ' column is read from that row. The recordset and its connection are closed right after
        ' the six lookups, so UpLtrRs is not open for any later use.
        OpenUpLtrFile()
        ExpOdrToHistory.UpLtrRs.MoveFirst()
        ' An empty field value drops the whole group, along with its MILLION, HUNDRED or THOUSAND
        ' word, except that THOUSAND stays after a hundred-thousands word.
        a1 = Trim(ExpOdrToHistory.UpLtrRs.Fields(b1).Value)

        If a1 = "" Then
            a1 = Space(0)
        Else
            a1 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(b1).Value) & " MILLION"
        End If
        ' A hundred-thousands digit is followed only by HUNDRED; the THOUSAND that completes it
        ' comes from a3.
        a2 = Trim(ExpOdrToHistory.UpLtrRs.Fields(b2).Value)

        If a2 = "" Then
            a2 = Space(0)
        Else
            a2 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(b2).Value) & " HUNDRED"
        End If
        a3 = Trim(ExpOdrToHistory.UpLtrRs.Fields(b3).Value)

        If a3 = "" Then
            ' For example, 200000 gives a thousands pair of "00". If column M00 holds an empty
            ' value, a3 becomes just " THOUSAND" because a2 is not empty, so the scale word is
            ' kept.
            If a2 <> "" Then a3 = " THOUSAND" Else a3 = Space(0)
        Else
            a3 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(b3).Value) & " THOUSAND"
        End If
        e1 = Trim(ExpOdrToHistory.UpLtrRs.Fields(d1).Value)

        If e1 = "" Then
            e1 = Space(0)
        Else
            e1 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(d1).Value) & " HUNDRED"
        End If
        e2 = Trim(ExpOdrToHistory.UpLtrRs.Fields(d2).Value)

        If e2 = "" Then
            e2 = Space(0)
        Else
            e2 = " " & Trim(ExpOdrToHistory.UpLtrRs.Fields(d2).Value)
        End If
        ' The decimal part is added with AND and CENTS only when its column value is not empty.
        a4 = Trim(ExpOdrToHistory.UpLtrRs.Fields(c1).Value)

        If a4 = "" Then
            a4 = Space(0)
        Else
            a4 = " AND " & Trim(ExpOdrToHistory.UpLtrRs.Fields(c1).Value) & " CENTS"
        End If
        ExpOdrToHistory.UpLtrRs.Close()
        ExpOdrToHistory.UpLtrConn.Close()
        ' The sentence ends with the package unit from Text51 and ONLY. If it is longer than 78
        ' characters, it breaks after the hundreds group. FASNME keeps millions through hundreds,
        ' and OMK starts with a dash and carries the last two digits, the cents and the closing
        ' words.
        VOTP1 = "SAY TOTAL: " & a1 & a2 & a3 & e1 & e2 & a4 & " " & Trim(Text51.Text) & " ONLY."
        If Len(VOTP1) > 78 Then
            FASNME = "SAY TOTAL: " & a1 & a2 & a3 & e1
            OMK = "-   " & e2 & a4 & " " & Trim(Text51.Text) & " ONLY."
        Else
            FASNME = "SAY TOTAL: " & a1 & a2 & a3 & e1 & e2 & a4 & " " & Trim(Text51.Text) & " ONLY."
            OMK = ""
        End If
        ' Same layout as the summary block: a blank line, the first line, then the optional second
        ' line.
        If PAGEREST > LINH * 3 Then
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
                ' The continuation is indented past the "SAY TOTAL: " label, using its measured
                ' width times 15 plus 90, so the words line up under the first line.
                Printer.CurrentX = FldPnt1 + g.MeasureString("SAY TOTAL: ", XFont).Width * 15 + 90
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print(OMK)
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
        Else
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + 10
            If TOPRINT = "Y" Then
                Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                Printer.NewPage()
            End If
            Pag = Pag + 1
            PAGEREST = PAGEHIGH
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
                Printer.CurrentX = FldPnt1 + g.MeasureString("SAY TOTAL: ", XFont).Width * 15 + 90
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
        ' Prints the remark lines Text833 to Text872 at the left margin, skipping blank boxes. The
        ' font named here is set on the box and on the Printer before each line, and again after a
        ' page break so the line printed under EngTitle's heading keeps it.
        For I09 As Integer = 33 To 72
            Controls("Text8" & I09).Font = New System.Drawing.Font("標楷體", 10)
            Printer.FontName = "標楷體"
            If Trim(Controls("Text8" & CStr(I09)).Text) <> "" Then
                ' A remark needs one line of room; otherwise the page is closed and the same
                ' remark goes to the top of the next page.
                If PAGEREST > LINH Then
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print(Controls("Text8" & CStr(I09)).Text)
                    End If
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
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
                    MTIT = "2"
                    EngTitle()
                    Controls("Text8" & I09).Font = New System.Drawing.Font("標楷體", 10)
                    Printer.FontName = "標楷體"
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print(Controls("Text8" & CStr(I09)).Text)
                    End If
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            End If
        Next I09
        ' A signature picture needs eight line heights of room. OldCY records where the picture
        ' block starts before CaculatePictureSize is called, either on the current page or after a
        ' page break.
        If HavePic = "Y" Then
            If PAGEREST >= LINH * 8 Then
                OldCY = CY
                CaculatePictureSize()
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                If TOPRINT = "Y" Then
                    Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                    Printer.NewPage()
                End If
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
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
                MTIT = "2"
                EngTitle()
                OldCY = CY
                CaculatePictureSize()
            End If
        Else
            ' CSTMNAME and Text827 are cleared before the test, so the text signature block is
            ' printed only when OURCO is nonblank.
            ExpTableStru.CSTMNAME = ""
            Text827.Text = ""
            If Trim(Text827.Text) <> "" Or Trim(OURCO) <> "" Then
                ' The signature block uses 11-point bold, and XFont is changed to match so the
                ' width measurements below use the same font that is printed.
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = True
                ' The block is right-aligned. VOTP1 starts as the right edge FldPnt11 minus the
                ' measured width of OURCO (times 15). It is raised to the width of Text59 when
                ' that is larger, or when OURCO is wider than the whole line. Every line then
                ' starts 2000 units left of VOTP1. Example: FldPnt11 = 11000, an OURCO width of
                ' 3000 and a Text59 width of 2500 give VOTP1 = 8000 and a start at 6000.
                If PAGEREST >= LINH * 8 Then
                    If FldPnt11 - g.MeasureString(OURCO, XFont).Width * 15 > 0 Then
                        VOTP1 = FldPnt11 - g.MeasureString(OURCO, XFont).Width * 15
                        If VOTP1 < g.MeasureString(Trim(Text59.Text), XFont).Width * 15 Then
                            VOTP1 = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                        Else
                            VOTP1 = VOTP1
                        End If
                    Else
                        VOTP1 = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                    End If
                    ' Text610 receives the measured width of Text59.
                    Text610.Text = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print("")
                    End If
                    CY = CY + LINH
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    Printer.FontBold = True
                    If TOPRINT = "Y" Then
                        Printer.Print(OURCO)
                    End If
                    CY = CY + LINH
                    ' Four blank lines leave space between OURCO and the rule.
                    For I11 As Integer = 3 To 6
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print("")
                        End If
                        CY = CY + LINH
                    Next I11
                    Printer.DrawWidth = 2
                    If TOPRINT = "Y" Then
                        ' The rule runs from the block's start to the right edge, and Text59 and
                        ' then the optional Text510 print beneath it.
                        Printer.Line(VOTP1 - 2000, CY, FldPnt11, CY, , False, False)
                    End If
                    CY = CY + 10
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print("")
                    End If
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print(Text59.Text)
                    End If
                    CY = CY + LINH
                    If Trim(Text510.Text) <> "" Then
                        Printer.CurrentX = VOTP1 - 2000
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print(Text510.Text)
                        End If
                        CY = CY + LINH
                    End If
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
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
                    MTIT = "2"
                    EngTitle()
                    ' After a page break the same alignment is recomputed for the new page. The
                    ' first blank line here starts at FldPnt1 plus the offset, and the lines after
                    ' it start at the offset alone.
                    If FldPnt11 - g.MeasureString(OURCO, XFont).Width * 15 > 0 Then
                        VOTP1 = FldPnt11 - g.MeasureString(OURCO, XFont).Width * 15
                        If VOTP1 < g.MeasureString(Trim(Text59.Text), XFont).Width * 15 Then
                            VOTP1 = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                        Else
                            VOTP1 = VOTP1
                        End If
                    Else
                        VOTP1 = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                    End If
                    Text610.Text = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                    Printer.CurrentX = FldPnt1 + VOTP1 - 2000
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print("")
                    End If
                    CY = CY + LINH
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    Printer.FontBold = True
                    If TOPRINT = "Y" Then
                        Printer.Print(OURCO)
                    End If
                    CY = CY + LINH
                    For JJ As Integer = 3 To 6
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print("")
                        End If
                        CY = CY + LINH
                    Next JJ
                    Printer.DrawWidth = 2
                    If TOPRINT = "Y" Then
                        Printer.Line(VOTP1 - 2000, CY, FldPnt11, CY, , False, False)
                    End If
                    CY = CY + 10
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print("")
                    End If
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print(Text59.Text)
                    End If
                    CY = CY + LINH
                    If Trim(Text510.Text) <> "" Then
                        Printer.CurrentX = VOTP1 - 2000
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print(Text510.Text)
                        End If
                        CY = CY + LINH
                    End If
                End If
            End If
        End If
    End Sub
End Class
