' Handles the merge-mode toggle and keyboard movement across the seven boxes Rs5Text10 through
' Rs5Text16. The merge button flips the shared flag BeginEndMerge, then re-runs PiItemShow in PI
' mode. Clicking a box stores its position (0 to 6) in T1. The shared KeyDown handler moves focus
' from the box whose index T1 holds, and updates T1 to match.
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Private Sub BtnMerge_Click(sender As Object, e As EventArgs) Handles BtnMerge.Click
        ' Any value other than "Y", including an unset one, counts as off, so the first click
        ' turns merge mode on.
        If BeginEndMerge <> "Y" Then
            BeginEndMerge = "Y"
            Me.BtnChRs5Size.Enabled = True               '運算 按鈕可以按
            Me.BtnMerge.ForeColor = Color.Red            '併箱模式 文字為紅色
            Me.BtnMerge.Text = "併箱模式"
            '-------------------------------顯示 項目資料"
            NowOPerType = "PI"
            ' Both branches set PI mode and re-run PiItemShow only after the flag has changed.
            PiItemShow()
        Else
            BeginEndMerge = "N"
            Me.BtnChRs5Size.Enabled = True              '運算 按鈕可以按
            Me.BtnMerge.ForeColor = Color.Black         '併箱模式 文字為黑色
            Me.BtnMerge.Text = "非併箱"
            '-------------------------------顯示 項目資料"
            NowOPerType = "PI"
            PiItemShow()
        End If
    End Sub

    Private Sub Rs5Text10_Click(sender As Object, e As EventArgs) Handles Rs5Text10.Click
        T1 = 0
    End Sub

    Private Sub Rs5Text11_Click(sender As Object, e As EventArgs) Handles Rs5Text11.Click
        T1 = 1
    End Sub

    Private Sub Rs5Text12_Click(sender As Object, e As EventArgs) Handles Rs5Text12.Click
        T1 = 2

    End Sub

    Private Sub Rs5Text13_Click(sender As Object, e As EventArgs) Handles Rs5Text13.Click
        T1 = 3
    End Sub

    Private Sub Rs5Text14_Click(sender As Object, e As EventArgs) Handles Rs5Text14.Click
        T1 = 4

    End Sub

    Private Sub Rs5Text15_Click(sender As Object, e As EventArgs) Handles Rs5Text15.Click
        T1 = 5

    End Sub

    Private Sub Rs5Text16_Click(sender As Object, e As EventArgs) Handles Rs5Text16.Click
        T1 = 6

    End Sub

    Private Sub Rs5Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles Rs5Text16.KeyDown, Rs5Text15.KeyDown, Rs5Text14.KeyDown, Rs5Text13.KeyDown, Rs5Text12.KeyDown,
        Rs5Text11.KeyDown, Rs5Text10.KeyDown
        T1 = T1
        If e.KeyCode = Keys.Enter Then
            If T1 < 6 Then
                ' The next box is looked up by name, e.g. T1 = 2 gives "Rs5Text13". Each box must
                ' therefore be a direct child of PanelRs5Pi named this way.
                PanelRs5Pi.Controls(("Rs5Text1" & (T1 + 1))).Focus() : T1 += 1
            Else
                ' Enter on the last box wraps round to the first, while Down there stays on index
                ' 6.
                Rs5Text10.Focus() : T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If T1 > 0 Then
                PanelRs5Pi.Controls(("Rs5Text1" & (T1 - 1))).Focus() : T1 -= 1
            Else
                ' Up on the first box keeps focus there rather than wrapping.
                Rs5Text10.Focus() : T1 = 0
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If T1 < 6 Then
                PanelRs5Pi.Controls(("Rs5Text1" & (T1 + 1))).Focus() : T1 += 1
            Else
                Rs5Text16.Focus() : T1 = 6
            End If
        End If

    End Sub

End Class
