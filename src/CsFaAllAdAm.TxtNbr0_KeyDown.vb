' Routes print-button clicks and Enter or PageDown presses in TxtNbr0 to list, factory or SASO
' routines, chosen by the form's Para mode string. Each mode has its own branch, so only the
' branch whose literal equals Para runs. When TxtNbr0 is blank or only spaces, the form is reset
' through FormReNew instead of calling a handler. List modes set ScreenTurns to "1" before their
' add routine, and the print buttons set FSTPRT to "Y", so the called routines can read these
' flags. SASO mode looks the number up in Rs1 by its SASONBR index and uses the result to choose
' between two routines.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both print handlers set this to "Y" in the list modes, and nothing shown here clears it.
    ''' </summary>
    Dim FSTPRT As Object

    Private Sub CmdPrt_Click(sender As Object, e As EventArgs) Handles CmdPrt.Click
        If Para = "CSLIST" Then
        End If
        If Para = "FALIST" Then
            ' The flag is assigned before FctyListPrt is called, so the print routine can read it.
            FSTPRT = "Y"
            FctyListPrt()
        End If
    End Sub
    Private Sub CmdPrtA_Click(sender As Object, e As EventArgs) Handles CmdPrtA.Click
        If Para = "CSLIST" Then
            FSTPRT = "Y"
        End If
        If Para = "FALIST" Then
            FSTPRT = "Y"
        End If
    End Sub
    Private Sub TxtNbr0_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNbr0.KeyDown
        If Para = "SETUNIT" Then
        End If
        If Para = "CSLIST" Then
            ' Keys.Next is PageDown, and it behaves exactly like Enter in every mode, so a change
            ' to one branch must be copied to its twin.
            If e.KeyCode = Keys.Next Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ScreenTurns = "1"
                    CsListAdd()
                End If
            End If
            If e.KeyCode = Keys.Return Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ScreenTurns = "1"
                    CsListAdd()
                End If
            End If
        End If
        If Para = "FALIST" Then
            If e.KeyCode = Keys.Next Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ScreenTurns = "1"
                    FctyListAdd()
                End If
            End If
            If e.KeyCode = Keys.Return Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ScreenTurns = "1"
                    FctyListAdd()
                End If
            End If
        End If
        If Para = "ALL" Then
        End If
        If Para = "FCTY" Then
            If e.KeyCode = Keys.Next Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ' Unlike the list modes, FCTY leaves ScreenTurns alone and passes the
                    ' non-blank number straight to ChkFctyMdbHaveNbrOrNo.
                    ChkFctyMdbHaveNbrOrNo()
                End If
            End If
            If e.KeyCode = Keys.Return Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ChkFctyMdbHaveNbrOrNo()
                End If
            End If
        End If
        If Para = "SASO" Then
            If e.KeyCode = Keys.Next Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ' The index must be set before Seek can run. With adSeekFirstEQ, EOF after the
                    ' Seek means no record has this number.
                    Rs1.Index = "SASONBR"
                    ' The key passed to Seek is the trimmed text, as in the blank check above.
                    Rs1.Seek(Trim(TxtNbr0.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    ' A match brings up a warning that the number already exists and must be
                    ' changed through the modify function, and then SasoNbrAdd runs. With no
                    ' match, SasoListAdd runs.
                    If Not Rs1.EOF Then
                        MsgBox("此 SASO 編號已經有了 !! 要修改請從修改功能去改!!")
                        SasoNbrAdd()
                    Else
                        SasoListAdd()
                    End If
                End If
            End If
            If e.KeyCode = Keys.Return Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    Rs1.Index = "SASONBR"
                    Rs1.Seek(Trim(TxtNbr0.Text), ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs1.EOF Then
                        MsgBox("此 SASO 編號已經有了 !! 要修改請從修改功能去改!!")
                        SasoNbrAdd()
                    Else
                        SasoListAdd()
                    End If
                End If
            End If
        End If
        If Para = "NTUCSRMK" Then
        End If
    End Sub
End Class
