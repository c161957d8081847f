' Handles keys in the TxtCstm and TxtYear boxes. Enter (key code 13) moves focus between the two
' boxes, and PageDown (key code 34) checks the entries. If the required boxes are filled, it calls
' CallFile. If a required box is blank, it shows a message, closes this form and shows EXPALL. The
' values of Para3 and Para decide which boxes are required.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ADODB
Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    Private Sub TxtCstm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtCstm.KeyDown
        If Para3 = "TFRYEAR" Or Para3 = "CHKYEAR" Then
            If e.KeyCode = 13 Then
                TxtYear.Focus()
            End If
        End If
        ' When Para3 is TFRYEAR or CHKYEAR, PageDown needs both boxes filled; otherwise only
        ' TxtCstm is checked.
        If e.KeyCode = 34 Then
            If Para3 = "TFRYEAR" Or Para3 = "CHKYEAR" Then
                If Trim(TxtCstm.Text) = "" Or Trim(TxtYear.Text) = "" Then
                    MsgBox("兩個格子都要有資料 !!!!")
                    Me.Close()
                    EXPALL.Show()
                Else
                    CallFile()
                End If
            Else
                If Trim(TxtCstm.Text) = "" Then
                    ' If Para is neither CSBUY nor FABUY, no message appears, but the form still
                    ' closes.
                    If Para = "CSBUY" Then
                        MsgBox("客戶簡名要有資料 !!!!")
                    End If
                    If Para = "FABUY" Then
                        MsgBox("工廠代碼要有資料 !!!!")
                    End If
                    Me.Close()
                    EXPALL.Show()
                Else
                    CallFile()
                End If
            End If
        End If
    End Sub
    Private Sub TxtYear_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtYear.KeyDown
        ' When Para is TOTAL, Enter does nothing and only TxtYear is checked. Otherwise, Enter
        ' returns focus to TxtCstm, and PageDown also requires TxtYear2.
        If Para = "TOTAL" Then
            If e.KeyCode = 34 Then
                If Trim(TxtYear.Text) = "" Then
                    MsgBox("格子要有資料 !!!!")
                    Me.Close()
                    EXPALL.Show()
                Else
                    CallFile()
                End If
            End If
        Else
            If e.KeyCode = 13 Then
                TxtCstm.Focus()
            End If
            If e.KeyCode = 34 Then
                If Trim(TxtCstm.Text) = "" Or Trim(TxtYear.Text) = "" Or Trim(TxtYear2.Text) = "" Then
                    MsgBox("三個格子都要有資料 !!!!")
                    Me.Close()
                    EXPALL.Show()
                Else
                    CallFile()
                End If
            End If
        End If
    End Sub
End Class
