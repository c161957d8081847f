' Prints the records of Rs1 as a paged, ruled table in which each record becomes a code row
' followed by up to eight optional rows of name fields. MatDesPrint drives the whole job. It asks
' for a printer only while the form's FSTPRT flag is "Y", makes that printer the Windows default
' and builds a compatibility Printer on it, then walks Rs1 from its first record. The layout rests
' on form-level state shared across the pass: CY is the next free y position, PAGEREST the room
' left on the page, Pag the page number, and Rect picks the first-entry branch. Empty data and a
' finished print both end in FormRenew, while a cancel ends at a return button instead.
Partial Public Class FrmA000Stm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints every record of Rs1 as a ruled table. A printer is asked for only while FSTPRT is
    ''' "Y", and a cancel or an empty recordset ends the method early. Null fields are overwritten
    ''' and saved before each record prints, so running the print also changes stored data.
    ''' </summary>
    Public Sub MatDesPrint()
        ' e is set back to 1 for each record before it is read, so no count carries over from one
        ' record to the next. The fit check in the later-entry branch is the place where its value
        ' is used.
        Dim e As Integer
        ' The print button is hidden before the dialog, and this method never makes it visible
        ' again.
        CmdPrt.Visible = False
        ' In the shown code FSTPRT holds "Y", "N" or "STOP". Any value other than "Y" skips the
        ' dialog, and any value other than "STOP" then goes on to print with whatever Printer the
        ' form already holds.
        If FSTPRT = "Y" Then
            ' A result of 1 is DialogResult.OK, so any other result counts as a cancel. Once a
            ' printer is chosen, FSTPRT becomes "N", and this method does not show the dialog
            ' again while it stays "N".
            AA = PDialog1.ShowDialog()
            ' ShowDialog blocks until the user closes the dialog, so AA holds the user's choice by
            ' the time it is tested here.
            If AA <> 1 Then
                ' "STOP" stays in FSTPRT after this call returns. A later call finds it, skips the
                ' dialog because it is not "Y", and goes straight to the cancel screen without
                ' asking again, until other code changes FSTPRT.
                FSTPRT = "STOP"   'You chose Cancel
            Else
                ' Later calls that find "N" draw on the Printer object built below in this call,
                ' and on the default printer set here.
                FSTPRT = "N"
                ' The chosen name is wrapped in double quotes in the command that follows, so a
                ' printer name that contains spaces reaches PrintUIEntry as a single argument.
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' The PrintUIEntry /y /n command sets the chosen printer as the Windows default.
                ' The compatibility Printer prints to the default printer, so the Printer object
                ' is created only after this command.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), Microsoft.VisualBasic.AppWinStyle.MinimizedFocus, True)
                ' Shell is called with Wait set to True, so the rundll32 process has finished
                ' changing the default before this object is built. Each accepted dialog builds a
                ' new Printer in place of any earlier one held by the form.
                Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
            End If
        End If
        ' A cancel leaves before anything is printed. On this path no Printer is created in this
        ' call. The button text tells the user that cancel was chosen and to click the button to
        ' return to the main screen.
        If FSTPRT = "STOP" Then
            ' ControlHide is called first and the return button is configured after it, so the
            ' button ends up visible with the text, position and size set below.
            ControlHide()
            CmdReturn(0).Visible = True
            CmdReturn(0).Text = "你選了取消, 請點一下這裏回主畫面 !!"
            ' Vertical measures use ScrRate and horizontal ones use ScrRate2. For example, with
            ' both at 0.5, Top is 1250, Left 250, Height 300 and Width 2800.
            CmdReturn(0).Top = ScrRate * 2500
            CmdReturn(0).Left = ScrRate2 * 500
            CmdReturn(0).Height = ScrRate * 600
            CmdReturn(0).Width = ScrRate2 * 5600
            ' This path neither prints nor calls FormRenew, unlike the empty-data and finished
            ' paths below, and Rs1 is left at whatever position it had.
            Exit Sub
        End If

        ' Column boundaries in printer units, which default to twips on the VB6 compatibility
        ' Printer. The code column runs 150–1500 (1350 wide), then three name columns of 3100 each
        ' run up to 10800. Every row draws a vertical rule at all five positions.
        FldPnt1 = 150
        ' Each column's text starts at its left boundary: the code at 150 and the three name
        ' columns at 1500, 4600 and 7700.
        FldPnt2 = 1500
        FldPnt3 = 4600
        FldPnt4 = 7700
        ' FldPnt5 is the table's right edge. Every horizontal rule runs from FldPnt1 to this
        ' point, so each rule is 10650 long.
        FldPnt5 = 10800

        ' Row height. Each text cell prints 30 below its row top so that it sits inside the rules.
        ' The header advances LINH + 25 = 325, which leaves 14075 for entries on every page.
        LINH = 300
        ' PAGEHIGH is read again at each page break to restore PAGEREST, so a change here changes
        ' the room available on every page.
        PAGEHIGH = 14400
        ' CY and PAGEREST always change together, so on every page CY + PAGEREST stays 14700 (the
        ' 300 top offset plus 14400). PAGEREST is therefore the room left above y = 14700.
        PAGEREST = PAGEHIGH
        CX = 150
        ' CY starts at 300, the y of the title and page-number line. The table itself begins one
        ' header step lower, at 625.
        CY = 300

        ' This is checked after the printer is chosen. An empty recordset ends with a message and
        ' FormRenew, and no page is printed.
        If Rs1.RecordCount = 0 Then
            ' When a printer was chosen in this call, FSTPRT is already "N" here. A later call
            ' after this message therefore goes straight to the data without the dialog.
            MsgBox("品名詞庫檔沒有資料, 無資料可印 !!!!")
            FormRenew()
            Exit Sub
        End If

        ' Pag prints in each header after "PAGE: ", so the first page reads PAGE: 1.
        Pag = 1
        Rect = 1
        ' MoveFirst makes the report start from the first record, whatever the recordset's current
        ' position.
        Rs1.MoveFirst()
        ' Every branch of the loop body falls through to the single MoveNext at the bottom, so
        ' each record is visited once and the loop stops at EOF.
        Do Until Rs1.EOF
            ' Nulls are replaced before any Trim call below reads this record.
            For X As Integer = 0 To Rs1.Fields.Count - 1
                ' The check covers every field of the record, not only the printed ones, so the
                ' save below can also change fields that never appear on the page.
                If IsDBNull(Rs1.Fields(X).Value) Then
                    ' 202 is the ADO adVarWChar type. Only fields of that type get an empty
                    ' string; every other field type gets 0.
                    If Rs1.Fields(X).Type = 202 Then
                        Rs1.Fields(X).Value = ""
                    Else
                        Rs1.Fields(X).Value = 0
                    End If
                End If
            Next X
            ' This writes the filled-in values back to the data source, so every printed record
            ' keeps its former nulls as empty strings or zeros. The fill is needed because Trim
            ' below is applied to every name field, and a DBNull value cannot be converted to the
            ' String that Trim expects.
            Rs1.Update()
            ' e counts the rows this entry will take: the code row plus one row for each non-empty
            ' group below, so it ranges from 1 to 9. Each condition here must match the condition
            ' of the same group in all three print blocks, or the fit check reserves the wrong
            ' height. Example: with only MATNME06 and MATNME14 filled, e = 3, which needs 900.
            e = 1
            If Trim(Rs1.Fields("MATNME04").Value) <> "" Or _
               Trim(Rs1.Fields("MATNME05").Value) <> "" Then
                e = e + 1
            End If
            ' The groups are 04–05, 06–08, 09–10, 11–13, 14, 15–17, 18–20 and 21–22. That makes
            ' eight groups, which with the code row gives the maximum of 9 rows.
            If Trim(Rs1.Fields("MATNME06").Value) <> "" Or _
               Trim(Rs1.Fields("MATNME07").Value) <> "" Or _
               Trim(Rs1.Fields("MATNME08").Value) <> "" Then
                e = e + 1
            End If

            If Trim(Rs1.Fields("MATNME09").Value) <> "" Or _
               Trim(Rs1.Fields("MATNME10").Value) <> "" Then
                e = e + 1
            End If
            If Trim(Rs1.Fields("MATNME11").Value) <> "" Or _
               Trim(Rs1.Fields("MATNME12").Value) <> "" Or _
               Trim(Rs1.Fields("MATNME13").Value) <> "" Then
                e = e + 1
            End If
            ' MATNME14 is the only group with a single field, so its row is counted from that one
            ' value alone.
            If Trim(Rs1.Fields("MATNME14").Value) <> "" Then
                e = e + 1
            End If
            If Trim(Rs1.Fields("MATNME15").Value) <> "" Or _
               Trim(Rs1.Fields("MATNME16").Value) <> "" Or _
               Trim(Rs1.Fields("MATNME17").Value) <> "" Then
                e = e + 1
            End If
            If Trim(Rs1.Fields("MATNME18").Value) <> "" Or _
               Trim(Rs1.Fields("MATNME19").Value) <> "" Or _
               Trim(Rs1.Fields("MATNME20").Value) <> "" Then
                e = e + 1
            End If
            If Trim(Rs1.Fields("MATNME21").Value) <> "" Or _
               Trim(Rs1.Fields("MATNME22").Value) <> "" Then
                e = e + 1
            End If

            ' Rect is 1 only for the first record. It is incremented afterwards and not reset
            ' here, so this branch prints the page-one header, and later pages get theirs from the
            ' page-break branch. The first entry prints without a fit check: at most 9 rows (2700)
            ' are needed, and 14075 remain after the header.
            If Rect = 1 Then
                ' Print ends its output with a new line, which moves the print position. Every
                ' title, page number and cell therefore sets CurrentX and CurrentY again before it
                ' prints.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                ' The font name is set only with the header. It stays in effect for the table
                ' text, which differs from the title only in size.
                Printer.FontName = "標楷體"
                ' The title prints at size 16, and the size drops back to 10 straight after it,
                ' before the page number. The page number therefore matches the table text.
                Printer.FontSize = 16
                Printer.Print("物料品名詞庫明細")
                Printer.FontSize = 10

                ' The page number prints on the title's line, starting at the fourth column
                ' boundary, 7700.
                Printer.CurrentX = FldPnt4
                Printer.CurrentY = CY
                Printer.Print("PAGE: " & Pag)
                CY = CY + LINH + 25
                PAGEREST = PAGEREST - LINH - 25

                '每一欄印出上下橫線及左中右邊直線
                Printer.FontSize = 10

                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                ' The pen width set here stays in effect for all later lines unless it is set
                ' again.
                Printer.DrawWidth = 2
                ' The top border is drawn only at the start of a page. Each later entry uses the
                ' bottom rule of the entry before it as its top border.
                Printer.Line(FldPnt1, CY, FldPnt5, CY)

                ' The code row's five vertical rules run from CY to CY + LINH, the same band in
                ' which the row's text sits 30 below the top.
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)

                ' The code goes in the first column and MATNME01 to MATNME03 in the other three,
                ' each starting on its column's left rule.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 30
                ' DESCODE and MATNME01–03 print for every entry, even when blank, because the code
                ' row has no condition; it is the 1 that e starts from.
                Printer.Print(Rs1.Fields("DESCODE").Value)
                Printer.CurrentX = FldPnt2
                Printer.CurrentY = CY + 30
                Printer.Print(Rs1.Fields("MATNME01").Value)
                Printer.CurrentX = FldPnt3
                Printer.CurrentY = CY + 30
                Printer.Print(Rs1.Fields("MATNME02").Value)
                Printer.CurrentX = FldPnt4
                Printer.CurrentY = CY + 30
                Printer.Print(Rs1.Fields("MATNME03").Value)
                ' After the code row, CY and PAGEREST have each moved by 300. On page one that
                ' gives CY 925 and PAGEREST 13775.
                CY = CY + LINH
                PAGEREST = PAGEREST - LINH

                ' A group row prints only when at least one of its fields is non-blank after Trim,
                ' so fields holding only spaces count as empty. Groups 04–05, 06–08, 11–13 and
                ' 15–17 carry a label in the first column; 09–10, 14, 18–20 and 21–22 leave that
                ' column blank.
                If Trim(Rs1.Fields("MATNME04").Value) <> "" Or _
                   Trim(Rs1.Fields("MATNME05").Value) <> "" Then
                    ' The size is set back to 10 before each group row, so every row prints at 10
                    ' whatever was set earlier.
                    Printer.FontSize = 10

                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    ' Each group row draws its own five verticals from CY to CY + 300, meeting the
                    ' ones above them, so each column rule runs unbroken down the entry. No
                    ' horizontal rule divides the rows inside an entry.
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)

                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    ' The label fills the first column, the two values go in columns two and
                    ' three, and column four prints empty.
                    Printer.Print("材質簡名")
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME04").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME05").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    ' Printing an empty string still moves the print position, so the cell is left
                    ' blank rather than skipped, and the next CurrentX and CurrentY are set afresh
                    ' anyway.
                    Printer.Print("")
                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH

                End If

                ' Group 06–08 fills all three name columns, with its label in the first.
                If Trim(Rs1.Fields("MATNME06").Value) <> "" Or _
                   Trim(Rs1.Fields("MATNME07").Value) <> "" Or _
                   Trim(Rs1.Fields("MATNME08").Value) <> "" Then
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
                    Printer.Print(Rs1.Fields("MATNME06").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME07").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME08").Value)
                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                End If

                ' Group 09–10 prints with empty first and fourth columns, and only the two middle
                ' columns carry values.
                If Trim(Rs1.Fields("MATNME09").Value) <> "" Or _
                   Trim(Rs1.Fields("MATNME10").Value) <> "" Then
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

                ' Group 11–13 carries a label and fills all three name columns.
                If Trim(Rs1.Fields("MATNME11").Value) <> "" Or _
                   Trim(Rs1.Fields("MATNME12").Value) <> "" Or _
                   Trim(Rs1.Fields("MATNME13").Value) <> "" Then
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
                    Printer.Print(Rs1.Fields("MATNME11").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME12").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME13").Value)
                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                End If

                ' The single-field MATNME14 row fills column two alone and prints empty strings in
                ' the other three.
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

                ' Group 15–17 carries a label and, like 06–08 and 11–13, fills all three name
                ' columns.
                If Trim(Rs1.Fields("MATNME15").Value) <> "" Or _
                   Trim(Rs1.Fields("MATNME16").Value) <> "" Or _
                   Trim(Rs1.Fields("MATNME17").Value) <> "" Then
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
                    Printer.Print(Rs1.Fields("MATNME15").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME16").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME17").Value)

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                End If

                ' Group 18–20 has no label but fills all three name columns.
                If Trim(Rs1.Fields("MATNME18").Value) <> "" Or _
                   Trim(Rs1.Fields("MATNME19").Value) <> "" Or _
                   Trim(Rs1.Fields("MATNME20").Value) <> "" Then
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

                ' The last group, 21–22, fills only the two middle columns, in the same way as
                ' 09–10.
                If Trim(Rs1.Fields("MATNME21").Value) <> "" Or _
                   Trim(Rs1.Fields("MATNME22").Value) <> "" Then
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
                    Printer.Print(Rs1.Fields("MATNME21").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME22").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print("")

                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                End If


                ' This closes the entry. The next entry starts its row at this same CY, so this
                ' rule also serves as that entry's top border.
                Printer.Line(FldPnt1, CY, FldPnt5, CY)

                e = 1
                ' Here CY + PAGEREST is still 14700. With only MATNME06 and MATNME14 filled, for
                ' example, the code row ends at 925, the 06–08 row at 1225 and the 14 row at 1525,
                ' where the closing rule lies, leaving PAGEREST at 13175.
                Rect = Rect + 1
            Else
                ' An entry is never split across pages; it prints here only when all e rows fit in
                ' the room left. Example: 14075 is left after the header. Five full 9-row entries
                ' (2700 each) use 13500 and leave 575, so a sixth entry of 2 or more rows goes to
                ' a new page.
                If PAGEREST >= e * LINH Then
                    '每一欄印出上下橫線及左中右邊直線
                    Printer.FontSize = 10

                    ' This block and the page-break block repeat the first-entry layout. A change
                    ' to a row's fields, label or condition must be made in all three copies and
                    ' in the e count above.
                    Printer.CurrentX = FldPnt1
                    ' This row starts at the CY where the previous entry's closing rule was drawn,
                    ' so entries follow one another with no gap.
                    Printer.CurrentY = CY
                    Printer.DrawWidth = 2
                    ' With PAGEREST at 575, for example, a one-row entry still fits: CY is 14700 −
                    ' 575 = 14125, the row runs to 14425, and the closing rule is drawn there.
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)

                    ' The code row here is laid out exactly as for the first entry, with the same
                    ' four cells 30 below the row top.
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("DESCODE").Value)
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME01").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME02").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME03").Value)
                    ' CY now points at the next row's top. Continuing the example above, a second
                    ' entry starting at 1525 moves CY to 1825 and PAGEREST from 13175 to 12875.
                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH

                    If Trim(Rs1.Fields("MATNME04").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME05").Value) <> "" Then
                        ' Each group that passes its test here adds one row of 300, matching one
                        ' unit of the e that the fit check reserved.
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
                        Printer.Print(Rs1.Fields("MATNME04").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME05").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print("")
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                    End If

                    ' Group 06–08 again carries its label and fills all three name columns.
                    If Trim(Rs1.Fields("MATNME06").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME07").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME08").Value) <> "" Then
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
                        Printer.Print(Rs1.Fields("MATNME06").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME07").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME08").Value)
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' Group 09–10 again leaves the first and fourth columns empty.
                    If Trim(Rs1.Fields("MATNME09").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME10").Value) <> "" Then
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

                    ' Group 11–13 again carries its label and fills all three name columns.
                    If Trim(Rs1.Fields("MATNME11").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME12").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME13").Value) <> "" Then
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
                        Printer.Print(Rs1.Fields("MATNME11").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME12").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME13").Value)
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' The single-field MATNME14 row prints here exactly when it was counted into
                    ' e.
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

                    ' Group 15–17 again carries its label.
                    If Trim(Rs1.Fields("MATNME15").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME16").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME17").Value) <> "" Then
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
                        Printer.Print(Rs1.Fields("MATNME15").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME16").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME17").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' Group 18–20 again prints without a label across three columns.
                    If Trim(Rs1.Fields("MATNME18").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME19").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME20").Value) <> "" Then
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

                    ' Group 21–22 is the last row an entry can have, so after it CY is at most
                    ' 2700 below where the entry started.
                    If Trim(Rs1.Fields("MATNME21").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME22").Value) <> "" Then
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
                        Printer.Print(Rs1.Fields("MATNME21").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME22").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' This closing rule ends the entry at the CY from which the next entry, or a
                    ' page break, starts.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                Else
                    ' Page break: the entry did not fit. The page is closed, the counters are
                    ' reset, the header is reprinted, and the entry prints at the top of the new
                    ' page with no second fit check, since at most 2700 is needed against 14075
                    ' available.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    ' NewPage ends the current page, and all drawing after it goes on the next
                    ' page from the reset position below.
                    Printer.NewPage()
                    ' PAGEREST and CY are reset together, so CY + PAGEREST returns to 14700.
                    PAGEREST = PAGEHIGH
                    ' Pages are numbered consecutively from 1.
                    Pag = Pag + 1

                    CX = 150
                    ' CY returns to 300, so the header prints at the same place as on page one.
                    CY = 300

                    ' The header below matches the one printed for the first record, including the
                    ' extra 25, so every page's table starts at 625 with PAGEREST at 14075.
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    ' The font name is restated with each header, and the size again goes from 16
                    ' for the title to 10.
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 16
                    Printer.Print("物料品名詞庫明細")
                    Printer.FontSize = 10

                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY
                    ' Pag was raised above, so the second page's header reads PAGE: 2.
                    Printer.Print("PAGE: " & Pag)
                    CY = CY + LINH + 25
                    PAGEREST = PAGEREST - LINH - 25

                    '每一欄印出上下橫線及左中右邊直線
                    Printer.FontSize = 10

                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    ' The pen width is restated before the new page's rules are drawn.
                    Printer.DrawWidth = 2
                    ' Unlike the fits branch, this branch draws a top border, because the new page
                    ' has no earlier rule above this entry.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)

                    ' The verticals of the first row on the new page start at 625 and run to 925.
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)

                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 30
                    ' The record that did not fit prints here in full. The recordset advances only
                    ' at the loop's MoveNext, so no record is skipped by the break.
                    Printer.Print(Rs1.Fields("DESCODE").Value)
                    Printer.CurrentX = FldPnt2
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME01").Value)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME02").Value)
                    Printer.CurrentX = FldPnt4
                    Printer.CurrentY = CY + 30
                    Printer.Print(Rs1.Fields("MATNME03").Value)
                    CY = CY + LINH
                    ' After the code row on a new page, CY is 925 and PAGEREST 13775, the same as
                    ' on page one.
                    PAGEREST = PAGEREST - LINH

                    ' The group rows below follow the same conditions and layout as in the other
                    ' two branches.
                    If Trim(Rs1.Fields("MATNME04").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME05").Value) <> "" Then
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
                        Printer.Print(Rs1.Fields("MATNME04").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME05").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print("")
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                    End If

                    If Trim(Rs1.Fields("MATNME06").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME07").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME08").Value) <> "" Then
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
                        Printer.Print(Rs1.Fields("MATNME06").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME07").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME08").Value)
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' Group 09–10 again leaves the first and fourth columns empty.
                    If Trim(Rs1.Fields("MATNME09").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME10").Value) <> "" Then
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

                    If Trim(Rs1.Fields("MATNME11").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME12").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME13").Value) <> "" Then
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
                        Printer.Print(Rs1.Fields("MATNME11").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME12").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME13").Value)
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' The single-field MATNME14 row again prints only in column two.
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

                    If Trim(Rs1.Fields("MATNME15").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME16").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME17").Value) <> "" Then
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
                        Printer.Print(Rs1.Fields("MATNME15").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME16").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME17").Value)

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    If Trim(Rs1.Fields("MATNME18").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME19").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME20").Value) <> "" Then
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

                    ' Group 21–22 again fills only the two middle columns.
                    If Trim(Rs1.Fields("MATNME21").Value) <> "" Or _
                       Trim(Rs1.Fields("MATNME22").Value) <> "" Then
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
                        Printer.Print(Rs1.Fields("MATNME21").Value)
                        Printer.CurrentX = FldPnt3
                        Printer.CurrentY = CY + 30
                        Printer.Print(Rs1.Fields("MATNME22").Value)
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY + 30
                        Printer.Print("")

                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' This rule closes the first entry on the new page, and the next record's fit
                    ' check measures from the CY left here.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)

                End If
            End If
            ' MoveNext is reached from all three branches once the current entry is drawn.
            Rs1.MoveNext()
        Loop

        ' EndDoc sends the whole document to the printer; the pages drawn so far are released only
        ' by this call.
        Printer.EndDoc()
        ' The message appears only after EndDoc has returned.
        MsgBox("資料印好了 !!!!")
        ' FormRenew ends this path in the same way as it ends the empty-data path above.
        FormRenew()
    End Sub

End Class
