' Prints a customer directory report from the recordset Rs1 through the VB6-compatible Printer,
' one bordered four-line block per record. CsListPrt first checks the shared FSTPRT flag to decide
' whether to show the print dialog, and on cancel it replaces the form's controls with a return
' button. Each record's fields are copied into Text10 to Text17, which serve as the text source
' for the block layout. The Rect counter chooses between drawing a page header plus a block, a
' plain block, or starting a new page. Rs1 advances only when a block is actually printed. After
' the last record, or when the recordset is empty, it closes Rs1, Conn1 and the form and shows
' EXPALL.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Dim Printer As Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    ''' <summary>
    ''' CX and CY are the pen position in printer units (twips by default for this Printer). CX
    ''' stays at the left margin of 500, while CY moves down the page.
    ''' </summary>
    Dim CX As Object
    Dim CY As Object
    ''' <summary>
    ''' LINH starts as the height of the title font for the header box, then becomes 250 as the row
    ''' height inside each record block.
    ''' </summary>
    Dim LINH As Single
    ''' <summary>
    ''' Rect is the 1-based slot of the next block on the current page: 1 means draw the header
    ''' first, 2 to 14 mean a plain block, and 15 triggers a page break.
    ''' </summary>
    Dim Pag, Rect As Integer
    Dim FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5 As Object
    Dim PAGEREST, PAGEHIGH As Object
    Dim OnbNoSame, BigCHave As String
    Public Sub CsListPrt()
        CmdPrt.Visible = False
        ' The dialog is shown only when FSTPRT is "Y". Afterwards FSTPRT is "N" (printing
        ' continues) or "STOP" (the user cancelled), so later runs that find "N" skip the dialog.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            If AA <> DialogResult.OK Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
            End If
        End If
        ' A cancel leaves only the return button visible and prints nothing. The recordset and
        ' connection stay open on this path.
        If FSTPRT = "STOP" Then
            ControlHide()
            CmdReturn0.Visible = True
            CmdReturn0.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdReturn0.Top = ScrRate * 2500
            CmdReturn0.Left = Me.Left + (ScrRate2 * 500)
            CmdReturn0.Height = ScrRate * 600
            CmdReturn0.Width = ScrRate2 * 5600
            Exit Sub
        End If
        Rs1.Requery()
        ' Records are walked in the order of the NAMEA index, so the report comes out sorted by
        ' that key.
        Rs1.Index = "NAMEA"
        ' With no rows, the form shuts down the same way as after a finished print, but no
        ' document is started.
        If Rs1.RecordCount <= 0 Then
            MsgBox("客戶名錄沒有資料, 請點一下這裏離開!!")
            Rs1.Close()
            Conn1.Close()
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If
        CX = 500 : CY = 500
        Printer.FontName = "TIMES NEW ROMAN"
        Rect = 1 : Pag = 1
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' Each field that is null or blank becomes a fixed run of spaces (14, 20, 60, 30, 20
            ' or 40), so every slot still prints a string. Only the first of each paired field is
            ' tested, for example NAMEA but not NAMEB.
            If Not IsDBNull(Rs1.Fields("SNME").Value) AndAlso Trim(Rs1.Fields("SNME").Value) <> "" Then
                Text10.Text = Rs1.Fields("SNME").Value()
            Else
                Text10.Text = Space(14)
            End If
            If Not IsDBNull(Rs1.Fields("CNTY").Value) AndAlso Trim(Rs1.Fields("CNTY").Value) <> "" Then
                Text11.Text = Rs1.Fields("CNTY").Value()
            Else
                Text11.Text = Space(20)
            End If
            If Not IsDBNull(Rs1.Fields("NAMEA").Value) AndAlso Trim(Rs1.Fields("NAMEA").Value) <> "" Then
                Text12.Text = Rs1.Fields("NAMEA").Value() & Rs1.Fields("NAMEB").Value()
            Else
                Text12.Text = Space(60)
            End If
            If Not IsDBNull(Rs1.Fields("ADDA").Value) AndAlso Trim(Rs1.Fields("ADDA").Value) <> "" Then
                Text13.Text = Rs1.Fields("ADDA").Value() & Rs1.Fields("ADDB").Value()
            Else
                Text13.Text = Space(60)
            End If
            If Not IsDBNull(Rs1.Fields("ADDC").Value) AndAlso Trim(Rs1.Fields("ADDC").Value) <> "" Then
                Text14.Text = Rs1.Fields("ADDC").Value() & Rs1.Fields("ADDD").Value()
            Else
                Text14.Text = Space(60)
            End If
            If Not IsDBNull(Rs1.Fields("TEL1").Value) AndAlso Trim(Rs1.Fields("TEL1").Value) <> "" Then
                Text15.Text = Rs1.Fields("TEL1").Value()
            Else
                Text15.Text = Space(30)
            End If
            If Not IsDBNull(Rs1.Fields("FAX1").Value) AndAlso Trim(Rs1.Fields("FAX1").Value) <> "" Then
                Text16.Text = Rs1.Fields("FAX1").Value()
            Else
                Text16.Text = Space(20)
            End If
            If Not IsDBNull(Rs1.Fields("EMAIL1").Value) AndAlso Trim(Rs1.Fields("EMAIL1").Value) <> "" Then
                Text17.Text = Rs1.Fields("EMAIL1").Value()
            Else
                Text17.Text = Space(40)
            End If
            ' The first slot on a page draws the title, then the column-header box, then the
            ' record itself.
            If Rect = 1 Then
                Printer.CurrentX = CX : Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 15
                Printer.FontBold = True
                Printer.Print("客戶名錄報表")

                ' After the title, CurrentY moves down one title-text height. CY is then placed
                ' 100 below that to leave a gap above the header box.
                Printer.CurrentX = CX : Printer.CurrentY = CY + Printer.TextHeight("客戶名錄")
                LINH = Printer.TextHeight("客戶名錄")
                CY = Printer.CurrentY + 100

                ' Outer borders use width 3 and inner separators width 2. The vertical line at
                ' 8390 splits the name/address column (text at 545) from the short-name/country
                ' column (text at 8435).
                Printer.DrawWidth = 3
                Printer.Line(CX, CY, CX, CY + LINH, -1, False, False)
                Printer.Line(10900, CY, 10900, CY + LINH, -1, False, False)
                Printer.Line(CX, CY, 10900, CY, -1, False, False)
                Printer.Line(CX, CY + LINH, 10900, CY + LINH, -1, False, False)
                Printer.DrawWidth = 2
                Printer.Line(8390, CY, 8390, CY + LINH, -1, False, False)

                Printer.CurrentX = 2045 : Printer.CurrentY = CY + 50
                Printer.FontSize = 10
                Printer.Print("客 戶 名 稱 地 址 / E-MAIL ")

                Printer.CurrentX = 8535 : Printer.CurrentY = CY + 50
                Printer.FontSize = 10
                Printer.Print("簡名/國家/電話/傳真")

                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 9
                Printer.CurrentX = CX : Printer.CurrentY = CY + LINH
                ' LINH is reset only after the header box has used the title height. Every record
                ' block is 4 × 250 = 1000 units tall.
                LINH = 250 : CY = Printer.CurrentY
                Printer.DrawWidth = 3
                Printer.Line(CX, CY, CX, CY + (LINH * 4), -1, False, False)
                Printer.Line(10900, CY, 10900, CY + (LINH * 4), -1, False, False)
                Printer.DrawWidth = 2
                Printer.Line(CX, CY, 10900, CY, -1, False, False)
                Printer.Line(CX, CY + (LINH * 4), 10900, CY + (LINH * 4), -1, False, False)
                Printer.Line(8390, CY, 8390, CY + (LINH * 4), -1, False, False)

                ' Text sits 12 units below each row line. The left column holds name, address A+B,
                ' address C+D and e-mail; the right column holds short name, country, phone and
                ' fax.
                Printer.CurrentX = 545 : Printer.CurrentY = CY + 12
                Printer.FontSize = 9
                Printer.Print(Text12.Text)

                Printer.CurrentX = 8435 : Printer.CurrentY = CY + 12
                Printer.FontSize = 9
                Printer.Print(Text10.Text)

                Printer.CurrentX = 545 : Printer.CurrentY = CY + LINH + 12
                Printer.FontSize = 9
                Printer.Print(Text13.Text)

                Printer.CurrentX = 8435 : Printer.CurrentY = CY + LINH + 12
                Printer.FontSize = 10
                Printer.Print(Text11.Text)

                Printer.CurrentX = 545 : Printer.CurrentY = CY + (LINH * 2) + 12
                Printer.FontSize = 9
                Printer.Print(Text14.Text)

                Printer.CurrentX = 8435 : Printer.CurrentY = CY + (LINH * 2) + 12
                Printer.FontSize = 9
                Printer.Print(Text15.Text)

                Printer.CurrentX = 545 : Printer.CurrentY = CY + (LINH * 3) + 12
                Printer.FontSize = 9
                Printer.Print(Text17.Text)

                Printer.CurrentX = 8435 : Printer.CurrentY = CY + (LINH * 3) + 12
                Printer.FontSize = 9
                Printer.Print(Text16.Text)

                ' The cursor moves only after a block is drawn, and CY advances by exactly one
                ' block height.
                Rs1.MoveNext() : CY = CY + (LINH * 4)
                Rect = Rect + 1
            Else
                ' Slots 2 to 14 print plain blocks. A page therefore holds 14 records: starting
                ' from CY after the header, 14 blocks add 14000 units.
                If Rect <= 14 Then
                    Printer.CurrentX = CX : Printer.CurrentY = CY
                    LINH = 250 : CY = Printer.CurrentY
                    Printer.DrawWidth = 3
                    Printer.Line(CX, CY, CX, CY + (LINH * 4), -1, False, False)
                    Printer.Line(10900, CY, 10900, CY + (LINH * 4), -1, False, False)
                    Printer.DrawWidth = 2
                    Printer.Line(CX, CY, 10900, CY, -1, False, False)
                    ' The last block on a page (slot 14) gets a thick bottom edge to close the
                    ' page's border.
                    If Rect = 14 Then
                        Printer.DrawWidth = 3
                        Printer.Line(CX, CY + (LINH * 4), 10900, CY + (LINH * 4), -1, False, False)
                        Printer.DrawWidth = 2
                    Else
                        Printer.DrawWidth = 2
                        Printer.Line(CX, CY + (LINH * 4), 10900, CY + (LINH * 4), -1, False, False)
                    End If
                    Printer.Line(8390, CY, 8390, CY + (LINH * 4), -1, False, False)

                    Printer.CurrentX = 545 : Printer.CurrentY = CY + 12
                    Printer.FontSize = 9
                    Printer.Print(Text12.Text)

                    Printer.CurrentX = 8435 : Printer.CurrentY = CY + 12
                    Printer.FontSize = 9
                    Printer.Print(Text10.Text)

                    Printer.CurrentX = 545 : Printer.CurrentY = CY + LINH + 12
                    Printer.FontSize = 9
                    Printer.Print(Text13.Text)

                    Printer.CurrentX = 8435 : Printer.CurrentY = CY + LINH + 12
                    Printer.FontSize = 10
                    Printer.Print(Text11.Text)

                    Printer.CurrentX = 545 : Printer.CurrentY = CY + (LINH * 2) + 12
                    Printer.FontSize = 9
                    Printer.Print(Text14.Text)

                    Printer.CurrentX = 8435 : Printer.CurrentY = CY + (LINH * 2) + 12
                    Printer.FontSize = 9
                    Printer.Print(Text15.Text)

                    Printer.CurrentX = 545 : Printer.CurrentY = CY + (LINH * 3) + 12
                    Printer.FontSize = 9
                    Printer.Print(Text17.Text)

                    Printer.CurrentX = 8435 : Printer.CurrentY = CY + (LINH * 3) + 12
                    Printer.FontSize = 9
                    Printer.Print(Text16.Text)

                    Rs1.MoveNext()
                    Rect = Rect + 1 : CY = CY + (LINH * 4)
                Else
                    ' Slot 15 prints nothing and does not call MoveNext. The same record is read
                    ' again on the next pass and becomes slot 1, with a fresh header on the new
                    ' page. For example, the 15th record starts page 2.
                    Pag = Pag + 1 : Rect = 1
                    CX = 500 : CY = 500
                    Printer.NewPage()
                End If

            End If

        Loop
        ' EndDoc sends the finished document to the printer before the recordset, connection and
        ' form are closed.
        Printer.EndDoc()
        MsgBox("印好了, 請點一下這裏 !!")
        Rs1.Close()
        Conn1.Close()
        Me.Close()
        EXPALL.Show()
    End Sub
End Class
