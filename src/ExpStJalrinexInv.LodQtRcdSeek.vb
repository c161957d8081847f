' Looks up a record by the numbers typed in TxtNbr0 and TxtNbr1 and passes control on, choosing
' the path from the shared TxtR1Show, Para and PIQT values. In the CMBRCRD path, a two-part seek
' on Rs7's PINOBTH index either opens the add/amend routine or sets PINO and PKNO before
' SecondMenu. In the ODQTRCD path, a one-key seek on Rs2 loads the found record into form-level
' variables and the Text3x boxes, then calls SecondMenu. Before loading, it writes defaults for
' null fields and an empty SHMK back to Rs2. Each path shows a message box when nothing matches.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    Public Sub LodQtRcdSeek()
        If TxtR1Show = "CMBRCRD" Then
            If Para = "CMB" And PIQT = "CMB" Then
                ' Requery refreshes Rs7 before the seek so rows written since it was opened can be
                ' found. The index is set before Seek, which searches that index using the two
                ' text values as its key parts.
                Rs7.Requery()
                Rs7.Index = "PINOBTH"
                Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs7.EOF Then
                    ' Para2 is set before CmbRcrdAddAmd runs, so the value is in place for that
                    ' call.
                    Para2 = "CMBRCAM"
                    CmbRcrdAddAmd()
                Else
                    MsgBox("NOT FOUND")
                End If
            End If
            ' The INVEDIT, CMBSO and CMBINSU branches run the same seek and set the same values.
            ' They differ only in the PIQT value that selects them.
            If Para = "CMB" And PIQT = "INVEDIT" Then
                Rs7.Requery()
                Rs7.Index = "PINOBTH"
                Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs7.EOF Then
                    PINO = Rs7.Fields("PI01").Value
                    ' PKNO joins the trimmed BTH01 with PI01 as stored. For example, BTH01 "B12 "
                    ' and PI01 "P7" give "B12P7".
                    PKNO = Trim(Rs7.Fields("BTH01").Value) + PINO
                    SecondMenu()
                Else
                    MsgBox("NOT FOUND")
                End If
            End If
            If Para = "CMB" And PIQT = "CMBSO" Then
                Rs7.Requery()
                Rs7.Index = "PINOBTH"
                Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs7.EOF Then
                    PINO = Rs7.Fields("PI01").Value
                    PKNO = Trim(Rs7.Fields("BTH01").Value) + PINO
                    SecondMenu()
                Else
                    MsgBox("NOT FOUND")
                End If
            End If
            If Para = "CMB" And PIQT = "CMBINSU" Then
                Rs7.Requery()
                Rs7.Index = "PINOBTH"
                Rs7.Seek(New Object() {TxtNbr0.Text, TxtNbr1.Text}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs7.EOF Then
                    PINO = Rs7.Fields("PI01").Value
                    PKNO = Trim(Rs7.Fields("BTH01").Value) + PINO
                    SecondMenu()
                Else
                    MsgBox("NOT FOUND")
                End If
            End If
        End If
        If TxtR1Show = "ODQTRCD" Then
            ' Unlike Rs7, Rs2 is not requeried and its index is not set here, so the seek uses
            ' whatever index Rs2 already has.
            Rs2.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
                Exit Sub
            End If
            ' Nulls are replaced in the record itself. adVarWChar fields get an empty string and
            ' any other type gets 0, so the reads below get no DBNull.
            For T As Integer = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(T).Value) Then
                    If Rs2.Fields(T).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs2.Fields(T).Value = ""
                    Else
                        Rs2.Fields(T).Value = 0
                    End If
                End If
            Next
            PINO = Rs2.Fields("PINUMBER").Value
            MCSODR = Rs2.Fields("CSODR").Value
            MCSTM = Rs2.Fields("TLE").Value
            MCNTY = Rs2.Fields("COUNTRY").Value
            MQDLR = Rs2.Fields("QDLR").Value
            MRATE = Rs2.Fields("RATE").Value
            MQRAT = Rs2.Fields("QRAT").Value
            MPUMK = Rs2.Fields("PUMRK").Value
            MPTERM = Rs2.Fields("PTERM").Value
            MPFT = Rs2.Fields("QPFT").Value
            MDCI = Rs2.Fields("AM").Value
            MCAC = Rs2.Fields("QCAC").Value
            MFRT = Rs2.Fields("FREIGHT").Value
            MINS = Rs2.Fields("INSUR").Value
            ' A blank SHMK gets a default that depends on Version: "2" for "CN" and "1" otherwise.
            ' FRTCAC always ends up equal to the stored SHMK.
            If Trim(Rs2.Fields("SHMK").Value) = "" Then
                If Version = "CN" Then
                    Rs2.Fields("SHMK").Value = "2"
                    FRTCAC = "2"
                Else
                    Rs2.Fields("SHMK").Value = "1"
                    FRTCAC = "1"
                End If
            Else
                FRTCAC = Rs2.Fields("SHMK").Value
            End If
            ' Update saves the null replacements and the SHMK default to the data source, so the
            ' stored record changes and not only the screen.
            Rs2.Update()

            Text30.Text = Rs2.Fields("PINUMBER").Value
            Text31.Text = Rs2.Fields("TLE").Value
            ' MCSTM and MCNTY, already set above, are reassigned from the trimmed box text, so
            ' they lose surrounding spaces.
            MCSTM = Trim(Text31.Text)
            Text32.Text = Rs2.Fields("COUNTRY").Value
            MCNTY = Trim(Text32.Text)
            Text33.Text = Rs2.Fields("DATE").Value
            Text34.Text = Rs2.Fields("TERMS").Value
            Text35.Text = Rs2.Fields("PTERM").Value
            Text36.Text = Rs2.Fields("QDLR").Value
            Text37.Text = Rs2.Fields("RATE").Value
            Text38.Text = Rs2.Fields("QRAT").Value
            Text39.Text = Rs2.Fields("FREIGHT").Value
            Text310.Text = Rs2.Fields("INSUR").Value
            Text311.Text = Rs2.Fields("AM").Value
            Text312.Text = Rs2.Fields("QPFT").Value
            Text313.Text = Rs2.Fields("QCAC").Value
            Text314.Text = Rs2.Fields("MAKER").Value
            Text315.Text = Rs2.Fields("KEYIN").Value
            Text316.Text = Rs2.Fields("CUSTOMER").Value
            Text317.Text = Rs2.Fields("ADDRESS").Value
            Text318.Text = Rs2.Fields("CITY").Value
            Text319.Text = Rs2.Fields("SHMK").Value
            Text321.Text = Rs2.Fields("SHMK1").Value
            Text322.Text = Rs2.Fields("SHMK2").Value
            Text323.Text = Rs2.Fields("SHMK3").Value
            Text324.Text = Rs2.Fields("SHMK4").Value
            Text325.Text = Rs2.Fields("SHMK5").Value
            Text326.Text = Rs2.Fields("SHMK6").Value
            Text327.Text = Rs2.Fields("SHMK7").Value
            Text328.Text = Rs2.Fields("SHMK8").Value
            Text329.Text = Rs2.Fields("SHMK9").Value
            Text330.Text = Rs2.Fields("SHMK10").Value
            MODDT = Rs2.Fields("ODRDTE").Value
            MDLDT = Rs2.Fields("DELDTE").Value
            SecondMenu()
        End If
    End Sub
End Class
