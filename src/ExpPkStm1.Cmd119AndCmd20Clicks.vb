' Handles two buttons: one opens a help file, the other leaves the form or changes its mode. The
' help button picks a folder from Version, warns if the file is missing, otherwise opens it
' through LblHelp, then refocuses the checked OptItem option. The other button hides a set of
' inputs, then uses Text20 to Text25 and Para2 to choose among PiItemFind, PkItemChoose, or
' closing this form and showing EXPALL.
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblHelp As System.Windows.Forms.Label

    Private Sub Cmd119_Click(sender As Object, e As EventArgs) Handles Cmd119.Click
        If Version = "CN" Then
            sStartupPath = "C:\EXPCHS\EXPLAIN"
        Else
            sStartupPath = "C:\EXPCHT\EXPLAIN"
        End If
        sHelpFile = sStartupPath + "\08PKADD\" + "PI20171117INV.MHT"
        ' Dir returns an empty string when nothing matches, so a blank result means the help file
        ' is absent.
        If Trim(Dir(sHelpFile)) = "" Then
            MsgBox("請到我們的網站: https://www.vendor.example 去下載新的操作說明檔 !")
        Else
            Help.ShowHelp(LblHelp, sHelpFile)
        End If

        ' If more than one option is checked, the last one checked here ends up with focus.
        If OptItem0.Checked = True Then
            OptItem0.Focus()
        End If
        If OptItem1.Checked = True Then
            OptItem1.Focus()
        End If
        If OptItem2.Checked = True Then
            OptItem2.Focus()
        End If
        If OptItem3.Checked = True Then
            OptItem3.Focus()
        End If
        If OptItem4.Checked = True Then
            OptItem4.Focus()
        End If
        If OptItem5.Checked = True Then
            OptItem5.Focus()
        End If
        If OptItem6.Checked = True Then
            OptItem6.Focus()
        End If
        If OptItem7.Checked = True Then
            OptItem7.Focus()
        End If
        If OptItem8.Checked = True Then
            OptItem8.Focus()
        End If
    End Sub

    Private Sub Cmd20_Click(sender As Object, e As EventArgs) Handles Cmd20.Click
        ' Each pass n hides Label2n, Text2n and Label1(n+100), so the first pass hides Label20,
        ' Text20 and Label1100.
        For Lti = 0 To 7
            Controls("Label2" & Lti).Visible = False
            Controls("Text2" & Lti).Visible = False
            LblExp0.Visible = False
            Controls("Label1" & (Lti + 100)).Visible = False
        Next Lti
        If Trim(Text20.Text) <> "" Then
            ' PiItemFind runs only when Text20 and at least one of Text21 to Text25 are non-blank,
            ' with T1 reset to 0 first.
            If Trim(Text21.Text) <> "" Or Trim(Text22.Text) <> "" Or Trim(Text23.Text) <> "" _
                Or Trim(Text24.Text) <> "" Or Trim(Text25.Text) <> "" Then
                T1 = 0
                PiItemFind()
            Else
                ' Para2 of AD or IN switches both Para2 and OperMode to AM and keeps the form
                ' open; any other value closes it.
                If Para2 = "AD" Or Para2 = "IN" Then
                    Para2 = "AM"
                    OperMode = "AM"
                    PkItemChoose()
                Else
                    CloseRsConn()
                    Me.Visible = False
                    Me.Close()

                    EXPALL.Show()
                End If
            End If
        Else
            If Para2 = "AD" Or Para2 = "IN" Then
                Para2 = "AM"
                OperMode = "AM"
                PkItemChoose()
            Else
                CloseRsConn()
                Me.Visible = False
                Me.Close()

                EXPALL.Show()
            End If
        End If
    End Sub

End Class
