' Tracks the current box among Text60 to Text63 in the field T1, which clicks set and a shared key
' handler moves; PageDown resets T1 to 0 and then calls Text6KeyDownPrcHiLowReturnClick and
' LodQtTextAdd in that order.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Private Sub Text60_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text60.Click
        T1 = 0
    End Sub
    Private Sub Text61_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text61.Click
        T1 = 1
    End Sub
    Private Sub Text62_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text62.Click
        T1 = 2
    End Sub
    Private Sub Text63_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text63.Click
        T1 = 3
    End Sub
    ''' <summary>
    ''' Text64 to Text66 also route here, but no shown click sets T1 for them.
    ''' </summary>
    Private Sub Text60_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text66.KeyDown, Text65.KeyDown, Text64.KeyDown, Text63.KeyDown, Text62.KeyDown, Text61.KeyDown, Text60.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            ' Enter wraps from Text63 back to Text60; otherwise it moves forward, so T1 = 1
            ' focuses Text62.
            If T1 < 3 Then
                ' The box is looked up by name, which relies on T1 staying within 0 to 3.
                Me.Controls("Text6" & (T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text60.Focus()
                T1 = 0
            End If
        End If

        If e.KeyCode = Keys.Up Then
            ' Up stops at Text60 instead of wrapping.
            If T1 > 0 Then
                Me.Controls("Text6" & (T1 - 1)).Focus()
                T1 = T1 - 1
            Else
                Text60.Focus()
                T1 = 0
            End If
        End If

        If e.KeyCode = Keys.Down Then
            ' Down stops at Text63 instead of wrapping.
            If T1 < 3 Then
                Me.Controls("Text6" & (T1 + 1)).Focus()
                T1 = T1 + 1
            Else
                Text63.Focus()
                T1 = 3
            End If
        End If

        If e.KeyCode = Keys.PageDown Then
            T1 = 0
            Call Text6KeyDownPrcHiLowReturnClick()
            Call LodQtTextAdd()
        End If
    End Sub
End Class
