' Part of the ExpOdrP form that drives a paged grid (DGd1) over order and quote records, with the
' mode held in TxtR1Show choosing which recordset is used: Rs2 for ODQTRCD, Rs1 for ODITEM, ODAM
' and QTAM, and RsQtst for QTSTATU. FieldValueAdd builds a set of edit boxes and fills them from
' the current row of the mode's recordset. Cmd10 and Cmd11 move the page start backward or forward
' by seeking on the recordset's index, then clear DGd1 and call PiQtRcdShow or PiItemShow to
' redraw. Cmd12 opens a search, and Cmd13 swaps Rs1 between the FCTY and ITMREC indexes. They
' share the paging keys PageBeginItem, PageBgnRec, PageEndItem and PageEndRec.
Imports ADODB
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    '-----------10/1/105-------------
    Dim PageEndRec As Double
    '-----------10/1/105-------------
    ''' <summary>
    ''' Builds seventeen new text boxes on every call and fills them from the recordset that matches
    ''' the TxtR1Show mode. GG "1" copies the current record and GG "0" blanks every box. Any other
    ''' GG value leaves the new boxes with their empty default text.
    ''' </summary>
    Public Sub FieldValueAdd()

        ' Each box gets its own font of 12 scaled by ScrRate2 and a height of 400 scaled by
        ' ScrRate, so with ScrRate2 = 1.5 the font is 18 points. New instances are assigned to
        ' Txt0 to Txt16 on every call, so boxes from an earlier call are no longer held by these
        ' fields.
        Txt0 = New TextBox()
        Txt0.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt0.Height = ScrRate * 400
        '-----
        Txt1 = New TextBox()
        Txt1.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt1.Height = ScrRate * 400

        Txt2 = New TextBox()
        Txt2.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt2.Height = ScrRate * 400

        Txt3 = New TextBox()
        Txt3.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt3.Height = ScrRate * 400

        Txt4 = New TextBox()
        Txt4.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt4.Height = ScrRate * 400

        Txt5 = New TextBox()
        Txt5.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt5.Height = ScrRate * 400

        Txt6 = New TextBox()
        Txt6.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt6.Height = ScrRate * 400

        Txt7 = New TextBox()
        Txt7.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt7.Height = ScrRate * 400

        Txt8 = New TextBox()
        Txt8.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt8.Height = ScrRate * 400

        Txt9 = New TextBox()
        Txt9.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt9.Height = ScrRate * 400

        Txt10 = New TextBox()
        Txt10.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt10.Height = ScrRate * 400

        Txt11 = New TextBox()
        Txt11.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt11.Height = ScrRate * 400

        Txt12 = New TextBox()
        Txt12.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt12.Height = ScrRate * 400

        Txt13 = New TextBox()
        Txt13.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt13.Height = ScrRate * 400

        Txt14 = New TextBox()
        Txt14.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt14.Height = ScrRate * 400

        Txt15 = New TextBox()
        Txt15.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt15.Height = ScrRate * 400

        Txt16 = New TextBox()
        Txt16.Font = New Font("細明體", CType(ScrRate2 * 12, Single))
        Txt16.Height = ScrRate * 400

        ' The mode tests are separate If blocks, but TxtR1Show can equal only one of the tested
        ' strings, so at most one block fills the boxes.
        If TxtR1Show = "ODQTRCD" Then
            If GG = "1" Then
                ' Only PINUMBER and ODRNBR are tested with IsDBNull here; fields from DATE onward
                ' are copied directly, so this branch relies on Rs2 being on a row where they hold
                ' values.
                If IsDBNull(CType(Rs2, ADODB.Recordset).Fields("PINUMBER").Value) = False Then
                    Txt0.Text = CType(Rs2, ADODB.Recordset).Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If

                If IsDBNull(CType(Rs2, ADODB.Recordset).Fields("ODRNBR").Value) = False Then
                    Txt1.Text = CType(Rs2, ADODB.Recordset).Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If

                ' Rs2 must already be positioned on a record; nothing here moves it or checks EOF.
                Txt2.Text = CType(Rs2, ADODB.Recordset).Fields("DATE").Value

                Txt3.Text = CType(Rs2, ADODB.Recordset).Fields("TLE").Value

                Txt4.Text = CType(Rs2, ADODB.Recordset).Fields("COUNTRY").Value

                Txt5.Text = CType(Rs2, ADODB.Recordset).Fields("TERMS").Value

                Txt6.Text = CType(Rs2, ADODB.Recordset).Fields("QDLR").Value

                Txt7.Text = CType(Rs2, ADODB.Recordset).Fields("QRAT").Value

                Txt8.Text = CType(Rs2, ADODB.Recordset).Fields("QCAC").Value

                Txt9.Text = CType(Rs2, ADODB.Recordset).Fields("AM").Value

                Txt10.Text = CType(Rs2, ADODB.Recordset).Fields("PUMRK").Value
                Txt11.Text = CType(Rs2, ADODB.Recordset).Fields("CUSTOMER").Value
                Txt12.Text = CType(Rs2, ADODB.Recordset).Fields("ADDRESS").Value
                Txt13.Text = CType(Rs2, ADODB.Recordset).Fields("CITY").Value
                Txt14.Text = CType(Rs2, ADODB.Recordset).Fields("ODRDTE").Value

                ' Txt15 and Txt16 have no source field in this mode and are always left blank.
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            ' Blanking every box gives the same result as the new boxes' default text; it only
            ' runs when GG is exactly "0".
            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If

        '--------------------------------------------------------
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            If GG = "1" Then
                If IsDBNull(CType(Rs1, ADODB.Recordset).Fields("ITMREC").Value) = False Then
                    Txt0.Text = CType(Rs1, ADODB.Recordset).Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If

                If IsDBNull(CType(Rs1, ADODB.Recordset).Fields("CSREC").Value) = False Then
                    Txt1.Text = CType(Rs1, ADODB.Recordset).Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If

                Txt2.Text = CType(Rs1, ADODB.Recordset).Fields("NBR").Value
                ' The description box reads DESP1 when CaseType is "ST" and DES1 for every other
                ' CaseType.
                If CaseType = "ST" Then
                    Txt3.Text = CType(Rs1, ADODB.Recordset).Fields("DESP1").Value
                Else
                    Txt3.Text = CType(Rs1, ADODB.Recordset).Fields("DES1").Value
                End If
                Txt4.Text = CType(Rs1, ADODB.Recordset).Fields("QTY").Value
                Txt5.Text = CType(Rs1, ADODB.Recordset).Fields("UNIT").Value
                Txt6.Text = CType(Rs1, ADODB.Recordset).Fields("QUP").Value
                Txt7.Text = CType(Rs1, ADODB.Recordset).Fields("FCTY").Value
                Txt8.Text = CType(Rs1, ADODB.Recordset).Fields("PICST").Value
                ' Txt9 takes whatever OPFT holds at call time rather than a field of Rs1.
                Txt9.Text = OPFT
                Txt10.Text = CType(Rs1, ADODB.Recordset).Fields("CST").Value
                ' Boxes 11 to 16 carry nothing in the ODAM and QTAM modes.
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If
        '----------------------------------------------------
        If TxtR1Show = "QTSTATU" Then
            If GG = "1" Then
                ' No field in this branch is tested with IsDBNull, so every RsQtst field read here
                ' must be non-null on the current row.
                Txt0.Text = CType(RsQtst, ADODB.Recordset).Fields("OURNBR").Value
                Txt1.Text = CType(RsQtst, ADODB.Recordset).Fields("NBR").Value
                Txt2.Text = CType(RsQtst, ADODB.Recordset).Fields("PINUMBER").Value
                Txt3.Text = CType(RsQtst, ADODB.Recordset).Fields("ORCN").Value
                Txt4.Text = CType(RsQtst, ADODB.Recordset).Fields("NODRDTE").Value
                Txt5.Text = CType(RsQtst, ADODB.Recordset).Fields("QTY").Value
                Txt6.Text = CType(RsQtst, ADODB.Recordset).Fields("QUP").Value
                Txt7.Text = CType(RsQtst, ADODB.Recordset).Fields("CSTM").Value
                Txt8.Text = CType(RsQtst, ADODB.Recordset).Fields("QRAT").Value
                Txt9.Text = CType(RsQtst, ADODB.Recordset).Fields("COUNTRY").Value
                Txt10.Text = CType(RsQtst, ADODB.Recordset).Fields("FCTY").Value
                Txt11.Text = CType(RsQtst, ADODB.Recordset).Fields("CST").Value
                Txt12.Text = CType(RsQtst, ADODB.Recordset).Fields("DES1").Value
                Txt13.Text = CType(RsQtst, ADODB.Recordset).Fields("PICST").Value
                ' Only boxes 0 to 13 are used in QTSTATU mode; 14 to 16 stay blank.
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If

            If GG = "0" Then
                Txt0.Text = ""
                Txt1.Text = ""
                Txt2.Text = ""
                Txt3.Text = ""
                Txt4.Text = ""
                Txt5.Text = ""
                Txt6.Text = ""
                Txt7.Text = ""
                Txt8.Text = ""
                Txt9.Text = ""
                Txt10.Text = ""
                Txt11.Text = ""
                Txt12.Text = ""
                Txt13.Text = ""
                Txt14.Text = ""
                Txt15.Text = ""
                Txt16.Text = ""
            End If
        End If

    End Sub
    ''' <summary>
    ''' Copies column 0 of the clicked grid row into TxtNbr0 and, when it is not blank, hands over
    ''' to the mode's lookup routine; a blank cell leaves the grid as it is.
    ''' </summary>
    Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If TxtR1Show = "ODQTRCD" Then
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) <> "" Then
                ' The grid is emptied before PiQtRcdSeek runs, so the old page's rows are gone by
                ' the time that routine is called.
                DGd1.Rows.Clear()
                PiQtRcdSeek()
            End If
        ElseIf TxtR1Show = "ODITEM" Then
            TxtNbr0.Text = DGd1(0, DGd1.CurrentRow.Index).Value
            '-------12/11/105---begin-----
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                MarkOdrChooseItem()
            End If
            '-------12/11/105-------end---
        End If

    End Sub

    ''' <summary>
    ''' Shows the order-number prompt with an entry box beside it; this is the ODQTRCD target of
    ''' Cmd12.
    ''' </summary>
    Public Sub RcrdItemSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        LblNbr1.Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "

        TxtNbr4.Visible = True
        TxtNbr4.Top = ScrRate * 300
        ' The box starts at 6500 scaled by ScrRate2, exactly where the 6500-wide label ends, so
        ' with ScrRate2 = 1 the label spans 0 to 6500 and the box spans 6500 to 8500.
        TxtNbr4.Left = ScrRate2 * 6500
        TxtNbr4.Height = ScrRate * 300
        TxtNbr4.Width = ScrRate2 * 2000
        TxtNbr4.Text = ""
        ' Entry is capped at 14 characters, and focus moves to the box so typing goes straight
        ' into it.
        TxtNbr4.MaxLength = 14
        TxtNbr4.Focus()

    End Sub

    ''' <summary>
    ''' Previous page: seeks the current page start, steps back up to 15 records, takes the key
    ''' found there as the new page start, then clears DGd1 and redraws it.
    ''' </summary>
    Private Sub Cmd10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd10.Click

        '------------10/1/105---------------begin--------------
        If TxtR1Show = "ODQTRCD" Then
            '---12/19/105-------------------------------------
            CType(Rs2, ADODB.Recordset).Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            ' Worked example: if the page starts at the 40th record in index order, fifteen
            ' MovePrevious steps leave PageBeginItem on the 25th record's PINUMBER.
            If CType(Rs2, ADODB.Recordset).EOF = False Then
                DD = 1
                Do While DD <= 15
                    CType(Rs2, ADODB.Recordset).MovePrevious()
                    If CType(Rs2, ADODB.Recordset).BOF = False Then
                        PageBeginItem = CType(Rs2, ADODB.Recordset).Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        ' Reaching BOF means fewer than 15 records lie before the start, so the
                        ' cursor steps back onto the first record and the page starts there. A
                        ' start at record 5 gives four good steps and then BOF, which lands on
                        ' record 1.
                        CType(Rs2, ADODB.Recordset).MoveNext()
                        PageBeginItem = CType(Rs2, ADODB.Recordset).Fields("PINUMBER").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' When the seek misses, PageBeginItem keeps its value and the same page is redrawn
                ' after the message.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If

            '-------------------------------------------
            DGd1.Rows.Clear()
            PiQtRcdShow()
        End If
        '------------10/1/105---------------end----------------

        '------------10/1/105---------------begin--------------
        If TxtR1Show = "ODITEM" Then
            ' Under the FCTY index the seek key has two parts, with PageBeginItem holding the FCTY
            ' value and PageBgnRec the ITMREC value. Under any other index, PageBeginItem alone
            ' holds the ITMREC value and PageBgnRec is not used.
            If CType(Rs1, ADODB.Recordset).Index = "FCTY" Then
                CType(Rs1, ADODB.Recordset).Seek(New Object() {PageBeginItem, PageBgnRec}, ADODB.SeekEnum.adSeekFirstEQ)
            Else
                CType(Rs1, ADODB.Recordset).Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            End If
            If CType(Rs1, ADODB.Recordset).EOF = False Then
                DD = 1
                Do While DD <= 15
                    ' This is the same 15-step backward walk as the Rs2 case; each step saves the
                    ' key in the form that matches the active index so the next seek can find it.
                    CType(Rs1, ADODB.Recordset).MovePrevious()
                    If CType(Rs1, ADODB.Recordset).BOF = False Then
                        If CType(Rs1, ADODB.Recordset).Index = "FCTY" Then
                            PageBeginItem = CType(Rs1, ADODB.Recordset).Fields("FCTY").Value
                            PageBgnRec = CType(Rs1, ADODB.Recordset).Fields("ITMREC").Value
                        Else
                            PageBeginItem = CType(Rs1, ADODB.Recordset).Fields("ITMREC").Value
                        End If
                        DD = DD + 1
                    Else
                        CType(Rs1, ADODB.Recordset).MoveNext()
                        If CType(Rs1, ADODB.Recordset).Index = "FCTY" Then
                            PageBeginItem = CType(Rs1, ADODB.Recordset).Fields("FCTY").Value
                            PageBgnRec = CType(Rs1, ADODB.Recordset).Fields("ITMREC").Value
                        Else
                            PageBeginItem = CType(Rs1, ADODB.Recordset).Fields("ITMREC").Value
                        End If
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                ' On a miss both keys keep their values, so the redraw shows the same page.
                If CType(Rs1, ADODB.Recordset).Index = "FCTY" Then
                    PageBeginItem = PageBeginItem
                    PageBgnRec = PageBgnRec
                Else
                    PageBeginItem = PageBeginItem
                End If
            End If

            DGd1.Rows.Clear()
            PiItemShow()
        End If
        '------------10/1/105---------------end----------------
    End Sub

    ''' <summary>
    ''' Next page: if the seek finds the key saved as PageEndItem, it becomes the new page start;
    ''' either way, DGd1 is cleared and redrawn.
    ''' </summary>
    Private Sub Cmd11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd11.Click

        '------------10/1/105---------------begin--------------
        If TxtR1Show = "ODQTRCD" Then
            CType(Rs2, ADODB.Recordset).Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If CType(Rs2, ADODB.Recordset).EOF = False Then
                PageBeginItem = PageEndItem
            Else
                ' A missed seek keeps the current start and, unlike Cmd10, shows no message.
                PageBeginItem = PageBeginItem
            End If

            '-------------------------------------------
            DGd1.Rows.Clear()
            PiQtRcdShow()
        End If

        If TxtR1Show = "ODITEM" Then

            If CType(Rs1, ADODB.Recordset).Index = "FCTY" Then
                ' Under FCTY, PageEndItem and PageEndRec together form the two-part FCTY and
                ' ITMREC key, in the same order as the backward seek.
                CType(Rs1, ADODB.Recordset).Seek(New Object() {PageEndItem, PageEndRec}, ADODB.SeekEnum.adSeekFirstEQ)
            Else
                CType(Rs1, ADODB.Recordset).Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)

            End If
            If CType(Rs1, ADODB.Recordset).EOF = False Then
                If CType(Rs1, ADODB.Recordset).Index = "FCTY" Then
                    ' Both parts of the key move together so that PageBeginItem and PageBgnRec
                    ' keep naming one record.
                    PageBeginItem = PageEndItem
                    PageBgnRec = PageEndRec
                Else
                    PageBeginItem = PageEndItem
                End If

            Else
                If CType(Rs1, ADODB.Recordset).Index = "FCTY" Then
                    PageBeginItem = PageBeginItem
                    PageBgnRec = PageBgnRec
                Else
                    PageBeginItem = PageBeginItem
                End If

            End If

            DGd1.Rows.Clear()
            PiItemShow()

        End If
        '------------10/1/105---------------end--------------
    End Sub

    ''' <summary>
    ''' Sends the search button to the mode's seek routine: RcrdItemSeek for ODQTRCD and
    ''' LodrQtItmrecSeek for ODITEM. Other modes do nothing.
    ''' </summary>
    Private Sub Cmd12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd12.Click
        If TxtR1Show = "ODQTRCD" Then
            RcrdItemSeek()
            Exit Sub
        End If

        If TxtR1Show = "ODITEM" Then
            LodrQtItmrecSeek()
            Exit Sub
        End If

    End Sub

    Private Sub Cmd13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd13.Click
        '------------------ ODITEM -------------
        If TxtR1Show = "ODITEM" Then
            ' Swaps Rs1 between the FCTY and ITMREC indexes and keeps NowIndex equal to the new
            ' index name. PageBeginItem and PageBgnRec are not reset here, so they still hold keys
            ' from the old order while Cmd10 and Cmd11 read them by the new Index.
            If CType(Rs1, ADODB.Recordset).Index = "FCTY" Then
                CType(Rs1, ADODB.Recordset).Index = "ITMREC"
                ' Cmd12's caption names the search for the order now active, while Cmd14's caption
                ' offers a switch to the other order.
                Cmd12.Text = "序號搜尋 "
                Cmd14.Text = "改工廠順序"
                NowIndex = "ITMREC"
            Else
                CType(Rs1, ADODB.Recordset).Index = "FCTY"
                Cmd12.Text = "工廠搜尋 "
                Cmd14.Text = "改序號順序"
                NowIndex = "FCTY"
            End If
            ' BeginShow is set to "Y" before the grid is cleared, so PiItemShow sees it on this
            ' redraw.
            BeginShow = "Y"
            DGd1.Rows.Clear()
            PiItemShow()
            Exit Sub
        End If


    End Sub

End Class
