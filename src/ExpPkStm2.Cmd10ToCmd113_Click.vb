' Click handlers for a bank of buttons, each acting only while PIQT is "DOCA", "INVEDIT" or
' "CMBINV". Most handlers set Dgd3SQL to a key made of a mode prefix and the button's index, then
' call Dgd3Refresh, which runs with that shared key. Four handlers first copy one set of ten
' description columns into another on every row of Rs1. They then set PCHK to the button's number
' and call InvDesToEachPi before refreshing. Cmd16 and Cmd17 instead hide a row of buttons and
' show a label and an entry box for a percentage, tagging the pending entry through VOTP1.
Imports System.Math
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Of the handlers that refresh, only this one calls DGd3.Refresh() on the grid control before
    ''' Dgd3Refresh, and only on the non-CMBINV path.
    ''' </summary>
    Private Sub Cmd10_Click(sender As System.Object, e As System.EventArgs) Handles Cmd10.Click
        ' Any other PIQT value makes the click do nothing. The two inner Ifs test opposite
        ' conditions, so exactly one refresh runs.
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                ' Keys follow the pattern "NOCMB" or "CMB", then "CMD1-", then the button's index.
                ' For example, Cmd14 clicked in INVEDIT mode gives "NOCMBCMD1-4", and in CMBINV
                ' mode gives "CMBCMD1-4".
                Dgd3SQL = "NOCMBCMD1-0"
                DGd3.Refresh()
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
                Dgd3SQL = "CMBCMD1-0"
                Call Dgd3Refresh()
            End If
        End If
    End Sub

    Private Sub Cmd11_Click(sender As System.Object, e As System.EventArgs) Handles Cmd11.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                Dgd3SQL = "NOCMBCMD1-1"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
                Dgd3SQL = "CMBCMD1-1"
                Call Dgd3Refresh()
            End If
        End If
    End Sub

    Private Sub Cmd12_Click(sender As System.Object, e As System.EventArgs) Handles Cmd12.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                Dgd3SQL = "NOCMBCMD1-2"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
                Dgd3SQL = "CMBCMD1-2"
                Call Dgd3Refresh()
            End If
        End If
    End Sub

    Private Sub Cmd13_Click(sender As System.Object, e As System.EventArgs) Handles Cmd13.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                Dgd3SQL = "NOCMBCMD1-3"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
                Dgd3SQL = "CMBCMD1-3"
                Call Dgd3Refresh()
            End If
        End If
    End Sub

    Private Sub Cmd14_Click(sender As System.Object, e As System.EventArgs) Handles Cmd14.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                Dgd3SQL = "NOCMBCMD1-4"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
                Dgd3SQL = "CMBCMD1-4"
                Call Dgd3Refresh()
            End If
        End If
    End Sub

    Private Sub Cmd15_Click(sender As System.Object, e As System.EventArgs) Handles Cmd15.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                Dgd3SQL = "NOCMBCMD1-5"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
                Dgd3SQL = "CMBCMD1-5"
                Call Dgd3Refresh()
            End If
        End If
        ' This test sits outside the mode gate, so Cmd15 also responds in PKREMARK mode by calling
        ' FormReNew, without touching Dgd3SQL.
        If PIQT = "PKREMARK" Then
            Call FormReNew()
        End If
    End Sub

    Private Sub Cmd16_Click(sender As System.Object, e As System.EventArgs) Handles Cmd16.Click
        ' In CMBINV mode this handler does nothing; only the non-combined path shows the
        ' percentage entry.
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                ' VOTP1 tags which percentage the entry box is being opened for; nothing in this
                ' handler reads the typed value.
                VOTP1 = "INVPCNT"
                For m = 10 To 19
                    ' The name is built from "Cmd1" plus m, so the loop hides controls Cmd110
                    ' through Cmd119. It works through a late-bound Object cast.
                    CType(Me.Controls.Item("Cmd1" & m), Object).Visible = False
                Next m
                '顯示需要輸入參數 (費用) 的標籤
                Label10.Visible = True
                ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2. With both at 1,
                ' the label spans 0 to 6000 and the box starts at 6100, leaving a gap of 100, both
                ' at top 400 with height 400.
                Label10.Top = ScrRate * 400
                Label10.Left = 0
                Label10.Height = ScrRate * 400
                Label10.Width = ScrRate2 * 6000
                Label10.Text = "請輸入要以百分之多少來算押匯價 ! 請輸數字, 不要 % 號 !"
                '顯示需要輸入參數 (費用) 的輸入欄
                TxtPiSeek.Visible = True
                TxtPiSeek.Top = ScrRate * 400
                TxtPiSeek.Left = ScrRate2 * 6100
                TxtPiSeek.Height = ScrRate * 400
                TxtPiSeek.Width = ScrRate2 * 1000
                ' The box is emptied so each opening starts blank. The label asks for a plain
                ' number without a % sign.
                TxtPiSeek.Text = ""
                Dgd3SQL = "NOCMBCMD1-6"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub


    Private Sub Cmd17_Click(sender As System.Object, e As System.EventArgs) Handles Cmd17.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                ' Same layout as Cmd16; only the VOTP1 tag, the label text and the grid key
                ' "NOCMBCMD1-7" differ.
                VOTP1 = "CBCPCNT"
                For m = 10 To 19
                    CType(Me.Controls.Item("Cmd1" & m), Object).Visible = False
                Next m
                '顯示需要輸入參數 (費用) 的標籤
                Label10.Visible = True
                Label10.Top = ScrRate * 400
                Label10.Left = 0
                Label10.Height = ScrRate * 400
                Label10.Width = ScrRate2 * 6000
                Label10.Text = "請輸入要以百分之多少來算報關價 ! 請輸數字, 不要 % 號 !"
                '顯示需要輸入參數 (費用) 的輸入欄
                TxtPiSeek.Visible = True
                TxtPiSeek.Top = ScrRate * 400
                TxtPiSeek.Left = ScrRate2 * 6100
                TxtPiSeek.Height = ScrRate * 400
                TxtPiSeek.Width = ScrRate2 * 1000
                TxtPiSeek.Text = ""
                Dgd3SQL = "NOCMBCMD1-7"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub

    Private Sub Cmd18_Click(sender As System.Object, e As System.EventArgs) Handles Cmd18.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                ' The loop walks Rs1 from its first row to EOF. On each row it copies
                ' DESP1..DESP10 into DESE1..DESE10 by matching index, and Update saves that row
                ' before MoveNext.
                Rs1.MoveFirst()
                Do While Rs1.EOF = False
                    Rs1.Fields("DESE1").value = Rs1.Fields("DESP1").value
                    Rs1.Fields("DESE2").value = Rs1.Fields("DESP2").value
                    Rs1.Fields("DESE3").value = Rs1.Fields("DESP3").value
                    Rs1.Fields("DESE4").value = Rs1.Fields("DESP4").value
                    Rs1.Fields("DESE5").value = Rs1.Fields("DESP5").value
                    Rs1.Fields("DESE6").value = Rs1.Fields("DESP6").value
                    Rs1.Fields("DESE7").value = Rs1.Fields("DESP7").value
                    Rs1.Fields("DESE8").value = Rs1.Fields("DESP8").value
                    Rs1.Fields("DESE9").value = Rs1.Fields("DESP9").value
                    Rs1.Fields("DESE10").value = Rs1.Fields("DESP10").value
                    Rs1.Update()
                    Rs1.MoveNext()
                Loop

                ' PCHK carries the button number ("8") so it holds this value while InvDesToEachPi
                ' runs right after the copy loop.
                PCHK = "8"
                Call InvDesToEachPi()

                ' The message is shown only after every row is copied and InvDesToEachPi returns;
                ' the grid is refreshed last with key "NOCMBCMD1-8".
                MsgBox("所有的押匯用品名已經和 P/I [客戶用] 品名一樣了 !!!")
                Dgd3SQL = "NOCMBCMD1-8"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub

    Private Sub Cmd19_Click(sender As System.Object, e As System.EventArgs) Handles Cmd19.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                ' Same walk as Cmd18, but the targets are DESC1..DESC10, so DESP values overwrite
                ' the DESC set instead of DESE.
                Rs1.MoveFirst()

                Do While Rs1.EOF = False
                    Rs1.Fields("DESC1").value = Rs1.Fields("DESP1").value
                    Rs1.Fields("DESC2").value = Rs1.Fields("DESP2").value
                    Rs1.Fields("DESC3").value = Rs1.Fields("DESP3").value
                    Rs1.Fields("DESC4").value = Rs1.Fields("DESP4").value
                    Rs1.Fields("DESC5").value = Rs1.Fields("DESP5").value
                    Rs1.Fields("DESC6").value = Rs1.Fields("DESP6").value
                    Rs1.Fields("DESC7").value = Rs1.Fields("DESP7").value
                    Rs1.Fields("DESC8").value = Rs1.Fields("DESP8").value
                    Rs1.Fields("DESC9").value = Rs1.Fields("DESP9").value
                    Rs1.Fields("DESC10").value = Rs1.Fields("DESP10").value
                    Rs1.Update()

                    Rs1.MoveNext()
                Loop
                ' PCHK becomes "9" for this copy direction (DESP into DESC) before InvDesToEachPi
                ' runs.
                PCHK = "9"
                Call InvDesToEachPi()

                MsgBox("所有的報關用品名已經和 P/I [客戶用] 品名一樣了 !!!")
                Dgd3SQL = "NOCMBCMD1-9"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub


    Private Sub Cmd110_Click(sender As System.Object, e As System.EventArgs) Handles Cmd110.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                ' Refresh only; no recordset change and no PCHK value.
                Dgd3SQL = "NOCMBCMD1-10"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub

    Private Sub Cmd111_Click(sender As System.Object, e As System.EventArgs) Handles Cmd111.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                ' The refresh runs only for CaseType "STA", "STB" or "STM"; for any other case
                ' type the click does nothing, even in a valid mode.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    Dgd3SQL = "NOCMBCMD1-11"
                    Call Dgd3Refresh()
                End If
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub

    Private Sub Cmd112_Click(sender As System.Object, e As System.EventArgs) Handles Cmd112.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                ' Here the source is the DES1..DES10 set rather than DESP, copied into
                ' DESC1..DESC10 on every row.
                Rs1.MoveFirst()

                Do While Rs1.EOF = False
                    Rs1.Fields("DESC1").value = Rs1.Fields("DES1").value
                    Rs1.Fields("DESC2").value = Rs1.Fields("DES2").value
                    Rs1.Fields("DESC3").value = Rs1.Fields("DES3").value
                    Rs1.Fields("DESC4").value = Rs1.Fields("DES4").value
                    Rs1.Fields("DESC5").value = Rs1.Fields("DES5").value
                    Rs1.Fields("DESC6").value = Rs1.Fields("DES6").value
                    Rs1.Fields("DESC7").value = Rs1.Fields("DES7").value
                    Rs1.Fields("DESC8").value = Rs1.Fields("DES8").value
                    Rs1.Fields("DESC9").value = Rs1.Fields("DES9").value
                    Rs1.Fields("DESC10").value = Rs1.Fields("DES10").value
                    Rs1.Update()

                    Rs1.MoveNext()
                Loop
                ' PCHK "12" distinguishes this DES-into-DESC copy from Cmd19's DESP-into-DESC
                ' copy, which uses "9".
                PCHK = "12"
                Call InvDesToEachPi()

                MsgBox("所有的報關用品名已經和 訂單品名一樣了 !!!")
                Dgd3SQL = "NOCMBCMD1-12"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub

    Private Sub Cmd113_Click(sender As System.Object, e As System.EventArgs) Handles Cmd113.Click
        If PIQT = "DOCA" Or PIQT = "INVEDIT" Or PIQT = "CMBINV" Then
            If PIQT <> "CMBINV" Then
                Rs1.MoveFirst()
                Do While Rs1.EOF = False
                    ' Mirror of Cmd112 with DESE as the target, so both DESE and DESC can be
                    ' filled from DES, using buttons 13 and 12.
                    Rs1.Fields("DESE1").value = Rs1.Fields("DES1").value
                    Rs1.Fields("DESE2").value = Rs1.Fields("DES2").value
                    Rs1.Fields("DESE3").value = Rs1.Fields("DES3").value
                    Rs1.Fields("DESE4").value = Rs1.Fields("DES4").value
                    Rs1.Fields("DESE5").value = Rs1.Fields("DES5").value
                    Rs1.Fields("DESE6").value = Rs1.Fields("DES6").value
                    Rs1.Fields("DESE7").value = Rs1.Fields("DES7").value
                    Rs1.Fields("DESE8").value = Rs1.Fields("DES8").value
                    Rs1.Fields("DESE9").value = Rs1.Fields("DES9").value
                    Rs1.Fields("DESE10").value = Rs1.Fields("DES10").value
                    Rs1.Update()
                    Rs1.MoveNext()
                Loop
                ' PCHK "13" marks the DES-into-DESE direction; Cmd18 uses "8" for DESP-into-DESE.
                PCHK = "13"
                Call InvDesToEachPi()

                MsgBox("所有的押匯用品名已經和 訂單品名一樣了 !!!")
                ' Each copy handler refreshes with its own "NOCMBCMD1-" key after the message, so
                ' the grid shows the rows as they are after the copy.
                Dgd3SQL = "NOCMBCMD1-13"
                Call Dgd3Refresh()
            End If
            If PIQT = "CMBINV" Then
            End If
        End If
    End Sub


End Class
