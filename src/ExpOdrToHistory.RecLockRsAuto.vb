' Updates the RsAuto recordset at once if RecordLockChk finds it unlocked; otherwise it re-checks
' for up to 30 seconds and skips the update if the lock never clears.
Partial Module ExpOdrToHistory

    Public Sub RecLockRsAuto()
        RsName = RsAuto
        RecordLockChk()
        If RecLocked = True Then
            Dim sTimer As Object = Now()
            Dim eTimer As Object = Now.AddSeconds(30.0)
            ' eTimer stays fixed while sTimer is refreshed each pass, so the loop re-checks with
            ' no pause until the lock clears or 30 seconds pass.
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
            ' Runs only once the record is no longer locked; RecLocked stays True otherwise.
            If RecLocked = False Then
                RsAuto.Update()
            End If
        Else
            RsAuto.Update()
        End If
    End Sub


End Module
