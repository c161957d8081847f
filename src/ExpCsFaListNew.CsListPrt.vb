' Prints a customer directory report through the VB6-compatible Printer, drawing each record of
' Rs1 as a four-line boxed block, 14 blocks to a page. CsListPrt asks for a printer through the
' print dialog only while FSTPRT is "Y", and on cancel turns the form into a single return button.
' Otherwise it walks Rs1 in NAMEA index order and copies each record's fields into Text10 to
' Text17. A Rect counter then picks one of three cases: page header plus block, plain block, or
' page break. Whether records ran out or there were none, it closes Rs1 and Conn1, closes this
' form and shows EXPALL.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Friend WithEvents PDialog1 As System.Windows.Forms.PrintDialog

    Dim Printer As New Printer()
    ''' <summary>
    ''' FSTPRT carries the dialog state "Y", "N" or "STOP" between calls. CX and CY are the left
    ''' edge and the next vertical drawing position on the page.
    ''' </summary>
    Dim FSTPRT, CX, CY As Object
    ''' <summary>
    ''' Holds the title text height while the header row is drawn, then 250 as the height of one
    ''' text line inside a record block.
    ''' </summary>
    Dim LINH As Single
    ''' <summary>
    ''' Rect is the slot the next record goes into on the current page. Slots 1 to 14 print a
    ''' record, and 15 forces a new page.
    ''' </summary>
    Dim Pag, Rect As Integer
    Dim FldPnt1, FldPnt2, FldPnt3, FldPnt4, FldPnt5 As Object
    Dim PAGEREST, PAGEHIGH As Object
    Dim MaxLen As Double
    Dim CHK, OnbNoSame, BigCHave As String
    Sub CsListPrt()
        CmdPrt.Visible = False
        ' The dialog is shown only on a "Y" pass, so once it is accepted, later calls set FSTPRT
        ' to "N" and go straight to printing.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog
            ' ShowDialog returns a DialogResult, and 1 is OK, so closing or cancelling the dialog
            ' in any other way leads to "STOP".
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
            End If
        End If
        ' On cancel, all controls are hidden and CmdReturn0 is resized into one full-width button,
        ' scaled by ScrRate and ScrRate2, that leads back to the main screen.
        If FSTPRT = "STOP" Then
            ControlHide()
            CmdReturn0.Visible = True
            CmdReturn0.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdReturn0.Top = ScrRate * 2500
            CmdReturn0.Left = Me.Left + ScrRate2 * 500
            CmdReturn0.Height = ScrRate * 600
            CmdReturn0.Width = ScrRate2 * 5600
            Exit Sub
        End If
        ' The recordset is requeried before the index is set, so the walk below starts from
        ' current data in NAMEA order.
        Rs1.Requery()
        Rs1.Index = "NAMEA"
        If Rs1.RecordCount > 0 Then
            CX = 500
            CY = 500
            Printer.FontName = "TIMES NEW ROMAN"
            Rect = 1
            Pag = 1
            Rs1.MoveFirst()
            Do While Not Rs1.EOF
                ' Each field falls back to a run of spaces when it is null or blank, so the Print
                ' calls never receive DBNull. For the joined pairs NAMEA+NAMEB, ADDA+ADDB and
                ' ADDC+ADDD, only the first field of each pair is checked.
                If Not IsDBNull(Rs1.Fields("SNME").Value) AndAlso Trim(Rs1.Fields("SNME").Value) <> "" Then
                    Text10.Text = Rs1.Fields("SNME").Value
                Else
                    Text10.Text = Space(14)
                End If
                If Not IsDBNull(Rs1.Fields("CNTY").Value) AndAlso Trim(Rs1.Fields("CNTY").Value) <> "" Then
                    Text11.Text = Rs1.Fields("CNTY").Value
                Else
                    Text11.Text = Space(20)
                End If
                If Not IsDBNull(Rs1.Fields("NAMEA").Value) AndAlso Trim(Rs1.Fields("NAMEA").Value) <> "" Then
                    Text12.Text = Rs1.Fields("NAMEA").Value & Rs1.Fields("NAMEB").Value
                Else
                    Text12.Text = Space(60)
                End If
                If Not IsDBNull(Rs1.Fields("ADDA").Value) AndAlso Trim(Rs1.Fields("ADDA").Value) <> "" Then
                    Text13.Text = Rs1.Fields("ADDA").Value & Rs1.Fields("ADDB").Value
                Else
                    Text13.Text = Space(60)
                End If
                If Not IsDBNull(Rs1.Fields("ADDC").Value) AndAlso Trim(Rs1.Fields("ADDC").Value) <> "" Then
                    Text14.Text = Rs1.Fields("ADDC").Value & Rs1.Fields("ADDD").Value
                Else
                    Text14.Text = Space(60)
                End If
                If Not IsDBNull(Rs1.Fields("TEL1").Value) AndAlso Trim(Rs1.Fields("TEL1").Value) <> "" Then
                    Text15.Text = Rs1.Fields("TEL1").Value
                Else
                    Text15.Text = Space(30)
                End If
                If Not IsDBNull(Rs1.Fields("FAX1").Value) AndAlso Trim(Rs1.Fields("FAX1").Value) <> "" Then
                    Text16.Text = Rs1.Fields("FAX1").Value
                Else
                    Text16.Text = Space(20)
                End If
                If Not IsDBNull(Rs1.Fields("EMAIL1").Value) AndAlso Trim(Rs1.Fields("EMAIL1").Value) <> "" Then
                    Text17.Text = Rs1.Fields("EMAIL1").Value
                Else
                    Text17.Text = Space(40)
                End If
                ' Only cases 1 and 2 to 14 call MoveNext. The page-break case leaves the same
                ' record current, so it is printed again as slot 1 of the new page.
                Select Case Rect
                    ' Slot 1 draws the bold title and a boxed column-header row first. The row is
                    ' LINH = title height tall and split at x 8390, the same divider the record
                    ' blocks use.
                    Case 1
                        Printer.CurrentX = CX
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontSize = 15
                        Printer.FontBold = True
                        Printer.Print("客戶名錄報表")
                        Printer.CurrentX = CX
                        Printer.CurrentY = CY + Printer.TextHeight("客戶名錄")
                        LINH = Printer.TextHeight("客戶名錄")
                        ' Starting at CY 500 with a title height h, the header box spans 600+h to
                        ' 600+2h, and the first record block starts at 600+2h.
                        CY = Printer.CurrentY + 100
                        Printer.DrawWidth = 3
                        Printer.Line(CX, CY, CX, (CY + LINH))
                        Printer.Line(10900, CY, 10900, (CY + LINH))
                        Printer.Line(CX, CY, 10900, CY)
                        Printer.Line(CX, (CY + LINH), 10900, (CY + LINH))
                        Printer.DrawWidth = 2
                        Printer.Line(8390, CY, 8390, (CY + LINH))
                        Printer.CurrentX = 2045
                        Printer.CurrentY = CY + 50
                        Printer.FontSize = 10
                        Printer.Print("客 戶 名 稱 地 址 / E-MAIL ")
                        Printer.CurrentX = 8535
                        Printer.CurrentY = CY + 50
                        Printer.FontSize = 10
                        Printer.Print("簡名/國家/電話/傳真")
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontSize = 9
                        Printer.CurrentX = CX
                        Printer.CurrentY = CY + LINH
                        LINH = 250
                        CY = Printer.CurrentY
                        Printer.DrawWidth = 3
                        ' A record block is 4 lines of 250, so 1000 units tall. The outer
                        ' verticals are drawn thicker than the inner lines.
                        Printer.Line(CX, CY, CX, CY + LINH * 4)
                        Printer.Line(10900, CY, 10900, CY + LINH * 4)
                        Printer.DrawWidth = 2
                        Printer.Line(CX, CY, 10900, CY)
                        Printer.Line(CX, (CY + LINH * 4), 10900, (CY + LINH * 4))
                        Printer.Line(8390, CY, 8390, (CY + LINH * 4))
                        ' The left column, from x 545, holds name, address lines and e-mail. The
                        ' right column, from x 8435, holds short name, country, phone and fax.
                        ' Each sits 12 units below its line's top.
                        Printer.CurrentX = 545 : Printer.CurrentY = CY + 12 : Printer.FontSize = 9 : Printer.Print(Text12.Text)
                        Printer.CurrentX = 8435 : Printer.CurrentY = CY + 12 : Printer.FontSize = 9 : Printer.Print(Text10.Text)
                        Printer.CurrentX = 545 : Printer.CurrentY = CY + LINH + 12 : Printer.FontSize = 9 : Printer.Print(Text13.Text)
                        Printer.CurrentX = 8435 : Printer.CurrentY = CY + LINH + 12 : Printer.FontSize = 10 : Printer.Print(Text11.Text)
                        Printer.CurrentX = 545 : Printer.CurrentY = CY + LINH * 2 + 12 : Printer.FontSize = 9 : Printer.Print(Text14.Text)
                        Printer.CurrentX = 8435 : Printer.CurrentY = CY + LINH * 2 + 12 : Printer.FontSize = 9 : Printer.Print(Text15.Text)


                        Printer.CurrentX = 545 : Printer.CurrentY = CY + LINH * 3 + 12 : Printer.FontSize = 9 : Printer.Print(Text17.Text)
                        Printer.CurrentX = 8435 : Printer.CurrentY = CY + LINH * 3 + 12 : Printer.FontSize = 9 : Printer.Print(Text16.Text)


                        Rs1.MoveNext()
                        ' CY moves down by exactly one block, so blocks share borders. With h the
                        ' title height, fourteen blocks end at 600+2h+14000.
                        CY = CY + LINH * 4
                        Rect = Rect + 1
                    ' Case 1 is matched first, so this branch covers slots 2 to 14 and draws only
                    ' the block without a header.
                    Case Is <= 14
                        Printer.CurrentX = CX
                        Printer.CurrentY = CY
                        LINH = 250
                        CY = Printer.CurrentY
                        Printer.DrawWidth = 3
                        Printer.Line(CX, CY, CX, CY + LINH * 4)
                        Printer.Line(10900, CY, 10900, CY + LINH * 4)
                        Printer.DrawWidth = 2
                        Printer.Line(CX, CY, 10900, CY)
                        ' The 14th block is the last on the page, so its bottom edge is drawn at
                        ' width 3 to close the outer frame.
                        If Rect = 14 Then
                            Printer.DrawWidth = 3
                            Printer.Line(CX, (CY + LINH * 4), 10900, (CY + LINH * 4))
                            Printer.DrawWidth = 2
                        Else
                            Printer.DrawWidth = 2
                            Printer.Line(CX, (CY + LINH * 4), 10900, (CY + LINH * 4))
                        End If
                        Printer.Line(8390, CY, 8390, (CY + LINH * 4))
                        Printer.CurrentX = 545 : Printer.CurrentY = CY + 12 : Printer.FontSize = 9 : Printer.Print(Text12.Text)
                        Printer.CurrentX = 8435 : Printer.CurrentY = CY + 12 : Printer.FontSize = 9 : Printer.Print(Text10.Text)
                        Printer.CurrentX = 545 : Printer.CurrentY = CY + LINH + 12 : Printer.FontSize = 9 : Printer.Print(Text13.Text)
                        Printer.CurrentX = 8435 : Printer.CurrentY = CY + LINH + 12 : Printer.FontSize = 10 : Printer.Print(Text11.Text)
                        Printer.CurrentX = 545 : Printer.CurrentY = CY + LINH * 2 + 12 : Printer.FontSize = 9 : Printer.Print(Text14.Text)
                        Printer.CurrentX = 8435 : Printer.CurrentY = CY + LINH * 2 + 12 : Printer.FontSize = 9 : Printer.Print(Text15.Text)
                        Printer.CurrentX = 545 : Printer.CurrentY = CY + LINH * 3 + 12 : Printer.FontSize = 9 : Printer.Print(Text17.Text)
                        Printer.CurrentX = 8435 : Printer.CurrentY = CY + LINH * 3 + 12 : Printer.FontSize = 9 : Printer.Print(Text16.Text)
                        Rs1.MoveNext()
                        Rect = Rect + 1
                        CY = CY + LINH * 4

                    ' Reaching slot 15 only advances the page count and resets the position to
                    ' 500,500 before NewPage. The pending record is drawn with a new header on the
                    ' next loop pass.
                    Case Is >= 15
                        Pag = Pag + 1
                        Rect = 1
                        CX = 500
                        CY = 500
                        Printer.NewPage()

                End Select

            Loop


            ' EndDoc sends the accumulated pages to the printer after the last record, and the
            ' completion message follows it.
            Printer.EndDoc()

            MsgBox("印好了, 請點一下這裏 !!")
            Rs1.Close()
            Conn1.Close()
            Me.Close()
            EXPALL.Show()
        Else
            ' An empty recordset prints nothing and goes through the same cleanup as a finished
            ' print: recordset, connection and form are closed and EXPALL is shown.
            MsgBox("客戶名錄沒有資料, 請點一下這裏離開!!")
            Rs1.Close()
            Conn1.Close()
            Me.Close()
            EXPALL.Show()

        End If

    End Sub

End Class
