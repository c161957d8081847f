' Deletes the entry selected in grid Dgd9 from several ADO recordsets and then refreshes the form.
' The selected row's cells are copied into form-level fields. Any of recordsets 32 to 37 whose
' open flag is not "Y" is opened. Records sharing the row's WATERNO are then removed from Rs32,
' Rs33, Rs34 (through Rs34delete) and Rs37, in that order. The shared KeyDo field, set by the
' delete loops, chooses how the grid and text boxes are refreshed. ARBalance always runs last,
' before KeyDo is cleared back to "".
Imports ADODB
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Public Sub Dgd9delete()

        ' Every value comes from the grid's current row, so a row must be selected, and these
        ' column positions must match the grid's layout.
        MAdoOdrAcntAP9ACCT4 = Dgd9.Item(1, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAP9ARDATEPOSINO = Dgd9.Item(0, Dgd9.CurrentRow.Index).Value
        ' CDate and CDbl on CStr of the cell throw if the cell is empty or not a date or number,
        ' which stops the delete before any recordset is touched.
        MAdoOdrAcntAP9ARDATE = CDate(CStr(Dgd9.Item(10, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAP9ARDATEP = CDate(CStr(Dgd9.Item(9, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAP9ARDATEA = CDate(CStr(Dgd9.Item(8, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAP9CODE = Dgd9.Item(3, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAP9SNME = Dgd9.Item(4, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAP9PINUMBER = Dgd9.Item(5, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAP9PKNO = Dgd9.Item(6, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAP9UNINVATAR = CDbl(CStr(Dgd9.Item(7, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAP9UNINVAMTARNO = Dgd9.Item(11, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAP9ITMREC = CDbl(CStr(Dgd9.Item(12, Dgd9.CurrentRow.Index).Value))

        MAdoOdrAcntAP9WATERNO = Dgd9.Item(13, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAP9WATERITMREC = CDbl(CStr(Dgd9.Item(14, Dgd9.CurrentRow.Index).Value))
        ' A second copy of the WATERNO key is kept for the match tests in the loops, because
        ' MAdoOdrAcntAP9WATERNO is cleared or overwritten later when KeyDo is "M".
        OMAdoOdrAcntAP9WATERNO = Dgd9.Item(13, Dgd9.CurrentRow.Index).Value

        MADOPIMORETLE = MAdoOdrAcntAP9CODE

        ' Each recordset is opened only when its flag is not "Y", so repeated deletes reuse
        ' recordsets that are already open.
        If RsOp32 = "Y" Then
        Else
            If MADOPIMORETLE = "ADEL" Then
                MsgBox("MADOPIMORETLE為ADEL")
            End If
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

        ' Requery comes first so that the empty check and the Seek see the current table contents,
        ' and Seek needs the WATERNO index to be set.
        Rs32.Requery()
        Rs32.Index = "WATERNO"
        If Rs32.EOF = True And Rs32.BOF = True Then
            MsgBox("DGD12 Rs32中沒有任何一筆資料")
        Else
            Rs32.Requery()
            Rs32.Index = "WATERNO"
            ' adSeekFirstEQ puts the cursor on the first record with this key, and EOF or BOF
            ' afterwards means that no record has it.
            Rs32.Seek(MAdoOdrAcntAP9WATERNO, SeekEnum.adSeekFirstEQ)
            If Rs32.EOF = True Or Rs32.BOF = True Then
                MsgBox("DGD12 沒有找到Rs32中有這筆資料")
            Else

                ' Walks from the found record to the end, deleting each record whose WATERNO
                ' matches and stepping over the others, and KeyDo ends as "N" once EOF is reached.
                KeyDo = ""
                Do While KeyDo = ""
                    If OMAdoOdrAcntAP9WATERNO = Rs32.Fields("WATERNO").Value Then
                        Rs32.Delete()
                        Rs32.Update()
                        Rs32.MoveNext()
                        If Rs32.EOF Then
                            KeyDo = "N"
                            Exit Do
                        End If
                    Else
                        Rs32.MoveNext()
                        If Rs32.EOF Then
                            KeyDo = "N"
                            Exit Do
                        End If
                    End If
                Loop
            End If

        End If
        ' Same search and delete as for Rs32, applied to Rs33.
        Rs33.Requery()
        Rs33.Index = "WATERNO"
        If Rs33.EOF = True And Rs33.BOF = True Then
            MsgBox("DGD12 Rs33中沒有任何一筆資料")
        Else
            Rs33.Requery()
            Rs33.Index = "WATERNO"
            Rs33.Seek(MAdoOdrAcntAP9WATERNO, SeekEnum.adSeekFirstEQ)
            If Rs33.EOF = True Or Rs33.BOF = True Then
                MsgBox("DGD12 沒有找到Rs33中有這筆資料")
            Else

                KeyDo = ""
                Do While KeyDo = ""
                    If OMAdoOdrAcntAP9WATERNO = Rs33.Fields("WATERNO").Value Then
                        Rs33.Delete()
                        Rs33.Update()
                        Rs33.MoveNext()
                        If Rs33.EOF Then
                            KeyDo = "N"
                            Exit Do
                        End If
                    Else
                        Rs33.MoveNext()
                        If Rs33.EOF Then
                            KeyDo = "N"
                            Exit Do
                        End If
                    End If
                Loop
            End If

        End If
        ' Rs34 is handled by its own routine, between the Rs33 and Rs37 deletes.
        Rs34delete()
        Rs37.Requery()
        Rs37.Index = "WATERNO"
        If Rs37.EOF = True And Rs37.BOF = True Then
            MsgBox("DGD12 Rs37中沒有任何一筆資料")
        Else
            Rs37.Requery()
            Rs37.Index = "WATERNO"
            Rs37.Seek(MAdoOdrAcntAP9WATERNO, SeekEnum.adSeekFirstEQ)
            If Rs37.EOF = True Or Rs37.BOF = True Then
                MsgBox("DGD12 沒有找到Rs37中有這筆資料")
            Else
                KeyDo = ""
                ' Unlike the earlier loops, this one stops at the first record that does not
                ' match: KeyDo becomes "P" when another record follows the deleted ones and "M"
                ' when the deletes reach EOF.
                Do While KeyDo = ""
                    If OMAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value Then
                        Rs37.Delete()
                        Rs37.Update()
                        KeyDo = ""
                        Rs37.MoveNext()
                        If Rs37.EOF Then
                            KeyDo = "M"
                            Exit Do
                        End If
                    Else
                        If Rs37.EOF Then
                            KeyDo = "M"
                            Exit Do
                        Else
                            KeyDo = "P"
                            Exit Do
                        End If
                    End If
                Loop
            End If
        End If
        ' "P" means Rs37 still holds a record after the deleted key, so DGD9In reloads the grid
        ' with the key unchanged.
        If KeyDo = "P" Then
            DGD9In()
            MsgBox("已刪除")
            GoTo Ze
        End If
        ' "M" means the deletes ran to the end of Rs37, so the key is cleared and then either
        ' taken from a remaining record or left empty while the grid and text boxes are emptied.
        If KeyDo = "M" Then
            MAdoOdrAcntAP9WATERNO = ""
            If Rs37.EOF = True And Rs37.BOF = True Then
                Dgd9.Rows.Clear()
                TextBox1.Text = ""
                TextBox2.Text = ""
                TextBox3.Text = ""
                TextBox4.Text = ""
                MsgBox("已刪除")
            Else
                Rs37.Requery()
                Rs37.Index = "WATERNO"
                If Rs37.EOF = True And Rs37.BOF = True Then
                    Dgd9.Rows.Clear()
                    TextBox1.Text = ""
                    TextBox2.Text = ""
                    TextBox3.Text = ""
                    TextBox4.Text = ""
                    MsgBox("已刪除")
                Else
                    ' The last remaining record's WATERNO becomes the new key that DGD9In loads.
                    Rs37.MoveLast()
                    MAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
                    DGD9In()
                    MsgBox("已刪除")

                End If
            End If
            GoTo Ze
        End If
        ' "N" is left over from the Rs32 or Rs33 loop when the Rs37 search did not run or found
        ' nothing, and the form is emptied; if KeyDo is still "", no branch runs.
        If KeyDo = "N" Then
            Dgd9.Rows.Clear()
            TextBox1.Text = ""
            TextBox2.Text = ""
            TextBox3.Text = ""
            TextBox4.Text = ""
            MsgBox("已刪除")
            GoTo Ze
        End If
' Every branch ends here, so ARBalance runs after each delete and KeyDo is reset for the next
' call.
Ze:
        ARBalance()
        KeyDo = ""

    End Sub
End Class
