' Deletes the accounts-receivable detail entry selected in grid Dgd9, then refreshes the grid.
' Dgd9deleteOLD copies the selected row into form-level fields and opens any of Rs12 to Rs17 whose
' open flag is not "Y". It removes every consecutive record sharing the row's WATERNO from Rs12,
' Rs13 and Rs17, and calls RS14delete between Rs13 and Rs17. The shared KeyDo flag controls each
' deletion loop, and Rs17's final value picks what Dgd9 shows next. Two button handlers either
' guard a deletion or clear the grid and reload it through DGD9InSearch.
Imports System.Data.OleDb
Imports ADODB
Imports System.Data.Odbc
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    '單身刪除
    Sub Dgd9deleteOLD() 'RS9 DGD9DELETE 有必要為了登錄要存變數
        ' Copies cells 0 to 14 of the current row into the form fields; CStr turns the date and
        ' amount cells into text, while the other cells are assigned as they are.
        MAdoOdrAcntAR9ACCT4 = Dgd9.Item(0, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9ARDATEPOSINO = Dgd9.Item(1, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9ARDATE = CStr(Dgd9.Item(2, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAR9ARDATEPOSILI = Dgd9.Item(3, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9ARDATEP = CStr(Dgd9.Item(4, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAR9ARDATEA = CStr(Dgd9.Item(5, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAR9CODE = Dgd9.Item(6, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9SNME = Dgd9.Item(7, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9PINUMBER = Dgd9.Item(8, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9PKNO = Dgd9.Item(9, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9UNINVATAR = CStr(Dgd9.Item(10, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAR9UNINVAMTARNO = Dgd9.Item(11, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9ITMREC = CStr(Dgd9.Item(12, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAR9WATERNO = Dgd9.Item(13, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9WATERITMREC = CStr(Dgd9.Item(14, Dgd9.CurrentRow.Index).Value)
        ' A second copy of the WATERNO cell is needed because MAdoOdrAcntAR9WATERNO is overwritten
        ' further down, while every deletion loop compares against this copy.
        OMAdoOdrAcntAR9WATERNO = Dgd9.Item(13, Dgd9.CurrentRow.Index).Value
        MADOPIMORETLE = MAdoOdrAcntAR9CODE
        ' Each recordset is opened only when its flag is not "Y", so a recordset that is already
        ' open is not opened again.
        If RsOp12 = "Y" Then
        Else
            Call OpenRS12()
        End If
        If RsOp14 = "Y" Then
        Else
            Call OpenRS14()
        End If
        If RsOp13 = "Y" Then
        Else
            Call OpenRS13()
        End If
        If RsOp15 = "Y" Then
        Else
            Call OpenRS15()
        End If
        If RsOp16 = "Y" Then
        Else
            Call OpenRS16()
        End If
        If RsOp17 = "Y" Then
        Else
            Call OpenRS17()
        End If
        'RS12 單身AR資料檔
        Rs12.Requery()
        ' Seek uses the current index, so the index has to be set to WATERNO after the Requery and
        ' before the Seek.
        Rs12.Index = "WATERNO"
        ' EOF and BOF both true means the recordset has no rows.
        If Rs12.EOF And Rs12.BOF Then
            MsgBox("DGD12 RS12中沒有任何一筆資料")
        Else
            ' adSeekFirstEQ lands on the first record whose key matches; if no record matches, the
            ' cursor sits at EOF.
            Rs12.Seek(MAdoOdrAcntAR9WATERNO, SeekEnum.adSeekFirstEQ)
            If Rs12.EOF Or Rs12.BOF Then
                MsgBox("DGD12 沒有找到RS12中有這筆資料")
            Else
                KeyDo = ""
                ' The loop deletes the current record and steps forward, and it goes on while the
                ' next record still carries the same WATERNO.
                While Not KeyDo = "N"
                    Rs12.Delete(AffectEnum.adAffectCurrent)
                    If Rs12.EOF And Rs12.BOF Then
                        KeyDo = "N"
                        Rs12.Update()
                    Else
                        If Rs12.EOF And Rs12.BOF Then
                        Else
                            ' After Delete the cursor still points at the deleted row; MoveNext
                            ' brings it to the next record so that its WATERNO can be compared.
                            Rs12.MoveNext()
                            Rs12.Update()
                        End If
                        If Rs12.EOF Or Rs12.BOF Then
                            KeyDo = "N"
                            Rs12.Update()
                        Else
                            If Rs12.Fields("WATERNO").Value = OMAdoOdrAcntAR9WATERNO Then
                                KeyDo = ""
                                Rs12.Update()
                            Else
                                KeyDo = "N"
                                Rs12.Update()
                            End If
                        End If
                    End If
                End While
            End If
        End If
        'RS13 單身AR沖帳檔
        Rs13.Requery()
        Rs13.Index = "WATERNO"
        If Rs13.EOF And Rs13.BOF Then
            MsgBox("DGD12 rs13中沒有任何一筆資料")
        Else
            ' Same seek-and-delete pass as for Rs12, applied to Rs13.
            Rs13.Seek(MAdoOdrAcntAR9WATERNO, SeekEnum.adSeekFirstEQ)
            If Rs13.EOF Or Rs13.BOF Then
                MsgBox("DGD12 沒有找到rs13中有這筆資料")
            Else
                KeyDo = ""
                While Not KeyDo = "N"
                    Rs13.Delete(AffectEnum.adAffectCurrent)
                    If Rs13.EOF And Rs13.BOF Then
                        KeyDo = "N"
                        Rs13.Update()
                    Else
                        If Rs13.EOF And Rs13.BOF Then
                        Else
                            Rs13.MoveNext()
                            Rs13.Update()
                        End If
                        If Rs13.EOF Or Rs13.BOF Then
                            KeyDo = "N"
                            Rs13.Update()
                        Else
                            If Rs13.Fields("WATERNO").Value = OMAdoOdrAcntAR9WATERNO Then
                                KeyDo = ""
                                Rs13.Update()
                            Else
                                KeyDo = "N"
                                Rs13.Update()
                            End If
                        End If
                    End If
                End While
            End If
        End If
        RS14delete()
        'RS17 單身發票檔
        Rs17.Requery()
        Rs17.Index = "WATERNO"
        If Rs17.EOF And Rs17.BOF Then
            MsgBox("DGD12 RS17中沒有任何一筆資料")
        Else
            Rs17.Seek(MAdoOdrAcntAR9WATERNO, SeekEnum.adSeekFirstEQ)
            If Rs17.EOF Or Rs17.BOF Then
                MsgBox("DGD12 沒有找到RS17中有這筆資料")
            Else
                KeyDo = ""
                ' Rs17's loop records why it stopped: "N" means the recordset became empty, "M"
                ' means the pass ran past the last record, and "P" means the next record has
                ' another WATERNO. For example, with index order A1, A2, A2, A3 and A2 selected,
                ' both A2 rows are deleted and the loop stops on A3 with "P".
                While Not (KeyDo = "N" Or KeyDo = "P" Or KeyDo = "M")
                    Rs17.Delete(AffectEnum.adAffectCurrent)
                    If Rs17.EOF And Rs17.BOF Then
                        KeyDo = "N"
                        Rs17.Update()
                    Else
                        If Rs17.EOF And Rs17.BOF Then
                        Else
                            Rs17.MoveNext()
                            Rs17.Update()
                        End If
                        If Rs17.EOF Or Rs17.BOF Then
                            KeyDo = "M"
                            Rs17.Update()
                        Else
                            If Rs17.Fields("WATERNO").Value = OMAdoOdrAcntAR9WATERNO Then
                                KeyDo = ""
                                Rs17.Update()
                            Else
                                KeyDo = "P"
                                Rs17.Update()
                            End If
                        End If
                    End If
                End While
            End If
        End If
        ' With "P" the cursor rests on the following entry, so DGD9In presumably shows that entry.
        ' If the Rs17 seek never ran, KeyDo keeps the value left by the earlier steps.
        If KeyDo = "P" Then
            Call DGD9In()
        Else
            If KeyDo = "M" Then
                ' With "M" no later record is left, so the last record in WATERNO order becomes
                ' the one displayed, and if Rs17 is now empty the grid and text boxes are cleared.
                MAdoOdrAcntAR9WATERNO = ""
                If Rs17.EOF And Rs17.BOF Then
                    Dgd9.Rows.Clear()
                    TextBox1.Text = ""
                    TextBox2.Text = ""
                    TextBox3.Text = ""
                    TextBox4.Text = ""
                Else
                    Rs17.Requery()
                    Rs17.Index = "WATERNO"
                    If Rs17.EOF And Rs17.BOF Then
                        Dgd9.Rows.Clear()
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox4.Text = ""
                    Else
                        Rs17.MoveLast()
                        MAdoOdrAcntAR9WATERNO = Rs17.Fields("WATERNO").Value
                        Call DGD9In()
                    End If
                End If
            Else
                If KeyDo = "N" Then
                    Dgd9.Rows.Clear()
                    TextBox1.Text = ""
                    TextBox2.Text = ""
                    TextBox3.Text = ""
                    TextBox4.Text = ""
                End If
            End If
        End If
        ' The balance is recomputed on every path, including the paths where nothing was found to
        ' delete.
        Call ARBalance()
        ' KeyDo is reset because other routines share it.
        KeyDo = ""
    End Sub
    ''' <summary>
    ''' Deletion is refused when Rs14 holds no rows or any of the four text boxes is empty.
    ''' </summary>
    Private Sub Cmd906_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd906.MouseClick
        If Rs14.EOF And Rs14.BOF Then
            MsgBox("無法刪除")
        Else
            If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Then
                MsgBox("沒有號碼")
            Else
                Call Dgd9delete()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The grid is cleared first so that DGD9InSearch fills it from an empty state.
    ''' </summary>
    Private Sub Cmd93_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Cmd93.MouseClick
        Dgd9.Rows.Clear()
        Call DGD9InSearch()
    End Sub
End Class
