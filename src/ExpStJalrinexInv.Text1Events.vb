' Tracks which box in a grid of numbered text boxes is current and lets Enter, the arrow keys and
' Page Down move through them or start a save. Each Click handler stores its box's position as an
' index in the shared field T1. The single KeyDown handler reads and updates that same index, and
' turns it back into a control name by appending the number to "Text1". Form-wide mode values,
' checked on each key press, decide which range of boxes is walked and which save routine Page
' Down calls: CMB record mode covers indices 0 to 89, INV mode covers 0 to 7 and JALRINEX mode
' covers 0 to 6. Moving focus from code raises no Click, so the key handler updates T1 itself
' after each move.
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index of the current box, shared by every handler here. Index n stands for the control named
    ''' "Text1" followed by n in decimal, so 0 is Text10, 9 is Text19 and 10 is Text110. As a class
    ''' field it starts at 0, so before any click the key handler acts as if Text10 were current.
    ''' </summary>
    Dim T1 As Integer
    ''' <summary>
    ''' Each Click handler below stores its own box's index in T1, so a key pressed later navigates
    ''' from the box clicked last. The handlers run from Text10 (index 0) to Text189 (index 89).
    ''' </summary>
    Private Sub Text10_Click(sender As Object, e As EventArgs) Handles Text10.Click

        T1 = 0
    End Sub
    Private Sub Text11_Click(sender As Object, e As EventArgs) Handles Text11.Click

        T1 = 1
    End Sub
    Private Sub Text12_Click(sender As Object, e As EventArgs) Handles Text12.Click

        T1 = 2
    End Sub
    Private Sub Text13_Click(sender As Object, e As EventArgs) Handles Text13.Click

        T1 = 3
    End Sub
    Private Sub Text14_Click(sender As Object, e As EventArgs) Handles Text14.Click

        T1 = 4
    End Sub
    Private Sub Text15_Click(sender As Object, e As EventArgs) Handles Text15.Click

        T1 = 5
    End Sub
    Private Sub Text16_Click(sender As Object, e As EventArgs) Handles Text16.Click

        T1 = 6
    End Sub
    Private Sub Text17_Click(sender As Object, e As EventArgs) Handles Text17.Click

        T1 = 7
    End Sub
    Private Sub Text18_Click(sender As Object, e As EventArgs) Handles Text18.Click

        T1 = 8
    End Sub
    Private Sub Text19_Click(sender As Object, e As EventArgs) Handles Text19.Click

        T1 = 9
    End Sub
    Private Sub Text110_Click(sender As Object, e As EventArgs) Handles Text110.Click

        ' Index 10 belongs to Text110, not Text20. The index is appended after "Text1", so
        ' two-digit indices give names from Text110 to Text189.
        T1 = 10
    End Sub
    Private Sub Text111_Click(sender As Object, e As EventArgs) Handles Text111.Click

        T1 = 11
    End Sub
    Private Sub Text112_Click(sender As Object, e As EventArgs) Handles Text112.Click

        T1 = 12
    End Sub
    Private Sub Text113_Click(sender As Object, e As EventArgs) Handles Text113.Click

        T1 = 13
    End Sub
    Private Sub Text114_Click(sender As Object, e As EventArgs) Handles Text114.Click

        T1 = 14
    End Sub
    Private Sub Text115_Click(sender As Object, e As EventArgs) Handles Text115.Click

        T1 = 15
    End Sub
    Private Sub Text116_Click(sender As Object, e As EventArgs) Handles Text116.Click

        T1 = 16
    End Sub
    Private Sub Text117_Click(sender As Object, e As EventArgs) Handles Text117.Click

        T1 = 17
    End Sub
    Private Sub Text118_Click(sender As Object, e As EventArgs) Handles Text118.Click

        T1 = 18
    End Sub
    Private Sub Text119_Click(sender As Object, e As EventArgs) Handles Text119.Click

        T1 = 19
    End Sub
    Private Sub Text120_Click(sender As Object, e As EventArgs) Handles Text120.Click

        T1 = 20
    End Sub
    Private Sub Text121_Click(sender As Object, e As EventArgs) Handles Text121.Click

        T1 = 21
    End Sub
    Private Sub Text122_Click(sender As Object, e As EventArgs) Handles Text122.Click

        T1 = 22
    End Sub
    Private Sub Text123_Click(sender As Object, e As EventArgs) Handles Text123.Click

        T1 = 23
    End Sub
    Private Sub Text124_Click(sender As Object, e As EventArgs) Handles Text124.Click

        T1 = 24
    End Sub
    Private Sub Text125_Click(sender As Object, e As EventArgs) Handles Text125.Click

        T1 = 25
    End Sub
    Private Sub Text126_Click(sender As Object, e As EventArgs) Handles Text126.Click

        T1 = 26
    End Sub
    Private Sub Text127_Click(sender As Object, e As EventArgs) Handles Text127.Click

        T1 = 27
    End Sub
    Private Sub Text128_Click(sender As Object, e As EventArgs) Handles Text128.Click

        T1 = 28
    End Sub
    Private Sub Text129_Click(sender As Object, e As EventArgs) Handles Text129.Click

        T1 = 29
    End Sub
    Private Sub Text130_Click(sender As Object, e As EventArgs) Handles Text130.Click

        T1 = 30
    End Sub
    Private Sub Text131_Click(sender As Object, e As EventArgs) Handles Text131.Click

        T1 = 31
    End Sub
    Private Sub Text132_Click(sender As Object, e As EventArgs) Handles Text132.Click

        T1 = 32
    End Sub
    Private Sub Text133_Click(sender As Object, e As EventArgs) Handles Text133.Click

        T1 = 33
    End Sub
    Private Sub Text134_Click(sender As Object, e As EventArgs) Handles Text134.Click

        T1 = 34
    End Sub
    Private Sub Text135_Click(sender As Object, e As EventArgs) Handles Text135.Click

        T1 = 35
    End Sub

    Private Sub Text136_Click(sender As Object, e As EventArgs) Handles Text136.Click

        T1 = 36
    End Sub

    Private Sub Text137_Click(sender As Object, e As EventArgs) Handles Text137.Click

        T1 = 37
    End Sub

    Private Sub Text138_Click(sender As Object, e As EventArgs) Handles Text138.Click

        T1 = 38
    End Sub
    Private Sub Text139_Click(sender As Object, e As EventArgs) Handles Text139.Click

        T1 = 39
    End Sub
    Private Sub Text140_Click(sender As Object, e As EventArgs) Handles Text140.Click

        T1 = 40
    End Sub

    Private Sub Text141_Click(sender As Object, e As EventArgs) Handles Text141.Click

        T1 = 41
    End Sub

    Private Sub Text142_Click(sender As Object, e As EventArgs) Handles Text142.Click

        T1 = 42
    End Sub

    Private Sub Text143_Click(sender As Object, e As EventArgs) Handles Text143.Click

        T1 = 43
    End Sub

    Private Sub Text144_Click(sender As Object, e As EventArgs) Handles Text144.Click

        T1 = 44
    End Sub

    Private Sub Text145_Click(sender As Object, e As EventArgs) Handles Text145.Click

        T1 = 45
    End Sub

    Private Sub Text146_Click(sender As Object, e As EventArgs) Handles Text146.Click

        T1 = 46
    End Sub
    Private Sub Text147_Click(sender As Object, e As EventArgs) Handles Text147.Click

        T1 = 47
    End Sub
    Private Sub Text148_Click(sender As Object, e As EventArgs) Handles Text148.Click

        T1 = 48
    End Sub

    Private Sub Text149_Click(sender As Object, e As EventArgs) Handles Text149.Click

        T1 = 49
    End Sub

    Private Sub Text150_Click(sender As Object, e As EventArgs) Handles Text150.Click

        T1 = 50
    End Sub
    Private Sub Text151_Click(sender As Object, e As EventArgs) Handles Text151.Click

        T1 = 51
    End Sub
    Private Sub Text152_Click(sender As Object, e As EventArgs) Handles Text152.Click

        T1 = 52
    End Sub


    Private Sub Text153_Click(sender As Object, e As EventArgs) Handles Text153.Click

        T1 = 53
    End Sub
    Private Sub Text154_Click(sender As Object, e As EventArgs) Handles Text154.Click

        T1 = 54
    End Sub
    Private Sub Text155_Click(sender As Object, e As EventArgs) Handles Text155.Click

        T1 = 55
    End Sub
    Private Sub Text156_Click(sender As Object, e As EventArgs) Handles Text156.Click

        T1 = 56
    End Sub
    Private Sub Text157_Click(sender As Object, e As EventArgs) Handles Text157.Click

        T1 = 57
    End Sub
    Private Sub Text158_Click(sender As Object, e As EventArgs) Handles Text158.Click

        T1 = 58
    End Sub
    Private Sub Text159_Click(sender As Object, e As EventArgs) Handles Text159.Click

        T1 = 59
    End Sub
    Private Sub Text160_Click(sender As Object, e As EventArgs) Handles Text160.Click

        T1 = 60
    End Sub
    Private Sub Text161_Click(sender As Object, e As EventArgs) Handles Text161.Click

        T1 = 61
    End Sub
    Private Sub Text162_Click(sender As Object, e As EventArgs) Handles Text162.Click

        T1 = 62
    End Sub
    Private Sub Text163_Click(sender As Object, e As EventArgs) Handles Text163.Click

        T1 = 63
    End Sub
    Private Sub Text164_Click(sender As Object, e As EventArgs) Handles Text164.Click

        T1 = 64
    End Sub
    Private Sub Text165_Click(sender As Object, e As EventArgs) Handles Text165.Click

        T1 = 65
    End Sub
    Private Sub Text166_Click(sender As Object, e As EventArgs) Handles Text166.Click

        T1 = 66
    End Sub

    Private Sub Text167_Click(sender As Object, e As EventArgs) Handles Text167.Click

        T1 = 67
    End Sub

    Private Sub Text168_Click(sender As Object, e As EventArgs) Handles Text168.Click

        T1 = 68
    End Sub

    Private Sub Text169_Click(sender As Object, e As EventArgs) Handles Text169.Click

        T1 = 69
    End Sub

    Private Sub Text170_Click(sender As Object, e As EventArgs) Handles Text170.Click

        T1 = 70
    End Sub

    Private Sub Text171_Click(sender As Object, e As EventArgs) Handles Text171.Click

        T1 = 71
    End Sub

    Private Sub Text172_Click(sender As Object, e As EventArgs) Handles Text172.Click

        T1 = 72
    End Sub

    Private Sub Text173_Click(sender As Object, e As EventArgs) Handles Text173.Click

        T1 = 73
    End Sub

    Private Sub Text174_Click(sender As Object, e As EventArgs) Handles Text174.Click

        T1 = 74
    End Sub

    Private Sub Text175_Click(sender As Object, e As EventArgs) Handles Text175.Click

        T1 = 75
    End Sub

    Private Sub Text176_Click(sender As Object, e As EventArgs) Handles Text176.Click

        T1 = 76
    End Sub

    Private Sub Text177_Click(sender As Object, e As EventArgs) Handles Text177.Click

        T1 = 77
    End Sub

    Private Sub Text178_Click(sender As Object, e As EventArgs) Handles Text178.Click

        T1 = 78
    End Sub

    Private Sub Text179_Click(sender As Object, e As EventArgs) Handles Text179.Click

        T1 = 79
    End Sub

    Private Sub Text180_Click(sender As Object, e As EventArgs) Handles Text180.Click

        T1 = 80
    End Sub

    Private Sub Text181_Click(sender As Object, e As EventArgs) Handles Text181.Click

        T1 = 81
    End Sub

    Private Sub Text182_Click(sender As Object, e As EventArgs) Handles Text182.Click

        T1 = 82
    End Sub

    Private Sub Text183_Click(sender As Object, e As EventArgs) Handles Text183.Click

        T1 = 83
    End Sub

    Private Sub Text184_Click(sender As Object, e As EventArgs) Handles Text184.Click

        T1 = 84
    End Sub

    Private Sub Text185_Click(sender As Object, e As EventArgs) Handles Text185.Click

        T1 = 85
    End Sub

    Private Sub Text186_Click(sender As Object, e As EventArgs) Handles Text186.Click

        T1 = 86
    End Sub

    Private Sub Text187_Click(sender As Object, e As EventArgs) Handles Text187.Click

        T1 = 87
    End Sub

    Private Sub Text188_Click(sender As Object, e As EventArgs) Handles Text188.Click

        T1 = 88
    End Sub

    Private Sub Text189_Click(sender As Object, e As EventArgs) Handles Text189.Click

        ' Index 89 (Text189) is the highest value any Click sets. Text190 to Text199 share the key
        ' handler below but have no Click handler here, so clicking them leaves T1 unchanged.
        T1 = 89
    End Sub
    ''' <summary>
    ''' One KeyDown handler serves every box and never reads sender, so each move starts from the
    ''' index in T1, not from the box that raised the key. The three mode blocks are separate If
    ''' statements. If more than one matches, each runs on the same key press and sees T1 as the
    ''' previous block left it.
    ''' </summary>
    Private Sub Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles Text199.KeyDown, Text198.KeyDown, Text197.KeyDown, Text196.KeyDown, Text195.KeyDown, Text194.KeyDown, Text193.KeyDown, Text192.KeyDown, Text191.KeyDown, Text190.KeyDown, Text189.KeyDown, Text188.KeyDown, Text187.KeyDown, Text186.KeyDown, Text185.KeyDown, Text184.KeyDown, Text183.KeyDown, Text182.KeyDown, Text181.KeyDown, Text180.KeyDown, Text179.KeyDown, Text178.KeyDown, Text177.KeyDown, Text176.KeyDown, Text175.KeyDown, Text174.KeyDown, Text173.KeyDown, Text172.KeyDown, Text171.KeyDown, Text170.KeyDown, Text169.KeyDown, Text168.KeyDown, Text167.KeyDown, Text166.KeyDown, Text165.KeyDown, Text164.KeyDown, Text163.KeyDown, Text162.KeyDown, Text161.KeyDown, Text160.KeyDown, Text149.KeyDown, Text148.KeyDown, Text147.KeyDown, Text146.KeyDown, Text145.KeyDown, Text144.KeyDown, Text143.KeyDown, Text142.KeyDown, Text141.KeyDown, Text140.KeyDown, Text139.KeyDown, Text138.KeyDown, Text137.KeyDown, Text136.KeyDown, Text135.KeyDown, Text134.KeyDown, Text133.KeyDown, Text132.KeyDown, Text131.KeyDown, Text130.KeyDown, Text129.KeyDown, Text128.KeyDown, Text127.KeyDown, Text126.KeyDown, Text125.KeyDown, Text124.KeyDown, Text123.KeyDown, Text122.KeyDown, Text121.KeyDown, Text120.KeyDown, Text119.KeyDown, Text118.KeyDown, Text117.KeyDown, Text116.KeyDown, Text115.KeyDown, Text114.KeyDown, Text113.KeyDown, Text112.KeyDown, Text111.KeyDown, Text110.KeyDown, Text19.KeyDown, Text18.KeyDown, Text17.KeyDown, Text16.KeyDown, Text15.KeyDown, Text14.KeyDown, Text13.KeyDown, Text159.KeyDown, Text158.KeyDown, Text157.KeyDown, Text156.KeyDown, Text155.KeyDown, Text154.KeyDown, Text153.KeyDown, Text152.KeyDown, Text151.KeyDown, Text150.KeyDown, Text12.KeyDown, Text11.KeyDown, Text10.KeyDown

        T1 = T1
        ' CMB record mode needs both values to match, and And evaluates both comparisons every
        ' time. In this mode the walk covers the full range 0 to 89.
        If (ProSinMdl01.Para = "CMB") And (TxtR1Show = "CMBRCRD") Then
            If (e.KeyCode = Keys.Enter) Then
                ' Enter advances one box and wraps from the last to the first. With T1 = 9 the
                ' name built is "Text1" & 10, which is Text110, and T1 becomes 10. With T1 = 89,
                ' focus returns to Text10 and T1 resets to 0.
                If T1 < 89 Then
                    ' + binds tighter than &, so the index is incremented before it is appended to
                    ' the name. The lookup by name searches only the form's own Controls
                    ' collection, so the target box must sit directly on the form under that exact
                    ' name.
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                ElseIf T1 = 89 Then
                    Text10.Focus() : T1 = 0
                End If

            End If
            ' Down also advances one box but does not wrap: at index 89, T1 is kept at 89 instead
            ' of going back to 0.
            If e.KeyCode = Keys.Down Then
                If T1 < 89 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                ElseIf T1 = 89 Then
                    Text89.Focus() : T1 = 89
                End If

            End If
            ' Up moves back one box and stops at the first: at index 0, focus stays on Text10 and
            ' T1 remains 0.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                ElseIf T1 = 0 Then
                    Text10.Focus() : T1 = 0
                End If

            End If
            If e.KeyCode = Keys.PageDown Then
                ' Page Down saves the record through CmbRcrdSave without moving focus or changing
                ' T1.
                CmbRcrdSave()

            End If
        End If

        ' INV mode walks only indices 0 to 7, Text10 to Text17. If T1 is above 7, for example 20
        ' after a click on Text120, neither Enter nor Down matches a branch and nothing moves,
        ' while Up still goes to T1 - 1.
        If ExpTableStru.PRTFORM = "INV" Then

            If (e.KeyCode = Keys.Enter) Then
                ' Enter wraps from Text17 (index 7) back to Text10.
                If T1 < 7 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                ElseIf T1 = 7 Then
                    Text10.Focus() : T1 = 0
                End If

            End If
            ' Down stops at the last box: at index 7, focus stays on Text17 and T1 stays 7.
            If e.KeyCode = Keys.Down Then
                If T1 < 7 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                ElseIf T1 = 7 Then
                    Text17.Focus() : T1 = 7
                End If


            End If
            ' Up follows the same rule as in CMB mode and halts at Text10.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                ElseIf T1 = 0 Then
                    Text10.Focus() : T1 = 0
                End If


            End If
            If e.KeyCode = Keys.PageDown Then
                ' Page Down saves through InvDetailSave and, as in CMB mode, leaves focus and T1
                ' as they are.
                InvDetailSave()
            End If
        End If

        ' JALRINEX mode uses indices 0 to 6 for Enter and Up. With T1 = 6, Enter returns to Text10.
        If ExpTableStru.PRTFORM = "JALRINEX" Then


            If (e.KeyCode = Keys.Enter) Then
                If T1 < 6 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                ElseIf T1 = 6 Then
                    Text10.Focus() : T1 = 0
                End If

            End If
            ' Down advances while T1 is below 6. At 6 the index is not advanced and stays 6.
            If e.KeyCode = Keys.Down Then
                If T1 < 6 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                ElseIf T1 = 6 Then
                    Text17.Focus() : T1 = 6
                End If


            End If
            ' As in INV mode, if an earlier click left T1 above 6, Enter and Down do nothing here.
            ' Up still steps back one index, for example from 20 to 19, which is Text119.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                ElseIf T1 = 0 Then
                    Text10.Focus() : T1 = 0
                End If


            End If
            ' In JALRINEX mode Page Down saves through the JALRINEX detail routine.
            If e.KeyCode = Keys.PageDown Then
                JalrinexDetailSave()
            End If
        End If


    End Sub
End Class
