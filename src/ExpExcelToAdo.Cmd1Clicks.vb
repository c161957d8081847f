' Thirteen click handlers form a single-choice picker over buttons named "Cmd1" followed by an
' index, from Cmd10 (index 0) to Cmd112 (index 12). Each handler stores its button's index in the
' shared field DD, which is how the rest of the class can learn the choice. It then repaints every
' button from index 0 to FldQty - 1, coloring the chosen one Azure and the rest White. The
' handlers differ only in the index they assign, so they can be clicked in any order and the
' latest click always wins.
Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

    Private Sub Cmd10_Click(sender As Object, e As EventArgs) Handles Cmd10.Click
        ' DD is written before the repaint loop because the loop compares each index against it.
        DD = 0
        ' FldQty sets how many buttons are repainted. Each name "Cmd1" & 0 through "Cmd1" &
        ' (FldQty - 1) must exist as a direct child of the form, because the string indexer of
        ' Me.Controls looks only at the form's own controls.
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                ' The name is built by string concatenation, so index 0 gives "Cmd10".
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                ' Every button other than the chosen one is reset, which clears whatever the
                ' previous click had highlighted.
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    Private Sub Cmd11_Click(sender As Object, e As EventArgs) Handles Cmd11.Click
        DD = 1
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    Private Sub Cmd12_Click(sender As Object, e As EventArgs) Handles Cmd12.Click
        DD = 2
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    ''' <summary>
    ''' Example: with FldQty = 4, clicking Cmd13 sets DD = 3. Cmd10, Cmd11 and Cmd12 turn White, and
    ''' Cmd13 turns Azure.
    ''' </summary>
    Private Sub Cmd13_Click(sender As Object, e As EventArgs) Handles Cmd13.Click
        DD = 3
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    Private Sub Cmd14_Click(sender As Object, e As EventArgs) Handles Cmd14.Click
        DD = 4
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    Private Sub Cmd15_Click(sender As Object, e As EventArgs) Handles Cmd15.Click
        DD = 5
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    Private Sub Cmd16_Click(sender As Object, e As EventArgs) Handles Cmd16.Click
        DD = 6
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    Private Sub Cmd17_Click(sender As Object, e As EventArgs) Handles Cmd17.Click
        DD = 7
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    ''' <summary>
    ''' If DD is not below FldQty, no index in the loop matches it. For example, with FldQty = 5,
    ''' clicking Cmd18 sets DD = 8 and turns all five buttons White, while DD still holds 8.
    ''' </summary>
    Private Sub Cmd18_Click(sender As Object, e As EventArgs) Handles Cmd18.Click
        DD = 8
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    Private Sub Cmd19_Click(sender As Object, e As EventArgs) Handles Cmd19.Click
        DD = 9
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    ''' <summary>
    ''' From here the index has two digits, so index 10 produces the name "Cmd110" rather than a
    ''' separate "Cmd1" and "10" pattern.
    ''' </summary>
    Private Sub Cmd110_Click(sender As Object, e As EventArgs) Handles Cmd110.Click
        DD = 10
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    Private Sub Cmd111_Click(sender As Object, e As EventArgs) Handles Cmd111.Click
        DD = 11
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
    ''' <summary>
    ''' Index 12 is the highest index any handler assigns to DD.
    ''' </summary>
    Private Sub Cmd112_Click(sender As Object, e As EventArgs) Handles Cmd112.Click
        DD = 12
        For Ix = 0 To FldQty - 1
            If Ix = DD Then
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.Azure
            Else
                Me.Controls("Cmd1" & CStr(Ix)).BackColor = Color.White
            End If

        Next Ix
    End Sub
End Class
