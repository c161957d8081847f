' Prints the records held in the recordset Rs1 as a paged report through the shared Printer
' object, drawing one boxed table per record. MatDesPrint first uses the FSTPRT flag to decide
' whether to show the print dialog, and it leaves through a cancel screen when the dialog outcome
' marks a stop. It then walks Rs1 from the first record. For each record it writes empty text or
' zero into null fields, counts the table rows the record needs, and draws it in one of three
' places: under the first page header, below the previous box, or on a fresh page. All three
' drawing paths share the vertical position CY and the remaining height PAGEREST, and both must
' advance by the same LINH step after every drawn row or the page-break test goes wrong.
Imports ADODB
Imports System.Data.OleDb

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works entirely on form-level state: FSTPRT, Rs1, the layout variables and Printer. It
    ''' returns nothing and has four ways out: the cancel screen, the empty-recordset message, and
    ''' the normal finish after EndDoc. Only the normal finish sends a print job.
    ''' </summary>
    Public Sub MatDesPrint()

        ' The print button is hidden before the dialog and before any exit path. This method never
        ' shows it again on any of those paths.
        CmdPrt.Visible = False
        ' The dialog is shown only while FSTPRT is "Y". Both outcomes below overwrite the flag, so
        ' the next call skips the dialog and goes straight to either the cancel screen or
        ' printing.
        If FSTPRT = "Y" Then
            ' The handler covers only ShowDialog. On success, execution falls through to L0 anyway
            ' with Err.Number still 0, which lands in the "N" branch.
            On Error GoTo L0
            PDialog1.ShowDialog()
L0:
            ' Only error 32755 leads to "STOP" and the cancel screen. Any other error number, or
            ' none at all, sets "N" and printing goes ahead.
            If Err.Number = 32755 Then
                FSTPRT = "STOP"
                ' The handler must be switched off here. L0 sits inside this If, so a later
                ' printing error would otherwise jump back into the dialog-result test.
                On Error GoTo 0
            Else
                ' "N" is also what a dialog that raised some other error ends with, so printing
                ' continues after such an error.
                FSTPRT = "N"
                ' Same reset as in the cancel branch, so errors during drawing are raised normally
                ' instead of returning to L0.
                On Error GoTo 0
            End If
        End If

        ' This test also catches a call made while FSTPRT is still "STOP" from an earlier cancel.
        ' That call shows the cancel screen again without opening the dialog.
        If FSTPRT = "STOP" Then
            ' Other controls are hidden and one return button is enlarged as the only thing left
            ' on screen. Its text tells the user they chose cancel and should click it to go back
            ' to the main screen.
            ControlHide()
            CmdReturn(0).Visible = True
            CmdReturn(0).Text = "你選了取消, 請點一下這裏回主畫面 !! "
            ' Top and Height scale with ScrRate, and Left and Width scale with ScrRate2. With both
            ' at 1 the button spans 500 to 6100 across and 2500 to 3100 down.
            CmdReturn(0).Top = ScrRate * 2500
            CmdReturn(0).Left = ScrRate2 * 500
            CmdReturn(0).Height = ScrRate * 600
            CmdReturn(0).Width = ScrRate2 * 5600
            Exit Sub
        End If


        ' Column edges for the printed table: a 1350-wide label column from 150, then three
        ' 3100-wide value columns starting at 1500, 4600 and 7700. 10800 is the right border.
        FldPnt1 = 150 : FldPnt2 = 1500 : FldPnt3 = 4600 : FldPnt4 = 7700 : FldPnt5 = 10800
        ' Every table row and the header line step by LINH. PAGEREST starts as the full PAGEHIGH
        ' and drops by each height drawn, and it is the only thing the page-break test reads.
        LINH = 300 : PAGEHIGH = 14400 : PAGEREST = PAGEHIGH
        ' CY starts 500 down the page. PAGEREST counts height only from that point, so the 500
        ' offset is never subtracted from it.
        CX = 150 : CY = 500

        ' An empty recordset ends here with a message saying the name dictionary file has no data,
        ' followed by FormRenew. No page has been started yet, so EndDoc is never reached on this
        ' path.
        If Rs1.RecordCount = 0 Then
            MsgBox("品名詞庫檔沒有資料, 無資料可印 !!!!")
            FormRenew()
            Exit Sub
        End If


        ' Pag is the page number printed in each header. Rect equal to 1 marks that no record has
        ' been drawn yet, and that alone selects the first-page branch.
        Pag = 1 : Rect = 1
        ' The walk always starts from the first record, whatever the current position was when
        ' this method was called.
        Rs1.MoveFirst()

        Do While Not Rs1.EOF

            ' Nulls are replaced before anything else reads the record. The Trim tests and Print
            ' calls below then always get a string or a number.
            For Fldno As Double = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(Fldno).Value) Then
                    ' Only adVarWChar fields get empty text. Fields of every other type get 0, and
                    ' 0 trims to "0", so such a field would make its optional row print.
                    If Rs1.Fields(Fldno).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(Fldno).Value = ""
                    Else
                        Rs1.Fields(Fldno).Value = 0
                    End If
                End If
            Next
            ' Update writes the replaced values back through the recordset, so the stored rows
            ' change as well as the printout. The call runs for every record, whether or not any
            ' null was found.
            Rs1.Update()

            ' LinCntR is the number of table rows this record will take: six fixed rows plus one
            ' per optional row that has text, so it ranges from 6 to 10. For example, a record
            ' with only MATNME09 and MATNME21 filled gives 8 rows, and the fit test then needs
            ' PAGEREST of at least 8 × 300 + 325 = 2725, the 325 being the gap above the box.
            ' These conditions must stay the same as the ones that decide printing below, or the
            ' page-break test will reserve the wrong height.
            Dim LinCntR As Integer = 2
            ' The starting 2 and these two increments, together with the two unconditional
            ' increments below, make up the six fixed rows.
            LinCntR = LinCntR + 1
            LinCntR = LinCntR + 1
            ' Same test as the optional MATNME09/MATNME10 row in each drawing path. Changing one
            ' without the others makes the reserved height differ from the drawn height.
            If Trim(Rs1.Fields("MATNME09").Value) <> "" Or Trim(Rs1.Fields("MATNME10").Value) <> "" Then
                LinCntR = LinCntR + 1
            End If
            LinCntR = LinCntR + 1
            ' Counts the optional MATNME14 row, which prints on its own in the second column.
            If Trim(Rs1.Fields("MATNME14").Value) <> "" Then LinCntR = LinCntR + 1
            LinCntR = LinCntR + 1
            ' Counts the optional MATNME18 to MATNME20 row. Any one of the three with non-blank
            ' text is enough.
            If Trim(Rs1.Fields("MATNME18").Value) <> "" Or Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then
                LinCntR = LinCntR + 1
            End If
            ' Counts the optional MATNME21/MATNME22 row, the last row before the box closes.
            If Trim(Rs1.Fields("MATNME21").Value) <> "" Or Trim(Rs1.Fields("MATNME22").Value) <> "" Then
                LinCntR = LinCntR + 1
            End If

            ' Only the very first record takes this branch, and it has no fit test because the
            ' page is still empty. Even a 10-row record needs only 325 + 3000 = 3325 of the 14400
            ' available.
            If Rect = 1 Then


                ' The report title prints at the left at CY 500 in 標楷體 size 16, and the page
                ' number prints at the third value column on the same line at size 10. The font
                ' name stays set for all later rows.
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                Printer.FontName = "標楷體" : Printer.FontSize = 16
                Printer.Print("物料[分件]品名詞庫明細")
                Printer.FontSize = 10
                Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY
                Printer.Print("PAGE: " & Pag)

                ' The header line takes LINH + 25 = 325, so the first box starts at 825 and
                ' PAGEREST falls to 14075.
                CY = CY + LINH + 25
                PAGEREST = PAGEREST - LINH - 25
                Printer.FontSize = 10
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                ' The line width of 2 is set once here and is never changed anywhere in this
                ' method, so it applies to every line drawn afterwards.
                Printer.DrawWidth = 2
                ' A row is one full-width top rule plus five vertical lines from CY to CY + LINH.
                ' Its text is placed 30 below the row top so it sits inside the cell.
                Printer.Line(FldPnt1, CY, FldPnt5, CY)
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                ' First row: the label in the left column, DESCODE in the first value column, and
                ' empty text in the other two.
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("品名代碼")
                Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("DESCODE").Value)
                Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print("")
                Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                ' Each drawn row advances CY and reduces PAGEREST by the same LINH, keeping the
                ' two in step for the later fit test.
                CY = CY + LINH
                PAGEREST = PAGEREST - LINH
                Printer.FontSize = 10
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                Printer.DrawWidth = 2
                ' The second rule separates the code row from the name row. From the next row down
                ' only vertical lines are drawn, so those rows have no horizontal rules between
                ' them until the bottom line.
                Printer.Line(FldPnt1, CY, FldPnt5, CY)
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                ' The three name parts MATNME01 to MATNME03 fill the three value columns.
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("物料品名")
                Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME01").Value)
                Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME02").Value)
                Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME03").Value)

                ' From this row on, rows draw verticals only, so the label column reads as one
                ' continuous cell block.
                CY = CY + LINH
                PAGEREST = PAGEREST - LINH
                Printer.FontSize = 10
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                ' MATNME04 and MATNME05 take two columns; the third is left empty.
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("材質簡名")
                Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME04").Value)
                Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME05").Value)
                Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                CY = CY + LINH
                PAGEREST = PAGEREST - LINH
                Printer.FontSize = 10
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                ' MATNME06 to MATNME08 fill all three value columns.
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("材質說明")
                Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME06").Value)
                Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME07").Value)
                Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME08").Value)

                CY = CY + LINH
                PAGEREST = PAGEREST - LINH
                ' When both fields are blank after trimming, the row is skipped together with its
                ' CY and PAGEREST step, so no empty gap is left in the box.
                If Trim(Rs1.Fields("MATNME09").Value) <> "" Or Trim(Rs1.Fields("MATNME10").Value) <> "" Then
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    ' Optional rows have no label, which makes them read as a continuation of the
                    ' row above.
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME09").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME10").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                End If

                ' This row and the 撿驗規範 row always print, whatever the optional rows did.
                Printer.FontSize = 10
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("其他說明")
                Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME11").Value)
                Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME12").Value)
                Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME13").Value)

                CY = CY + LINH
                PAGEREST = PAGEREST - LINH
                ' A single optional field here. It prints in the first value column, and the other
                ' columns get empty text.
                If Trim(Rs1.Fields("MATNME14").Value) <> "" Then
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME14").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print("")
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                End If

                ' Fixed row for MATNME15 to MATNME17, counted among the six fixed rows.
                Printer.FontSize = 10
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("撿驗規範")
                Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME15").Value)
                Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME16").Value)
                Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME17").Value)

                CY = CY + LINH
                PAGEREST = PAGEREST - LINH
                ' Optional row, kept when any of MATNME18, MATNME19 or MATNME20 has non-blank
                ' text.
                If Trim(Rs1.Fields("MATNME18").Value) <> "" Or Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME18").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME19").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME20").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                End If

                ' Last optional row. When it is skipped, the bottom rule lands directly under the
                ' row above.
                If Trim(Rs1.Fields("MATNME21").Value) <> "" Or Trim(Rs1.Fields("MATNME22").Value) <> "" Then
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME21").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME22").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                End If

                ' The bottom rule at the current CY closes the box. After the last row step, CY is
                ' exactly the bottom of the last drawn row.
                Printer.Line(FldPnt1, CY, FldPnt5, CY)

                LinCntR = 2
                ' Rect becomes 2 and nothing sets it back to 1. Every later record, including the
                ' first one on each new page, goes through the else branch.
                Rect = Rect + 1
            Else

                ' The record is drawn on the current page only when the free height covers its
                ' counted rows and the gap before its box. Otherwise the else branch ends the page
                ' and draws the whole record on a new one, so a record is never started on one page
                ' and continued on the next.
                If PAGEREST >= LinCntR * LINH + LINH + 25 Then

                    ' Empty text is printed at the header positions, so on this path the header
                    ' slot only produces a blank gap between boxes.
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.FontName = "標楷體" : Printer.FontSize = 16
                    Printer.Print("")
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY
                    Printer.Print("")

                    ' The gap costs the same 325 as a header. For example, after a first 6-row
                    ' record PAGEREST is 12275, and each further 6-row record needs 6 × 300 + 325
                    ' = 2125. Five more fit (down to 1650), and the seventh goes to a new page.
                    CY = CY + LINH + 25
                    PAGEREST = PAGEREST - LINH - 25
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.DrawWidth = 2
                    ' From here the rows repeat the first-record branch line for line. All three
                    ' copies, and the counting conditions above, have to change together.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    ' Same code row as on the first page: label, DESCODE, then two empty columns.
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("品名代碼")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("DESCODE").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print("")
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.DrawWidth = 2
                    ' Second full-width rule, under the code row, as in the other copies.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("物料品名")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME01").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME02").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME03").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH

                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("材質簡名")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME04").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME05").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("材質說明")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME06").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME07").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME08").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    ' Optional MATNME09/MATNME10 row; its condition matches the row count taken
                    ' before the fit test.
                    If Trim(Rs1.Fields("MATNME09").Value) <> "" Or Trim(Rs1.Fields("MATNME10").Value) <> "" Then
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME09").Value)
                        Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME10").Value)
                        Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("其他說明")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME11").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME12").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME13").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    ' Optional MATNME14 row, counted the same way before the fit test.
                    If Trim(Rs1.Fields("MATNME14").Value) <> "" Then
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME14").Value)
                        Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print("")
                        Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("撿驗規範")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME15").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME16").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME17").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    ' Optional MATNME18 to MATNME20 row; any non-blank one of the three prints it.
                    If Trim(Rs1.Fields("MATNME18").Value) <> "" Or Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME18").Value)
                        Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME19").Value)
                        Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME20").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' Optional MATNME21/MATNME22 row, the last before the closing rule.
                    If Trim(Rs1.Fields("MATNME21").Value) <> "" Or Trim(Rs1.Fields("MATNME22").Value) <> "" Then
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME21").Value)
                        Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME22").Value)
                        Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' Bottom rule of the box. PAGEREST is now lower by exactly the height reserved
                    ' in the fit test.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)

                Else

                    ' At this point CY is the bottom of the previous box, so this rule lands on
                    ' that box's closing line before the page is ejected.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    ' A new page resets the remaining height, advances the page number and puts CY
                    ' back at 500, the same starting state the first page had.
                    Printer.NewPage()
                    PAGEREST = PAGEHIGH
                    Pag = Pag + 1
                    CX = 150 : CY = 500

                    ' The title and the new page number are printed again. The record is then
                    ' drawn without a fit test, since even a 10-row record needs only 3325 on an
                    ' empty page.
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.FontName = "標楷體" : Printer.FontSize = 16
                    Printer.Print("物料[分件]品名詞庫明細")
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY
                    Printer.Print("PAGE: " & Pag)

                    ' Header cost of 325, leaving 14075 for this and any later records on the
                    ' page.
                    CY = CY + LINH + 25
                    PAGEREST = PAGEREST - LINH - 25
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.DrawWidth = 2
                    ' Top rule and verticals of the code row, now at the top of the new page.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("品名代碼")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("DESCODE").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print("")
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.DrawWidth = 2
                    ' Second full-width rule, under the code row.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("物料品名")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME01").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME02").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME03").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("材質簡名")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME04").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME05").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("材質說明")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME06").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME07").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME08").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    ' Optional rows on a fresh page follow the same conditions, so a record keeps
                    ' its row layout whichever path prints it.
                    If Trim(Rs1.Fields("MATNME09").Value) <> "" Or Trim(Rs1.Fields("MATNME10").Value) <> "" Then
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME09").Value)
                        Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME10").Value)
                        Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("其他說明")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME11").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME12").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME13").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    ' Optional MATNME14 row, as in the other two copies.
                    If Trim(Rs1.Fields("MATNME14").Value) <> "" Then
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME14").Value)
                        Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print("")
                        Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("撿驗規範")
                    Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME15").Value)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME16").Value)
                    Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME17").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    ' Optional MATNME18 to MATNME20 row, as in the other two copies.
                    If Trim(Rs1.Fields("MATNME18").Value) <> "" Or Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME18").Value)
                        Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME19").Value)
                        Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME20").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' Optional MATNME21/MATNME22 row, as in the other two copies.
                    If Trim(Rs1.Fields("MATNME21").Value) <> "" Or Trim(Rs1.Fields("MATNME22").Value) <> "" Then
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 30 : Printer.Print("")
                        Printer.CurrentX = FldPnt2 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME21").Value)
                        Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY + 30 : Printer.Print(Rs1.Fields("MATNME22").Value)
                        Printer.CurrentX = FldPnt4 : Printer.CurrentY = CY + 30 : Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' Closes the box on the new page. The next record's fit test then measures
                    ' against what remains below it.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)

                End If
            End If

            ' Each record is moved past exactly once, whichever of the three paths drew it, so
            ' none is printed twice or skipped.
            Rs1.MoveNext()

        Loop
        ' EndDoc is reached only after the whole recordset is drawn. The cancel and empty paths
        ' return before it.
        Printer.EndDoc()

        ' A message says the data has been printed, and then the form is reset with FormRenew, as
        ' on the empty-recordset path.
        MsgBox("資料印好了 !!!!")
        FormRenew()

    End Sub


End Class
