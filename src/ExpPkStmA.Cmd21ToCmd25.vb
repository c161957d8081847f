' Saves and navigates the record-editing view of this form over the ADO recordset Rs1, sharing
' state with other routines through the ExpTableStru structure. Cmd21 writes the edited text boxes
' into the current row and normalises nulls. It derives MEA, commits the row and copies it into
' ExpTableStru. It then calls ExpOdrToHistory and the status routines, which read that structure,
' and switches the view to "TWO". Cmd22 and Cmd24 return to the "ONE" grid view, and Cmd23 steps
' the horizontal screen position. The OneTwo flag records which view is active.
Imports ADODB
Imports ADOX
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the record being edited, then pushes its values to the history and status routines.
    ''' </summary>
    Private Sub Cmd21_Click(sender As System.Object, e As System.EventArgs) Handles Cmd21.Click
        ' Fields with an index up to SeeCol have matching Text1{i} and Label1{i} controls on the
        ' form. Later fields are not shown, and their nulls are only filled in.
        For i = 0 To Rs1.Fields.Count - 1
            If i <= ExpTableStru.SeeCol Then
                If IsDBNull(Me.Controls("Text1" & i).Text) = True Then
                    ' Type 202 is the ADO adVarWChar string type. String fields get an empty
                    ' string and other fields get 0, except ITMREC, which is left alone.
                    If Rs1.Fields(i).Type = 202 Then
                        Me.Controls("Text1" & i).Text = ""
                    Else
                        If Not Rs1.Fields(i).Name = "ITMREC" Then
                            Me.Controls("Text1" & i).Text = 0
                        End If
                    End If
                Else
                    ' Text in a non-string field that is not numeric is replaced by 0 before it is
                    ' assigned to the field.
                    If Not Rs1.Fields(i).Type = 202 Then
                        If IsNumeric(Me.Controls("Text1" & i).Text) = False Then
                            Me.Controls("Text1" & i).Text = 0
                        End If
                    Else
                        If Trim(Me.Controls("Text1" & i).Text) = "" Then
                            Me.Controls("Text1" & i).Text = ""
                        End If
                    End If
                End If
                Rs1.Fields(i).Value = Me.Controls("Text1" & i).Text
            Else
                ' Hidden fields that are null become "" or 0, so the reads into ExpTableStru below
                ' get a value rather than DBNull.
                If IsDBNull(Rs1.Fields(i).Value) = True Then
                    If Rs1.Fields(i).Type = 202 Then
                        Rs1.Fields(i).Value = ""
                    Else

                        Rs1.Fields(i).Value = 0
                    End If
                End If
            End If
            ' MEA is derived only when it is null or 0 and both Text117 and Text118 are positive
            ' numbers. For example, Text118 "1.5" and Text117 "4" give 0.375. The text box is
            ' updated as well, so the screen matches the record.
            If Rs1.Fields(i).Name = "MEA" Then
                If Not Trim(Text117.Text) = "" And Not Trim(Text118.Text) = "" Then
                    If IsDBNull(Rs1.Fields(i).Value) = True OrElse Rs1.Fields(i).Value = 0 Then
                        If IsNumeric(Text117.Text) = True AndAlso Text117.Text > 0 Then
                            If IsNumeric(Text118.Text) = True AndAlso Text118.Text > 0 Then
                                Rs1.Fields("MEA").Value = Math.Round(Text118.Text / Text117.Text, 4)
                                Me.Controls("Text1" & i).Text = Math.Round(Text118.Text / Text117.Text, 4)
                            End If
                        End If
                    End If
                End If
            End If
            ' A null FCTY becomes "", so the Trim tests on MFA below work on a string.
            If Rs1.Fields(i).Name = "FCTY" Then
                If IsDBNull(Rs1.Fields(i).Value) = True Then
                    Rs1.Fields(i).Value = ""
                End If
            End If
        Next
        ' Commits the row before Rs1MoreUpdate runs and before the values are copied out.
        Rs1.Update()
        Call Rs1MoreUpdate()
        ' Snapshots the saved row into ExpTableStru. The ExpOdrToHistory and status routines
        ' called below read this shared structure.
        ExpTableStru.REC = Rs1.Fields("ITMREC").Value
        ExpTableStru.MNBR = Rs1.Fields("NBR").Value
        ExpTableStru.MON = Rs1.Fields("OURNBR").Value
        ExpTableStru.PIN = Rs1.Fields("PINBR").Value
        ExpTableStru.FNBR = Rs1.Fields("FCTYNBR").Value
        ExpTableStru.PIN = Rs1.Fields("PINBR").Value
        ExpTableStru.MBND = Rs1.Fields("BRAND").Value
        ExpTableStru.MDLA = Rs1.Fields("MODELA").Value
        ExpTableStru.MDLB = Rs1.Fields("MODELB").Value
        ExpTableStru.MYE = Rs1.Fields("YEA").Value
        ExpTableStru.MDS1 = Rs1.Fields("DES1").Value
        ExpTableStru.MDS2 = Rs1.Fields("DES2").Value
        ExpTableStru.MDS3 = Rs1.Fields("DES3").Value
        ExpTableStru.MDS4 = Rs1.Fields("DES4").Value
        ExpTableStru.MDS5 = Rs1.Fields("DES5").Value
        ExpTableStru.MDS6 = Rs1.Fields("DES6").Value
        ExpTableStru.MDS7 = Rs1.Fields("DES7").Value
        ExpTableStru.MDS8 = Rs1.Fields("DES8").Value
        ExpTableStru.MDS9 = Rs1.Fields("DES9").Value
        ExpTableStru.MDS10 = Rs1.Fields("DES10").Value
        ExpTableStru.MDP1 = Rs1.Fields("DESP1").Value
        ExpTableStru.MDP2 = Rs1.Fields("DESP2").Value
        ExpTableStru.MDP3 = Rs1.Fields("DESP3").Value
        ExpTableStru.MDP4 = Rs1.Fields("DESP4").Value
        ExpTableStru.MDP5 = Rs1.Fields("DESP5").Value
        ExpTableStru.MDP6 = Rs1.Fields("DESP6").Value
        ExpTableStru.MDP7 = Rs1.Fields("DESP7").Value
        ExpTableStru.MDP8 = Rs1.Fields("DESP8").Value
        ExpTableStru.MDP9 = Rs1.Fields("DESP9").Value
        ExpTableStru.MDP10 = Rs1.Fields("DESP10").Value
        ExpTableStru.MQ = Rs1.Fields("QTY").Value
        ExpTableStru.MU = Rs1.Fields("UNIT").Value
        ExpTableStru.MQUP = Rs1.Fields("QUP").Value
        ExpTableStru.MUP = Rs1.Fields("UP").Value
        ExpTableStru.MFA = Rs1.Fields("FCTY").Value
        ExpTableStru.MC = Rs1.Fields("CST").Value
        ExpTableStru.MNOW = Rs1.Fields("CST").Value
        ExpTableStru.MPIC = Rs1.Fields("PICST").Value
        ExpTableStru.MMEA = Rs1.Fields("MEA").Value
        ExpTableStru.MPQ = Rs1.Fields("QNTY").Value
        ExpTableStru.MCFT = Rs1.Fields("PACK").Value
        ExpTableStru.MNW = Rs1.Fields("NW").Value
        ExpTableStru.MGW = Rs1.Fields("GW").Value
        ExpTableStru.TODBS = "Y"
        ' Propagation needs both NBR and OURNBR to be non-blank. The factory routines also need
        ' FCTY. The customer and country routines run when PICST or QUP is non-zero or a factory
        ' is given.
        If Not Trim(ExpTableStru.MNBR) = "" And Not Trim(ExpTableStru.MON) = "" Then
            If Not Trim(ExpTableStru.MFA) = "" Then
                ExpOdrToHistory.FAMD = "Y"
                Call ExpOdrToHistory.PiToMdb()
                Call ExpOdrToHistory.PiToFcty()
            End If
            If ExpTableStru.MPIC <> 0 Or Not Trim(ExpTableStru.MFA) = "" Or ExpTableStru.MQUP <> 0 Then
                Call ExpOdrToHistory.PiToCstm()
                Call ExpOdrToHistory.PiToCnty()
            End If
        End If
        ' Status routines run only when QTY or QUP is non-zero. The order-status routine also
        ' needs MPUMK to be "P", a value this method does not set.
        If ExpTableStru.MQ <> 0 Or ExpTableStru.MQUP <> 0 Then
            Call ItemToQtstatu()
            If ExpTableStru.MPUMK = "P" Then
                Call ItemToOdstatu()
            End If
        End If
        ' Marks the detail view as active before RorL redraws it.
        ExpTableStru.OneTwo = "TWO"
        Call RorL()
    End Sub
    ''' <summary>
    ''' Leaves the editor, hiding its labels and text boxes and copying their values into Rs1. No
    ''' Update is called, so the edits stay pending on the recordset.
    ''' </summary>
    Private Sub Cmd22_Click(sender As System.Object, e As System.EventArgs) Handles Cmd22.Click
        For i = 0 To ExpTableStru.SeeCol Step 1
            Me.Controls("Label1" & i).Visible = False
            Me.Controls("Text1" & i).Visible = False
        Next
        For i = 0 To ExpTableStru.SeeCol Step 1
            If IsDBNull(Me.Controls("Text1" & i).Text) = True Then
                If Rs1.Fields(i).Type = 202 Then
                    Me.Controls("Text1" & i).Text = ""
                Else
                    If Not Rs1.Fields(i).Name = "ITMREC" Then
                        Me.Controls("Text1" & i).Text = 0
                    End If
                End If
            Else
                If Not Rs1.Fields(i).Type = 202 Then
                    If IsNumeric(Me.Controls("Text1" & i).Text) = False Then
                        Me.Controls("Text1" & i).Text = 0
                    End If
                End If
            End If
            Rs1.Fields(i).Value = Me.Controls("Text1" & i).Text
        Next
        ' Switches back to the grid view and refreshes it through Dgd1Refresh.
        ExpTableStru.OneTwo = "ONE"
        DGd3.Visible = False
        Cmd24.Visible = False
        Dgd1Refresh()

    End Sub

    ''' <summary>
    ''' Moves the visible column screen one step to the right.
    ''' </summary>
    Private Sub Cmd23_Click(sender As System.Object, e As System.EventArgs) Handles Cmd23.Click

        ' NowScr is capped at 6 and at AllScr. At the limit, a message box is shown and NowScr is
        ' clamped to AllScr instead of incremented.
        If ExpTableStru.NowScr < 6 And ExpTableStru.NowScr < ExpTableStru.AllScr Then
            ExpTableStru.NowScr = ExpTableStru.NowScr + 1
            Call RorL()
        Else
            MsgBox("已經移到最右邊了 !!!")
            ExpTableStru.NowScr = ExpTableStru.AllScr
        End If
    End Sub

    ''' <summary>
    ''' Closes the detail grid and returns to the "ONE" view without touching Rs1.
    ''' </summary>
    Private Sub Cmd24_Click(sender As System.Object, e As System.EventArgs) Handles Cmd24.Click
        Me.Cmd24.Visible = False
        Me.DGd3.Visible = False
        ExpTableStru.OneTwo = "ONE"
        Call Dgd1Refresh()
    End Sub

    ''' <summary>
    ''' The handler is empty, so clicking Cmd25 has no effect.
    ''' </summary>
    Private Sub Cmd25_Click(sender As System.Object, e As System.EventArgs) Handles Cmd25.Click

    End Sub

End Class
