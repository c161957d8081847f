' Moves focus between Text10 and Text11 with the arrow keys and Enter, tracking the current box in
' the shared field T1 (0 for Text10, 1 for Text11), and runs AdoPwdChk on Page Down or on Enter
' from the second box.
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text10.KeyDown, Text11.KeyDown

        T1 = T1

        'Up Arrow
        If e.KeyCode = System.Windows.Forms.Keys.Up Then
            If T1 = 0 Then
                Me.Controls("Text1" & T1).Focus()
                T1 = 0
            End If
            If T1 = 1 Then
                ' With T1 = 1, "Text1" & T1 - 1 subtracts first, giving "Text10".
                Me.Controls("Text1" & T1 - 1).Focus()
                T1 = 0
            End If
        End If

        'Down Arrow
        If e.KeyCode = System.Windows.Forms.Keys.Down Then
            If T1 = 0 Then
                Me.Controls("Text1" & T1 + 1).Focus()
                T1 = T1 + 1
            End If
            ' After Down from Text10 sets T1 to 1, this branch also runs, refocusing Text11 again.
            If T1 = 1 Then
                Me.Controls("Text1" & T1).Focus()
                T1 = T1
            End If
        End If

        'Enter
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            If T1 = 0 Then
                Text11.Focus()
                T1 = 1
            Else
                ' AdoPwdChk runs only when Text10 holds non-blank text; otherwise focus and T1
                ' return to Text10.
                If Trim(Text10.Text) <> "" Then
                    AdoPwdChk()
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
        End If

        'Page Down 
        If e.KeyCode = System.Windows.Forms.Keys.Next Then AdoPwdChk()
    End Sub

End Class
