' ExpOdrPrt is a form that shows one of three record sets, selected by TxtR1Show ("ODQTRCD" reads
' Rs2, "ODITEM" reads Rs1, "QTSTATU" reads RsQtst), in the grid DGd1, and fills a row of text
' boxes from the current record. Paging keeps the key of the first shown record in PageBeginItem.
' The previous and next buttons seek from PageBeginItem or PageEndItem and then clear and redraw
' the grid through PiQtRcdShow or PiItemShow. In "ODITEM" mode Rs1 can switch between the "FCTY"
' and "ITMREC" indexes. Under "FCTY" every seek uses a two-part key, so PageBgnRec and PageEndRec
' must be kept in step with the item keys.
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' FieldValueAdd creates this box as well. Unlike Txt0–Txt16, it gets no font or height and no
    ''' text is written to it.
    ''' </summary>
    Private Txt17 As TextBox

    ''' <summary>
    ''' Holds the second part of the page-end key, the ITMREC value. Cmd11_Click uses it only when
    ''' Rs1 is ordered by the "FCTY" index, paired with PageEndItem.
    ''' </summary>
    Private PageEndRec As Double
    ''' <summary>
    ''' Cmd13_Click sets this to the name of the index it has just given Rs1, either "ITMREC" or
    ''' "FCTY".
    ''' </summary>
    Private NowIndex As String
    ''' <summary>
    ''' Builds Txt0–Txt16 and copies the current record of the active mode's record set into them.
    ''' GG "1" fills the boxes and GG "0" blanks them. Any other GG value also leaves them empty,
    ''' because a new TextBox starts with empty text.
    ''' </summary>
    Public Sub FieldValueAdd()

        ' Every call replaces each box with a new instance. Font size scales with ScrRate2 and
        ' height with ScrRate, so a ScrRate2 of 1.5 gives an 18-point font.
        Txt0 = New TextBox
        Txt0.Font = New Font("細明體", ScrRate2 * 12) : Txt0.Height = ScrRate * 400
        Txt1 = New TextBox
        Txt1.Font = New Font("細明體", ScrRate2 * 12) : Txt1.Height = ScrRate * 400
        Txt2 = New TextBox
        Txt2.Font = New Font("細明體", ScrRate2 * 12) : Txt2.Height = ScrRate * 400
        Txt3 = New TextBox
        Txt3.Font = New Font("細明體", ScrRate2 * 12) : Txt3.Height = ScrRate * 400
        Txt4 = New TextBox
        Txt4.Font = New Font("細明體", ScrRate2 * 12) : Txt4.Height = ScrRate * 400
        Txt5 = New TextBox
        Txt5.Font = New Font("細明體", ScrRate2 * 12) : Txt5.Height = ScrRate * 400
        Txt6 = New TextBox
        Txt6.Font = New Font("細明體", ScrRate2 * 12) : Txt6.Height = ScrRate * 400
        Txt7 = New TextBox
        Txt7.Font = New Font("細明體", ScrRate2 * 12) : Txt7.Height = ScrRate * 400
        Txt8 = New TextBox
        Txt8.Font = New Font("細明體", ScrRate2 * 12) : Txt8.Height = ScrRate * 400
        Txt9 = New TextBox
        Txt9.Font = New Font("細明體", ScrRate2 * 12) : Txt9.Height = ScrRate * 400
        Txt10 = New TextBox
        Txt10.Font = New Font("細明體", ScrRate2 * 12) : Txt10.Height = ScrRate * 400
        Txt11 = New TextBox
        Txt11.Font = New Font("細明體", ScrRate2 * 12) : Txt11.Height = ScrRate * 400
        Txt12 = New TextBox
        Txt12.Font = New Font("細明體", ScrRate2 * 12) : Txt12.Height = ScrRate * 400
        Txt13 = New TextBox
        Txt13.Font = New Font("細明體", ScrRate2 * 12) : Txt13.Height = ScrRate * 400
        Txt14 = New TextBox
        Txt14.Font = New Font("細明體", ScrRate2 * 12) : Txt14.Height = ScrRate * 400
        Txt15 = New TextBox
        Txt15.Font = New Font("細明體", ScrRate2 * 12) : Txt15.Height = ScrRate * 400
        Txt16 = New TextBox
        Txt16.Font = New Font("細明體", ScrRate2 * 12) : Txt16.Height = ScrRate * 400
        ' Txt17 is created without the font and height settings given to the other seventeen
        ' boxes.
        Txt17 = New TextBox
        ' Quote-record mode reads the current row of Rs2 into Txt0–Txt14 and blanks Txt15 and
        ' Txt16.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' PINUMBER, ODRNBR and PUMRK are tested for DBNull. When a value is null its box
                ' is set to empty; otherwise the value goes through CStr.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = CStr(Rs2.Fields("PINUMBER").Value)
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = CStr(Rs2.Fields("ODRNBR").Value)
                Else
                    Txt1.Text = ""
                End If
                ' These fields go straight from the field value into Text, with no DBNull test.
                Txt2.Text = Rs2.Fields("DATE").Value
                Txt3.Text = Rs2.Fields("TLE").Value
                Txt4.Text = Rs2.Fields("COUNTRY").Value
                Txt5.Text = Rs2.Fields("TERMS").Value
                Txt6.Text = Rs2.Fields("QDLR").Value
                Txt7.Text = Rs2.Fields("QRAT").Value
                Txt8.Text = Rs2.Fields("QCAC").Value
                Txt9.Text = Rs2.Fields("AM").Value
                If Not IsDBNull(Rs2.Fields("PUMRK").Value) Then
                    Txt10.Text = CStr(Rs2.Fields("PUMRK").Value)
                Else
                    Txt10.Text = ""
                End If
                Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Txt12.Text = Rs2.Fields("ADDRESS").Value
                Txt13.Text = Rs2.Fields("CITY").Value
                Txt14.Text = Rs2.Fields("ODRDTE").Value
                Txt15.Text = "" : Txt16.Text = ""
            End If
            ' Blanks every box, so no values are left over from an earlier record.
            If GG = "0" Then
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = ""
                Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = ""
                Txt8.Text = "" : Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = ""
                Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' Item mode fills only Txt0–Txt7 from Rs1, with ITMREC and CSREC null-checked, and blanks
        ' the rest.
        If TxtR1Show = "ODITEM" Then
            If GG = "1" Then
                If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = CStr(Rs1.Fields("ITMREC").Value)
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("CSREC").Value) Then
                    Txt1.Text = CStr(Rs1.Fields("CSREC").Value)
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs1.Fields("NBR").Value
                Txt3.Text = Rs1.Fields("QTY").Value
                Txt4.Text = Rs1.Fields("CST").Value
                Txt5.Text = Rs1.Fields("FCTY").Value
                Txt6.Text = Rs1.Fields("OTRB").Value
                Txt7.Text = Rs1.Fields("DES1").Value
                Txt8.Text = "" : Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = ""
                Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = ""
                Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = ""
                Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = ""
                Txt8.Text = "" : Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = ""
                Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        ' Status mode copies fourteen RsQtst fields into Txt0–Txt13 with no null checks and blanks
        ' Txt14–Txt16.
        If TxtR1Show = "QTSTATU" Then
            If GG = "1" Then
                Txt0.Text = RsQtst.Fields("OURNBR").Value
                Txt1.Text = RsQtst.Fields("NBR").Value
                Txt2.Text = RsQtst.Fields("PINUMBER").Value
                Txt3.Text = RsQtst.Fields("ORCN").Value
                Txt4.Text = RsQtst.Fields("NODRDTE").Value
                Txt5.Text = RsQtst.Fields("QTY").Value
                Txt6.Text = RsQtst.Fields("QUP").Value
                Txt7.Text = RsQtst.Fields("CSTM").Value
                Txt8.Text = RsQtst.Fields("QRAT").Value
                Txt9.Text = RsQtst.Fields("COUNTRY").Value
                Txt10.Text = RsQtst.Fields("FCTY").Value
                Txt11.Text = RsQtst.Fields("CST").Value
                Txt12.Text = RsQtst.Fields("DES1").Value
                Txt13.Text = RsQtst.Fields("PICST").Value
                Txt14.Text = "" : Txt15.Text = "" : Txt16.Text = ""
            End If
            If GG = "0" Then
                Txt0.Text = "" : Txt1.Text = "" : Txt2.Text = "" : Txt3.Text = ""
                Txt4.Text = "" : Txt5.Text = "" : Txt6.Text = "" : Txt7.Text = ""
                Txt8.Text = "" : Txt9.Text = "" : Txt10.Text = "" : Txt11.Text = ""
                Txt12.Text = "" : Txt13.Text = "" : Txt14.Text = "" : Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clicking a grid row takes the key in column 0 of that row. If the key is not blank, the
    ''' handler clears the grid and hands off to the mode's follow-up routine.
    ''' </summary>
    Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        If TxtR1Show = "ODQTRCD" Then
            ' Trim follows, so a row whose first cell holds only spaces does nothing.
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear() : PiQtRcdSeek()
            End If
        ElseIf TxtR1Show = "ODITEM" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear() : MarkOdrChooseItem()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves back one page: it steps the record set back up to 15 records from the current first
    ''' record, then redraws from the new PageBeginItem.
    ''' </summary>
    Private Sub Cmd10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click
        If TxtR1Show = "ODQTRCD" Then

            ' Positions Rs2 on the first record matching the current page-start key. If no record
            ' matches, EOF is set.
            Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)

            If Rs2.EOF <> True Then

                ProSinMdl01.DD = 1
                ' Each successful MovePrevious records that row's PINUMBER and counts one step.
                ' Starting at the 40th record, the loop ends on the 25th.
                Do While ProSinMdl01.DD <= 15
                    Rs2.MovePrevious()
                    If Rs2.BOF <> True Then
                        PageBeginItem = CStr(Rs2.Fields("PINUMBER").Value)
                        ProSinMdl01.DD = ProSinMdl01.DD + 1
                    Else
                        ' Stepping past the first record sets BOF, so the cursor moves forward
                        ' again. The page then starts at the very first record and the counter is
                        ' forced past 15 to stop the loop.
                        Rs2.MoveNext() : PageBeginItem = Rs2.Fields("PINUMBER").Value : ProSinMdl01.DD = 16 : Exit Do
                    End If
                Loop
            Else
                ' When the seek fails, the page start stays as it was and the same page is redrawn
                ' after the message.
                MsgBox("NOT FOUND, NOT CHANGE !") : PageBeginItem = PageBeginItem
            End If
            DGd1.Rows.Clear() : PiQtRcdShow()
        End If
        If TxtR1Show = "ODITEM" Then

            ' Under the "FCTY" index the seek key is the array {factory, item record}. Under any
            ' other index only PageBeginItem is used.
            If Rs1.Index = "FCTY" Then Rs1.Seek(New Object() {PageBeginItem, PageBgnRec}, ADODB.SeekEnum.adSeekFirstEQ) _
            Else Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)

            If Rs1.EOF <> True Then

                ProSinMdl01.DD = 1
                Do While ProSinMdl01.DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF <> True Then
                        If Rs1.Index = "FCTY" Then
                            ' Both parts of the compound key move together, so the next seek lands
                            ' on this exact row and not just on the first row of the factory.
                            PageBeginItem = Rs1.Fields("FCTY").Value : PageBgnRec = Rs1.Fields("ITMREC").Value
                        Else : PageBeginItem = Rs1.Fields("ITMREC").Value
                        End If
                        ProSinMdl01.DD = ProSinMdl01.DD + 1
                    Else
                        Rs1.MoveNext()
                        If Rs1.Index = "FCTY" Then
                            PageBeginItem = Rs1.Fields("FCTY").Value : PageBgnRec = Rs1.Fields("ITMREC").Value
                        Else : PageBeginItem = Rs1.Fields("ITMREC").Value
                        End If : ProSinMdl01.DD = 16 : Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageBeginItem : PageBgnRec = PageBgnRec
                Else : PageBeginItem = PageBeginItem
                End If
            End If
            DGd1.Rows.Clear() : PiItemShow()
        End If
    End Sub
    ''' <summary>
    ''' Moves forward one page by making the stored page-end key the new page start. Unlike Cmd10, a
    ''' failed seek shows no message and simply redraws the same page.
    ''' </summary>
    Private Sub Cmd11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs2.EOF <> True Then
                PageBeginItem = PageEndItem
            Else : PageBeginItem = PageBeginItem
            End If : DGd1.Rows.Clear() : PiQtRcdShow()
        End If
        If TxtR1Show = "ODITEM" Then
            ' The same compound-key rule as the backward step applies: FCTY order needs
            ' PageEndItem together with PageEndRec.
            If Rs1.Index = "FCTY" Then Rs1.Seek(New Object() {PageEndItem, PageEndRec}, ADODB.SeekEnum.adSeekFirstEQ) _
            Else Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageEndItem : PageBgnRec = PageEndRec
                Else : PageBeginItem = PageEndItem
                End If
            Else
                If Rs1.Index = "FCTY" Then
                    PageBeginItem = PageBeginItem : PageBgnRec = PageBgnRec
                Else : PageBeginItem = PageBeginItem
                End If
            End If : DGd1.Rows.Clear() : PiItemShow()
        End If
    End Sub
    ''' <summary>
    ''' The search button opens the key-entry routine for the current mode. In other modes it does
    ''' nothing.
    ''' </summary>
    Private Sub Cmd12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click
        If TxtR1Show = "ODQTRCD" Then RcrdItemSeek()
        If TxtR1Show = "ODITEM" Then LodrQtItmrecSeek()
    End Sub
    ''' <summary>
    ''' Switches Rs1 between item-record order and factory order and swaps the captions of Cmd12 and
    ''' Cmd14 to match the new order.
    ''' </summary>
    Private Sub Cmd13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd13.Click
        If TxtR1Show = "ODITEM" Then
            If Rs1.Index = "FCTY" Then
                Rs1.Index = "ITMREC" : Cmd12.Text = "序號搜尋 " : Cmd14.Text = "改工廠順序" : NowIndex = "ITMREC"
            Else
                Rs1.Index = "FCTY" : Cmd12.Text = "工廠搜尋 " : Cmd14.Text = "改序號順序" : NowIndex = "FCTY"
            End If
            ' Sets BeginShow to "Y" before redrawing with the new index.
            BeginShow = "Y" : DGd1.Rows.Clear() : PiItemShow()
        End If
    End Sub
    ''' <summary>
    ''' Places a prompt label and the key box TxtNbr4 on one row at the same scaled top. The label
    ''' spans horizontal units 0–6500 and the box starts at 6500.
    ''' </summary>
    Public Sub RcrdItemSeek()
        LblNbr1.Visible = True : LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300 : LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300 : LblNbr1.Width = ScrRate2 * 6500
        LblNbr1.Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "
        TxtNbr4.Visible = True
        TxtNbr4.Top = ScrRate * 300 : TxtNbr4.Left = ScrRate2 * 6500
        TxtNbr4.Height = ScrRate * 300 : TxtNbr4.Width = ScrRate2 * 2000
        ' The box is cleared and limited to 14 characters of input.
        TxtNbr4.Text = "" : TxtNbr4.MaxLength = 14
        ' Gives TxtNbr4 the focus and sets T1 to 4.
        TxtNbr4.Focus() : T1 = 4
    End Sub
End Class
