' Handles the print buttons and key entry in the TxtNbr0 number box on a form whose behavior
' depends on the mode string Para. Each handler compares Para with fixed mode names and runs only
' the branch that matches. In the number box, PageDown (key code 34) and Enter (key code 13) do
' the same thing: a blank entry resets the form through FormReNew, and any other entry goes to the
' add routine for the current mode. In SASO mode, the number is first looked up in Rs1 to choose
' between two routines.
Imports ADODB

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Private Sub CmdPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrt.Click
        If Para = "CSLIST" Then
        End If
        If Para = "FALIST" Then
            ' FSTPRT is set to "Y" before FctyListPrt runs, so the flag is already set when
            ' printing starts.
            FSTPRT = "Y"
            FctyListPrt()
        End If
    End Sub

    Private Sub CmdPrtA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrtA.Click
        If Para = "CSLIST" Then
            ' This sets the same flag for both list modes but does not print anything itself.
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

            If e.KeyCode = 34 Then
                ' Trim makes an entry of only spaces count as blank, so it resets the form instead
                ' of adding a record.
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ' ScreenTurns is set to "1" each time before the add routine is called.
                    ScreenTurns = "1"
                    CsListAdd()
                End If
            End If
            If e.KeyCode = 13 Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ScreenTurns = "1"
                    CsListAdd()
                End If
            End If
        End If

        If Para = "FALIST" Then
            If e.KeyCode = 34 Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ScreenTurns = "1"
                    FctyListAdd()
                End If
            End If
            If e.KeyCode = 13 Then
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

        '顯示廠商列表或外加項目列表
        If Para = "FCTY" Then
            If e.KeyCode = 34 Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ' Only a non-blank number is passed to ChkFctyMdbHaveNbrOrNo.
                    ChkFctyMdbHaveNbrOrNo()
                End If
            End If
            If e.KeyCode = 13 Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ChkFctyMdbHaveNbrOrNo()
                End If
            End If
        End If

        '顯示國稅局共同供應契約廠商
        If Para = "SASO" Then
            If e.KeyCode = 34 Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    ' Seek searches on the index named in Index, so SASONBR must be set before the
                    ' lookup.
                    Rs1.Index = "SASONBR"
                    Rs1.Seek(Trim(TxtNbr0.Text))
                    ' If EOF is False, the trimmed number matched an existing row. The message
                    ' says the number already exists and should be changed through the modify
                    ' function, and SasoNbrAdd still runs afterwards.
                    If Rs1.EOF = False Then
                        MsgBox("此 SASO 編號已經有了 !! 要修改請從修改功能去改!!")
                        SasoNbrAdd()
                    Else
                        SasoListAdd()
                    End If
                End If
            End If
            ' Enter repeats the PageDown branch exactly, including the lookup.
            If e.KeyCode = 13 Then
                If Trim(TxtNbr0.Text) = "" Then
                    FormReNew()
                Else
                    Rs1.Index = "SASONBR"
                    Rs1.Seek(Trim(TxtNbr0.Text))
                    If Rs1.EOF = False Then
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
