' Tracks which box in a column of numbered text boxes holds the caret, and moves focus between the
' boxes from the keyboard. Each Click handler stores a fixed position in the shared field T1, from
' 0 for Text10 up to 89 for Text189. The single KeyDown handler reads T1 and the mode string Para,
' builds the next box's name from T1, focuses that box and updates T1 to match. T1 therefore stays
' correct only if every focus change goes through a click or through that handler. PageDown calls
' one of three save routines, chosen by Para; in modes CMB and PIMEA the column ends at position
' 89, and in PKBTHMEA it ends at 119.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The position is the control's name with the leading Text1 removed, so Text10 is position 0.
    ''' The KeyDown handler rebuilds names from T1 by the same rule, so the stored number and the
    ''' name must agree.
    ''' </summary>
    Private Sub Text10_Click(sender As Object, e As EventArgs) Handles Text10.Click
        T1 = 0
    End Sub

    ''' <summary>
    ''' Clicking places the caret without raising KeyDown. Without this handler, T1 would keep the
    ''' previous box's position and the next arrow key would move from the wrong box.
    ''' </summary>
    Private Sub Text11_Click(sender As Object, e As EventArgs) Handles Text11.Click
        T1 = 1
    End Sub

    ''' <summary>
    ''' Every later handler follows the same pattern: the number written after Text1 in the
    ''' control's name is the value stored.
    ''' </summary>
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

    ''' <summary>
    ''' Text110 is position 10, written as Text1 followed by 10. This matches the name KeyDown
    ''' builds when it steps from position 9 to position 10.
    ''' </summary>
    Private Sub Text110_Click(sender As Object, e As EventArgs) Handles Text110.Click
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
        ' Position 89 is the last one reachable by clicking, and it ends the column for modes CMB
        ' and PIMEA; PKBTHMEA continues to 119.
        T1 = 89
    End Sub
    ''' <summary>
    ''' One handler serves every box listed. It ignores sender and moves from T1 alone, so T1 has to
    ''' match the box that has focus. Text190 to Text1119 have no Click handler to set a position, so
    ''' keys pressed in one of them after a click move from the last recorded position. Any Para
    ''' value other than the three checked below leaves every key unhandled.
    ''' </summary>
    Private Sub Text10_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles _
        Text1119.KeyDown, Text1118.KeyDown, Text1117.KeyDown, Text1116.KeyDown, Text1115.KeyDown, Text1114.KeyDown, Text1113.KeyDown, Text1112.KeyDown, Text1111.KeyDown, Text1110.KeyDown, Text1109.KeyDown, Text1108.KeyDown, Text1107.KeyDown, Text1106.KeyDown, Text1105.KeyDown, Text1104.KeyDown, Text1103.KeyDown, Text1102.KeyDown, Text1101.KeyDown, Text1100.KeyDown, _
        Text199.KeyDown, Text198.KeyDown, Text197.KeyDown, Text196.KeyDown, Text195.KeyDown, Text194.KeyDown, Text193.KeyDown, Text192.KeyDown, Text191.KeyDown, Text190.KeyDown, Text189.KeyDown, Text188.KeyDown, Text187.KeyDown, Text186.KeyDown, Text185.KeyDown, Text184.KeyDown, Text183.KeyDown, Text182.KeyDown, Text181.KeyDown, Text180.KeyDown, Text179.KeyDown, Text178.KeyDown, Text177.KeyDown, Text176.KeyDown, Text175.KeyDown, Text174.KeyDown, Text173.KeyDown, Text172.KeyDown, Text171.KeyDown, Text170.KeyDown, Text169.KeyDown, Text168.KeyDown, Text167.KeyDown, Text166.KeyDown, Text165.KeyDown, Text164.KeyDown, Text163.KeyDown, Text162.KeyDown, Text161.KeyDown, Text160.KeyDown, Text149.KeyDown, Text148.KeyDown, Text147.KeyDown, Text146.KeyDown, Text144.KeyDown, Text143.KeyDown, Text142.KeyDown, Text145.KeyDown, Text141.KeyDown, Text140.KeyDown, Text139.KeyDown, Text138.KeyDown, Text137.KeyDown, Text136.KeyDown, Text135.KeyDown, Text134.KeyDown, Text133.KeyDown, Text132.KeyDown, Text131.KeyDown, Text130.KeyDown, Text129.KeyDown, Text128.KeyDown, Text127.KeyDown, Text126.KeyDown, Text125.KeyDown, Text124.KeyDown, Text123.KeyDown, Text122.KeyDown, Text121.KeyDown, Text120.KeyDown, Text119.KeyDown, Text118.KeyDown, Text117.KeyDown, Text116.KeyDown, Text115.KeyDown, Text114.KeyDown, Text113.KeyDown, Text112.KeyDown, Text111.KeyDown, Text110.KeyDown, Text19.KeyDown, Text18.KeyDown, Text17.KeyDown, Text16.KeyDown, Text15.KeyDown, Text14.KeyDown, Text13.KeyDown, Text159.KeyDown, Text158.KeyDown, Text157.KeyDown, Text156.KeyDown, Text155.KeyDown, Text153.KeyDown, Text150.KeyDown, Text152.KeyDown, Text151.KeyDown, Text154.KeyDown, Text12.KeyDown, Text11.KeyDown, Text10.KeyDown


        T1 = T1
        ' The three mode blocks are separate Ifs, but Para holds a single value, so at most one of
        ' them runs. They differ only in the last position (89, 89 and 119) and in the routine
        ' PageDown calls.
        If Para = "CMB" Then
            ' Enter advances like Down but wraps around: from the last position it jumps back to
            ' the first box instead of staying put.
            If e.KeyCode = Keys.Enter Then
                ' If T1 is above 89, say 100, neither this branch nor the T1 = 89 branch matches,
                ' so Enter does nothing in this mode.
                If T1 < 89 Then
                    ' Because + binds tighter than &, T1 + 1 is added before the join, so T1 = 9
                    ' gives the name Text110 and T1 = 41 gives Text142. The box is then looked up
                    ' by that name in the form's Controls collection.
                    Controls("Text1" & T1 + 1).Focus()
                    ' Focus() does not raise Click, so T1 is moved here by hand to keep it equal
                    ' to the position of the box that now has focus.
                    T1 = T1 + 1
                Else
                    ' At 89, the last position, Enter wraps to Text10 and resets T1 to 0, so the
                    ' focused box and T1 stay in step.
                    If T1 = 89 Then
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            ' Down stops at the end instead of wrapping. At 89 it refocuses Text189 and leaves T1
            ' at 89.
            If e.KeyCode = Keys.Down Then
                If T1 < 89 Then
                    Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 89 Then
                        Text189.Focus()
                        T1 = 89
                    End If
                End If
            End If
            ' Up mirrors Down: it steps back one box and halts at position 0 rather than wrapping
            ' to the end.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    ' T1 - 1 is also computed before the join, so T1 = 10 gives the name Text19
                    ' and T1 = 1 gives Text10.
                    Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    ' A T1 below 0 matches neither branch, so Up then does nothing.
                    If T1 = 0 Then
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            ' PageDown saves without moving focus or changing T1, so navigation resumes from the
            ' same box afterwards.
            If e.KeyCode = Keys.PageDown Then
                CmbRcrdSave()
            End If
        End If

        ' PIMEA repeats the CMB rules exactly over the same range, 0 to 89; only the routine
        ' PageDown calls is different.
        If Para = "PIMEA" Then
            If e.KeyCode = Keys.Enter Then
                If T1 < 89 Then
                    Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 89 Then
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            ' As in CMB, Down holds at 89 while Enter wraps, so the two keys differ only at the
            ' last box.
            If e.KeyCode = Keys.Down Then
                If T1 < 89 Then
                    Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 89 Then
                        Text189.Focus()
                        T1 = 89
                    End If
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    If T1 = 0 Then
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            If e.KeyCode = Keys.PageDown Then
                ' MeaRcrdSave runs on PageDown from whichever box has focus, and T1 is left
                ' unchanged.
                MeaRcrdSave()
            End If
        End If

        ' PKBTHMEA widens the range to 0 through 119, so navigation also covers Text190 to
        ' Text1119. Those boxes have no Click handlers and are reached only by stepping with the
        ' keys.
        If Para = "PKBTHMEA" Then
            If e.KeyCode = Keys.Enter Then
                ' Stepping from 89 with Enter builds the name Text190 and sets T1 to 90, moving
                ' past the last box that has a Click handler.
                If T1 < 119 Then
                    Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    ' At 119, Enter wraps to Text10 and returns T1 to 0.
                    If T1 = 119 Then
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 119 Then
                    Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    ' Down at 119 keeps focus on Text1119 and leaves T1 unchanged.
                    If T1 = 119 Then
                        Text1119.Focus()
                        T1 = 119
                    End If
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    ' From T1 = 100, Up builds the name Text199 and sets T1 to 99, crossing back
                    ' into the boxes that have Click handlers.
                    Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    If T1 = 0 Then
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If
            If e.KeyCode = Keys.PageDown Then
                ' For this mode PageDown calls BthMeaRcrdSave; focus and T1 stay as they are.
                BthMeaRcrdSave()
            End If
        End If

    End Sub
End Class
