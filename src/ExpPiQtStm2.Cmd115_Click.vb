' Handles the command button for the order and quotation item screens, with T1 recording which
' input box was last clicked (the TxtNbr0–3 click handlers set it to 0 through 3). For T1 values 4
' and 5 with text entered, Cmd115_Click seeks the typed key in Rs2 or Rs1, stores the matched key
' in PageBeginItem, clears DGd1 and redraws the list. Otherwise, in add modes, blank inputs close
' every open recordset and return to EXPALL. In add and amend modes, a value only in TxtNbr2
' raises the Label20/Text20 prompt, and any other input runs the price lookup chosen by GoVer. The
' RsOp flags track which recordsets are open, and the Para and Para2 strings select the path.
Imports ADODB
Imports ADOX
Imports System.Data.OleDb

Imports VB = Microsoft.VisualBasic


Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hidden until needed, then placed at run time directly under LblNbr3 as the caption for
    ''' Text20.
    ''' </summary>
    Friend WithEvents Label20 As System.Windows.Forms.Label

    ''' <summary>
    ''' Receives the ITMREC of the matched record just before LOdrQtNbrAdd is called in IN mode.
    ''' </summary>
    Dim InsertRec As Double


    ''' <summary>
    ''' When T1 is 4 or 5 and a number is typed, it jumps the list to that number and stops. Otherwise it acts on the mode in Para:
    ''' return to menu, ask for a factory code, or run the price lookup.
    ''' </summary>
    Private Sub Cmd115_Click(sender As System.Object, e As System.EventArgs) Handles Cmd115.Click

        ' Any Para outside these eight values makes the click do nothing at all.
        If Para = "ODAD" Or Para = "QTAD" Or Para = "ODAM" Or Para = "QTAM" _
                    Or Para = "PIR" Or Para = "QTR" Or Para = "QTPRC" Or Para = "PIPRC" Then
            ' The work runs only when Para2 is AD, AM, DL, IN, PR or ODQTRCD. Any other Para2 does
            ' nothing.
            If Para2 <> "AD" And Para2 <> "AM" And Para2 <> "DL" And Para2 <> "IN" And Para2 <> "PR" And Para2 <> "ODQTRCD" Then
            Else
                ' Seeks in up to three tries. First an exact match. Then the key at or before the
                ' typed value, stepping one record forward. Then the key at or after it, stepping
                ' one record back. With keys 100, 200, 300: typing 150 fails the exact seek, lands
                ' on 100 and moves to 200. Typing 400 lands on 300 and moves to EOF, giving
                ' message [2]. Typing 50 fails the second seek, lands on 100 in the third and
                ' moves to BOF, giving message [3].
                If T1 = 4 Then
                    If Trim(TxtNbr4.Text) <> "" Then
                        ' Requery refreshes the rows before each Seek, and Index is set again
                        ' every time because Seek searches on the current index.
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekFirstEQ)
                        If Not Rs2.EOF Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                        Else
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs2.EOF Then
                                Rs2.MoveNext()
                                If Not Rs2.EOF Then
                                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    ' Leaves PageBeginItem as it was, so the list is redrawn from
                                    ' its previous start.
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                Rs2.Requery()
                                Rs2.Index = "PINUMBER"
                                Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                                If Not Rs2.EOF Then
                                    Rs2.MovePrevious()
                                    If Not Rs2.BOF Then
                                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If

                            End If

                        End If

                        ' Clearing T1 means the next click does not repeat the jump unless a
                        ' number box is chosen again.
                        T1 = 0

                        ' Rows are cleared first so PiQtRcdShow fills an empty grid instead of
                        ' appending.
                        DGd1.Rows.Clear()
                        PiQtRcdShow()
                        Exit Sub
                    End If
                End If

                If T1 = 5 Then
                    If Trim(TxtNbr5.Text) <> "" Then
                        ' In IN mode only an exact match counts. On a hit it calls LOdrQtNbrAdd
                        ' instead of redrawing the list, and T1 is left unchanged in this branch.
                        If Para2 = "IN" Then
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                                InsertRec = Rs1.Fields("ITMREC").Value
                                LOdrQtNbrAdd()
                            Else
                                MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                                DGd1.Rows.Clear()
                                LodrQtItemShow()
                            End If
                        Else

                            Rs1.Requery()
                            ' ItmOrCsRec decides whether the typed value is looked up as CSREC or
                            ' ITMREC. In both cases PageBeginItem takes the ITMREC field, so the
                            ' list is always positioned by item record.
                            If ItmOrCsRec = "CSREC" Then
                                Rs1.Index = "CSREC"
                            Else
                                Rs1.Index = "ITMREC"
                            End If
                            Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekFirstEQ)
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("ITMREC").Value
                            Else
                                Rs1.Requery()
                                If ItmOrCsRec = "CSREC" Then
                                    Rs1.Index = "CSREC"
                                Else
                                    Rs1.Index = "ITMREC"
                                End If
                                Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekBeforeEQ)
                                If Not Rs1.EOF Then
                                    Rs1.MoveNext()
                                    If Not Rs1.EOF Then
                                        PageBeginItem = Rs1.Fields("ITMREC").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    Rs1.Requery()
                                    If ItmOrCsRec = "CSREC" Then
                                        Rs1.Index = "CSREC"
                                    Else
                                        Rs1.Index = "ITMREC"
                                    End If
                                    Rs1.Seek(Trim(TxtNbr5.Text), SeekEnum.adSeekAfterEQ)
                                    If Not Rs1.EOF Then
                                        Rs1.MovePrevious()
                                        If Not Rs1.BOF Then
                                            PageBeginItem = Rs1.Fields("ITMREC").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If

                                End If

                            End If

                            ' Same reset, clear and redraw as in the T1 = 4 path, but using
                            ' LodrQtItemShow.
                            T1 = 0
                            DGd1.Rows.Clear()
                            LodrQtItemShow()
                        End If
                        ' Runs whenever TxtNbr5 had text, so the mode handling below is skipped.
                        Exit Sub
                    End If
                End If


                If Para = "ODAD" Or Para = "QTAD" Then

                    ' All four number boxes blank means leave this screen.
                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then

                        ' For GoVer values other than LOCAL or AZURE, each recordset's own
                        ' connection is closed with it. The other branch closes only the
                        ' recordsets. Rs1, RsAuto, Rs3 and Rs4 are closed without checking, while
                        ' RsOdst and RsQtst are closed only when their flag is Y. Each flag is set
                        ' to N after closing.
                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            Rs1.Close()
                            Conn1.Close()
                            RsOp1 = "N"

                            RsAuto.Close()
                            ConnAuto.Close()
                            RsOpAuto = "N"

                            Rs3.Close()
                            Conn3.Close()

                            RsOp3 = "N"

                            Rs4.Close()
                            Conn4.Close()
                            RsOp4 = "N"

                            If RsOpOdst = "Y" Then
                                RsOdst.Close()
                                ConnOdst.Close()
                                RsOpOdst = "N"
                            End If

                            If RsOpQtst = "Y" Then
                                RsQtst.Close()
                                ConnQtst.Close()
                                RsOpQtst = "N"
                            End If

                        Else
                            Rs1.Close()
                            RsOp1 = "N"

                            RsAuto.Close()
                            RsOpAuto = "N"

                            Rs3.Close()
                            RsOp3 = "N"

                            Rs4.Close()
                            RsOp4 = "N"

                            If RsOpOdst = "Y" Then
                                RsOdst.Close()
                                RsOpOdst = "N"
                            End If

                            If RsOpQtst = "Y" Then
                                RsQtst.Close()
                                RsOpQtst = "N"
                            End If
                        End If

                        ' CloseRsConn runs after the individual recordsets are closed.
                        Call CloseRsConn()

                        ' The form closes before EXPALL is shown, and Exit Sub stops any further
                        ' work on the closed form.
                        Me.Close()
                        EXPALL.Show()
                        Exit Sub

                    End If

                    ' This test ignores TxtNbr3, so a value in TxtNbr2 with TxtNbr0 and TxtNbr1
                    ' blank always prompts rather than running the lookup.
                    If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) <> "" Then
                        ' Label20 copies LblNbr3's left, height and width and sits just below it.
                        ' Text20 then lines up with TxtNbr3 on the same row.
                        Label20.Visible = True
                        Label20.Left = LblNbr3.Left
                        Label20.Top = LblNbr3.Top + LblNbr3.Height
                        Label20.Height = LblNbr3.Height
                        Label20.Width = LblNbr3.Width
                        Label20.Text = "以工廠號找, 請輸入工廠代碼 :"

                        Text20.Visible = True
                        Text20.Top = Label20.Top
                        Text20.Left = TxtNbr3.Left
                        Text20.Height = Label20.Height
                        ' The 1500 base width is scaled by ScrRate2.
                        Text20.Width = ScrRate2 * 1500
                        Text20.Text = ""

                        ' Stops here so the user can fill Text20 before anything else runs.
                        Exit Sub
                    End If

                    ' MFA is cleared and ScreenTurns set to 1 before either lookup routine runs.
                    MFA = ""
                    ScreenTurns = "1"
                    ' GoVer chooses the routine: PrcHighLowA (after clearing T1) unless GoVer is
                    ' LOCAL or AZURE, in which case GetPrcForLocal runs.
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        T1 = 0
                        PrcHighLowA()
                    Else
                        Call GetPrcForLocal()
                    End If


                End If

                ' In amend modes only Para2 AD or IN leads anywhere. AM, DL, PR and ODQTRCD fall
                ' through with no effect.
                If Para = "ODAM" Or Para = "QTAM" Then

                    If Para2 = "AD" Or Para2 = "IN" Then

                        If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) = "" And Trim(TxtNbr3.Text) = "" Then

                            ' Unlike add mode, blank inputs here do not close the form. They
                            ' switch Para2 and OperMode to AM and redisplay the item list.
                            Para2 = "AM"
                            OperMode = "AM"

                            T1 = 0
                            DGd1.Rows.Clear()
                            LodrQtItemShow()

                            Exit Sub

                        End If

                        ' Same factory-code prompt as in add mode, with the same layout.
                        If Trim(TxtNbr0.Text) = "" And Trim(TxtNbr1.Text) = "" And Trim(TxtNbr2.Text) <> "" Then
                            Label20.Visible = True
                            Label20.Left = LblNbr3.Left
                            Label20.Top = LblNbr3.Top + LblNbr3.Height
                            Label20.Height = LblNbr3.Height
                            Label20.Width = LblNbr3.Width
                            Label20.Text = "以工廠號找, 請輸入工廠代碼 :"

                            Text20.Visible = True
                            Text20.Top = Label20.Top
                            Text20.Left = TxtNbr3.Left
                            Text20.Height = Label20.Height
                            Text20.Width = ScrRate2 * 1500
                            Text20.Text = ""

                            Exit Sub
                        End If

                        ' Same lookup setup as in add mode.
                        MFA = ""
                        ScreenTurns = "1"

                        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                            T1 = 0
                            PrcHighLowA()
                        Else
                            Call GetPrcForLocal()
                        End If

                    Else
                    End If
                End If

            End If

        End If


    End Sub

    ''' <summary>
    ''' These four handlers only record which box was clicked. Cmd115_Click acts on T1 solely for
    ''' the values 4 and 5, so 0 to 3 lead to the mode handling instead of a jump.
    ''' </summary>
    Private Sub TxtNbr0_Click(sender As System.Object, e As System.EventArgs) Handles TxtNbr0.Click
        T1 = 0
    End Sub

    Private Sub TxtNbr1_Click(sender As System.Object, e As System.EventArgs) Handles TxtNbr1.Click
        T1 = 1
    End Sub

    Private Sub TxtNbr2_Click(sender As System.Object, e As System.EventArgs) Handles TxtNbr2.Click
        T1 = 2
    End Sub

    Private Sub TxtNbr3_Click(sender As System.Object, e As System.EventArgs) Handles TxtNbr3.Click
        T1 = 3
    End Sub

End Class
