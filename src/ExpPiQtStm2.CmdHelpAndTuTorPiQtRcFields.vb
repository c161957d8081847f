' Pressing the help button stops Timer1, sets TimerClose to "Y", then picks a help folder from
' Version and opens the HTM page that matches the current HelpCode. Most codes first move focus to
' a related text box. If the page file is not on disk, a message box asks the user to download new
' help files instead of opening help. TuTorPiQtRcFields fills the Text30 to Text331 boxes with
' fixed sample values. Only Text319 varies, depending on the shared Version field.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Private Sub CmdHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdHelp.Click

        ' The timer is stopped and disabled, and TimerClose is flagged, even when HelpCode matches
        ' no branch below.
        Timer1.Stop()
        Timer1.Enabled = False
        TimerClose = "Y"
        ' Any Version other than "CN" uses the EXPCHT folder; an empty Version, for example, gives
        ' C:\EXPCHT\EXPLAIN.
        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        ' Each HelpCode check is a separate If, so an unmatched code opens no help page.
        If HelpCode = "InputPiQtNoCstm" Then
            Text30.Focus()
            sHelpFile = sStartupPath & "\03PIADD\MAKEQTPI01.HTM"
            ' Dir returns an empty string when the file is absent, which routes to the message
            ' rather than ShowHelp.
            If Trim(Dir(sHelpFile)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !")
            Else
                Call Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        If HelpCode = "PiQtRcinput" Then
            Text30.Focus()
            sHelpFile = sStartupPath & "\03PIADD\MAKEQTPI02.HTM"
            If Trim(Dir(sHelpFile)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !")
            Else
                Call Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        If HelpCode = "LodrQtNbrAdd" Then
            Text10.Focus()
            sHelpFile = sStartupPath & "\03PIADD\MAKEQTPI03.HTM"
            If Trim(Dir(sHelpFile)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !")
            Else
                Call Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        If HelpCode = "PrcHiLowShow" Then
            Text60.Focus()
            sHelpFile = sStartupPath & "\03PIADD\MAKEQTPI04.HTM"
            If Trim(Dir(sHelpFile)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !")
            Else
                Call Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

        ' Unlike the other codes, this one moves focus nowhere before showing help.
        If HelpCode = "LodQtTextAdd" Then
            sHelpFile = sStartupPath & "\03PIADD\MAKEQTPI05.HTM"
            If Trim(Dir(sHelpFile)) = "" Then
                MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !")
            Else
                Call Help.ShowHelp(LblHelp, sHelpFile)
            End If
        End If

    End Sub


    '--------------------------------------------------------------------------------
    '--請款式ADD
    '--------------------------------------------------------------------------------
    Public Sub TuTorPiQtRcFields()

        ' Text35, Text312 and Text320 are set to empty strings rather than sample values, so any
        ' earlier contents are cleared.
        Text30.Text = "PI20171117"

        Text31.Text = "TEST"

        Text32.Text = "KUWAIT"

        Text33.Text = "2017/11/17"

        Text34.Text = "C&F KUWAIT"

        Text35.Text = ""

        Text36.Text = "US$"

        Text37.Text = "29.8"

        Text38.Text = "29.8"

        Text39.Text = "1.87"

        Text310.Text = "0"

        Text311.Text = "2"

        Text312.Text = ""

        Text313.Text = "4"

        Text314.Text = "SIMON"

        Text315.Text = "CINDY"

        Text316.Text = "TEST CO., LTD."

        Text317.Text = "P.O BOX 2578"

        Text318.Text = "KUWAIT"

        If Version = "CN" Then
            Text319.Text = "2"
        Else
            Text319.Text = "1"
        End If

        Text320.Text = ""

        Text331.Text = "Y"

    End Sub

End Class
