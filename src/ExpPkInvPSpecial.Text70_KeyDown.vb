' Handles keyboard navigation and saving for the Text70 to Text75 description boxes. Enter, Down
' and Up move focus among them. PageDown copies their text into the Text820 to Text8105 boxes and
' the current Rs2 record, then calls PkInRcdChk.
Imports ADODB
Imports ADOX
Imports System
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text821 As System.Windows.Forms.TextBox
    Friend WithEvents Text820 As System.Windows.Forms.TextBox

    Private Sub Text70_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text78.KeyDown, Text77.KeyDown, _
        Text76.KeyDown, Text75.KeyDown, Text74.KeyDown, Text73.KeyDown, _
        Text72.KeyDown, Text71.KeyDown, Text70.KeyDown
        ' Finds the sender's position among Text70 to Text75 and stores it in the shared T1 field.
        ' Only these six names are matched here.
        For i As Integer = 0 To 5
            If Me.Controls("Text7" & i) Is sender Then T1 = i
        Next
        ' Enter and Down both move focus to the next box, wrapping from Text75 (T1 = 5) back to
        ' Text70.
        If e.KeyCode = Keys.Enter Then
            If T1 < 5 Then Me.Controls("Text7" & T1 + 1).Focus()
            If T1 = 5 Then Text70.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 5 Then Me.Controls("Text7" & T1 + 1).Focus()
            If T1 = 5 Then Text70.Focus()
        End If

        ' Up moves focus to the previous box; on Text70 focus stays put instead of wrapping.
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then Me.Controls("Text7" & T1 - 1).Focus()
            If T1 = 0 Then Text70.Focus()
        End If


        If e.KeyCode = Keys.PageDown Then
            Para3 = ""
            Text820.Text = Text70.Text
            Text821.Text = Text71.Text
            Text8102.Text = Text72.Text
            Text8103.Text = Text73.Text
            Text8104.Text = Text74.Text
            Text8105.Text = Text75.Text
            ' Rs2 must already be on an editable record. The six boxes map in order to fields DESA
            ' through DESF, so Text72 goes to DESC.
            Rs2.Fields("DESA").Value = Text820.Text
            Rs2.Fields("DESB").Value = Text821.Text
            Rs2.Fields("DESC").Value = Text8102.Text
            Rs2.Fields("DESD").Value = Text8103.Text
            Rs2.Fields("DESE").Value = Text8104.Text
            Rs2.Fields("DESF").Value = Text8105.Text
            Rs2.Update()
            ' OTEXPN is set only after Rs2.Update has saved the record, and before PkInRcdChk
            ' runs.
            OTEXPN = "1"
            PkInRcdChk()
        End If
    End Sub
End Class
