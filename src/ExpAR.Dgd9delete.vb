' Removes the currently selected Dgd9 row's entries from several recordsets and then refreshes the
' form. The row's cells are copied into shared module fields, and the water number in column 13
' serves as the delete key. Recordsets 12 to 17 are opened on demand through their RsOp flags.
' Matching records are deleted from Rs12 and Rs13 here, from Rs14 through RS14delete, and from
' Rs17 last. The shared KeyDo flag carries how the last scan ended into a final branch that
' decides how Dgd9 and the text boxes are redisplayed, after which ARBalance runs.
Imports ADODB

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Public Sub Dgd9delete()
        ' Requires a current row in Dgd9, and columns are read by fixed position, so reordering
        ' the grid's columns changes which value lands in each field.
        MAdoOdrAcntAR9ACCT4 = Dgd9.Item(1, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9ARDATEPOSINO = Dgd9.Item(0, Dgd9.CurrentRow.Index).Value
        ' Date and numeric cells pass through CStr before conversion, so an empty or non-date cell
        ' throws here, before any record is deleted.
        MAdoOdrAcntAR9ARDATE = CDate(CStr(Dgd9.Item(10, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAR9ARDATEP = CDate(CStr(Dgd9.Item(9, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAR9ARDATEA = CDate(CStr(Dgd9.Item(8, Dgd9.CurrentRow.Index).Value))
        MAdoOdrAcntAR9CODE = Dgd9.Item(3, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9SNME = Dgd9.Item(4, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9PINUMBER = Dgd9.Item(5, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9PKNO = Dgd9.Item(6, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9UNINVATAR = CType(CStr(Dgd9.Item(7, Dgd9.CurrentRow.Index).Value), Double)
        MAdoOdrAcntAR9UNINVAMTARNO = Dgd9.Item(11, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9ITMREC = CType(CStr(Dgd9.Item(12, Dgd9.CurrentRow.Index).Value), Double)
        MAdoOdrAcntAR9WATERNO = Dgd9.Item(13, Dgd9.CurrentRow.Index).Value
        MAdoOdrAcntAR9WATERITMREC = CType(CStr(Dgd9.Item(14, Dgd9.CurrentRow.Index).Value), Double)
        ' The water number is kept a second time because the delete loops compare against this
        ' copy, while MAdoOdrAcntAR9WATERNO is used for seeking and may later be replaced with
        ' another record's number.
        OMAdoOdrAcntAR9WATERNO = Dgd9.Item(13, Dgd9.CurrentRow.Index).Value
        MADOPIMORETLE = MAdoOdrAcntAR9CODE
        ' Each recordset is opened only when its RsOp flag is not "Y", so repeated deletes reuse
        ' recordsets that are already open.
        If RsOp12 = "Y" Then
        Else
            OpenRS12()
        End If
        If RsOp14 = "Y" Then
        Else
            OpenRS14()
        End If
        If RsOp13 = "Y" Then
        Else
            OpenRS13()
        End If
        If RsOp15 = "Y" Then
        Else
            OpenRS15()
        End If
        If RsOp16 = "Y" Then
        Else
            OpenRS16()
        End If
        If RsOp17 = "Y" Then
        Else
            OpenRS17()
        End If
        Rs12.Requery()
        Rs12.Index = "WATERNO"
        If Rs12.EOF And Rs12.BOF Then
            MsgBox("DGD12 RS12中沒有任何一筆資料")
        Else
            Rs12.Requery()
            Rs12.Index = "WATERNO"
            ' With the WATERNO index set, Seek lands on the first matching record, and a miss
            ' leaves the cursor at EOF, which is reported and skips deletion.
            Rs12.Seek(MAdoOdrAcntAR9WATERNO, SeekEnum.adSeekFirstEQ)
            If Rs12.EOF Or Rs12.BOF Then
                MsgBox("DGD12 沒有找到RS12中有這筆資料")
            Else
                KeyDo = ""
                ' The loop deletes every record with the saved water number and keeps moving past
                ' non-matching records until EOF, unlike the Rs17 loop, so it always ends with
                ' KeyDo = "N".
                Do Until KeyDo <> ""
                    If OMAdoOdrAcntAR9WATERNO = Rs12.Fields("WATERNO").Value Then
                        Rs12.Delete()
                        Rs12.Update()
                        ' MoveNext after Delete steps off the deleted record so the next
                        ' comparison reads a remaining row.
                        Rs12.MoveNext()
                        If Rs12.EOF Then
                            KeyDo = "N"
                            Exit Do 'DO1
                        End If 'IIF6
                    Else
                        Rs12.MoveNext()
                        If Rs12.EOF Then
                            KeyDo = "N"
                            Exit Do 'DO1
                        End If
                    End If 'EIF1
                Loop 'LOOP1
            End If 'EIF

        End If 'EIF0
        Rs13.Requery()
        Rs13.Index = "WATERNO"
        If Rs13.EOF And Rs13.BOF Then
            MsgBox("DGD12 rs13中沒有任何一筆資料")
        Else
            Rs13.Requery()
            Rs13.Index = "WATERNO"
            Rs13.Seek(MAdoOdrAcntAR9WATERNO, SeekEnum.adSeekFirstEQ)
            If Rs13.EOF Or Rs13.BOF Then
                MsgBox("DGD12 沒有找到rs13中有這筆資料")
            Else
                KeyDo = ""
                Do Until KeyDo <> ""
                    If OMAdoOdrAcntAR9WATERNO = Rs13.Fields("WATERNO").Value Then
                        Rs13.Delete()
                        Rs13.Update()
                        Rs13.MoveNext()
                        If Rs13.EOF Then
                            KeyDo = "N"
                            Exit Do 'DO1
                        End If 'IIF6
                    Else
                        Rs13.MoveNext()
                        If Rs13.EOF Then
                            KeyDo = "N"
                            Exit Do 'DO1
                        End If
                    End If 'EIF1
                Loop 'LOOP1
            End If 'EIF

        End If 'EIF0
        RS14delete()
        Rs17.Requery()
        Rs17.Index = "WATERNO"
        If Rs17.EOF And Rs17.BOF Then
            MsgBox("DGD12 RS17中沒有任何一筆資料")
        Else
            Rs17.Requery()
            Rs17.Index = "WATERNO"
            Rs17.Seek(MAdoOdrAcntAR9WATERNO, SeekEnum.adSeekFirstEQ)
            If Rs17.EOF Or Rs17.BOF Then
                MsgBox("DGD12 沒有找到RS17中有這筆資料")
            Else
                KeyDo = ""
                Do Until KeyDo <> ""
                    ' Records follow WATERNO index order from the seek position, so a non-matching
                    ' record means another water number follows the deleted group, signalled with
                    ' "P". Reaching EOF means the group was last, signalled with "M". With numbers
                    ' A, B, B, C, deleting B stops at C with "P", while deleting C reaches EOF
                    ' with "M".
                    If OMAdoOdrAcntAR9WATERNO = Rs17.Fields("WATERNO").Value Then
                        Rs17.Delete()
                        Rs17.Update()
                        KeyDo = ""
                        Rs17.MoveNext()
                        If Rs17.EOF Then
                            KeyDo = "M"
                            Exit Do 'DO1 
                        End If 'IIF6
                    Else
                        If Rs17.EOF Then
                            KeyDo = "M"
                            Exit Do 'DO1 
                        End If 'IIF6
                        KeyDo = "P"
                        Exit Do 'DO1

                    End If 'EIF1
                Loop 'LOOP1
            End If 'EIF

        End If 'EIF0
        ' If the Rs17 scan did not run because Rs17 was empty or the number was not found, KeyDo
        ' still holds whatever earlier steps left, and that value picks the branch, if any.
        If KeyDo = "P" Then
            DGD9In()
            MsgBox("已刪除")
        ElseIf KeyDo = "M" Then
            MAdoOdrAcntAR9WATERNO = ""
            If Rs17.EOF And Rs17.BOF Then
                Dgd9.Rows.Clear()
                TextBox1.Text = ""
                TextBox2.Text = ""
                TextBox3.Text = ""
                TextBox4.Text = ""
                MsgBox("已刪除")
            Else
                Rs17.Requery()
                Rs17.Index = "WATERNO"
                If Rs17.EOF And Rs17.BOF Then
                    Dgd9.Rows.Clear()
                    TextBox1.Text = ""
                    TextBox2.Text = ""
                    TextBox3.Text = ""
                    TextBox4.Text = ""
                    MsgBox("已刪除")
                Else
                    ' The last remaining record's water number becomes the current one so DGD9In
                    ' shows it, and in the example above deleting C selects B.
                    Rs17.MoveLast()
                    MAdoOdrAcntAR9WATERNO = Rs17.Fields("WATERNO").Value
                    DGD9In()
                    MsgBox("已刪除")
                End If
            End If

        ElseIf KeyDo = "N" Then
            Dgd9.Rows.Clear()
            TextBox1.Text = ""
            TextBox2.Text = ""
            TextBox3.Text = ""
            TextBox4.Text = ""
            MsgBox("已刪除")
        End If 'EIF2 
        ' ARBalance runs whichever branch was taken, and KeyDo is reset so the next call starts
        ' with an empty flag.
        ARBalance()
        KeyDo = ""
    End Sub
End Class
