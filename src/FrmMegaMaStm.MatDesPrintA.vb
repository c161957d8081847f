' Walks the form's recordset Rs1 once and draws each marked entry with the VB6-compatible Printer
' object. The printer is settled first through FSTPRT and PDialog1. Layout then runs on form-level
' fields shared by every branch: CY is the pen's vertical position, PAGEREST the room left on the
' page, Pag the page number and Rect the first-entry flag. Each marked entry goes down one of
' three branches (first entry, fits on this page, needs a new page), and all three draw the same
' row sequence. A full pass ends with EndDoc, a message box and FormRenew.
Imports System.Data.OleDb
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class FrmMegaMaStm
    Inherits Form

    ''' <summary>
    ''' Prints every entry whose CHO1 is "*" as its own ruled table, with a label column and three
    ''' value columns, stacking several tables per page. Afterwards CHO1 is cleared on every record.
    ''' Null fields of printed entries are filled in the table itself, not only on paper.
    ''' </summary>
    Public Sub MatDesPrintA()

        ' ControlHide and ControlHide2 run before the printer question, so they also run on the
        ' cancel path, where ControlHide is called a second time before the return button is
        ' shown.
        ControlHide()
        ControlHide2()
        ' Nothing in this method makes CmdPrtA visible again on any of its exits.
        CmdPrtA.Visible = False

        ' The printer dialog appears only when FSTPRT is "Y". "N" reuses the printer chosen
        ' earlier, and "STOP" (set on cancel) goes straight to the exit below.
        If FSTPRT = "Y" Then
            ' AA is not declared here; it holds the dialog result as a number for the test just
            ' below.
            AA = PDialog1.ShowDialog()
            ' ShowDialog returns DialogResult.OK as 1. Any other result, such as Cancel, counts as
            ' a cancel.
            If AA <> 1 Then
                ' The STOP check right after this block sends this same call to the cancel exit.
                ' Nothing in this method resets FSTPRT, so unless other code sets it back, a later
                ' call also skips the dialog and takes the cancel exit at once.
                FSTPRT = "STOP"
            Else
                ' Set before the printer switch. A later call that finds FSTPRT still at "N" skips
                ' both the dialog and the printui call and prints on the Printer object kept from
                ' this call.
                FSTPRT = "N"

                ' The compatibility Printer object prints to the Windows default printer. So the
                ' chosen printer is made the default with printui (/y sets the default, /n names
                ' the printer) before a new Printer object is created. The change stays in Windows
                ' after this program ends.
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' Shell's style argument 2 is AppWinStyle.MinimizedFocus. True makes Shell wait
                ' until rundll32 exits, so the Windows default has already changed when the next
                ' line creates the Printer object; without the wait, the new object could still
                ' pick up the old default. The name is wrapped in quotes so a printer name with
                ' spaces stays one argument.
                Call Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), 2, True)
                ' The new Printer object replaces the one the form held, so every Print, Line,
                ' NewPage and EndDoc call below goes to the printer just made the default.
                Printer = New Printer()

            End If
        End If

        ' Leaves before the empty check and before anything is sent to the printer, so no
        ' selection mark is cleared on cancel.
        If FSTPRT = "STOP" Then
            ' Only CmdReturn(0) is left as the way back. Its top and height scale with ScrRate and
            ' its left and width with ScrRate2, so the button keeps its place on screens of other
            ' sizes.
            ControlHide()
            CmdReturn(0).Visible = True
            ' The caption tells the user that cancel was chosen and to click the button to return
            ' to the main screen.
            CmdReturn(0).Text = "你選了取消, 請點一下這裏回主畫面 !! "
            ' Example: with ScrRate and ScrRate2 both 1, the button sits 2500 down and 500 in, and
            ' is 5600 wide and 600 high.
            CmdReturn(0).Top = ScrRate * 2500
            CmdReturn(0).Left = ScrRate2 * 500
            CmdReturn(0).Height = ScrRate * 600
            CmdReturn(0).Width = ScrRate2 * 5600
            ' Nothing has been sent to Printer at this point, so this exit needs no EndDoc.
            Exit Sub
        End If

        ' Column x positions in the printer's default twips scale. FldPnt1 is the left border and
        ' label column, FldPnt2 to FldPnt4 start the three value columns (each 3100 wide), and
        ' FldPnt5 is the right border.
        FldPnt1 = 150
        ' The label column runs from 150 to 1500, so it is 1350 wide, less than half of a value
        ' column.
        FldPnt2 = 1500
        FldPnt3 = 4600
        FldPnt4 = 7700
        ' 10800 is FldPnt4 + 3100, so the last value column is as wide as the other two, and the
        ' whole table spans 10800 - 150 = 10650.
        FldPnt5 = 10800
        ' Height of one table row. All row advances and the fit test use this unit.
        LINH = 300

        ' PAGEREST is the space left on the current page. Every step that moves CY down subtracts
        ' the same amount here, so CY + PAGEREST stays at 500 + 14400 = 14900 for the whole page.
        ' Keep every CY change paired with a PAGEREST change.
        PAGEHIGH = 14400
        ' 14400 twips is 10 inches. Each entry costs 325 for its title band or gap plus 300 per
        ' row. So a page holds six minimal 6-row entries (6 * 2125 = 12750, leaving 1650, less
        ' than the next 2125) but only four full 10-row entries (4 * 3325 = 13300, leaving 1100).
        PAGEREST = PAGEHIGH
        ' CX is set here and after each NewPage, but every x position below is taken from the
        ' FldPnt values.
        CX = 150
        ' 500 is the top margin where the title line of every page is printed.
        CY = 500
        ' With no rows at all there is nothing to print. The form is reset and no selection mark
        ' is touched.
        If Rs1.RecordCount = 0 Then
            ' The message says the item-name term file has no data, so there is nothing to print.
            MsgBox("品名詞庫檔沒有資料, 無資料可印 !!!!")
            ' The same FormRenew call also ends a finished print at the bottom of this method.
            FormRenew()
            Exit Sub
        End If
        ' Pag numbers the pages from 1. Rect = 1 marks that the next printed entry is the first
        ' one.
        Pag = 1
        Rect = 1
        ' The scan starts at the first record whatever row the form was showing, so marked entries
        ' before the cursor are not skipped.
        Rs1.MoveFirst()


        ' Every record is visited, but only those whose CHO1 is "*" are filled, measured and
        ' printed.
        Do Until Rs1.EOF
            ' Records whose CHO1 holds anything other than "*" go straight to the mark clearing at
            ' the bottom of the loop. They are neither null-filled nor printed.
            If Rs1.Fields("CHO1").Value = "*" Then
                Dim I As Double
                ' FPAGREST is declared inside the loop. It is set to 2 and recounted before each
                ' use, so no count carries over from the previous entry.
                Dim FPAGREST As Integer
                ' Every null field of a selected entry is replaced before the Trim tests below.
                ' Trim converts its argument to String, and a DBNull value cannot be converted, so
                ' a null MATNME field would raise an exception there.
                For I = 0 To Rs1.Fields.Count - 1

                    ' Only null values are changed. A field that already holds an empty string or
                    ' 0 is left as it is.
                    If IsDBNull(Rs1.Fields(I).Value) Then
                        ' 202 is the ADODB type code adVarWChar. Only variable-length Unicode text
                        ' fields get an empty string; fields of every other type get 0.
                        If Rs1.Fields(I).Type = 202 Then
                            ' Example: a null MATNME14 becomes "", its Trim test below is false,
                            ' and the optional row under 其他說明 is left out of both the count and
                            ' the drawing.
                            Rs1.Fields(I).Value = ""
                        Else
                            ' Any field whose type code is not 202 gets the number 0, whichever of
                            ' the printed or unprinted columns it is.
                            Rs1.Fields(I).Value = 0
                        End If
                    End If
                Next
                ' The filled-in values are written back to the table, so the replaced nulls stay
                ' after the printout is done.
                Rs1.Update()

                ' FPAGREST counts the table rows this entry will take, in LINH units: 6 fixed rows
                ' plus one for each optional group that has text. Example: only MATNME14 and
                ' MATNME21 filled among the optional fields gives 6 + 2 = 8 rows, so 8 * 300 =
                ' 2400 must be left on the page.
                FPAGREST = 2
                ' The start value 2 covers the 品名代碼 and 物料品名 rows. This step adds the 材質簡名 row.
                FPAGREST = FPAGREST + 1

                ' Adds the 材質說明 row, which is printed for every entry.
                FPAGREST = FPAGREST + 1

                ' These four conditions must stay identical to the ones that decide further down
                ' whether the optional rows are drawn. If they drift apart, the fit test reserves
                ' a different number of rows than are actually printed.
                If Trim(Rs1.Fields("MATNME09").Value) <> "" Or Trim(Rs1.Fields("MATNME10").Value) <> "" Then
                    ' Adds the continuation row that carries MATNME09 and MATNME10.
                    FPAGREST = FPAGREST + 1

                End If

                ' Adds the 其他說明 row, printed for every entry.
                FPAGREST = FPAGREST + 1

                If Trim(Rs1.Fields("MATNME14").Value) <> "" Then
                    ' Adds the continuation row that carries MATNME14 alone.
                    FPAGREST = FPAGREST + 1

                End If

                ' Adds the 撿驗規範 row. At this point the six fixed rows are all counted.
                FPAGREST = FPAGREST + 1

                If Trim(Rs1.Fields("MATNME18").Value) <> "" Or Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then
                    ' Adds the continuation row for MATNME18 to MATNME20. Any one of the three
                    ' with text is enough.
                    FPAGREST = FPAGREST + 1

                End If

                If Trim(Rs1.Fields("MATNME21").Value) <> "" Or Trim(Rs1.Fields("MATNME22").Value) <> "" Then
                    ' Adds the last optional row. The total ranges from 6, with no optional group
                    ' filled, to 10, with all four filled.
                    FPAGREST = FPAGREST + 1

                End If

                ' Rect is 1 only for the first entry printed, which goes straight under the page-1
                ' title without a fit test.
                If Rect = 1 Then

                    ' The title starts at the left border, on the 500 top margin.
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    ' This font name carries over to all later text. Later rows only change the
                    ' size.
                    Printer.FontName = "標楷體"
                    ' The title is the only text printed at 16 point. The page number right after
                    ' it goes back to 10.
                    Printer.FontSize = 16
                    Printer.Print("物料[分件]品名詞庫明細")

                    Printer.FontSize = 10
                    ' Print has moved the position to the next line, so CurrentY is set back to
                    ' the title's CY. This puts the page number on the title line, starting at the
                    ' last value column. The same reset happens before every Print in this method.
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY
                    ' On this path Pag is still 1. Pages started further down print their own
                    ' count at the same spot.
                    Printer.Print("PAGE: " & Pag)

                    ' The title band takes LINH + 25 = 325, leaving PAGEREST at 14075 for the
                    ' table rows on the page.
                    CY = CY + LINH + 25

                    PAGEREST = PAGEREST - LINH - 25

                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    ' DrawWidth 2 stays in effect for every rule drawn afterwards, on later pages
                    ' too.
                    Printer.DrawWidth = 2

                    ' Only the code row and the name row start with a rule across their top. Later
                    ' rows draw just the five column rules, so everything from the name row down
                    ' is one box, closed by the bottom line after the last row.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    ' Each vertical rule spans one row, from CY to CY + LINH. Rows drawn one under
                    ' another join into unbroken column lines.
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1
                    ' Cell text sits 30 below the row top so it clears the top rule.
                    Printer.CurrentY = CY + 30
                    ' The label goes in the left column. The code value follows in the first value
                    ' column, and the other two cells stay blank.
                    Printer.Print("品名代碼")
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    ' DESCODE is printed as stored, since a null in it was replaced above.
                    Printer.Print(Rs1.Fields("DESCODE").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    ' An empty Print leaves the cell blank.
                    Printer.Print("")
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print("")

                    ' Example: on page 1 the code row starts at CY 825, so after it CY is 1125 and
                    ' PAGEREST is 13775, and the two still add up to 14900.
                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH

                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.DrawWidth = 2
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    Printer.Print("物料品名")
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    ' MATNME01 to MATNME03 fill the three value columns from left to right. Every
                    ' three-field row below uses the same left-to-right order.
                    Printer.Print(Rs1.Fields("MATNME01").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME02").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME03").Value)

                    ' After the name row on page 1, CY is 1425 and PAGEREST 13475.
                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH

                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    Printer.Print("材質簡名")
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    ' This row carries two fields only, MATNME04 and MATNME05. The last value
                    ' column stays blank.
                    Printer.Print(Rs1.Fields("MATNME04").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME05").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print("")

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH

                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    Printer.Print("材質說明")
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    ' MATNME06 to MATNME08 fill this row, and MATNME09 and MATNME10 can spill into
                    ' the continuation row under it.
                    Printer.Print(Rs1.Fields("MATNME06").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME07").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME08").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH

                    ' Optional continuation row, drawn only if MATNME09 or MATNME10 has text. Its
                    ' label is empty so it reads as part of the 材質說明 row above.
                    If Trim(Rs1.Fields("MATNME09").Value) <> "" Or Trim(Rs1.Fields("MATNME10").Value) <> "" Then

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME09 and MATNME10 land under MATNME06 and MATNME07, and the last
                        ' column stays blank.
                        Printer.Print(Rs1.Fields("MATNME09").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME10").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print("")

                        ' CY moves only when the row is drawn. This matches the one row counted
                        ' for this group in FPAGREST.
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                    End If


                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    Printer.Print("其他說明")
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    ' MATNME11 to MATNME13 fill the three value columns of the 其他說明 row.
                    Printer.Print(Rs1.Fields("MATNME11").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME12").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME13").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH

                    ' Optional continuation row under 其他說明, drawn only when MATNME14 has text. The
                    ' value goes in the first value column only.
                    If Trim(Rs1.Fields("MATNME14").Value) <> "" Then

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME14 sits under MATNME11. The two columns to its right are printed
                        ' empty.
                        Printer.Print(Rs1.Fields("MATNME14").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print("")
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                    End If


                    Printer.FontSize = 10
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    Printer.Print("撿驗規範")
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    ' MATNME15 to MATNME17 fill the 撿驗規範 row.
                    Printer.Print(Rs1.Fields("MATNME15").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME16").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME17").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH


                    ' Optional continuation row under 撿驗規範, drawn when any of MATNME18 to MATNME20
                    ' has text.
                    If Trim(Rs1.Fields("MATNME18").Value) <> "" Or Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME18 to MATNME20 line up under MATNME15 to MATNME17.
                        Printer.Print(Rs1.Fields("MATNME18").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME19").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME20").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                    End If

                    ' Optional last row, drawn when MATNME21 or MATNME22 has text. It is still
                    ' inside the box closed below.
                    If Trim(Rs1.Fields("MATNME21").Value) <> "" Or Trim(Rs1.Fields("MATNME22").Value) <> "" Then

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME21 and MATNME22 take the first two value columns. The third stays
                        ' blank.
                        Printer.Print(Rs1.Fields("MATNME21").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME22").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print("")

                        ' Example: with all four optional rows filled, the first entry ends at CY
                        ' = 500 + 325 + 10 * 300 = 3825, leaving PAGEREST at 14900 - 3825 = 11075.
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                    End If

                    ' Closes the entry's box. CY stays on this line, so the next entry's gap
                    ' starts from here.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)

                    ' FPAGREST is set back to its start value here, but every selected entry sets
                    ' it to 2 and recounts before using it.
                    FPAGREST = 2
                    ' Rect is never set back to 1, so every later entry goes through the fit test,
                    ' including the first entry on each new page.
                    Rect = Rect + 1
                Else
                    '若NOT 1
                    If PAGEREST >= (FPAGREST * LINH) + LINH + 25 Then

                        ' Reached when PAGEREST still holds the 325 gap and FPAGREST full rows. For
                        ' example, 8 rows need 325 + 8 * 300 = 2725.
                        Printer.CurrentX = FldPnt1
                        ' This entry goes straight under the previous box, starting on the line
                        ' where that box closed.
                        Printer.CurrentY = CY
                        ' The font and size match the title, but the text printed is empty, so
                        ' nothing shows in the gap.
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 16
                        ' The empty Print leaves no mark. Only the CY step below opens the gap.
                        Printer.Print("")

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY
                        ' A second empty Print at the page-number position. Later entries on a
                        ' page carry no page number.
                        Printer.Print("")

                        ' The gap between entries is the same 325 that the title band takes above
                        ' the first entry.
                        CY = CY + LINH + 25

                        ' Example: a 6-row first entry ends at CY 2625 with PAGEREST 12275. After
                        ' this gap, CY is 2950 and PAGEREST 11950.
                        PAGEREST = PAGEREST - LINH - 25
                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.DrawWidth = 2

                        ' Top rule of this entry's 品名代碼 row. It sits 325 below the previous box's
                        ' bottom line, which leaves a blank band between the two boxes.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("品名代碼")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' The cell layout matches the first-entry branch. A row added or changed
                        ' in one branch has to be made the same way in all three, and in the
                        ' FPAGREST count as well.
                        Printer.Print(Rs1.Fields("DESCODE").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print("")
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.DrawWidth = 2
                        ' This second full-width rule separates the code row from the name row.
                        ' Below it only the column rules are drawn, until the bottom line.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("物料品名")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' The same three name fields as in the first-entry branch, left to right.
                        Printer.Print(Rs1.Fields("MATNME01").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME02").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME03").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("材質簡名")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME04 and MATNME05 again fill only the first two value columns.
                        Printer.Print(Rs1.Fields("MATNME04").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME05").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("材質說明")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME06 to MATNME08 fill the row, as in the first branch.
                        Printer.Print(Rs1.Fields("MATNME06").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME07").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME08").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        ' The same test that added a row to FPAGREST, so the room checked for this
                        ' row is the room it uses.
                        If Trim(Rs1.Fields("MATNME09").Value) <> "" Or Trim(Rs1.Fields("MATNME10").Value) <> "" Then

                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 30
                            Printer.Print("")
                            Printer.CurrentX = FldPnt2
                            Printer.CurrentY = CY + 30
                            ' The continuation values sit under MATNME06 and MATNME07.
                            Printer.Print(Rs1.Fields("MATNME09").Value)
                            Printer.CurrentX = FldPnt3
                            Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("MATNME10").Value)
                            Printer.CurrentX = FldPnt4
                            Printer.CurrentY = CY + 30
                            Printer.Print("")

                            ' Each drawn row moves CY and PAGEREST by the same 300.
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                        End If


                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("其他說明")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME11 to MATNME13 fill the 其他說明 row.
                        Printer.Print(Rs1.Fields("MATNME11").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME12").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME13").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        ' Drawn only when MATNME14 has text after trimming. A value of spaces
                        ' alone counts as empty here and in the count.
                        If Trim(Rs1.Fields("MATNME14").Value) <> "" Then

                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 30
                            Printer.Print("")
                            Printer.CurrentX = FldPnt2
                            Printer.CurrentY = CY + 30
                            ' MATNME14 alone, under MATNME11.
                            Printer.Print(Rs1.Fields("MATNME14").Value)
                            Printer.CurrentX = FldPnt3
                            Printer.CurrentY = CY + 30
                            Printer.Print("")
                            Printer.CurrentX = FldPnt4
                            Printer.CurrentY = CY + 30
                            Printer.Print("")

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                        End If


                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("撿驗規範")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME15 to MATNME17 fill the 撿驗規範 row.
                        Printer.Print(Rs1.Fields("MATNME15").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME16").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME17").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH


                        ' Any one of MATNME18 to MATNME20 with text draws the whole row. Empty
                        ' fields among the three print as blank cells.
                        If Trim(Rs1.Fields("MATNME18").Value) <> "" Or Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then

                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 30
                            Printer.Print("")
                            Printer.CurrentX = FldPnt2
                            Printer.CurrentY = CY + 30
                            ' MATNME18 to MATNME20 in the three value columns.
                            Printer.Print(Rs1.Fields("MATNME18").Value)
                            Printer.CurrentX = FldPnt3
                            Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("MATNME19").Value)
                            Printer.CurrentX = FldPnt4
                            Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("MATNME20").Value)

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                        End If

                        ' Last optional row of the entry. When MATNME21 and MATNME22 are both
                        ' empty, the box closes right under the 撿驗規範 group.
                        If Trim(Rs1.Fields("MATNME21").Value) <> "" Or Trim(Rs1.Fields("MATNME22").Value) <> "" Then

                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 30
                            Printer.Print("")
                            Printer.CurrentX = FldPnt2
                            Printer.CurrentY = CY + 30
                            ' MATNME21 and MATNME22 in the first two value columns.
                            Printer.Print(Rs1.Fields("MATNME21").Value)
                            Printer.CurrentX = FldPnt3
                            Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("MATNME22").Value)
                            Printer.CurrentX = FldPnt4
                            Printer.CurrentY = CY + 30
                            Printer.Print("")

                            ' Example: an 8-row entry that starts after the gap at CY 2950 ends
                            ' here at 2950 + 2400 = 5350, leaving PAGEREST at 9550.
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                        End If


                        ' Closes this entry's box at its last row.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)


                    Else
                        '重新計算
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)
                        ' The entry does not fit, so the page is closed and a new one started. The
                        ' counters go back to their page-1 values, so CY + PAGEREST is 14900
                        ' again.
                        Printer.NewPage()

                        ' Reached when the test above fails. Example: with CY at 12500, PAGEREST
                        ' is 2400, below the 2725 an 8-row entry needs. The entry is then drawn on
                        ' the fresh page without another test, and it fits, since even 10 rows
                        ' plus the title band take 3325 of the 14400.
                        PAGEREST = PAGEHIGH
                        ' This number is printed in the repeated title below.
                        Pag = Pag + 1
                        ' CX goes back to 150, as on page 1.
                        CX = 150
                        ' CY returns to the 500 top margin, where the repeated title is printed.
                        CY = 500

                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 16
                        ' Every new page repeats the title and page number before its first entry.
                        ' The entry is then drawn in full without another fit test.
                        Printer.Print("物料[分件]品名詞庫明細")

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY
                        ' Pag now counts this page, so the second sheet shows "PAGE: 2".
                        Printer.Print("PAGE: " & Pag)

                        CY = CY + LINH + 25

                        ' The first entry on the new page starts at CY 825 with PAGEREST 14075,
                        ' the same values as the first entry on page 1.
                        PAGEREST = PAGEREST - LINH - 25

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.DrawWidth = 2

                        ' From here on, the rows match the first-entry branch row for row.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("品名代碼")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' The code value goes in the first value column.
                        Printer.Print(Rs1.Fields("DESCODE").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print("")
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.DrawWidth = 2
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("物料品名")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME01 to MATNME03 across the name row.
                        Printer.Print(Rs1.Fields("MATNME01").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME02").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME03").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("材質簡名")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME04 and MATNME05, with the third column blank.
                        Printer.Print(Rs1.Fields("MATNME04").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME05").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("材質說明")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME06 to MATNME08 across the 材質說明 row.
                        Printer.Print(Rs1.Fields("MATNME06").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME07").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME08").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        If Trim(Rs1.Fields("MATNME09").Value) <> "" Or Trim(Rs1.Fields("MATNME10").Value) <> "" Then

                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 30
                            Printer.Print("")
                            Printer.CurrentX = FldPnt2
                            Printer.CurrentY = CY + 30
                            ' MATNME09 and MATNME10 under the row above.
                            Printer.Print(Rs1.Fields("MATNME09").Value)
                            Printer.CurrentX = FldPnt3
                            Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("MATNME10").Value)
                            Printer.CurrentX = FldPnt4
                            Printer.CurrentY = CY + 30
                            Printer.Print("")

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                        End If


                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("其他說明")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME11 to MATNME13 across the 其他說明 row.
                        Printer.Print(Rs1.Fields("MATNME11").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME12").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME13").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        If Trim(Rs1.Fields("MATNME14").Value) <> "" Then

                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 30
                            Printer.Print("")
                            Printer.CurrentX = FldPnt2
                            Printer.CurrentY = CY + 30
                            ' MATNME14 alone in the first value column.
                            Printer.Print(Rs1.Fields("MATNME14").Value)
                            Printer.CurrentX = FldPnt3
                            Printer.CurrentY = CY + 30
                            Printer.Print("")
                            Printer.CurrentX = FldPnt4
                            Printer.CurrentY = CY + 30
                            Printer.Print("")

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                        End If


                        Printer.FontSize = 10
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 30
                        Printer.Print("撿驗規範")
                        Printer.CurrentX = FldPnt2
                        Printer.CurrentY = CY + 30
                        ' MATNME15 to MATNME17 across the 撿驗規範 row.
                        Printer.Print(Rs1.Fields("MATNME15").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME16").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME17").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH


                        If Trim(Rs1.Fields("MATNME18").Value) <> "" Or Trim(Rs1.Fields("MATNME19").Value) <> "" Or Trim(Rs1.Fields("MATNME20").Value) <> "" Then

                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 30
                            Printer.Print("")
                            Printer.CurrentX = FldPnt2
                            Printer.CurrentY = CY + 30
                            ' MATNME18 to MATNME20 under the 撿驗規範 values.
                            Printer.Print(Rs1.Fields("MATNME18").Value)
                            Printer.CurrentX = FldPnt3
                            Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("MATNME19").Value)
                            Printer.CurrentX = FldPnt4
                            Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("MATNME20").Value)

                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                        End If

                        If Trim(Rs1.Fields("MATNME21").Value) <> "" Or Trim(Rs1.Fields("MATNME22").Value) <> "" Then

                            Printer.FontSize = 10
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 30
                            Printer.Print("")
                            Printer.CurrentX = FldPnt2
                            Printer.CurrentY = CY + 30
                            ' MATNME21 and MATNME22, with the last column blank.
                            Printer.Print(Rs1.Fields("MATNME21").Value)
                            Printer.CurrentX = FldPnt3
                            Printer.CurrentY = CY + 30
                            Printer.Print(Rs1.Fields("MATNME22").Value)
                            Printer.CurrentX = FldPnt4
                            Printer.CurrentY = CY + 30
                            Printer.Print("")

                            ' Example: a 7-row entry at the top of page 2 ends at 825 + 2100 =
                            ' 2925, leaving PAGEREST 11975 for the entries after it.
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH

                        End If

                        ' Closes the box of the first entry on the new page.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)

                    End If

                End If
            End If
            ' Runs for every record, selected or not. After a full pass no entry keeps its "*"
            ' mark, and a second run prints nothing until entries are marked again.
            Rs1.Fields("CHO1").Value = ""

            ' Saves the cleared mark of each record before moving on.
            Rs1.Update()
            ' The move comes after the Update, so the cleared mark is saved before the cursor
            ' leaves the record. The loop ends once MoveNext passes the last record.
            Rs1.MoveNext()
        Loop


        ' Ends the print job. This also runs when no entry was marked, in which case nothing was
        ' drawn.
        Printer.EndDoc()
        ' The message says the data has been printed. It appears after EndDoc has handed the job
        ' to the printer.
        MsgBox("資料印好了 !!!!")
        ' FormRenew runs after printing and on an empty table, but not on the cancel path above.
        FormRenew()
    End Sub

End Class
