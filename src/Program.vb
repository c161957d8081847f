''' <summary>
''' Checks whether the share in sharePath, which must be set first, is reachable, and ends the whole
''' program after a warning if not.
''' </summary>
Module Program
    Public sharePath As String

    Public Sub ChkNetPath()
        Dim LH_CP, WB_AD As String
        LH_CP = ""

        Dim access As Boolean = ServerConnectivity.IsShareAccessible(sharePath)
        Console.WriteLine($"Share accessible: {access}")
        If Not access Then
            ' The End that follows stops the process, so callers never resume after a failed
            ' check.
            MsgBox("⚠️ 連線或權限可能有問題，請從網路芳鄰去檢查你的電腦是否可以看到伺服器的分享資料夾 " + sharePath + " !! 如果看不到, 請幫你設定電腦的人來幫你 !!")
            End
        End If
    End Sub
End Module
