' Fills and edits the detail boxes of the ExpBackOdr form from ADO recordsets. FieldValueAdd
' creates text boxes Txt0 to Txt16. According to the mode in TxtR1Show and the flag GG, it copies
' the current row of Rs2 (mode ODQTRCD) or Rs1 (the other modes) into them, or blanks them. A
' click on grid DGd1 either reloads quote records for the clicked number or, in mode VSODR, copies
' the clicked row's key and quantity into Text29 and Text20 and shows an inline editor. CmdSave
' then seeks that key in Rs1, writes the new TSHQTY and redraws the list through VsOdrQtyShow, so
' the grid click must come before the save.
Imports ADODB

Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

#Region "Var"

#End Region

    ''' <summary>
    ''' Every call builds new TextBox objects in place of the previous ones, and none of them is
    ''' added to a Controls collection here. If TxtR1Show matches none of the branches, or GG is
    ''' neither "1" nor "0", the boxes keep the empty text of a fresh TextBox.
    ''' </summary>
    Sub FieldValueAdd()

        ' Font size scales with ScrRate2 and height with ScrRate. For example, ScrRate2 = 1.25
        ' gives a 15-point font and ScrRate = 0.05 gives CInt(0.05 * 400) = 20 for the height.
        Txt0 = New TextBox : Txt0.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt0.Height = CInt(ScrRate * 400)
        Txt1 = New TextBox : Txt1.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt1.Height = CInt(ScrRate * 400)
        Txt2 = New TextBox : Txt2.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt2.Height = CInt(ScrRate * 400)
        Txt3 = New TextBox : Txt3.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt3.Height = CInt(ScrRate * 400)
        Txt4 = New TextBox : Txt4.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt4.Height = CInt(ScrRate * 400)
        Txt5 = New TextBox : Txt5.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt5.Height = CInt(ScrRate * 400)
        Txt6 = New TextBox : Txt6.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt6.Height = CInt(ScrRate * 400)
        Txt7 = New TextBox : Txt7.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt7.Height = CInt(ScrRate * 400)
        Txt8 = New TextBox : Txt8.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt8.Height = CInt(ScrRate * 400)
        Txt9 = New TextBox : Txt9.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt9.Height = CInt(ScrRate * 400)
        Txt10 = New TextBox : Txt10.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt10.Height = CInt(ScrRate * 400)
        Txt11 = New TextBox : Txt11.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt11.Height = CInt(ScrRate * 400)
        Txt12 = New TextBox : Txt12.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt12.Height = CInt(ScrRate * 400)
        Txt13 = New TextBox : Txt13.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt13.Height = CInt(ScrRate * 400)
        Txt14 = New TextBox : Txt14.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt14.Height = CInt(ScrRate * 400)
        Txt15 = New TextBox : Txt15.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt15.Height = CInt(ScrRate * 400)
        Txt16 = New TextBox : Txt16.Font = New System.Drawing.Font("細明體", ScrRate2 * 12) : Txt16.Height = CInt(ScrRate * 400)

        ' Mode ODQTRCD reads Rs2 and every other mode reads Rs1, so the matching recordset must
        ' already sit on the wanted row before this runs.
        If TxtR1Show = "ODQTRCD" Then

            If GG = "1" Then

                ' Only PINUMBER and ODRNBR are checked for DBNull. The fields below are assigned
                ' as they stand, so they are expected to hold values.
                If Not IsDBNull(Rs2.Fields("PINUMBER").Value) Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If

                If Not IsDBNull(Rs2.Fields("ODRNBR").Value) Then
                    Txt1.Text = Rs2.Fields("ODRNBR").Value
                Else
                    Txt1.Text = ""
                End If

                Txt2.Text = Rs2.Fields("DATE").Value
                Txt3.Text = Rs2.Fields("TLE").Value
                Txt4.Text = Rs2.Fields("COUNTRY").Value
                Txt5.Text = Rs2.Fields("TERMS").Value
                Txt6.Text = Rs2.Fields("QDLR").Value
                Txt7.Text = Rs2.Fields("QRAT").Value
                Txt8.Text = Rs2.Fields("QCAC").Value
                Txt9.Text = Rs2.Fields("AM").Value
                Txt10.Text = Rs2.Fields("PUMRK").Value
                Txt11.Text = Rs2.Fields("CUSTOMER").Value
                Txt12.Text = Rs2.Fields("ADDRESS").Value
                Txt13.Text = Rs2.Fields("CITY").Value
                Txt14.Text = Rs2.Fields("ODRDTE").Value
                Txt15.Text = ""
                Txt16.Text = ""

            End If

            ' GG "0" empties every box, giving a blank form for the same mode.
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

        ' VSODR fills Txt0 to Txt8 only: the two keys, NBR, FCTYNBR, the quantities and their
        ' difference, FCTY and DES1.
        If TxtR1Show = "VSODR" Then ' 更改外銷銷貨數量

            If GG = "1" Then

                If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("CSREC").Value) Then
                    Txt1.Text = Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs1.Fields("NBR").Value
                Txt3.Text = Rs1.Fields("FCTYNBR").Value
                Txt4.Text = Rs1.Fields("QTY").Value
                Txt5.Text = Rs1.Fields("TSHQTY").Value
                ' Remaining quantity: QTY 10 and TSHQTY 4 shows 6. When the two are equal the box
                ' shows a fixed text label instead of 0. A larger TSHQTY, such as 10 against QTY
                ' 4, shows -6.
                If (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) <> 0 Then
                    Txt6.Text = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                Else
                    Txt6.Text = "全出"
                End If
                Txt7.Text = Rs1.Fields("FCTY").Value
                Txt8.Text = Rs1.Fields("DES1").Value
                Txt9.Text = ""
                Txt10.Text = ""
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

        ' ODAM and ODCHK share one layout: the same first nine fields as VSODR, followed by the
        ' pairs PK01/BQ01 to PK04/BQ04 in Txt9 to Txt16.
        If TxtR1Show = "ODAM" Or TxtR1Show = "ODCHK" Then

            If GG = "1" Then

                If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("CSREC").Value) Then
                    Txt1.Text = Rs1.Fields("CSREC").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs1.Fields("NBR").Value
                Txt3.Text = Rs1.Fields("FCTYNBR").Value
                Txt4.Text = Rs1.Fields("QTY").Value
                Txt5.Text = Rs1.Fields("TSHQTY").Value
                If (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) <> 0 Then
                    Txt6.Text = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                Else
                    Txt6.Text = "全出"
                End If
                Txt7.Text = Rs1.Fields("FCTY").Value
                Txt8.Text = Rs1.Fields("DES1").Value
                Txt9.Text = Rs1.Fields("PK01").Value
                Txt10.Text = Rs1.Fields("BQ01").Value
                Txt11.Text = Rs1.Fields("PK02").Value
                Txt12.Text = Rs1.Fields("BQ02").Value
                Txt13.Text = Rs1.Fields("PK03").Value
                Txt14.Text = Rs1.Fields("BQ03").Value
                Txt15.Text = Rs1.Fields("PK04").Value
                Txt16.Text = Rs1.Fields("BQ04").Value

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

        ' ODCHKNTU uses a shorter layout. It puts ITMREC and NBR first, then QTY, TSHQTY and their
        ' difference in Txt2 to Txt4, then only two PK/BQ pairs, and FCTY in Txt9.
        If TxtR1Show = "ODCHKNTU" Then

            If GG = "1" Then

                If Not IsDBNull(Rs1.Fields("ITMREC").Value) Then
                    Txt0.Text = Rs1.Fields("ITMREC").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs1.Fields("NBR").Value) Then
                    Txt1.Text = Rs1.Fields("NBR").Value
                Else
                    Txt1.Text = ""
                End If
                Txt2.Text = Rs1.Fields("QTY").Value
                Txt3.Text = Rs1.Fields("TSHQTY").Value
                If (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) <> 0 Then
                    Txt4.Text = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                Else
                    Txt4.Text = "全出"
                End If
                Txt5.Text = Rs1.Fields("PK01").Value
                Txt6.Text = Rs1.Fields("BQ01").Value
                Txt7.Text = Rs1.Fields("PK02").Value
                Txt8.Text = Rs1.Fields("BQ02").Value
                Txt9.Text = Rs1.Fields("FCTY").Value
                Txt10.Text = ""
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

    End Sub

    ''' <summary>
    ''' Uses the grid's current row, and column 0 gives the key in both handled modes. A click in
    ''' any other mode does nothing.
    ''' </summary>
    Private Sub DGd1_MouseClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick

        If TxtR1Show = "ODQTRCD" Then

            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            ' A blank number leaves the grid untouched. Otherwise the rows are cleared before
            ' LodQtRcdSeek runs.
            If Trim(TxtNbr0.Text) <> "" Then
                DGd1.Rows.Clear()
                LodQtRcdSeek()
            End If

        ElseIf TxtR1Show = "VSODR" Then ' 更改外銷銷貨數量

            ' Text29 keeps the ITMREC key that CmdSave_Click later seeks. Text20 must be filled
            ' before VsOdrQtyChange runs, because that method builds its label from it and then
            ' lets the user overwrite it with the new value.
            Text29.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            Text20.Text = DGd1.Item(5, DGd1.CurrentRow.Index).Value
            VsOdrQtyChange()

        End If

    End Sub


    ''' <summary>
    ''' Lays out Label20, Text20 and CmdSave in one row at the same top, each left edge derived from
    ''' the previous control's right edge. With ScrRate and ScrRate2 both 1, the label spans 1000 to
    ''' 4000, Text20 spans 4100 to 5100, and the button starts at 5400.
    ''' </summary>
    Sub VsOdrQtyChange()

        Label20.Visible = True
        Label20.Top = ScrRate * 100
        Label20.Left = ScrRate2 * 1000
        Label20.Height = ScrRate * 300
        Label20.Width = ScrRate2 * 3000
        ' The old quantity shown here is the clicked line's shipped quantity, already in Text20.
        Label20.Text = "原先到貨數量 " & Text20.Text & " !! 要改成 :"

        Text20.Visible = True
        Text20.Top = Label20.Top
        Text20.Left = Label20.Left + Label20.Width + (ScrRate2 * 100)
        Text20.Height = ScrRate * 300
        Text20.Width = ScrRate2 * 1000

        CmdSave.Visible = True
        CmdSave.Top = Label20.Top
        CmdSave.Left = Text20.Left + Text20.Width + (ScrRate * 300)
        CmdSave.Height = ScrRate * 300
        CmdSave.Width = ScrRate * 800
        CmdSave.Text = "儲 存"

        ' Focus goes to Text20 so the old value, still in it, can be typed over at once.
        Text20.Focus()

    End Sub

    Private Sub CmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSave.Click

        ' Requery refreshes Rs1 before the search. ADO's Seek needs Index set first and finds the
        ' first record whose ITMREC equals the key in Text29. If none matches, nothing is written.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(Text29.Text, SeekEnum.adSeekFirstEQ)

        If Not Rs1.EOF Then

            ' Text20 must hold a number, because CDbl raises on other text before Update and the
            ' record is then left unchanged.
            Rs1.Fields("TSHQTY").Value = CDbl(Text20.Text)
            Rs1.Update()
            ' Requery drops the current position, so the same key is sought again to check the
            ' record before the list is redrawn.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(Text29.Text, SeekEnum.adSeekFirstEQ)

            If Not Rs1.EOF Then

                ' The record is still there, so the view restarts from its ITMREC key in Text29
                ' instead of the beginning.
                BeginShow = "N"
                PageBeginItem = Text29.Text
                VsOdrQtyShow()

            Else
                ' When the key is not found after the update, the list is shown from its
                ' beginning.
                BeginShow = "Y"
                VsOdrQtyShow()
            End If

        End If


    End Sub

End Class
