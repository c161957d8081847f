' Handles the Cmd20 button. It hides the indexed input controls, then looks up an item when Text20
' and at least one of Text21 to Text25 hold text. Otherwise it either switches to mode "AM" via
' PkItemChoose or closes the connection and returns to EXPALL.
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    Private Sub Cmd20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmd20.Click
        'Initialize Labels & Text  
        For Lti = 0 To 7
            Me.Controls("Label2" & Lti).Visible = False                        'hide extra labels
            Me.Controls("Text2" & Lti).Visible = False                    'hide extra texts
            LblExp0.Visible = False
            Me.Controls("Label1" & (Lti + 100)).Visible = False             'hide extra read-only texts
        Next Lti

        If Trim(Text20.Text) <> "" Then
            ' Only Text21 through Text25 count here; Text26 and Text27 are not tested.
            If Trim(Text21.Text) <> "" Or Trim(Text22.Text) <> "" Or Trim(Text23.Text) <> "" Or Trim(Text24.Text) <> "" Or Trim(Text25.Text) <> "" Then
                T1 = 0
                PiItemFind()
            Else
                ' Modes "AD" and "IN" fall back to "AM" instead of leaving; any other mode closes
                ' the form.
                If para2 = "AD" Or para2 = "IN" Then
                    para2 = "AM"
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
            ' A blank Text20 reaches the same fallback whatever the other boxes hold.
            If para2 = "AD" Or para2 = "IN" Then
                para2 = "AM"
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
