' Copies a group of rows from Rs17 into Rs14, and empties Rs14 and Rs15 row by row. The copy
' passes each value through ARMOD staging fields, and ARMOD.KeyDo is the loop flag. The delete
' loops reset the same ARMOD.KeyDo flag. LoopRS17ToRS14 expects Rs17 to be on a current row and
' ARMOD.OMAdoOdrAcntAR9WATERNO to be set, because that value decides where the group ends.
Imports ADODB 'CLASS
Imports System.Data.OleDb

Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one Rs14 row per pass, starting from Rs17's current row, which is copied whatever its
    ''' WATERNO is. It keeps going while the next Rs17 row's WATERNO equals
    ''' ARMOD.OMAdoOdrAcntAR9WATERNO. Rs17 is left on the first row that does not match, or at EOF.
    ''' </summary>
    Public Sub LoopRS17ToRS14()
        ARMOD.KeyDo = ""
        Do Until ARMOD.KeyDo = "N"
            'INPUT TO TMP
            Rs14.AddNew() '欄位設定初值
            For K As Integer = 0 To Rs14.Fields.Count - 1
                If Rs14.Fields(K).Type = ADODB.DataTypeEnum.adVarWChar Then
                    Rs14.Fields(K).Value = ""
                Else
                    Rs14.Fields(K).Value = 0
                End If
            Next
            Rs14.Update()

            ' Values are staged in ARMOD before being written, so after the loop these fields
            ' still hold the last copied row.
            ARMOD.MAdoOdrAcntAR9UNINVATAR = Rs17.Fields("UNINVAMTAR").Value
            ARMOD.MAdoOdrAcntAR9CODE = Rs17.Fields("CODE").Value
            ARMOD.MAdoOdrAcntAR9ACCT4 = Rs17.Fields("ACCT4").Value 'VARCHAR(25)
            ARMOD.MAdoOdrAcntAR9UNINVAMTARNO = Rs17.Fields("UNINVAMTARNO").Value 'VARCHAR(25)
            ARMOD.MAdoOdrAcntAR9ARDATE = Rs17.Fields("ARDATE").Value 'DATETIME
            ARMOD.MAdoOdrAcntAR9ARDATEPOSINO = Rs17.Fields("ARDATEPOSINO").Value 'VARCHAR(1)
            ARMOD.MAdoOdrAcntAR9ARDATEPOSILI = Rs17.Fields("ARDATEPOSILI").Value 'VARCHAR(1)
            ARMOD.MAdoOdrAcntAR9ARDATEP = Rs17.Fields("ARDATEP").Value 'DATETIME
            ARMOD.MAdoOdrAcntAR9ARDATEA = Rs17.Fields("ARDATEA").Value 'DATETIME
            ARMOD.MAdoOdrAcntAR9NRNO = Rs17.Fields("NRNO").Value 'VARCHAR(5)
            ARMOD.MAdoOdrAcntAR9CODE = Rs17.Fields("CODE").Value 'VARCHAR(6)
            ARMOD.MAdoOdrAcntAR9SNME = Rs17.Fields("SNME").Value 'VARCHAR(20)
            ARMOD.MAdoOdrAcntAR9PINUMBER = Rs17.Fields("PINUMBER").Value 'VARCHAR(5)
            ARMOD.MAdoOdrAcntAR9ODRNBR = Rs17.Fields("ODRNBR").Value 'VARCHAR(17)
            ARMOD.MAdoOdrAcntAR9PKNO = Rs17.Fields("PKNO").Value 'VARCHAR(25)
            ARMOD.MAdoOdrAcntAR9ITMREC = Rs17.Fields("ITMREC").Value 'Long
            ARMOD.MAdoOdrAcntAR9WATERNO = Rs17.Fields("WATERNO").Value 'VARCHAR(10)
            ARMOD.MAdoOdrAcntAR9WATERNO8 = Rs17.Fields("WATERNO8").Value 'VARCHAR(10)
            ARMOD.MAdoOdrAcntAR9WATERITMREC = Rs17.Fields("WATERITMREC").Value 'Long
            ARMOD.MAdoOdrAcntAR9UNINVAMT = Rs17.Fields("UNINVAMT").Value

            Rs14.Fields("UNINVAMTAR").Value = ARMOD.MAdoOdrAcntAR9UNINVATAR
            Rs14.Fields("CODE").Value = ARMOD.MAdoOdrAcntAR9CODE
            Rs14.Fields("ACCT4").Value = ARMOD.MAdoOdrAcntAR9ACCT4
            Rs14.Fields("UNINVAMTARNO").Value = ARMOD.MAdoOdrAcntAR9UNINVAMTARNO
            Rs14.Fields("ARDATE").Value = ARMOD.MAdoOdrAcntAR9ARDATE
            Rs14.Fields("ARDATEPOSINO").Value = ARMOD.MAdoOdrAcntAR9ARDATEPOSINO
            Rs14.Fields("ARDATEPOSILI").Value = ARMOD.MAdoOdrAcntAR9ARDATEPOSILI
            Rs14.Fields("ARDATEP").Value = ARMOD.MAdoOdrAcntAR9ARDATEP
            Rs14.Fields("ARDATEA").Value = ARMOD.MAdoOdrAcntAR9ARDATEA
            Rs14.Fields("NRNO").Value = ARMOD.MAdoOdrAcntAR9NRNO
            Rs14.Fields("CODE").Value = ARMOD.MAdoOdrAcntAR9CODE
            Rs14.Fields("SNME").Value = ARMOD.MAdoOdrAcntAR9SNME
            Rs14.Fields("PINUMBER").Value = ARMOD.MAdoOdrAcntAR9PINUMBER
            Rs14.Fields("ODRNBR").Value = ARMOD.MAdoOdrAcntAR9ODRNBR
            Rs14.Fields("PKNO").Value = ARMOD.MAdoOdrAcntAR9PKNO
            Rs14.Fields("ITMREC").Value = ARMOD.MAdoOdrAcntAR9ITMREC
            Rs14.Fields("WATERNO").Value = ARMOD.MAdoOdrAcntAR9WATERNO
            Rs14.Fields("WATERNO8").Value = ARMOD.MAdoOdrAcntAR9WATERNO8
            Rs14.Fields("WATERITMREC").Value = ARMOD.MAdoOdrAcntAR9WATERITMREC
            Rs14.Fields("UNINVAMT").Value = ARMOD.MAdoOdrAcntAR9UNINVAMT

            Rs14.Update()

            ' MoveNext is called only when Rs17 has rows.
            If Rs17.EOF And Rs17.BOF Then
            Else
                Rs17.MoveNext()
            End If

            ' Example: Rs17 WATERNO values A, A, B with the old value A. The first A is copied,
            ' the next A matches and is copied, then B differs and the loop stops, leaving two
            ' rows copied and Rs17 on B.
            If Rs17.EOF = True Then
                ARMOD.KeyDo = "N"
            Else
                ARMOD.MAdoOdrAcntAR9WATERNO = Rs17.Fields("WATERNO").Value 'VARCHAR(10)
                If ARMOD.OMAdoOdrAcntAR9WATERNO = ARMOD.MAdoOdrAcntAR9WATERNO Then
                Else
                    ARMOD.KeyDo = "N"
                End If
            End If
        Loop
    End Sub 'AR

    ''' <summary>
    ''' Refreshes Rs14, then repeats move first, delete and update until RecordCount reaches 0. The
    ''' loop then leaves at once and does not rely on EOF.
    ''' </summary>
    Public Sub RS14delete()
        Rs14.Requery()
        Rs14.Index = "WATERNO"
        If (Rs14.BOF And Rs14.EOF) Then
        Else
            Do Until Rs14.EOF = True
                If (Rs14.EOF And Rs14.BOF) Then
                Else
                    Rs14.MoveFirst()
                End If
                Rs14.Delete(ADODB.AffectEnum.adAffectCurrent)
                Rs14.Update()
                ' RecordCount is read after each delete to decide whether any row is left to move
                ' to.
                If Rs14.RecordCount > 0 Then
                    Rs14.MoveFirst()
                Else
                    Exit Do
                End If
            Loop
        End If
        If (Rs14.EOF Or Rs14.BOF) = True Then
        Else
        End If
    End Sub

    ''' <summary>
    ''' Empties Rs15 the same way, but requeries after each delete and reapplies the WATERNO index
    ''' before moving first. The count taken before any delete is stored in GG1.
    ''' </summary>
    Public Sub RS15delete()
        Rs15.Requery()
        Rs15.Index = "WATERNO"
        If (Rs15.BOF And Rs15.EOF) Then
        Else
            GG1 = Rs15.RecordCount
            ARMOD.KeyDo = ""
            Do Until ARMOD.KeyDo = "N"
                If (Rs15.EOF And Rs15.BOF) Then
                Else
                    Rs15.MoveFirst()
                End If
                Rs15.Delete(ADODB.AffectEnum.adAffectCurrent)
                Rs15.Update()
                ' The loop ends when Rs15 is empty either straight after the delete or after the
                ' requery. Otherwise KeyDo is cleared and another pass runs.
                If (Rs15.BOF And Rs15.EOF) Then
                    ARMOD.KeyDo = "N"
                Else
                    Rs15.Requery()
                    Rs15.Index = "WATERNO"
                    If (Rs15.BOF And Rs15.EOF) Then
                        ARMOD.KeyDo = "N"
                    Else
                        If (Rs15.EOF And Rs15.BOF) Then
                        Else
                            Rs15.MoveFirst()
                        End If
                        ARMOD.KeyDo = ""
                    End If
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' A mouse click on Cmd1003 only runs RS12LastDate.
    ''' </summary>
    Private Sub Cmd1003_MouseClick(sender As Object, e As MouseEventArgs) Handles Cmd1003.MouseClick
        RS12LastDate()
    End Sub

End Class
