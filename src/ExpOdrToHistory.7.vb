Partial Module ExpOdrToHistory

    Public Sub RecLockRsAuto()
        RsName = RsAuto
        RecordLockChk()
        If RecLocked = True Then
            Dim sTimer As Object = Now()
            Dim eTimer As Object = Now.AddSeconds(30.0)
            ' Rechecks without pausing until thirty seconds have passed.
            Do While eTimer >= sTimer
                RecordLockChk()
                If RecLocked = False Then
                    Err.Clear()
                    RsAutoLocked = "N"
                    Exit Do
                End If
                sTimer = Now()
            Loop
            Err.Clear()
            ' Runs even if the record is still locked after thirty seconds.
            RsAuto.Update()
        Else
            RsAuto.Update()
        End If
    End Sub


End Module
