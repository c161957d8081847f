' Removes the accounting entries for the Dgd9 row the user has selected, then refreshes the form.
' Dgd9deleteOLD copies that row's cells into form-level fields and opens any of recordsets Rs32 to
' Rs37 whose RsOp flag is not "Y". It then deletes every consecutive record matching the row's
' WATERNO from Rs32, Rs33 and Rs37, and calls Rs34delete for Rs34. The value KeyDo holds after the
' Rs37 pass decides how the grid is reloaded or cleared before ARBalance runs. The two button
' handlers guard and start a delete, or clear the grid and start a search.
Imports ADODB
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Public Sub Dgd9deleteOLD()
        ' Cells are read by column position, 0 to 14, from the current row. CurrentRow must not be
        ' Nothing. Columns 2, 4, 5, 10, 12 and 14 must hold text that CDate or CDbl can convert,
        ' or the conversion throws before anything is deleted.
        MAdoOdrAcntAP9ACCT4 = CStr(Dgd9.Item(0, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAP9ARDATEPOSINO = CStr(Dgd9.Item(1, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAP9ARDATE = CDate(CStr(Dgd9.Item(2, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAP9ARDATEPOSILI = CStr(Dgd9.Item(3, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAP9ARDATEP = CDate(CStr(Dgd9.Item(4, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAP9ARDATEA = CDate(CStr(Dgd9.Item(5, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAP9CODE = CStr(Dgd9.Item(6, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAP9SNME = CStr(Dgd9.Item(7, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAP9PINUMBER = CStr(Dgd9.Item(8, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAP9PKNO = CStr(Dgd9.Item(9, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAP9UNINVATAR = CDbl(CStr(Dgd9.Item(10, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAP9UNINVAMTARNO = CStr(Dgd9.Item(11, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAP9ITMREC = CDbl(CStr(Dgd9.Item(12, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAP9WATERNO = CStr(Dgd9.Item(13, Dgd9.CurrentRow.Index).Value)
        MAdoOdrAcntAP9WATERITMREC = CDbl(CStr(Dgd9.Item(14, Dgd9.CurrentRow.Index).Value))

        ' Keeps a second copy of the selected WATERNO, because MAdoOdrAcntAP9WATERNO may be
        ' cleared or replaced further down.
        OMAdoOdrAcntAP9WATERNO = CStr(Dgd9.Item(13, Dgd9.CurrentRow.Index).Value)
        MADOPIMORETLE = MAdoOdrAcntAP9CODE
        If RsOp32 = "Y" Then
        Else
            OpenRS32()
        End If
        If RsOp34 = "Y" Then
        Else
            OpenRs34()
        End If
        If RsOp33 = "Y" Then
        Else
            OpenRS33()
        End If
        If RsOp35 = "Y" Then
        Else
            OpenRs35()
        End If
        If RsOp36 = "Y" Then
        Else
            OpenRs36()
        End If
        If RsOp37 = "Y" Then
        Else
            OpenRs37()
        End If
        ' Requery picks up the current table contents. Index is set before Seek because Seek
        ' searches on that index.
        Rs32.Requery()
        Rs32.Index = "WATERNO"
        ' EOF and BOF are both true only when the recordset has no records.
        If Rs32.EOF And Rs32.BOF Then
            MsgBox("DGD12 Rs32中沒有任何一筆資料")
        Else
            Rs32.Seek(MAdoOdrAcntAP9WATERNO, SeekEnum.adSeekFirstEQ)
            ' When Seek finds no match, the cursor is left at EOF.
            If Rs32.EOF Or Rs32.BOF Then
                MsgBox("DGD12 沒有找到Rs32中有這筆資料")
            Else
                ' Deletes consecutive records with the same WATERNO. For example, with index order
                ' A, B, B, C and a seek on B, the first B is deleted and MoveNext lands on the
                ' second B, so KeyDo stays "". That B is deleted, MoveNext lands on C, and KeyDo
                ' becomes "N", ending the loop with both B rows gone.
                KeyDo = ""
                Do While KeyDo <> "N"
                    Rs32.Delete(AffectEnum.adAffectCurrent)
                    If Rs32.EOF And Rs32.BOF Then
                        KeyDo = "N"
                        Rs32.Update()
                    Else
                        If Rs32.EOF And Rs32.BOF Then
                        Else
                            ' After Delete the cursor still points at the deleted record, so
                            ' MoveNext is needed to reach the next candidate.
                            Rs32.MoveNext()
                            Rs32.Update()
                        End If
                        If Rs32.EOF Or Rs32.BOF Then
                            KeyDo = "N"
                            Rs32.Update()
                        Else
                            If CStr(Rs32.Fields("WATERNO").Value) = MAdoOdrAcntAP9WATERNO Then
                                KeyDo = ""
                                Rs32.Update()
                            Else
                                KeyDo = "N"
                                Rs32.Update()
                            End If
                        End If
                    End If
                Loop
            End If
        End If


        Rs33.Requery()
        Rs33.Index = "WATERNO"
        If Rs33.EOF And Rs33.BOF Then
            MsgBox("DGD12 Rs33中沒有任何一筆資料")
        Else
            Rs33.Seek(MAdoOdrAcntAP9WATERNO, SeekEnum.adSeekFirstEQ)
            If Rs33.EOF Or Rs33.BOF Then
                MsgBox("DGD12 沒有找到Rs33中有這筆資料")
            Else
                KeyDo = ""
                Do While KeyDo <> "N"
                    Rs33.Delete(AffectEnum.adAffectCurrent)
                    If Rs33.EOF And Rs33.BOF Then
                        KeyDo = "N"
                        Rs33.Update()
                    Else
                        If Rs33.EOF And Rs33.BOF Then
                        Else
                            Rs33.MoveNext()
                            Rs33.Update()
                        End If
                        If Rs33.EOF Or Rs33.BOF Then
                            KeyDo = "N"
                            Rs33.Update()
                        Else
                            If CStr(Rs33.Fields("WATERNO").Value) = MAdoOdrAcntAP9WATERNO Then
                                KeyDo = ""
                                Rs33.Update()
                            Else
                                KeyDo = "N"
                                Rs33.Update()
                            End If
                        End If
                    End If
                Loop
            End If
        End If


        ' Rs34 entries are removed by Rs34delete rather than by a loop here.
        Rs34delete()


        ' When Rs37 is empty or the seek misses, KeyDo is not assigned in this block. The branch
        ' below then acts on whatever value KeyDo already held.
        Rs37.Requery()
        Rs37.Index = "WATERNO"
        If Rs37.EOF And Rs37.BOF Then
            MsgBox("DGD12 Rs37中沒有任何一筆資料")
        Else
            Rs37.Seek(MAdoOdrAcntAP9WATERNO, SeekEnum.adSeekFirstEQ)
            If Rs37.EOF Or Rs37.BOF Then
                MsgBox("DGD12 沒有找到Rs37中有這筆資料")
            Else
                KeyDo = ""
                ' This loop records why it stopped. "N" means Rs37 became empty, "M" means it ran
                ' past the last record, and "P" means the next record has a different WATERNO.
                Do While KeyDo <> "N" And KeyDo <> "P" And KeyDo <> "M"
                    Rs37.Delete(AffectEnum.adAffectCurrent)

                    If Rs37.EOF And Rs37.BOF Then
                        KeyDo = "N"
                        Rs37.Update()
                    Else
                        If Rs37.EOF And Rs37.BOF Then
                        Else
                            Rs37.MoveNext()
                            Rs37.Update()
                        End If
                        If Rs37.EOF Or Rs37.BOF Then
                            KeyDo = "M"
                            Rs37.Update()
                        Else
                            If CStr(Rs37.Fields("WATERNO").Value) = MAdoOdrAcntAP9WATERNO Then
                                KeyDo = ""
                                Rs37.Update()
                            Else
                                KeyDo = "P"
                                Rs37.Update()
                            End If
                        End If
                    End If
                Loop
            End If
        End If
        ' For "P", records remain after the deleted group, and DGD9In reloads the grid.
        If KeyDo = "P" Then
            DGD9In()
        Else
            ' For "M", the deleted group was at the end. The recordset is requeried and, if
            ' anything remains, the last record's WATERNO becomes the one DGD9In loads. Otherwise
            ' the grid and text boxes are cleared.
            If KeyDo = "M" Then
                MAdoOdrAcntAP9WATERNO = ""
                If Rs37.EOF And Rs37.BOF Then
                    Dgd9.Rows.Clear()
                    TextBox1.Text = ""
                    TextBox2.Text = ""
                    TextBox3.Text = ""
                    TextBox4.Text = ""
                Else
                    Rs37.Requery()
                    Rs37.Index = "WATERNO"
                    If Rs37.EOF And Rs37.BOF Then
                        Dgd9.Rows.Clear()
                        TextBox1.Text = ""
                        TextBox2.Text = ""
                        TextBox3.Text = ""
                        TextBox4.Text = ""
                    Else
                        Rs37.MoveLast()
                        MAdoOdrAcntAP9WATERNO = CStr(Rs37.Fields("WATERNO").Value)
                        DGD9In()
                    End If
                End If
            Else
                ' For "N", nothing is left in Rs37, so the grid and text boxes are emptied.
                If KeyDo = "N" Then
                    Dgd9.Rows.Clear()
                    TextBox1.Text = ""
                    TextBox2.Text = ""
                    TextBox3.Text = ""
                    TextBox4.Text = ""
                Else
                End If
            End If
        End If

        ' ARBalance runs whichever path was taken. KeyDo is then reset so later callers start from
        ' "".
        ARBalance()
        KeyDo = ""
    End Sub

    ''' <summary>
    ''' Refuses to delete when Rs34 has no records or when any of TextBox1 to TextBox4 is blank. It
    ''' reads Rs34 without opening it, so Rs34 must already be open. It calls Dgd9delete, not
    ''' Dgd9deleteOLD.
    ''' </summary>
    Private Sub Cmd906_MouseClick(sender As Object, e As MouseEventArgs) Handles Cmd906.MouseClick
        If Rs34.EOF And Rs34.BOF Then
            MsgBox("無法刪除")
            Exit Sub
        End If
        If TextBox1.Text = "" Or TextBox2.Text = "" Or TextBox3.Text = "" Or TextBox4.Text = "" Then
            MsgBox("沒有號碼")
            Exit Sub
        End If

        Dgd9delete()

    End Sub

    ''' <summary>
    ''' Rows are cleared first so the search fills an empty grid.
    ''' </summary>
    Private Sub Cmd93_MouseClick(sender As Object, e As MouseEventArgs) Handles Cmd93.MouseClick
        Dgd9.Rows.Clear()
        DGD9InSearch()
    End Sub

End Class
