' Moves focus through a column of text boxes and saves them on PageDown. Enter and Down go to the
' next box in Text7 by the index in T1, and Up goes to the previous one. PageDown copies Text70 to
' Text75 into mirror boxes, writes those into six fields of Rs2, updates the record, sets OTEXPN
' to "1" and calls PkInRcdChk.
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text821 As System.Windows.Forms.TextBox
    Friend WithEvents Text820 As System.Windows.Forms.TextBox

    Private Sub Text70_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text78.KeyDown, Text77.KeyDown, Text76.KeyDown, Text75.KeyDown, Text74.KeyDown, Text73.KeyDown, Text72.KeyDown, Text71.KeyDown, Text70.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            ' With T1 = 2, focus goes to Text7(3), and from index 5 it returns to Text70.
            If T1 < 5 Then Text7(T1 + 1).Focus()
            If T1 = 5 Then Text70.Focus()
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 5 Then Text7(T1 + 1).Focus()
            If T1 = 5 Then Text70.Focus()
        End If
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then Text7(T1 - 1).Focus()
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

            ' The fields are read from the mirror boxes, so these copies must run first.
            Rs2.Fields("DESA").Value = Text820.Text
            Rs2.Fields("DESB").Value = Text821.Text
            Rs2.Fields("DESC").Value = Text8102.Text
            Rs2.Fields("DESD").Value = Text8103.Text
            Rs2.Fields("DESE").Value = Text8104.Text
            Rs2.Fields("DESF").Value = Text8105.Text

            Rs2.Update()
            OTEXPN = "1"
            PkInRcdChk()
        End If
    End Sub


End Class
