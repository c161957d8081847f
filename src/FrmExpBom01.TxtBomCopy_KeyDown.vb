' Toggles keyboard focus between the two TxtBomCopy boxes and, on PageDown, picks which routine to
' run based on whether the second box holds text.
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form


    Private Sub TxtBomCopy_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim I As Integer
        ' TabIndex is reset to 0 and 1 on every key press so the checks below can tell which box
        ' raised the event.
        For I = 0 To 1
            TxtBomCopy(I).TabIndex = I
        Next
        ' Held as Object, so tabIndex is resolved by late binding at run time.
        Dim TextBoxName As Object = sender
        If e.KeyCode = Keys.Down Then
            ' With only two boxes, Down, Up and Enter all just move focus to the other box.
            If TextBoxName.tabIndex = 0 Then TxtBomCopy(1).Focus()
            If TextBoxName.tabindex = 1 Then TxtBomCopy(0).Focus()
        End If
        If e.KeyCode = Keys.Up Then
            If TextBoxName.tabindex = 0 Then TxtBomCopy(1).Focus()
            If TextBoxName.tabindex = 1 Then TxtBomCopy(0).Focus()
        End If

        If e.KeyCode = Keys.Enter Then
            If TextBoxName.tabindex = 0 Then TxtBomCopy(1).Focus()
            If TextBoxName.tabindex = 1 Then TxtBomCopy(0).Focus()
        End If
        If e.KeyCode = Keys.PageDown Then

            ' Trim makes a box holding only spaces count as empty, so BomListItemShow runs.
            If Trim(TxtBomCopy(1).Text) = "" Then
                BomListItemShow()
            Else
                BomAgradeToBomBCDEgrade()
            End If
        End If
    End Sub
    Public Sub MatDesPrtKind()

    End Sub
    Public Sub MatDesPrint()

    End Sub




End Class
