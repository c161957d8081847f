' Moves focus between description text boxes on Enter, Down and Up, and on Page Down saves the
' first six boxes into the current Rs2 record. It then calls PkInRcdChk.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler reads T1 as a position in Text7 but never changes it.
    ''' </summary>
    Dim T1 As Integer
    Private Sub Text70_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text70.KeyDown, Text71.KeyDown, Text72.KeyDown, Text73.KeyDown, Text74.KeyDown, Text75.KeyDown, Text76.KeyDown, Text77.KeyDown, Text78.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            ' For example, T1 = 4 focuses Text7(5), T1 = 5 wraps to Text70, and a T1 above 5 does
            ' nothing.
            If T1 < 5 Then
                Text7(T1 + 1).Focus()
            End If
            If T1 = 5 Then
                Text70.Focus()
            End If

        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 5 Then
                Text7(T1 + 1).Focus()
            End If
            If T1 = 5 Then
                Text70.Focus()
            End If

        End If
        If e.KeyCode = Keys.Up Then
            ' T1 = 3 focuses Text7(2), T1 = 0 goes to Text70, and a negative T1 does nothing.
            If T1 > 0 Then
                Text7(T1 - 1).Focus()
            End If
            If T1 = 0 Then
                Text70.Focus()
            End If
        End If
        If e.KeyCode = Keys.PageDown Then
            ' Only Text70 to Text75 are copied and stored in DESA to DESF; Text76 to Text78 are
            ' left out.
            Para3 = ""
            Text820.Text = Text70.Text
            Text821.Text = Text71.Text
            Text8102.Text = Text72.Text
            Text8103.Text = Text73.Text
            Text8104.Text = Text74.Text
            Text8105.Text = Text75.Text

            Rs2.Fields("DESA").Value = Text820.Text
            Rs2.Fields("DESB").Value = Text821.Text
            Rs2.Fields("DESC").Value = Text8102.Text
            Rs2.Fields("DESD").Value = Text8103.Text
            Rs2.Fields("DESE").Value = Text8104.Text
            Rs2.Fields("DESF").Value = Text8105.Text
            Rs2.Update()
            ' OTEXPN is set before PkInRcdChk runs, so that call sees "1".
            OTEXPN = "1"
            PkInRcdChk()
        End If
    End Sub
End Class
