' Prints a factory directory as a ruled table on the VB-compatible Printer object, reading rows
' from the ADO recordset Rs1. The print dialog is shown only when FSTPRT is "Y"; cancelling it
' leaves a return button on screen instead of printing. The option buttons choose the ordering
' index and whether each factory takes one, two or three table rows. The code tracks vertical
' space with CY and PAGEREST and breaks to a new page when the next record would not fit. Each
' page repeats the title and column headers.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Data.SqlClient


Imports ADODB

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Uses the form-level state FSTPRT, Rs1, the column positions, CY/PAGEREST and Pag/Rect, and
    ''' resets the layout values itself before printing. On success or on an empty recordset it
    ''' closes the form and shows EXPALL. On cancel it leaves the form open.
    ''' </summary>
    Sub FctyListPrt()
        '================================================================================================   
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            ' 1 is the numeric value of DialogResult.OK. Cancel, or any other result, marks the
            ' run as stopped.
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                ' Setting "N" means a later call to this method prints without asking for a
                ' printer again.
                FSTPRT = "N"
            End If
        End If
        '================================================================================================   
        If FSTPRT = "STOP" Then
            ' Vertical values are scaled by ScrRate and horizontal ones by ScrRate2. This keeps
            ' the button in the same relative place at other screen resolutions.
            CmdReturn0.Visible = True
            CmdReturn0.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdReturn0.Top = ScrRate * 2500
            CmdReturn0.Left = ScrRate2 * 500
            CmdReturn0.Height = ScrRate * 600
            CmdReturn0.Width = ScrRate2 * 5600
            '================================================================================================  
        Else
            ' The recordset is refreshed and then given an ordering index. The index decides the
            ' order in which MoveFirst/MoveNext walk the rows: by ADD1, by NAME, or by CODE when
            ' neither of the first two options is checked.
            If OptIndex0.Checked = True Then
                Rs1.Requery()
                Rs1.Index = "ADD1"
            Else
                If OptIndex1.Checked = True Then
                    Rs1.Requery()
                    Rs1.Index = "NAME"
                Else
                    Rs1.Requery()
                    Rs1.Index = "CODE"
                End If
            End If
            ' The five X positions are the table's vertical rules. They form four columns 1500,
            ' 3850, 3850 and 1900 units wide. Header labels and data are placed relative to the
            ' left rule of their column.
            FldPnt1 = 150
            FldPnt2 = 1650
            FldPnt3 = 5500
            FldPnt4 = 9350
            FldPnt5 = 11250
            ' LINH is the height of every table row. PAGEREST starts at the full page height and
            ' is reduced by each title and row, so it always holds the space left on the current
            ' page.
            LINH = 300
            PAGEHIGH = 14400
            PAGEREST = PAGEHIGH
            ' CY is the Y position of the next row. Because it starts at 300 while PAGEREST starts
            ' at 14400, CY equals 300 plus the space used so far on the page.
            CX = 150
            CY = 300
            ' With no rows there is nothing to print. The form is closed before EXPALL is shown,
            ' and the method returns without touching the printer.
            If Rs1.RecordCount = 0 Then
                MsgBox("工廠名錄沒有資料, 無資料可印 !!!!")
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If
            Dim BB As Integer
            ' BB is the number of table rows each record takes, and it is used only for the
            ' page-fit test. OptKind2 gives 1 row. OptKind1 gives 3 rows (main, contact and
            ' detail). Otherwise BB is 2, matching OptKind0's main and contact rows.
            If OptKind2.Checked Then
                BB = 1

            Else
                If OptKind1.Checked Then
                    BB = 3
                Else
                    BB = 2
                End If
            End If
            ' Pag counts printed pages for the page label. Rect is used only to tell the first
            ' record, which starts page one, from all later ones.
            Pag = 1
            Rect = 1
            ' Records are printed in the order of the index chosen above. Each iteration prints
            ' exactly one factory.
            Rs1.MoveFirst()
            Do While Rs1.EOF = False
                Dim Filled As Boolean = False
                ' Every null field is given a placeholder value before any field is copied into a
                ' text box. Assigning DBNull to a String property would throw, so without this
                ' step a single empty column would abort the print job.
                For iCols As Integer = 0 To Rs1.Fields.Count - 1
                    If IsDBNull(Rs1.Fields(iCols).Value) Then
                        Filled = True
                        ' 202 is ADO's adVarWChar type, so variable-length Unicode text fields get
                        ' an empty string. Every other type, including other text types, gets 0.
                        If Rs1.Fields(iCols).Type = 202 Then
                            Rs1.Fields(iCols).Value = ""
                        Else
                            Rs1.Fields(iCols).Value = 0
                        End If
                    End If
                Next
                ' The replacements stay in the row's pending edit, which is cancelled before the
                ' next record, so the stored nulls are left as they are.
                '=============================================================================================
                If Rect = 1 Then
                    ' First record: the page-one title and column headers are drawn
                    ' unconditionally, without a fit test. Page one has no page number, unlike the
                    ' pages started by a break.
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY

                    Printer.FontName = "標楷體"
                    Printer.FontSize = 16

                    Printer.Print("工廠名錄")
                    ' The title costs one row height plus 25, so after it PAGEREST is 14400 - 325
                    ' = 14075.
                    CY = CY + LINH + 25
                    PAGEREST = PAGEREST - LINH - 25
                    Printer.FontSize = 11
                    '============================================
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    ' The top border of the header spans all four columns. Each header row then
                    ' draws only the five vertical rules, so header rows are not separated from
                    ' each other.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                    Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                    Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                    Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                    Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))

                    ' Header labels sit 50 in from the left rule for the narrow columns and 500
                    ' for the wide name and address columns, and 30 below the row top.
                    Printer.CurrentX = (FldPnt1 + 50)
                    Printer.CurrentY = (CY + 30)
                    Printer.Print("工廠代碼")

                    Printer.CurrentX = (FldPnt2 + 500)
                    Printer.CurrentY = (CY + 30)
                    Printer.Print("工  廠  全  名")

                    Printer.CurrentX = (FldPnt3 + 500)
                    Printer.CurrentY = (CY + 30)
                    Printer.Print("工  廠  地  址")

                    Printer.CurrentX = (FldPnt4 + 50)
                    Printer.CurrentY = (CY + 30)
                    Printer.Print("電  話")
                    CY = CY + LINH
                    ' With OptKind1 the whole header block costs 325 + 3 × 300 = 1225, leaving
                    ' PAGEREST at 13175 before the first record.
                    PAGEREST = PAGEREST - LINH
                    ' The second header row (postal code, e-mail, second address, fax) is printed
                    ' for OptKind0 and OptKind1. It matches the contact data row printed under the
                    ' same condition.
                    If OptKind0.Checked = True Or OptKind1.Checked = True Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY

                        Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                        Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                        Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                        Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                        Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))

                        Printer.CurrentX = (FldPnt1 + 50)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("郵區碼")


                        Printer.CurrentX = (FldPnt2 + 500)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("電  子  信  箱")

                        Printer.CurrentX = (FldPnt3 + 500)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("工  廠  地  址")

                        Printer.CurrentX = (FldPnt4 + 50)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("傳  真")
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If
                    ' The third header row (short name, owner, products, second phone) is printed
                    ' for OptKind1 only. This keeps the header in step with BB = 3.
                    If OptKind1.Checked = True Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY

                        Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                        Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                        Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                        Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                        Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                        Printer.CurrentX = (FldPnt1 + 50)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("工廠簡名")


                        Printer.CurrentX = (FldPnt2 + 500)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("負責人: ")

                        Printer.CurrentX = (FldPnt3 + 500)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("主  要  產  品")

                        Printer.CurrentX = (FldPnt4 + 50)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("電  話")
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If
                    ' This rule closes the header block and is also the top edge of the first
                    ' record's box.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    '=========================================================================================
                    Text10.Text = Rs1.Fields("CODE").Value
                    ' The record's fields are staged in the form's text boxes, and the printing
                    ' below reads the text boxes rather than the recordset. The assignments rely
                    ' on the null placeholders set above.
                    Text11.Text = Rs1.Fields("NAME").Value
                    Text12.Text = Rs1.Fields("ADD1").Value
                    Text13.Text = Rs1.Fields("TEL1").Value
                    Text14.Text = Rs1.Fields("MAILCODE").Value
                    Text15.Text = Rs1.Fields("EMAIL1").Value
                    Text16.Text = Rs1.Fields("ADD2").Value
                    Text17.Text = Rs1.Fields("FAX1").Value
                    Text18.Text = Rs1.Fields("SNME").Value
                    Text19.Text = Rs1.Fields("BOSS").Value
                    ' Text110 is always emptied, so the product cell prints eight spaces followed
                    ' by PROD.
                    Text110.Text = ""
                    Text111.Text = Rs1.Fields("PROD").Value
                    Text112.Text = Rs1.Fields("TEL2").Value
                    ' Data rows draw only vertical rules. The horizontal rule after the last row
                    ' of the record makes each factory one box, whatever its row count.
                    Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                    Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                    Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                    Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                    Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                    ' Data values are placed 20 in from each column's left rule and 30 below the
                    ' row top. The same offsets are used in every copy of the record layout.
                    Printer.CurrentX = (FldPnt1 + 20)
                    Printer.CurrentY = (CY + 30)
                    Printer.Print(Text10.Text)
                    Printer.CurrentX = (FldPnt2 + 20)
                    Printer.CurrentY = (CY + 30)
                    Printer.Print(Text11.Text)
                    Printer.CurrentX = (FldPnt3 + 20)
                    Printer.CurrentY = (CY + 30)
                    Printer.Print(Text12.Text)
                    Printer.CurrentX = (FldPnt4 + 20)
                    Printer.CurrentY = (CY + 30)
                    Printer.Print(Text13.Text)
                    ' Each printed row advances CY and reduces PAGEREST by the same amount,
                    ' keeping both in step.
                    CY = CY + LINH
                    PAGEREST = PAGEREST - LINH
                    ' The contact row uses the same option test as the second header row. Changing
                    ' one condition without the other would misalign headers and data.
                    If OptKind0.Checked = True Or OptKind1.Checked = True Then

                        Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                        Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                        Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                        Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                        Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                        Printer.CurrentX = (FldPnt1 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text14.Text)
                        Printer.CurrentX = (FldPnt2 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text15.Text)
                        Printer.CurrentX = (FldPnt3 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text16.Text)
                        Printer.CurrentX = (FldPnt4 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text17.Text)
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If
                    If OptKind1.Checked = True Then

                        Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                        Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                        Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                        Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                        Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                        Printer.CurrentX = (FldPnt1 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text18.Text)
                        Printer.CurrentX = (FldPnt2 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text19.Text)
                        Printer.CurrentX = (FldPnt3 + 20)
                        Printer.CurrentY = (CY + 30)
                        ' The product cell joins the always-empty Text110, eight spaces and PROD.
                        Printer.Print(Text110.Text + "        " + Text111.Text)
                        Printer.CurrentX = (FldPnt4 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text112.Text)
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                    End If

                    ' The rule at the new CY closes this record's box.
                    Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    ' After this, Rect is 2 or more, so every later record goes through the fit
                    ' test below.
                    Rect = Rect + 1
                    '=========================================================================================
                Else
                    ' A record is printed on the current page only if all BB of its rows fit.
                    ' Example with OptKind1: after the first record PAGEREST is 13175 - 900 =
                    ' 12275. The next 13 records bring it down to 575, which is below 900, so the
                    ' 15th record starts page two.
                    If PAGEREST >= (BB * LINH) Then
                        Text10.Text = Rs1.Fields("CODE").Value
                        Text11.Text = Rs1.Fields("NAME").Value
                        Text12.Text = Rs1.Fields("ADD1").Value
                        Text13.Text = Rs1.Fields("TEL1").Value
                        Text14.Text = Rs1.Fields("MAILCODE").Value
                        Text15.Text = Rs1.Fields("EMAIL1").Value
                        Text16.Text = Rs1.Fields("ADD2").Value
                        Text17.Text = Rs1.Fields("FAX1").Value
                        Text18.Text = Rs1.Fields("SNME").Value
                        Text19.Text = Rs1.Fields("BOSS").Value
                        Text110.Text = ""
                        Text111.Text = Rs1.Fields("PROD").Value
                        Text112.Text = Rs1.Fields("TEL2").Value

                        ' This repeats the first record's data layout with the same offsets and
                        ' option tests. Changes to the row format must be made in all three
                        ' copies.
                        Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                        Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                        Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                        Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                        Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                        Printer.CurrentX = (FldPnt1 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text10.Text)
                        Printer.CurrentX = (FldPnt2 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text11.Text)
                        Printer.CurrentX = (FldPnt3 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text12.Text)
                        Printer.CurrentX = (FldPnt4 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text13.Text)
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH

                        If OptKind0.Checked = True Or OptKind1.Checked = True Then
                            Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                            Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                            Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                            Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                            Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                            Printer.CurrentX = (FldPnt1 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text14.Text)
                            Printer.CurrentX = (FldPnt2 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text15.Text)
                            Printer.CurrentX = (FldPnt3 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text16.Text)
                            Printer.CurrentX = (FldPnt4 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text17.Text)
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                        End If
                        If OptKind1.Checked = True Then
                            Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                            Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                            Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                            Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                            Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                            Printer.CurrentX = (FldPnt1 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text18.Text)
                            Printer.CurrentX = (FldPnt2 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text19.Text)
                            Printer.CurrentX = (FldPnt3 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text110.Text + "        " + Text111.Text)
                            Printer.CurrentX = (FldPnt4 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text112.Text)
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                        End If
                        ' This closes the record's box at the bottom of its last row.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    Else
                        ' The record does not fit. A rule is drawn at the current CY before the
                        ' page is ejected, and the record is then printed at the top of the new
                        ' page after a fresh title and header.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)
                        ' After NewPage, CY and PAGEREST are reset together so the fit test on the
                        ' new page starts from the full height again.
                        Printer.NewPage()
                        PAGEREST = PAGEHIGH
                        Pag = Pag + 1
                        CX = 150
                        CY = 300
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY

                        Printer.FontName = "標楷體"
                        Printer.FontSize = 16
                        Printer.Print("工廠名錄")
                        Printer.FontSize = 11
                        ' Pages started by a break show "PAGE: n" on the title line at the fourth
                        ' column. Pag was already incremented, so the first break prints page 2.
                        Printer.CurrentX = FldPnt4
                        Printer.CurrentY = CY
                        Printer.Print("PAGE: " & Pag)
                        ' As on page one, the title costs 325, leaving 14075 before the repeated
                        ' header block.
                        CY = CY + LINH + 25
                        PAGEREST = PAGEREST - LINH - 25
                        Printer.FontSize = 11

                        '============================================
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        ' The header block is redrawn exactly as on page one, so each page has its
                        ' own column headings.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)
                        Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                        Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                        Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                        Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                        Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))

                        Printer.CurrentX = (FldPnt1 + 50)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("工廠代碼")

                        Printer.CurrentX = (FldPnt2 + 500)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("工  廠  全  名")

                        Printer.CurrentX = (FldPnt3 + 500)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("工  廠  地  址")

                        Printer.CurrentX = (FldPnt4 + 50)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print("電  話")
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                        If OptKind0.Checked = True Or OptKind1.Checked = True Then
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                            Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                            Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                            Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                            Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))

                            Printer.CurrentX = (FldPnt1 + 50)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print("郵區碼")


                            Printer.CurrentX = (FldPnt2 + 500)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print("電  子  信  箱")

                            Printer.CurrentX = (FldPnt3 + 500)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print("工  廠  地  址")

                            Printer.CurrentX = (FldPnt4 + 50)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print("傳  真")
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                        End If
                        If OptKind1.Checked = True Then
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                            Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                            Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                            Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                            Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                            Printer.CurrentX = (FldPnt1 + 50)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print("工廠簡名")


                            Printer.CurrentX = (FldPnt2 + 500)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print("負責人: ")

                            Printer.CurrentX = (FldPnt3 + 500)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print("主  要  產  品")

                            Printer.CurrentX = (FldPnt4 + 50)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print("電  話")
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                        End If
                        ' This closes the repeated header, followed by the record that triggered
                        ' the break.
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)
                        '=========================================================================================
                        Text10.Text = Rs1.Fields("CODE").Value
                        Text11.Text = Rs1.Fields("NAME").Value
                        Text12.Text = Rs1.Fields("ADD1").Value
                        Text13.Text = Rs1.Fields("TEL1").Value
                        Text14.Text = Rs1.Fields("MAILCODE").Value
                        Text15.Text = Rs1.Fields("EMAIL1").Value
                        Text16.Text = Rs1.Fields("ADD2").Value
                        Text17.Text = Rs1.Fields("FAX1").Value
                        Text18.Text = Rs1.Fields("SNME").Value
                        Text19.Text = Rs1.Fields("BOSS").Value
                        Text110.Text = ""
                        Text111.Text = Rs1.Fields("PROD").Value
                        Text112.Text = Rs1.Fields("TEL2").Value
                        ' The record is printed directly after the header without another fit
                        ' test. A fresh page always has room for one record of at most three rows.
                        Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                        Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                        Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                        Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                        Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                        Printer.CurrentX = (FldPnt1 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text10.Text)
                        Printer.CurrentX = (FldPnt2 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text11.Text)
                        Printer.CurrentX = (FldPnt3 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text12.Text)
                        Printer.CurrentX = (FldPnt4 + 20)
                        Printer.CurrentY = (CY + 30)
                        Printer.Print(Text13.Text)
                        CY = CY + LINH
                        PAGEREST = PAGEREST - LINH
                        If OptKind0.Checked = True Or OptKind1.Checked = True Then

                            Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                            Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                            Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                            Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                            Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                            Printer.CurrentX = (FldPnt1 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text14.Text)
                            Printer.CurrentX = (FldPnt2 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text15.Text)
                            Printer.CurrentX = (FldPnt3 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text16.Text)
                            Printer.CurrentX = (FldPnt4 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text17.Text)
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                        End If
                        If OptKind1.Checked = True Then

                            Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                            Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                            Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                            Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                            Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                            Printer.CurrentX = (FldPnt1 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text18.Text)
                            Printer.CurrentX = (FldPnt2 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text19.Text)
                            Printer.CurrentX = (FldPnt3 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text110.Text + "        " + Text111.Text)
                            Printer.CurrentX = (FldPnt4 + 20)
                            Printer.CurrentY = (CY + 30)
                            Printer.Print(Text112.Text)
                            CY = CY + LINH
                            PAGEREST = PAGEREST - LINH
                        End If
                        Printer.Line(FldPnt1, CY, FldPnt5, CY)
                    End If
                End If
                ' The null placeholders were only pending edits on this row. Cancelling them here,
                ' before MoveNext, keeps them from being written back to the source.
                If Filled Then Rs1.CancelUpdate()
                ' When this moves past the last row, EOF ends the loop.
                Rs1.MoveNext()
            Loop

            ' EndDoc sends the finished job, including any page begun by NewPage, to the printer.
            Printer.EndDoc()
            ' After the completion message, the form is closed and EXPALL is shown again. This is
            ' the same exit path as the empty-data case.
            MsgBox("工廠名錄資料印好了 !!!!")
            Close()
            EXPALL.Show()
            Exit Sub
        End If
    End Sub
End Class
