' Handles Enter in the number box by finding where a paged listing should start, searching the
' recordset that matches the mode in Para: Rs7 for CMB, Rs2 for NOCMB and Rs12 for PKBTHMEA. Each
' mode first seeks the typed text as an exact key, and if that fails it takes the nearest
' following key. The result goes into the shared PageBeginItem, and also into PageBeginItem2 for
' the two PINOBTH modes. A failed search shows a message and leaves the start values unchanged.
' The mode's display routine then runs from those fields.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Private Sub TxtNbr4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr4.KeyDown
        If Para = "CMB" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr4.Text) <> "" Then
                    ' Requery reloads the rows so the search sees current data. The Index is set
                    ' afterward because ADO's Seek works on the recordset's current Index.
                    Rs7.Requery()
                    Rs7.Index = "PINOBTH"
                    Rs7.Seek(Trim(TxtNbr4.Text))
                    If Not Rs7.EOF Then
                        PageBeginItem = Rs7.Fields("PI01").Value
                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                    Else
                        Rs7.Requery()
                        Rs7.Index = "PINOBTH"
                        ' adSeekBeforeEQ lands on the largest key at or below the text, and
                        ' MoveNext then steps to the key above it. For example, typing A12 with
                        ' keys A11 and A120 lands on A11 and moves to A120, which passes the
                        ' prefix test. If the next key were A13, the test would fail.
                        Rs7.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Not Rs7.EOF Then
                            Rs7.MoveNext()
                            If Not Rs7.EOF Then
                                If Mid(Rs7.Fields("PI01").Value, 1, Len(Trim(TxtNbr4.Text))) = Trim(TxtNbr4.Text) Then
                                    PageBeginItem = Rs7.Fields("PI01").Value
                                    PageBeginItem2 = Rs7.Fields("BTH01").Value
                                Else
                                    ' This mode accepts only keys that begin with the typed text.
                                    ' Otherwise it shows a message and keeps both start values,
                                    ' and the bracketed code tells which branch failed.
                                    MsgBox("找不到此種系列的編號 [1-1] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                    PageBeginItem2 = PageBeginItem2
                                End If
                            Else
                                MsgBox("找不到此種系列的編號 [1-2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                                PageBeginItem2 = PageBeginItem2
                            End If
                        Else
                            ' Unlike the other two modes, this mode has no after-key fallback when
                            ' no key sorts at or before the text.
                            MsgBox("找不到此種系列的編號 [2-1] ! 請再試別的 !! ")
                        End If
                    End If
                    ' Runs after every non-blank lookup, including failed ones, so the display
                    ' uses whatever start values are held now.
                    CmbRcdShow()
                End If
            End If
        End If
        If Para = "NOCMB" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr4.Text) <> "" Then
                    Rs2.Requery()
                    Rs2.Index = "PINUMBER"
                    Rs2.Seek(Trim(TxtNbr4.Text))
                    If Not Rs2.EOF Then
                        ' This index has a single key, so only PageBeginItem is set.
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                    Else
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Not Rs2.EOF Then
                            ' The next key is taken without a prefix test, so any number sorting
                            ' after the text becomes the start. For example, typing B5 with keys
                            ' B4 and C1 starts at C1.
                            Rs2.MoveNext()
                            If Not Rs2.EOF Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            ' Fallback for when no key sorts at or before the text. It finds the
                            ' first key at or after it, then steps back one; stepping back past
                            ' the first key returns to it.
                            Rs2.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekAfterEQ)
                            If Not Rs2.EOF Then
                                Rs2.MovePrevious()
                                If Rs2.BOF Then Rs2.MoveFirst()
                                If Not Rs2.BOF Then
                                    PageBeginItem = Rs2.Fields("PINUMBER").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                ' Both seeks failed, so no key sorts either at or before the text
                                ' or at or after it, which means the index has no rows to start
                                ' from.
                                MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                            End If
                        End If
                    End If
                    PiQtRcdShow()
                End If
            End If
        End If
        ' Uses the same search steps as NOCMB, but runs them on Rs12 with the batch index and sets
        ' both start values as CMB does.
        If Para = "PKBTHMEA" Then
            If e.KeyCode = Keys.Enter Then
                If Trim(TxtNbr4.Text) <> "" Then
                    Rs12.Requery()
                    Rs12.Index = "PINOBTH"
                    Rs12.Seek(Trim(TxtNbr4.Text))
                    If Not Rs12.EOF Then
                        PageBeginItem = Rs12.Fields("PI01").Value
                        PageBeginItem2 = Rs12.Fields("BTH01").Value
                    Else
                        Rs12.Requery()
                        Rs12.Index = "PINOBTH"
                        Rs12.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekBeforeEQ)
                        If Not Rs12.EOF Then
                            Rs12.MoveNext()
                            If Not Rs12.EOF Then
                                PageBeginItem = Rs12.Fields("PI01").Value
                                PageBeginItem2 = Rs12.Fields("BTH01").Value
                            Else
                                MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                PageBeginItem = PageBeginItem
                            End If
                        Else
                            Rs12.Requery()
                            Rs12.Index = "PINOBTH"
                            Rs12.Seek(Trim(TxtNbr4.Text), ADODB.SeekEnum.adSeekAfterEQ)
                            If Not Rs12.EOF Then
                                Rs12.MovePrevious()
                                If Rs12.BOF Then Rs12.MoveFirst()
                                If Not Rs12.BOF Then
                                    PageBeginItem = Rs12.Fields("PI01").Value
                                    PageBeginItem2 = Rs12.Fields("BTH01").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                            End If
                        End If
                    End If
                    BthMeaRcdShow()
                End If
            End If
        End If
    End Sub
End Class
