' Copies rows from a table in an Access ACCDB file into a table of the same name in a Jet MDB
' file, matching on the REGKEY index and adding only keys the target lacks. CmdDo_Click picks the
' routine to run from ExpTableStru.PIQT and the option buttons. It also sets DelePi before calling
' the conversion routines. CallAccedbFile and the cancel paths close this form and show EXPALL.
Imports ADODB
Imports JRO
Partial Public Class ExpMix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "Y" or "N" by CmdDo_Click from the checked option just before each conversion routine
    ''' is called.
    ''' </summary>
    Dim DelePi As String

    Public Sub CallAccedbFile()

        ' The trailing semicolon ends the Data Source attribute, so the password attribute can be
        ' concatenated straight after it in the connection string.
        Mdb21 = "C:\SERVERACCDB\2016\CSTMFILE.ACCDB;"
        SqlString21 = "TABLE1"

        Try
        Conn21 = New ADODB.Connection
        Rs21 = New ADODB.Recordset

        Conn21.Open("Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & Mdb21 & "Jet OLEDB:Database Password=<DB_PASSWORD>;")
        Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' ADO Seek needs an Index, a server-side cursor and adCmdTableDirect, so the index is set
        ' before Open.
        Rs21.Index = "REGKEY"
        Rs21.Open(SqlString21, Conn21, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp21 = "Y"

        Mdb11 = "C:\SERVERACCDB\2022\CSTMFILE.MDB;"
        SqlString11 = "TABLE1"

        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset

        Conn11.Open("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=<DB_PASSWORD>;")
        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs11.Index = "REGKEY"
        Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp11 = "Y"

        ' The total is read once for the progress caption. CC1 counts every source row visited,
        ' including rows skipped because their key already exists in the target.
        BB1 = Rs21.RecordCount
        CC1 = 0

        Rs21.Requery()
        Rs21.Index = "REGKEY"
        If Rs21.EOF = False Then Rs21.MoveFirst()
        While Rs21.EOF = False
            Me.Text = "TOTAL " & BB1 & " RECORDS, NOW IS: " & CC1

            ExpTableStru.MNBR = Rs21.Fields("REGKEY").Value

            ' Requerying on each pass makes rows added on earlier passes visible to Seek. The
            ' Index is set again so Seek can run.
            Rs11.Requery()
            Rs11.Index = "REGKEY"
            Rs11.Seek(ExpTableStru.MNBR, SeekEnum.adSeekFirstEQ)
            ' EOF after Seek means no target row has this REGKEY. Only then is a row inserted, so
            ' running the routine again adds only new keys.
            If Rs11.EOF = True Then

                ' The new row is first saved with placeholder values: "" for type 202 (adVarWChar)
                ' and 0 for every other type.
                Rs11.AddNew()
                For A As Integer = 0 To Rs11.Fields.Count - 1
                    If Rs11.Fields(A).Type = 202 Then
                        Rs11.Fields(A).Value = ""
                    Else
                        Rs11.Fields(A).Value = 0
                    End If
                Next
                Rs11.Update()
                Try
                ' Fields are copied by ordinal position, so the source must have the same column
                ' order and at least as many columns as the target.
                For A As Integer = 0 To Rs11.Fields.Count - 1
                    Rs11.Fields(A).Value = Rs21.Fields(A).Value
                Next
                Rs11.Update()
                Catch
                    Rs11.CancelUpdate()
                    Rs11.Delete(AffectEnum.adAffectCurrent)
                    Throw
                End Try
            End If

            Rs21.MoveNext()
            CC1 += 1
        End While

        MsgBox("轉好了 !!!!")

        ' On success each object is closed and set to Nothing here, so the Finally block finds
        ' them Nothing and does nothing.
        Rs21.Close()
        Conn21.Close()
        Rs21 = Nothing
        Conn21 = Nothing

        Rs11.Close()
        Conn11.Close()
        Rs11 = Nothing
        Conn11 = Nothing
        Finally
            If Rs21 IsNot Nothing Then
                If Rs21.State <> ObjectStateEnum.adStateClosed Then Rs21.Close()
                Rs21 = Nothing
            End If
            If Conn21 IsNot Nothing Then
                If Conn21.State <> ObjectStateEnum.adStateClosed Then Conn21.Close()
                Conn21 = Nothing
            End If
            If Rs11 IsNot Nothing Then
                If Rs11.State <> ObjectStateEnum.adStateClosed Then
                    ' Any pending AddNew or edit is discarded before Close.
                    Rs11.CancelUpdate()
                    Rs11.Close()
                End If
                Rs11 = Nothing
            End If
            If Conn11 IsNot Nothing Then
                If Conn11.State <> ObjectStateEnum.adStateClosed Then Conn11.Close()
                Conn11 = Nothing
            End If
        End Try

        ' Reached only when no exception escaped the Try.
        Me.Close()
        EXPALL.Show()
    End Sub

    Private Sub CmdDo_Click(sender As System.Object, e As System.EventArgs) Handles CmdDo.Click
        ' Separate If blocks run in turn. OptItem0 sets DelePi "Y", OptItem1 sets "N", and
        ' OptItem2 returns to EXPALL without converting. PITOQT always uses "Y". PIPKGCOPY has no
        ' OptItem1 branch.
        If ExpTableStru.PIQT = "ACCTOMDB" Then
            Call CallAccedbFile()
        End If
        If ExpTableStru.PIQT = "VMDOTOHISTORY" Then
            Call VmDoWorkPiQtOdrToHistory()
        End If
        If ExpTableStru.PIQT = "QTTOPI" Then
            If OptItem0.Checked = True Then
                DelePi = "Y"
                Call QtToPi()
            End If
            If OptItem1.Checked = True Then
                DelePi = "N"
                Call QtToPi()
            End If
            If OptItem2.Checked = True Then
                Me.Close()
                EXPALL.Show()
            End If
        End If
        If ExpTableStru.PIQT = "PITOQT" Then
            DelePi = "Y"
            Call QtToPi()
        End If
        If ExpTableStru.PIQT = "QTCOPY" Or ExpTableStru.PIQT = "PICOPY" Then
            If OptItem0.Checked = True Then
                DelePi = "Y"
                Call QtToPi()
            End If
            If OptItem1.Checked = True Then
                DelePi = "N"
                Call QtToPi()
            End If
            If OptItem2.Checked = True Then
                Me.Close()
                EXPALL.Show()
            End If
        End If
        If ExpTableStru.PIQT = "PIPKGCOPY" Then
            If OptItem0.Checked = True Then
                DelePi = "Y"
                Call PiPkgToPiPkg()
            End If
            If OptItem2.Checked = True Then
                Me.Close()
                EXPALL.Show()
            End If
        End If
        If ExpTableStru.PIQT = "NBPITOLAN" Or ExpTableStru.PIQT = "NBQTTOLAN" Then
            If OptItem0.Checked = True Then
                DelePi = "Y"
                Call NBPiQtToLan()
            End If
            If OptItem1.Checked = True Then
                DelePi = "N"
                Call NBPiQtToLan()
            End If
            If OptItem2.Checked = True Then
                ' Only this cancel path calls CloseRsConn before leaving the form.
                Call CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub

    Private Sub CmdEnd_Click(sender As System.Object, e As System.EventArgs) Handles CmdEnd.Click
        ' CloseRsConn is called before this form closes and EXPALL is shown.
        Call CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

End Class
