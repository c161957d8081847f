' Copies rows from the ADO recordset Rs37 into Rs34 and clears the rows of Rs34 and Rs35, working
' on recordsets and module-level values held outside these methods. LoopRs37ToRs34 appends one
' Rs34 row per Rs37 row, routing each value through the APMOD variables. It stops when Rs37 runs
' out or its WATERNO no longer matches APMOD.OMAdoOdrAcntAP9WATERNO. ARMOD.KeyDo is the loop flag
' shared by LoopRs37ToRs34 and Rs35delete, where "N" ends the loop. The Cmd1003 click only calls
' Rs32LastDate.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Interop


Partial Public Class ExpAP
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Rs37 must already sit on a row when this is called. That first row is copied without
	''' checking its WATERNO, and Rs37 is left on the first row not copied, or at EOF.
	''' </summary>
	Sub LoopRs37ToRs34()

        ' KeyDo is tested at the top of the loop, so a leftover "N" from an earlier loop would
        ' skip copying entirely.
        ARMOD.KeyDo = ""
        Do Until ARMOD.KeyDo = "N"
            ' The new row is first filled and saved with blanks and zeros, so any column not
            ' copied below holds "" or 0 rather than Null.
            Rs34.AddNew()
            For I As Integer = 0 To Rs34.Fields.Count - 1
                ' 202 is ADO's adVarWChar, so text columns get an empty string and every other
                ' type gets 0.
                If Rs34.Fields(I).Type = 202 Then
                    Rs34.Fields(I).Value = ""
                Else
                    Rs34.Fields(I).Value = 0
                End If
            Next
            Rs34.Update()
            '------APMOD.MAdoOdrAcntAP9UNINVATAR------
            APMOD.MAdoOdrAcntAP9UNINVATAR = Rs37.Fields("UNINVAMTAR").Value
            '------APMOD.MAdoOdrAcntAP9CODE------
            APMOD.MAdoOdrAcntAP9CODE = Rs37.Fields("CODE").Value
            '------APMOD.MAdoOdrAcntAP9ACCT4------
            APMOD.MAdoOdrAcntAP9ACCT4 = Rs37.Fields("ACCT4").Value
            '------MAdoOdrAcntAP9UNINVAMTARNO------
            APMOD.MAdoOdrAcntAP9UNINVAMTARNO = Rs37.Fields("UNINVAMTARNO").Value
            '------MAdoOdrAcntAP9ARDATE------
            APMOD.MAdoOdrAcntAP9ARDATE = Rs37.Fields("ARDATE").Value
            '------MAdoOdrAcntAP9ARDATEPOSINO------
            APMOD.MAdoOdrAcntAP9ARDATEPOSINO = Rs37.Fields("ARDATEPOSINO").Value
            '------MAdoOdrAcntAP9ARDATEPOSILI------
            APMOD.MAdoOdrAcntAP9ARDATEPOSILI = Rs37.Fields("ARDATEPOSILI").Value
            '------MAdoOdrAcntAP9ARDATEP------
            APMOD.MAdoOdrAcntAP9ARDATEP = Rs37.Fields("ARDATEP").Value
            '------MAdoOdrAcntAP9ARDATEA------
            APMOD.MAdoOdrAcntAP9ARDATEA = Rs37.Fields("ARDATEA").Value
            '------MAdoOdrAcntAP9NRNO------
            APMOD.MAdoOdrAcntAP9NRNO = Rs37.Fields("NRNO").Value
            '------APMOD.MAdoOdrAcntAP9CODE------
            APMOD.MAdoOdrAcntAP9CODE = Rs37.Fields("CODE").Value
            '------APMOD.MAdoOdrAcntAP9SNME------
            APMOD.MAdoOdrAcntAP9SNME = Rs37.Fields("SNME").Value
            '------APMOD.MAdoOdrAcntAP9PINUMBER------
            APMOD.MAdoOdrAcntAP9PINUMBER = Rs37.Fields("PINUMBER").Value
            '------APMOD.MAdoOdrAcntAP9ODRNBR------
            APMOD.MAdoOdrAcntAP9ODRNBR = Rs37.Fields("ODRNBR").Value
            '------APMOD.MAdoOdrAcntAP9PKNO------
            APMOD.MAdoOdrAcntAP9PKNO = Rs37.Fields("PKNO").Value

            '------APMOD.MAdoOdrAcntAP9ITMREC------
            APMOD.MAdoOdrAcntAP9ITMREC = Rs37.Fields("ITMREC").Value
            '------APMOD.MAdoOdrAcntAP9WATERNO------
            APMOD.MAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
            '------APMOD.MAdoOdrAcntAP9WATERNO8------
            APMOD.MAdoOdrAcntAP9WATERNO8 = Rs37.Fields("WATERNO8").Value
            '------APMOD.MAdoOdrAcntAP9WATERITMREC------
            APMOD.MAdoOdrAcntAP9WATERITMREC = Rs37.Fields("WATERITMREC").Value
            '------APMOD.MAdoOdrAcntAP9UNINVAMT------
            APMOD.MAdoOdrAcntAP9UNINVAMT = Rs37.Fields("UNINVAMT").Value

            ' Each value goes from Rs37 to Rs34 through an APMOD variable, so afterwards APMOD
            ' holds the last copied row's values.
            Rs34.Fields("UNINVAMTAR").Value = APMOD.MAdoOdrAcntAP9UNINVATAR
            Rs34.Fields("CODE").Value = APMOD.MAdoOdrAcntAP9CODE
            Rs34.Fields("ACCT4").Value = APMOD.MAdoOdrAcntAP9ACCT4
            Rs34.Fields("UNINVAMTARNO").Value = APMOD.MAdoOdrAcntAP9UNINVAMTARNO
            Rs34.Fields("ARDATE").Value = APMOD.MAdoOdrAcntAP9ARDATE
            Rs34.Fields("ARDATEPOSINO").Value = APMOD.MAdoOdrAcntAP9ARDATEPOSINO
            Rs34.Fields("ARDATEPOSILI").Value = APMOD.MAdoOdrAcntAP9ARDATEPOSILI
            Rs34.Fields("ARDATEP").Value = APMOD.MAdoOdrAcntAP9ARDATEP
            Rs34.Fields("ARDATEA").Value = APMOD.MAdoOdrAcntAP9ARDATEA
            Rs34.Fields("NRNO").Value = APMOD.MAdoOdrAcntAP9NRNO
            Rs34.Fields("CODE").Value = APMOD.MAdoOdrAcntAP9CODE
            Rs34.Fields("SNME").Value = APMOD.MAdoOdrAcntAP9SNME
            Rs34.Fields("PINUMBER").Value = APMOD.MAdoOdrAcntAP9PINUMBER
            Rs34.Fields("ODRNBR").Value = APMOD.MAdoOdrAcntAP9ODRNBR
            Rs34.Fields("PKNO").Value = APMOD.MAdoOdrAcntAP9PKNO

            Rs34.Fields("ITMREC").Value = APMOD.MAdoOdrAcntAP9ITMREC
            Rs34.Fields("WATERNO").Value = APMOD.MAdoOdrAcntAP9WATERNO
            Rs34.Fields("WATERNO8").Value = APMOD.MAdoOdrAcntAP9WATERNO8
            Rs34.Fields("WATERITMREC").Value = APMOD.MAdoOdrAcntAP9WATERITMREC
            Rs34.Fields("UNINVAMT").Value = APMOD.MAdoOdrAcntAP9UNINVAMT
            ' This second Update saves the copied values over the blank ones.
            Rs34.Update()

            ' MoveNext on an empty recordset raises an error, so it only runs when Rs37 has rows.
            If Rs37.EOF And Rs37.BOF Then

            Else
                Rs37.MoveNext()
            End If
            If Rs37.EOF Then
                ARMOD.KeyDo = "N"
                GoTo LoopRs37ToRs34EndLoop
            Else
                ' The next row's WATERNO is read only to decide whether to keep going; its other
                ' fields are copied in the next pass.
                APMOD.MAdoOdrAcntAP9WATERNO = Rs37.Fields("WATERNO").Value
            End If
            ' For example, with OMAdoOdrAcntAP9WATERNO = 5 and rows having WATERNO 5, 5, 7, two
            ' rows are copied and Rs37 stops on the 7 row without copying it.
            If APMOD.OMAdoOdrAcntAP9WATERNO = APMOD.MAdoOdrAcntAP9WATERNO Then

            Else
                ARMOD.KeyDo = "N"
                GoTo LoopRs37ToRs34EndLoop
            End If
        Loop
LoopRs37ToRs34EndLoop:

    End Sub
    ''' <summary>
    ''' Empties Rs34 one record at a time, always deleting the first row and then moving back to the
    ''' first.
    ''' </summary>
    Sub Rs34delete()
        ' Requery brings in rows added since the recordset was opened, such as those from
        ' LoopRs37ToRs34.
        Rs34.Requery()
        Rs34.Index = "WATERNO"
        If Rs34.BOF And Rs34.EOF Then
            GoTo Rs34deleteEndLoop
        End If
        Do While Not Rs34.EOF
            If Rs34.EOF And Rs34.BOF Then
                GoTo Rs34deleteEndLoop03
            Else
                Rs34.MoveFirst()
            End If
Rs34deleteEndLoop03:
            ' The argument 1 is adAffectCurrent, so only the current record is deleted.
            Rs34.Delete(1)
            Rs34.Update()
            ' The loop ends once RecordCount reaches zero.
            If Rs34.RecordCount > 0 Then
                Rs34.MoveFirst()
            Else
                Exit Do
            End If
        Loop
Rs34deleteEndLoop:
        If Rs34.EOF Or Rs34.BOF Then
            GoTo Rs34deleteEndLoop09
        End If
Rs34deleteEndLoop09:
    End Sub
    ''' <summary>
    ''' Works like Rs34delete but re-reads Rs35 after every deletion and ends through ARMOD.KeyDo
    ''' instead of RecordCount.
    ''' </summary>
    Sub Rs35delete()
        Rs35.Requery()
        Rs35.Index = "WATERNO"
        If Rs35.BOF And Rs35.EOF Then
            GoTo Rs35deleteEndLoop
        End If
        ' GG1 keeps the row count from before any deletion.
        GG1 = Rs35.RecordCount
        ARMOD.KeyDo = ""
        Do Until ARMOD.KeyDo = "N"
            If Rs35.EOF And Rs35.BOF Then
                GoTo Rs35deleteEndLoop03
            Else
                Rs35.MoveFirst()
            End If
Rs35deleteEndLoop03:

            Rs35.Delete(1)
            Rs35.Update()
            ' When both BOF and EOF are true, the last row has gone and the loop ends.
            If Rs35.BOF And Rs35.EOF Then
                ARMOD.KeyDo = "N"
            Else
                ' Each pass requeries Rs35 so the deleted row is gone, then sets the index again
                ' as it was at the start.
                Rs35.Requery()
                Rs35.Index = "WATERNO"
                If Rs35.BOF And Rs35.EOF Then
                    ARMOD.KeyDo = "N"
                Else
                    If Rs35.EOF And Rs35.BOF Then
                        GoTo Rs35deleteEndLoop08
                    Else
                        Rs35.MoveFirst()
                    End If
Rs35deleteEndLoop08:

                    ARMOD.KeyDo = ""
                End If
            End If
        Loop
Rs35deleteEndLoop:
    End Sub

    Private Sub Cmd1003_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Cmd1003.MouseClick

        Call Rs32LastDate()

    End Sub

End Class
