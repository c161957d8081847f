' Handles keyboard movement between the three entry fields Text50, Text51 and Text52, and the
' option-button clicks of this form. The fields share one position counter, T1: clicks set it, and
' the shared KeyDown handler reads and advances it, but only for some ExpTableStru.PRTFORM values.
' The option handlers set Checked on both or all three buttons of a group, so each group stays
' exclusive. Some of them override the user's choice based on ExpTableStru.MPUMK or MAUT, and each
' sends focus back to Text50.
Partial Public Class OldOrigin
    Inherits Form

    ''' <summary>
    ''' Index (0 to 2) of the current entry field. It is set by the field click handlers, by
    ''' the key navigation below and by OptBnd1_Click when it returns focus to Text50.
    ''' </summary>
    Dim T1 As Integer

    ''' <summary>
    ''' Each click handler records which field the user entered, so the next Enter or arrow key
    ''' moves relative to that field.
    ''' </summary>
    Private Sub Text50_Click(sender As Object, e As EventArgs) Handles Text50.Click
        T1 = 0
    End Sub
    Private Sub Text51_Click(sender As Object, e As EventArgs) Handles Text51.Click
        T1 = 1
    End Sub
    Private Sub Text52_Click(sender As Object, e As EventArgs) Handles Text52.Click
        T1 = 2
    End Sub
    ''' <summary>
    ''' This handler serves all three fields, but it computes the move from T1 rather than from
    ''' sender, so T1 must match the focused field. Enter and Down step forward and wrap from index
    ''' 2 to Text50, while Up steps back and wraps from 0 to Text52. Only the PRTFORM values PKPRNT,
    ''' WTPRNT, SO and CMBSO move focus; any other value leaves the key unhandled here.
    ''' </summary>
    Private Sub Text50_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text50.KeyDown, Text51.KeyDown, Text52.KeyDown
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Then
            If e.KeyCode = Keys.Enter Then
                If T1 < 2 Then
                    ' The control name is built before T1 changes. Because & binds looser than +,
                    ' T1 = 1 gives "Text5" & 2 = "Text52", and T1 then becomes 2.
                    Controls("Text5" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 2 Then
                    Controls("Text5" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Controls("Text5" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text52.Focus()
                    T1 = 2
                End If
            End If
            Exit Sub
        End If

        ' "INS" enters this block but fails the inner test, so for it the handler exits without
        ' moving focus.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Or ExpTableStru.PRTFORM = "INS" Then
            If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 2 Then
                        Controls("Text5" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text50.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 2 Then
                        Controls("Text5" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text50.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Controls("Text5" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text52.Focus()
                        T1 = 2
                    End If
                End If
            End If

            Exit Sub
        End If
    End Sub

    Private Sub OptNbr_Click(Index As Integer)
        Text50.Focus()
    End Sub
    Private Sub OptDci_Click(Index As Integer)
        Text50.Focus()
    End Sub
    Private Sub OptWORD_Click(Index As Integer)
        Text50.Focus()
    End Sub
    Private Sub OptDes_Click(Index As Integer)
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' Besides keeping the pair exclusive, this handler resets T1 to 0 so that navigation restarts
    ''' at Text50; OptBnd2_Click leaves T1 as it was.
    ''' </summary>
    Private Sub OptBnd1_Click(sender As Object, e As EventArgs) Handles OptBnd1.Click
        OptBnd1.Checked = True
        OptBnd2.Checked = False
        Text50.Focus()
        T1 = 0
    End Sub
    Private Sub OptBnd2_Click(sender As Object, e As EventArgs) Handles OptBnd2.Click
        OptBnd2.Checked = True
        OptBnd1.Checked = False
        Text50.Focus()
    End Sub
    Private Sub OptKind1_Click(sender As Object, e As EventArgs) Handles OptKind1.Click
        OptKind1.Checked = True
        OptKind2.Checked = False
        OptKind3.Checked = False
        Text50.Focus()
    End Sub
    Private Sub OptKind2_Click(sender As Object, e As EventArgs) Handles OptKind2.Click
        OptKind2.Checked = True
        OptKind1.Checked = False
        OptKind3.Checked = False
        Text50.Focus()
    End Sub
    Private Sub OptKind3_Click(sender As Object, e As EventArgs) Handles OptKind3.Click
        OptKind3.Checked = True
        OptKind1.Checked = False
        OptKind2.Checked = False
        Text50.Focus()
    End Sub
    Private Sub OptOmk1_Click(sender As Object, e As EventArgs) Handles OptOmk1.Click
        ' For ODPRNT and ODMAIL the result follows MPUMK rather than the click: unless MPUMK is
        ' "P", the check moves to OptOmk2. Print forms other than these four get no Checked change
        ' from this handler.
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODMAIL" Then
            If ExpTableStru.MPUMK <> "P" Then
                OptOmk1.Checked = False
                OptOmk2.Checked = True
            Else
                OptOmk1.Checked = True
                OptOmk2.Checked = False
            End If
        End If

        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Then
            OptOmk1.Checked = True
            OptOmk2.Checked = False
        End If
        Text50.Focus()
    End Sub
    Private Sub OptOmk2_Click(sender As Object, e As EventArgs) Handles OptOmk2.Click
        OptOmk2.Checked = True
        OptOmk1.Checked = False
        Text50.Focus()
    End Sub
    Private Sub OptAcnt1_Click(sender As Object, e As EventArgs) Handles OptAcnt1.Click
        ' OptAcnt1 can end up checked only when MPUMK is "P", whatever the PRTFORM; any other
        ' value moves the check to OptAcnt2.
        If ExpTableStru.MPUMK <> "P" Then
            OptAcnt2.Checked = True
            OptAcnt1.Checked = False
        Else
            OptAcnt1.Checked = True
            OptAcnt2.Checked = False
        End If
        Text50.Focus()
    End Sub
    Private Sub OptAcnt2_Click(sender As Object, e As EventArgs) Handles OptAcnt2.Click
        OptAcnt2.Checked = True
        OptAcnt1.Checked = False
        Text50.Focus()
    End Sub
    Private Sub OptStk1_Click1(sender As Object, e As EventArgs) Handles OptStk1.Click
        ' When MAUT is "1", a message box is shown and this handler changes neither stock button.
        If MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else
            OptStk1.Checked = True
            OptStk2.Checked = False
        End If
        Text50.Focus()
    End Sub
    Private Sub OptStk2_Click1(sender As Object, e As EventArgs) Handles OptStk2.Click
        If MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else
            OptStk2.Checked = True
            OptStk1.Checked = False
        End If
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' The steps run in this order: ControlHide, then PQChg is set back to "N", then CloseRsConn,
    ''' and only then does this form close and EXPALL get shown.
    ''' </summary>
    Private Sub CmdReturn_Click1(sender As Object, e As EventArgs) Handles CmdReturn.Click
        ControlHide()
        PQChg = "N"
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub


End Class
