' Handles clicks and key presses for one part of the ExpOrigin form. Three text boxes, Text50 to
' Text52, form a ring: T1 holds the index of the current box, a click sets it, and Enter, Down and
' Up move focus around the ring while updating T1. That key navigation runs only for certain
' PRTFORM values. Each option-button handler sets its group's Checked states by hand, some
' depending on MPUMK or MAUT, and then puts focus back on Text50.
Imports ADODB
Imports System.Math
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index (0 to 2) of the Text5x box taken as focused; only the Click handlers and the KeyDown
    ''' handler below change it.
    ''' </summary>
    Dim T1 As Integer
    Private Sub Text50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text50.Click
        T1 = 0
    End Sub
    Private Sub Text51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text51.Click
        T1 = 1
    End Sub
    Private Sub Text52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text52.Click
        T1 = 2
    End Sub
    ''' <summary>
    ''' One handler serves all three boxes. Enter (13) and Down (40) move to the next box and Up
    ''' (38) to the previous one, wrapping at both ends. For example, with T1 = 1 a Down builds
    ''' "Text5" &amp; 2, which is "Text52", because + binds tighter than &amp;, and T1 becomes 2.
    ''' </summary>
    Private Sub Text50_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text52.KeyDown, Text51.KeyDown, Text50.KeyDown
        ' Navigation runs only for PKPRNT/WTPRNT here and for SO/CMBSO below. For any other
        ' PRTFORM value the key is ignored.
        If PRTFORM = "PKPRNT" Or PRTFORM = "WTPRNT" Then
            If e.KeyCode = 13 Then
                If T1 < 2 Then
                    Controls("Text5" & T1 + 1).focus()
                    T1 = T1 + 1
                Else
                    ' Wraps forward: from the last box, T1 = 2, focus goes back to Text50.
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = 40 Then
                If T1 < 2 Then
                    Controls("Text5" & T1 + 1).focus()
                    T1 = T1 + 1
                Else
                    Text50.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = 38 Then
                If T1 > 0 Then
                    Controls("Text5" & T1 - 1).focus()
                    T1 = T1 - 1
                Else
                    ' Wraps backward: Up on Text50 goes to Text52.
                    Text52.Focus()
                    T1 = 2
                End If
            End If
            Exit Sub
        Else

            If PRTFORM = "SO" Or PRTFORM = "CMBSO" Or PRTFORM = "INS" Then
                ' INS passes the outer test but fails this one, so it exits with no navigation.
                If PRTFORM = "SO" Or PRTFORM = "CMBSO" Then
                    If e.KeyCode = 13 Then
                        If T1 < 2 Then
                            Controls("Text5" & T1 + 1).focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = 40 Then
                        If T1 < 2 Then
                            Controls("Text5" & T1 + 1).focus()
                            T1 = T1 + 1
                        Else
                            Text50.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = 38 Then
                        If T1 > 0 Then
                            Controls("Text5" & T1 - 1).focus()
                            T1 = T1 - 1
                        Else
                            Text52.Focus()
                            T1 = 2
                        End If
                    End If
                End If
                Exit Sub
            End If

        End If

    End Sub
    ''' <summary>
    ''' Each of these four handlers only moves focus back to Text50 and leaves every option
    ''' unchanged.
    ''' </summary>
    Private Sub OptNbr_Click(ByVal Index As Integer)
        Text50.Focus()
    End Sub
    Private Sub OptDci_Click(ByVal Index As Integer)
        Text50.Focus()
    End Sub
    Private Sub OptWORD_Click(ByVal Index As Integer)
        Text50.Focus()
    End Sub
    Private Sub OptDes_Click(ByVal Index As Integer)
        Text50.Focus()
    End Sub


    ''' <summary>
    ''' The two boxes are kept exclusive by setting both Checked values explicitly.
    ''' </summary>
    Private Sub OptBnd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptBnd1.Click
        OptBnd1.Checked = True
        OptBnd2.Checked = False
        Text50.Focus()
    End Sub
    Private Sub OptBnd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptBnd2.Click
        OptBnd2.Checked = True
        OptBnd1.Checked = False
        Text50.Focus()
    End Sub

    ''' <summary>
    ''' Exactly one of the three Kind options stays checked after any click in the group.
    ''' </summary>
    Private Sub OptKind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptKind1.Click
        OptKind1.Checked = True
        OptKind2.Checked = False
        OptKind3.Checked = False
        Text50.Focus()
    End Sub
    Private Sub OptKind2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptKind2.Click
        OptKind2.Checked = True
        OptKind1.Checked = False
        OptKind3.Checked = False
        Text50.Focus()
    End Sub
    Private Sub OptKind3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptKind3.Click
        OptKind3.Checked = True
        OptKind1.Checked = False
        OptKind2.Checked = False
        Text50.Focus()
    End Sub
  
    Private Sub OptOmk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptOmk1.Click
        ' For ODPRNT/ODMAIL the first option can be chosen only when MPUMK is "P". Otherwise the
        ' click is redirected to the second option. For any PRTFORM value not tested here, neither
        ' box is set.
        If PRTFORM = "ODPRNT" Or PRTFORM = "ODMAIL" Then
            If MPUMK <> "P" Then
                OptOmk1.Checked = False
                OptOmk2.Checked = True
            Else
                OptOmk1.Checked = True
                OptOmk2.Checked = False
            End If
        End If
        ' For PKPRNT/WTPRNT the first option is always accepted.
        If PRTFORM = "PKPRNT" Or PRTFORM = "WTPRNT" Then
            OptOmk1.Checked = True
            OptOmk2.Checked = False
        End If
        Text50.Focus()
    End Sub
    Private Sub OptOmk2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptOmk2.Click
        OptOmk2.Checked = True
        OptOmk1.Checked = False
        Text50.Focus()
    End Sub
    Private Sub OptAcnt1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAcnt1.Click
        ' Same MPUMK gate as OptOmk1, but applied for every PRTFORM value.
        If MPUMK <> "P" Then
            OptAcnt2.Checked = True
            OptAcnt1.Checked = False
        Else
            OptAcnt1.Checked = True
            OptAcnt2.Checked = False
        End If
        Text50.Focus()
    End Sub
    Private Sub OptAcnt2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAcnt2.Click
        OptAcnt2.Checked = True
        OptAcnt1.Checked = False
        Text50.Focus()
    End Sub
    Private Sub OptStk1_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptStk1.Click
        ' When MAUT is "1" a message is shown and neither Stk option is changed. Focus still
        ' returns to Text50.
        If MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else
            OptStk1.Checked = True
            OptStk2.Checked = False
        End If
        Text50.Focus()
    End Sub
    Private Sub OptStk2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptStk2.Click
        If MAUT = "1" Then
            MsgBox("此功能要企業版才有 !")
        Else
            OptStk2.Checked = True
            OptStk1.Checked = False
        End If
        Text50.Focus()
    End Sub
    ''' <summary>
    ''' Runs the form's teardown helpers and resets PQChg to "N" before closing. Then EXPALL is
    ''' shown, so the user returns to that form.
    ''' </summary>
    Private Sub CmdReturn_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn.Click
        ControlHide()
        PQChg = "N"
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub
   
End Class
