' Builds seventeen text boxes (Txt0 to Txt16) and fills them from the current row of a recordset,
' handles clicks that copy a key into TxtNbr and seek, sets an operation mode from a
' command-button row, and pages through records. Which recordset is read depends on the shared
' TxtR1Show mode: Rs2 for "ODQTRCD", Rs27 for "CMBRCRD", and Rs1 for "PKAM" or "PKAD". The paging
' keys PageBeginItem, PageBeginItem2, PageEndItem and PageEndItem2 are shared with the show
' routines. Before FieldValueAdd runs, the chosen recordset must already sit on a current row, and
' GG must be set.
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    Public Sub FieldValueAdd()
        ' Each call replaces all seventeen boxes with new instances. Every box gets the same font
        ' and a height scaled by ScrRate2 and ScrRate.
        Txt0 = New TextBox()
        Txt0.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt0.Height = CInt(ScrRate * 400)
        Txt1 = New TextBox()
        Txt1.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt1.Height = CInt(ScrRate * 400)
        Txt2 = New TextBox()
        Txt2.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt2.Height = CInt(ScrRate * 400)
        Txt3 = New TextBox()
        Txt3.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt3.Height = CInt(ScrRate * 400)
        Txt4 = New TextBox()
        Txt4.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt4.Height = CInt(ScrRate * 400)
        Txt5 = New TextBox()
        Txt5.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt5.Height = CInt(ScrRate * 400)
        Txt6 = New TextBox()
        Txt6.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt6.Height = CInt(ScrRate * 400)
        Txt7 = New TextBox()
        Txt7.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt7.Height = CInt(ScrRate * 400)
        Txt8 = New TextBox()
        Txt8.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt8.Height = CInt(ScrRate * 400)
        Txt9 = New TextBox()
        Txt9.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt9.Height = CInt(ScrRate * 400)
        Txt10 = New TextBox()
        Txt10.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt10.Height = CInt(ScrRate * 400)
        Txt11 = New TextBox()
        Txt11.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt11.Height = CInt(ScrRate * 400)
        Txt12 = New TextBox()
        Txt12.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt12.Height = CInt(ScrRate * 400)
        Txt13 = New TextBox()
        Txt13.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt13.Height = CInt(ScrRate * 400)
        Txt14 = New TextBox()
        Txt14.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt14.Height = CInt(ScrRate * 400)
        Txt15 = New TextBox()
        Txt15.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt15.Height = CInt(ScrRate * 400)
        Txt16 = New TextBox()
        Txt16.Font = New System.Drawing.Font("細明體", CSng(ScrRate2 * 12))
        Txt16.Height = CInt(ScrRate * 400)
        ' Quote mode reads Rs2. Text boxes that have no field mapped to them are set to an empty
        ' string.
        If TxtR1Show = "ODQTRCD" Then
            ' Before any value is read, each DBNull field on the current row is replaced:
            ' adVarWChar fields get "" and all other types get 0. Without this, assigning a DBNull
            ' value to Text would throw a cast error.
            For Lti = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(Lti).Value) Then
                    If Rs2.Fields(Lti).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs2.Fields(Lti).Value = ""
                    Else
                        Rs2.Fields(Lti).Value = 0
                    End If
                End If
            Next
            ' Update writes the replaced values back into the current record, so those null fields
            ' keep their new values afterwards.
            Rs2.Update()
            ' When GG is "1", fields are copied from Rs2 into Txt0 to Txt14. When GG is "0", every
            ' box is cleared. Any other GG value leaves the boxes with the empty text they were
            ' created with.
            If GG = "1" Then
                If Not IsDBNull(Rs2.Fields("PINUMBER")) Then
                    Txt0.Text = Rs2.Fields("PINUMBER").Value
                Else
                    Txt0.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("ODRNBR")) Then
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
        ' Combined mode follows the same steps on Rs27. It fills twelve boxes in three-field
        ' groups (PI, BTH and DPT, for suffixes 01 to 04) and leaves Txt12 to Txt16 empty.
        If TxtR1Show = "CMBRCRD" Then
            ' The null replacement is the same as for Rs2 above. It has to run before the GG = "1"
            ' block, which reads fields without any null check.
            For Lti = 0 To Rs27.Fields.Count - 1
                If IsDBNull(Rs27.Fields(Lti).Value) Then
                    If Rs27.Fields(Lti).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs27.Fields(Lti).Value = ""
                    Else
                        Rs27.Fields(Lti).Value = 0
                    End If
                End If
            Next
            Rs27.Update()
            If GG = "1" Then
                Txt0.Text = Rs27.Fields("PI01").Value
                Txt1.Text = Rs27.Fields("BTH01").Value
                Txt2.Text = Rs27.Fields("DPT01").Value
                Txt3.Text = Rs27.Fields("PI02").Value
                Txt4.Text = Rs27.Fields("BTH02").Value
                Txt5.Text = Rs27.Fields("DPT02").Value
                Txt6.Text = Rs27.Fields("PI03").Value
                Txt7.Text = Rs27.Fields("BTH03").Value
                Txt8.Text = Rs27.Fields("DPT03").Value
                Txt9.Text = Rs27.Fields("PI04").Value
                Txt10.Text = Rs27.Fields("BTH04").Value
                Txt11.Text = Rs27.Fields("DPT04").Value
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
    ''' Only Index values 0 through 6 do anything. Index 7 and above are ignored in every mode.
    ''' </summary>
    Private Sub TxtR1_Click(ByVal Index As Integer)
        If TxtR1Show = "ODQTRCD" Or TxtR1Show = "CMBRCRD" Then
            If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Then
                ' The first key always goes into TxtNbr(0). Combined mode also copies the second
                ' key from TxtR1(1), because Rs27 rows are identified by two values.
                TxtNbr(0).Text = TxtR1(0).Text
                If TxtR1Show = "CMBRCRD" Then
                    TxtNbr(1).Text = TxtR1(1).Text
                End If
                ' LodQtRcdSeek runs only in the quote and combined modes. In the PKAM and PKAD
                ' modes the key is copied but no seek starts here.
                LodQtRcdSeek()
            End If
        ElseIf TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Then
                TxtNbr(0).Text = TxtR1(0).Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' The row of six Cmd0 buttons selects an operation, and only when PRTFORM is "CAC" or "PAY".
    ''' </summary>
    Private Sub Cmd0_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Btn As Object
        Dim I As Integer
        ' The TabIndex values are reset to 0–5 on every click, so the sender's TabIndex reliably
        ' tells which button was pressed.
        For I = 0 To 5
            Cmd0(I).TabIndex = I
        Next
        ' Btn is typed as Object, so reading TabIndex is a late-bound call.
        Btn = sender
        If PRTFORM = "CAC" Or PRTFORM = "PAY" Then
            If Btn.TabIndex = 0 Then
                ' Para2 and OperMode always receive the same code. Add mode also reloads Rs1,
                ' switches it to the ITMREC index and moves to the last record in that order.
                Para2 = "AD"
                OperMode = "AD"
                ControlHide()
                ControlHide2()
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
            End If
            If Btn.TabIndex = 1 Then
                Para2 = "AM"
                OperMode = "AM"
                ' BeginShow = "Y" is set only for the AM, DL and IN modes. DL and IN also clear
                ' VOTP1.
                BeginShow = "Y"
            End If
            If Btn.TabIndex = 2 Then
                VOTP1 = ""
                Para2 = "DL"
                OperMode = "DL"
                BeginShow = "Y"
            End If
            If Btn.TabIndex = 3 Then
                VOTP1 = ""
                Para2 = "IN"
                OperMode = "IN"
                BeginShow = "Y"
            End If
            If Btn.TabIndex = 4 Then
                Para2 = "PR"
                OperMode = "PR"
            End If
            If Btn.TabIndex = 5 Then
                Para2 = "XLS"
                OperMode = "XLS"
            End If
        End If
    End Sub
    ''' <summary>
    ''' The Cmd1 buttons page through the current mode's recordset: button 0 goes back one page,
    ''' button 1 goes forward one page, and button 2 runs RcrdItemSeek.
    ''' </summary>
    Private Sub Cmd1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Btn As Object
        Dim I As Integer
        For I = 0 To 5
            Cmd1(I).TabIndex = I
        Next
        Btn = sender
        If TxtR1Show = "ODQTRCD" Then
            If Btn.TabIndex = 0 Then
                ' With adSeekFirstEQ, ADO leaves the recordset at EOF when no row matches the key.
                ' That case produces the message, and PageBeginItem does not move.
                Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    DD = 1
                    ' The loop steps back at most 15 rows and records each row's key as the new
                    ' page start. For example, with 20 rows before the current start, the new
                    ' start is the key 15 rows earlier. With only 4 rows before it, the fifth
                    ' MovePrevious hits BOF, MoveNext returns to the first row, and that row's key
                    ' becomes the start.
                    Do While DD <= 15
                        Rs2.MovePrevious()
                        If Not Rs2.BOF Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                            DD = DD + 1
                        Else
                            ' MovePrevious past the first row leaves the recordset at BOF with no
                            ' current row, so it must step forward again before a field can be
                            ' read.
                            Rs2.MoveNext()
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE ! ")
                    PageBeginItem = PageBeginItem
                End If
                ' The page is redrawn whether or not the seek found the key.
                PiQtRcdShow()
            End If
            If Btn.TabIndex = 1 Then
                ' Moving forward one page just makes the current page's end key the new start, but
                ' only if that key still exists in Rs2.
                Rs2.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                PiQtRcdShow()
            End If
            If Btn.TabIndex = 2 Then
                RcrdItemSeek()
            End If
        End If
        If TxtR1Show = "CMBRCRD" Then
            If Btn.TabIndex = 0 Then
                ' In combined mode the page start is a pair of keys, PI01 and BTH01, and both are
                ' kept together. Both are passed to Seek.
                Rs27.Seek(New Object() {PageBeginItem, PageBeginItem2}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs27.EOF Then
                    DD = 1
                    ' This is the same step-back of up to 15 rows as in quote mode. Both key parts
                    ' are updated on every step, so the pair always comes from the same row.
                    Do While DD <= 15
                        Rs27.MovePrevious()
                        If Not Rs27.BOF Then
                            PageBeginItem = Rs27.Fields("PI01").Value
                            PageBeginItem2 = Rs27.Fields("BTH01").Value
                            DD = DD + 1
                        Else
                            Rs27.MoveNext()
                            PageBeginItem = Rs27.Fields("PI01").Value
                            PageBeginItem2 = Rs27.Fields("BTH01").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE ! ")
                    PageBeginItem = PageBeginItem
                    PageBeginItem2 = PageBeginItem2
                End If
                CmbRcdShow()
            End If
            ' The forward page in combined mode copies both end keys into the begin keys when the
            ' seek succeeds.
            If Btn.TabIndex = 1 Then
                Rs27.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs27.EOF Then
                    PageBeginItem = PageEndItem
                    PageBeginItem2 = PageEndItem2
                Else
                    PageBeginItem = PageBeginItem
                    PageBeginItem2 = PageBeginItem2
                End If
                CmbRcdShow()
            End If
            If Btn.TabIndex = 2 Then
                RcrdItemSeek()
            End If
        End If
        ' In the PKAM and PKAD modes, Rs1 is paged by its ITMREC key the same way. Here only
        ' PageBeginItem changes; no show routine is called from this handler.
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            If Btn.TabIndex = 0 Then
                Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE ! ")
                    PageBeginItem = PageBeginItem
                End If
            End If
            If Btn.TabIndex = 1 Then
                Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
            End If
            If Btn.TabIndex = 2 Then
            End If
        End If
    End Sub
End Class
