' Handles Enter and Page Down in a shared set of number text boxes by seeking an ADO recordset
' index for the typed key and storing where a listing should start. The form-wide Para value picks
' the recordset, index and refresh routine: Rs7 with CmbRcdShow, Rs2 with PiQtRcdShow, or Rs1 with
' DeliveryListShow. Each search tries an exact Seek, then falls back to the nearest key beside the
' typed text. It writes the found key fields into PageBeginItem, and into PageBeginItem2 for
' two-field keys, before the refresh routine is called. In ADVISE mode, whether Enter searches
' depends on Rs1's current index, which the Page Down search itself changes.
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves TxtNbr0 through TxtNbr5, but only the TxtNbr4 and TxtNbr5 text is read
    ''' and sender is not used. Enter searches run only when T1 is 4, while the Page Down searches
    ''' do not test T1 at all.
    ''' </summary>
    Private Sub TxtNbr0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr5.KeyDown, TxtNbr4.KeyDown, TxtNbr3.KeyDown, TxtNbr2.KeyDown, TxtNbr1.KeyDown, TxtNbr0.KeyDown
        T1 = T1
        ' CMB mode searches Rs7 on the PINOBTH index and records both PI01 and BTH01 of the match,
        ' so the start point is a number-and-batch pair.
        If Para = "CMB" Then
            If e.KeyCode = Keys.Enter Then
                If T1 = 4 Then
                    If Trim(TxtNbr4.Text) <> "" Then
                        ' Requery refreshes Rs7 before the index is set and Seek runs; a failed
                        ' exact Seek leaves the recordset at EOF, which the next test relies on.
                        Rs7.Requery()
                        Rs7.Index = "PINOBTH"
                        Rs7.Seek(Trim(TxtNbr4.Text))
                        If Not Rs7.EOF Then
                            PageBeginItem = Rs7.Fields("PI01").Value
                            PageBeginItem2 = Rs7.Fields("BTH01").Value
                        Else
                            Rs7.Requery()
                            Rs7.Index = "PINOBTH"
                            ' adSeekBeforeEQ lands on the last key at or before the typed text,
                            ' and MoveNext then steps to the first key after it. For example, with
                            ' PI01 keys 100, 200, 300 and text 150, the cursor lands on 100 and
                            ' moves to 200.
                            Rs7.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs7.EOF Then
                                Rs7.MoveNext()
                                If Not Rs7.EOF Then
                                    ' The following key is accepted only if it begins with the
                                    ' typed text, so this acts as a prefix match: text A12 accepts
                                    ' A1205 but rejects B001 and keeps the previous start values.
                                    If Mid(Rs7.Fields("PI01").Value, 1, Len(Trim(TxtNbr4.Text))) = Trim(TxtNbr4.Text) Then
                                        PageBeginItem = Rs7.Fields("PI01").Value
                                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                                    Else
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
                                ' Unlike the other modes, CMB has no adSeekAfterEQ fallback here;
                                ' the message is shown and the start values stay as they were.
                                MsgBox("找不到此種系列的編號 [2-1] ! 請再試別的 !! ")
                            End If
                        End If
                        ' CmbRcdShow runs after every non-empty Enter search, whether a key was
                        ' found or not.
                        Call CmbRcdShow()
                    End If
                End If
            End If
        End If
        ' NOCMB mode repeats the search on Rs2 with the single-field PINUMBER index and sets only
        ' PageBeginItem; no prefix check is made, so any following key is accepted.
        If Para = "NOCMB" Then
            If e.KeyCode = Keys.Enter Then
                If T1 = 4 Then
                    If Trim(TxtNbr4.Text) <> "" Then
                        Rs2.Requery()
                        Rs2.Index = "PINUMBER"
                        Rs2.Seek(Trim(TxtNbr4.Text))
                        If Not Rs2.EOF Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                        Else
                            Rs2.Requery()
                            Rs2.Index = "PINUMBER"
                            ' With keys 100, 200, 300, text 350 lands on 300 and MoveNext reaches
                            ' EOF, giving message [2]; text 150 yields 200.
                            Rs2.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs2.EOF Then
                                Rs2.MoveNext()
                                If Not Rs2.EOF Then
                                PageBeginItem = Rs2.Fields("PINUMBER").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                End If
                            Else
                                ' When no key is at or before the text, the search reseeks with
                                ' adSeekAfterEQ to the first key at or after it and steps back one
                                ' record, reporting [3] if that step passes BOF.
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
                                    ' Neither direction found a key, so PageBeginItem keeps its
                                    ' earlier value when PiQtRcdShow runs.
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If
                            End If

                        End If
                        Call PiQtRcdShow()
                    End If
                End If
            End If
        End If
        ' ADVISE mode works on Rs1 and reacts to two keys: Enter searches by PINUMBER, and Page
        ' Down searches by the FCTY index, optionally together with a delivery date.
        If Para = "ADVISE" Then
            If e.KeyCode = Keys.Enter Then
                ' Enter searches only while Rs1's index is PINUMBER. A Page Down search with
                ' TxtNbr4 filled sets the index to FCTY, so while it stays FCTY, Enter only moves
                ' focus between TxtNbr4 and TxtNbr5.
                If Rs1.Index = "PINUMBER" Then
                    If T1 = 4 Then
                        If Trim(TxtNbr4.Text) <> "" Then
                            Rs1.Requery()
                            Rs1.Index = "PINUMBER"
                            Rs1.Seek(Trim(TxtNbr4.Text))
                            If Not Rs1.EOF Then
                                PageBeginItem = Rs1.Fields("PINUMBER").Value
                            Else
                                Rs1.Requery()
                                Rs1.Index = "PINUMBER"
                                Rs1.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                                If Not Rs1.EOF Then
                                    Rs1.MoveNext()
                                    If Not Rs1.EOF Then
                                        PageBeginItem = Rs1.Fields("PINUMBER").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                    End If
                                Else
                                    Rs1.Requery()
                                    Rs1.Index = "PINUMBER"
                                    Rs1.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                                    If Not Rs1.EOF Then
                                        Rs1.MovePrevious()
                                        If Not Rs1.BOF Then
                                            PageBeginItem = Rs1.Fields("PINUMBER").Value
                                        Else
                                            MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                            PageBeginItem = PageBeginItem
                                        End If
                                    Else
                                        MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                    End If
                                End If

                            End If
                            Call DeliveryListShow()
                        End If
                    End If
                Else
                    ' T1 of 4 sends focus to TxtNbr5 and T1 of 5 sends it back to TxtNbr4, letting
                    ' Enter toggle between the two fields.
                    If T1 = 4 Then TxtNbr5.Focus()
                    If T1 = 5 Then TxtNbr4.Focus()
                End If
            End If
            ' Keys.Next is the Page Down key.
            If e.KeyCode = Keys.Next Then
                ' A valid date in TxtNbr5 makes the seek use a two-part FCTY key of TxtNbr4 text
                ' and that date; otherwise only the TxtNbr4 text is given as the key.
                If Trim(TxtNbr5.Text) <> "" And IsDate(TxtNbr5.Text) Then
                    ' BB1 keeps the date text as typed, while CDate converts it separately for
                    ' each seek below.
                    BB1 = TxtNbr5.Text
                    If Trim(TxtNbr4.Text) <> "" Then
                        Rs1.Requery()
                        Rs1.Index = "FCTY"
                        ' Seek takes a multi-column key as an Object array in index column order,
                        ' here the FCTY text then the date; FCTY and DELDTE of the match become
                        ' the two start values.
                        Rs1.Seek(New Object() {Trim(TxtNbr4.Text), CDate(TxtNbr5.Text)})
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields("FCTY").Value
                            PageBeginItem2 = Rs1.Fields("DELDTE").Value
                        Else
                            Rs1.Requery()
                            Rs1.Index = "FCTY"
                            Rs1.Seek(New Object() {Trim(TxtNbr4.Text), CDate(TxtNbr5.Text)}, SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("FCTY").Value
                                    PageBeginItem2 = Rs1.Fields("DELDTE").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                    PageBeginItem2 = PageBeginItem2
                                End If
                            Else
                                Rs1.Requery()
                                Rs1.Index = "FCTY"
                                ' The fallback order matches the Enter search: exact key, then the
                                ' record after the nearest lower key, then the record before the
                                ' nearest higher key.
                                Rs1.Seek(New Object() {Trim(TxtNbr4.Text), CDate(TxtNbr5.Text)}, SeekEnum.adSeekAfterEQ)
                                If Not Rs1.EOF Then
                                    Rs1.MovePrevious()
                                    If Not Rs1.BOF Then
                                        PageBeginItem = Rs1.Fields("FCTY").Value
                                        PageBeginItem2 = Rs1.Fields("DELDTE").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                        PageBeginItem2 = PageBeginItem2
                                    End If
                                Else
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If
                        Call DeliveryListShow()
                    Else
                        PageBeginItem = PageBeginItem
                        PageBeginItem2 = PageBeginItem2
                        ' With TxtNbr4 empty no seek runs, so DeliveryListShow is called with the
                        ' start values left from before.
                        Call DeliveryListShow()
                    End If
                Else
                    If Trim(TxtNbr4.Text) <> "" Then
                        Rs1.Requery()
                        Rs1.Index = "FCTY"
                        ' Without a usable date, Seek gets just the FCTY text as its key value,
                        ' and the DELDTE of whichever record is found becomes PageBeginItem2.
                        Rs1.Seek(Trim(TxtNbr4.Text))
                        If Not Rs1.EOF Then
                            PageBeginItem = Rs1.Fields("FCTY").Value
                            PageBeginItem2 = Rs1.Fields("DELDTE").Value
                        Else
                            Rs1.Requery()
                            Rs1.Index = "FCTY"
                            Rs1.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekBeforeEQ)
                            If Not Rs1.EOF Then
                                Rs1.MoveNext()
                                If Not Rs1.EOF Then
                                    PageBeginItem = Rs1.Fields("FCTY").Value
                                    PageBeginItem2 = Rs1.Fields("DELDTE").Value
                                Else
                                    MsgBox("找不到此種系列的編號 [2] ! 請再試別的 !! ")
                                    PageBeginItem = PageBeginItem
                                    PageBeginItem2 = PageBeginItem2
                                End If
                            Else
                                Rs1.Requery()
                                Rs1.Index = "FCTY"
                                Rs1.Seek(Trim(TxtNbr4.Text), SeekEnum.adSeekAfterEQ)
                                If Not Rs1.EOF Then
                                    Rs1.MovePrevious()
                                    If Not Rs1.BOF Then
                                        PageBeginItem = Rs1.Fields("FCTY").Value
                                        PageBeginItem2 = Rs1.Fields("DELDTE").Value
                                    Else
                                        MsgBox("找不到此種系列的編號 [3] ! 請再試別的 !! ")
                                        PageBeginItem = PageBeginItem
                                        PageBeginItem2 = PageBeginItem2
                                    End If
                                Else
                                    ' Neither seek direction found a key, so both start values
                                    ' keep their earlier contents before the list is redrawn.
                                    MsgBox("找不到此種系列的編號 [1] ! 請再試別的 !! ")
                                End If
                            End If
                        End If
                        Call DeliveryListShow()
                    Else
                        PageBeginItem = PageBeginItem
                        PageBeginItem2 = PageBeginItem2
                        ' As in the dated branch, an empty TxtNbr4 skips the search and redraws
                        ' the list from the existing start values.
                        Call DeliveryListShow()
                    End If
                End If
            End If
        End If
    End Sub
End Class
