' Runs the return buttons, the five action buttons and the tutor refresh for a form that serves
' several record lists, with the shared string Para choosing the list (SETUNIT, CSLIST, FALIST,
' ALL, FCTY, SASO or NTUCSRMK) a click acts on. The action buttons set Para2 to an action code
' and, for most lists, BeginShow and TxtR1Show before calling that list's add, show or print
' routine. Cmd01 to Cmd04 first check that the list holds a record. The return buttons either
' close Rs1 and hand control back to the EXPALL form, or toggle a review mark on the current Rs1
' row. EXPALLREF rewrites the EXPALL tutor buttons from the ExpBrarorexA.FaA000 and CsA000 flags.
Imports ADODB

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MONBR and MODS1 to MODS10 are cleared together in Cmd00_Click for the FCTY list, just before
    ''' FctyNbrAdd runs, so each new factory entry starts with all of them empty.
    ''' </summary>
    Private MONBR As String
    Private MODS1 As String
    Private MODS2 As String
    Private MODS3 As String
    Private MODS4 As String
    Private MODS5 As String
    Private MODS6 As String
    Private MODS7 As String
    Private MODS8 As String
    Private MODS9 As String
    Private MODS10 As String
    ''' <summary>
    ''' Set to 1 by Cmd00_Click in FCTY mode when ExpBrarorexA.TutorStatus is "Y" or "X"; for any
    ''' other status it keeps whatever value it already held.
    ''' </summary>
    Private PiQtItemTrn As Double

#Region "入出口商業發票 1"

    ''' <summary>
    ''' In SETUNIT mode this leaves the form. In CSLIST or FALIST mode with Para2 "AM" it flips a
    ''' review mark on the current Rs1 row instead.
    ''' </summary>
    Private Sub CmdReturn1_Click(sender As System.Object, e As System.EventArgs) Handles CmdReturn1.Click
        If Para = "SETUNIT" Then
            Rs1.Close()
            ' Rs1 is closed before its connection. Conn1 is closed only when GoVer is neither
            ' "LOCAL" nor "AZURE"; for those two values the connection stays open.
            If GoVer = "LOCAL" Or GoVer = "AZURE" Then
            Else
                Conn1.Close()
            End If
            ' RsOp1 is reset to "N" together with closing Rs1, then this form closes and EXPALL is
            ' shown again.
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "CSLIST" Then
            If Para2 = "AM" Then
                ' Blank or all-space CHOK becomes "*", and anything else becomes "". Update writes
                ' the change at once, so "*" turns to "" and a second click restores "*".
                If Trim(Rs1.Fields("CHOK").Value) = "" Then
                    Rs1.Fields("CHOK").Value = "*"
                Else
                    Rs1.Fields("CHOK").Value = ""
                End If
                Rs1.Update()
                Text10.Focus()
            End If
        End If

        If Para = "FALIST" Then
            ' With CaseType "ALEX" the CHKOK toggle runs only for RightGrade "1", and the button
            ' caption is rewritten afterwards. Other case types toggle without touching the
            ' caption.
            If CaseType = "ALEX" Then
                If RightGrade = "1" Then
                    If Para2 = "AM" Then
                        If Trim(Rs1.Fields("CHKOK").Value) = "" Then
                            Rs1.Fields("CHKOK").Value = "*"
                        Else
                            Rs1.Fields("CHKOK").Value = ""
                        End If
                        Rs1.Update()

                        ' The field is read back after Update, so the caption shows the new state:
                        ' "*" gives the already-reviewed text offering to reopen, and "" gives the
                        ' not-yet-reviewed text.
                        If Rs1.Fields("CHKOK").Value = "*" Then
                            CmdReturn1.Text = "該筆資料已審查 OK !!  可點此按紐開放 !!"
                        Else
                            CmdReturn1.Text = "該筆資料尚未審查 OK 者可點此按紐變審查 OK  !!"
                        End If
                        Text141.Focus()
                    End If
                End If
            Else
                If Para2 = "AM" Then
                    If Trim(Rs1.Fields("CHKOK").Value) = "" Then
                        Rs1.Fields("CHKOK").Value = "*"
                    Else
                        Rs1.Fields("CHKOK").Value = ""
                    End If
                    Rs1.Update()
                    Text141.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shares the SETUNIT exit with CmdReturn1_Click; in CSLIST and FALIST modes a click here
    ''' changes nothing.
    ''' </summary>
    Private Sub CmdReturn2_Click(sender As System.Object, e As System.EventArgs) Handles CmdReturn2.Click

        If Para = "SETUNIT" Then
            Rs1.Close()
            If GoVer = "LOCAL" Or GoVer = "AZURE" Then
            Else
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If


        If Para = "CSLIST" Then

        End If

        If Para = "FALIST" Then

        End If

    End Sub


    ''' <summary>
    ''' Same behaviour as CmdReturn2_Click.
    ''' </summary>
    Private Sub CmdReturn3_Click(sender As System.Object, e As System.EventArgs) Handles CmdReturn3.Click
        If Para = "SETUNIT" Then
            Rs1.Close()
            If GoVer = "LOCAL" Or GoVer = "AZURE" Then
            Else
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "CSLIST" Then

        End If

        If Para = "FALIST" Then

        End If

    End Sub


    ''' <summary>
    ''' Same behaviour as CmdReturn2_Click.
    ''' </summary>
    Private Sub CmdReturn4_Click(sender As System.Object, e As System.EventArgs) Handles CmdReturn4.Click
        If Para = "SETUNIT" Then
            Rs1.Close()
            If GoVer = "LOCAL" Or GoVer = "AZURE" Then
            Else
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "CSLIST" Then

        End If

        If Para = "FALIST" Then

        End If


    End Sub

    ''' <summary>
    ''' Same behaviour as CmdReturn2_Click.
    ''' </summary>
    Private Sub CmdReturn5_Click(sender As System.Object, e As System.EventArgs) Handles CmdReturn5.Click
        If Para = "SETUNIT" Then
            Rs1.Close()
            If GoVer = "LOCAL" Or GoVer = "AZURE" Then
            Else
                Conn1.Close()
            End If
            RsOp1 = "N"
            Me.Close()
            EXPALL.Show()
        End If

        If Para = "CSLIST" Then

        End If

        If Para = "FALIST" Then

        End If


    End Sub

#End Region

#Region "進出口商管理中心"

    ''' <summary>
    ''' Sets Para2 to "AD" and calls the add routine for the CSLIST, FALIST, FCTY and SASO lists. No
    ''' record check is made first, because adding works on an empty list.
    ''' </summary>
    Private Sub Cmd00_Click(sender As System.Object, e As System.EventArgs) Handles Cmd00.Click

        If Para = "CSLIST" Then
            Para2 = "AD"
            CsListCodeAdd()
        End If

        If Para = "FALIST" Then
            Para2 = "AD"
            FaListCodeAdd()
        End If

        If Para = "ALL" Then
            ' Emptiness probe: MoveFirst on an empty ADO recordset raises error 3021, which jumps
            ' to L0. On success, execution falls into L0 with Err.Number 0, giving TtlRecQty 1, so
            ' TtlRecQty only tells empty from not empty.
            On Error GoTo L0
            RsAuto.MoveFirst()
L0:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If
        End If

        If Para = "FCTY" Then
            Para2 = "AD"
            MONBR = ""
            MODS1 = ""
            MODS2 = ""
            MODS3 = ""
            MODS4 = ""
            MODS5 = ""
            MODS6 = ""
            MODS7 = ""
            MODS8 = ""
            MODS9 = ""
            MODS10 = ""

            ' The Y/X tutor status forces PiQtItemTrn to 1 before FctyNbrAdd runs.
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                PiQtItemTrn = 1
            Else

            End If

            FctyNbrAdd()

        End If

        If Para = "SASO" Then
            Para2 = "AD"
            SasoNbrAdd()
        End If

        If Para = "NTUCSRMK" Then
        End If

    End Sub

    ''' <summary>
    ''' Sets Para2 to "AM". BeginShow "Y" and TxtR1Show, set to the list name, are left for the show
    ''' routine to read. An empty list stops with the "no data, please add data first" message.
    ''' </summary>
    Private Sub Cmd01_Click(sender As System.Object, e As System.EventArgs) Handles Cmd01.Click

        If Para = "CSLIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "AM"
            BeginShow = "Y"
            TxtR1Show = "CSLIST"
            ' Blanking both flags is the state that makes EXPALLREF enable tutor buttons 2 to 4.
            ExpBrarorexA.FaA000 = ""
            ExpBrarorexA.CsA000 = ""
            CsListItemShow()
        End If

        If Para = "FALIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "AM"
            BeginShow = "Y"
            TxtR1Show = "FALIST"
            ExpBrarorexA.FaA000 = ""
            ExpBrarorexA.CsA000 = ""
            FctyListItemShow()
        End If

        If Para = "ALL" Then
            On Error GoTo L0
            RsAuto.MoveFirst()
L0:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If
            ' TtlRecQty from the MoveFirst probe above gates the ALL display the same way
            ' RecordCount does for the other lists.
            If TtlRecQty = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "AM"
            BeginShow = "Y"
            TxtR1Show = "ALL"
            AllDataItemShow()
        End If

        If Para = "FCTY" Then
            ' FCTY checks for emptiness through a MoveLast error 3021 rather than RecordCount.
            ' When data exists, this leaves Rs1 on its last row before FctyItemShow runs.
            On Error GoTo L1
            Rs1.MoveLast()
L1:
            If Err.Number = 3021 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If

            Para2 = "AM"
            BeginShow = "Y"
            TxtR1Show = "FCTY"
            FctyItemShow()
        End If

        If Para = "SASO" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "AM"
            BeginShow = "Y"
            TxtR1Show = "SASO"
            SasoItemShow()
        End If

        ' NTUCSRMK reuses the customer-list display: TxtR1Show is "CSLIST" and CsListItemShow is
        ' called, but the FaA000 and CsA000 flags are left as they are.
        If Para = "NTUCSRMK" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "AM"
            BeginShow = "Y"
            TxtR1Show = "CSLIST"
            CsListItemShow()
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as Cmd01_Click with Para2 "DL". Here FCTY is checked with RecordCount instead
    ''' of the MoveLast probe, and NTUCSRMK does nothing.
    ''' </summary>
    Private Sub Cmd02_Click(sender As System.Object, e As System.EventArgs) Handles Cmd02.Click

        If Para = "CSLIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "DL"
            BeginShow = "Y"
            TxtR1Show = "CSLIST"
            CsListItemShow()
        End If

        If Para = "FALIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "DL"
            BeginShow = "Y"
            TxtR1Show = "FALIST"
            FctyListItemShow()
        End If

        If Para = "ALL" Then
            On Error GoTo L0
            RsAuto.MoveFirst()
L0:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If
            If TtlRecQty = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "DL"
            BeginShow = "Y"
            TxtR1Show = "ALL"
            AllDataItemShow()
        End If

        If Para = "FCTY" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "DL"
            BeginShow = "Y"
            TxtR1Show = "FCTY"
            FctyItemShow()
        End If

        If Para = "SASO" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "DL"
            BeginShow = "Y"
            TxtR1Show = "SASO"
            SasoItemShow()
        End If

        If Para = "NTUCSRMK" Then
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as Cmd02_Click with Para2 "CK".
    ''' </summary>
    Private Sub Cmd03_Click(sender As System.Object, e As System.EventArgs) Handles Cmd03.Click

        If Para = "CSLIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "CK"
            BeginShow = "Y"
            TxtR1Show = "CSLIST"
            CsListItemShow()
        End If

        If Para = "FALIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "CK"
            BeginShow = "Y"
            TxtR1Show = "FALIST"
            FctyListItemShow()
        End If

        If Para = "ALL" Then
            On Error GoTo L0
            RsAuto.MoveFirst()
L0:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If
            If TtlRecQty = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "CK"
            BeginShow = "Y"
            TxtR1Show = "ALL"
            AllDataItemShow()
        End If

        If Para = "FCTY" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "CK"
            BeginShow = "Y"
            TxtR1Show = "FCTY"
            FctyItemShow()
        End If

        If Para = "SASO" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "CK"
            BeginShow = "Y"
            TxtR1Show = "SASO"
            SasoItemShow()
        End If

        If Para = "NTUCSRMK" Then

        End If

    End Sub

    ''' <summary>
    ''' Sets Para2 to "PR". Only CSLIST (CsListPrt) and FALIST (FctylistPrtKind) go on to a print
    ''' routine; ALL, FCTY and SASO only check for data and set Para2.
    ''' </summary>
    Private Sub Cmd04_Click(sender As System.Object, e As System.EventArgs) Handles Cmd04.Click

        If Para = "CSLIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "PR"
            CsListPrt()
        End If

        If Para = "FALIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If
            Para2 = "PR"
            FctylistPrtKind()
        End If

        If Para = "ALL" Then
            On Error GoTo L0
            RsAuto.MoveFirst()
L0:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If
            If TtlRecQty = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If

            Para2 = "PR"
        End If

        If Para = "FCTY" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If

            Para2 = "PR"
        End If

        If Para = "SASO" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
                Exit Sub
            End If

            Para2 = "PR"
        End If

        If Para = "NTUCSRMK" Then
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Refreshes the EXPALL tutor buttons from the ExpBrarorexA.FaA000 and CsA000 flags. CmdTutor0
    ''' and CmdTutor1 get prompt text, and CmdTutor2 to CmdTutor4 are enabled only when both flags
    ''' are blank.
    ''' </summary>
    Public Sub EXPALLREF()
        ' FaA000 codes "N", "P", "G" and "H" each name one missing company setup item on CmdTutor0
        ' and disable buttons 2 to 4. With "N" the rest is skipped, so CmdTutor1 keeps its old
        ' text.
        If ExpBrarorexA.FaA000 = "N" Then
            EXPALL.CmdTutor0.Text = "步驟一: 你還沒設定您公司的[中文表頭(代碼A000)], 請將滑鼠移到我這裏點一下去設定  !!"
            EXPALL.CmdTutor2.Enabled = False
            EXPALL.CmdTutor3.Enabled = False
            EXPALL.CmdTutor4.Enabled = False
        Else
            If ExpBrarorexA.FaA000 = "P" Then
                EXPALL.CmdTutor0.Text = "步驟一: 你還沒設定您公司的[倉庫表頭(代碼A0000)], 請將滑鼠移到我這裏點一下去設定  !!"
                EXPALL.CmdTutor2.Enabled = False
                EXPALL.CmdTutor3.Enabled = False
                EXPALL.CmdTutor4.Enabled = False
            Else
                If ExpBrarorexA.FaA000 = "G" Then
                    EXPALL.CmdTutor0.Text = "步驟一: 你還沒設定您公司的[中文附註(代碼GENERAL)], 請將滑鼠移到我這裏點一下去設定  !!"
                    EXPALL.CmdTutor2.Enabled = False
                    EXPALL.CmdTutor3.Enabled = False
                    EXPALL.CmdTutor4.Enabled = False
                Else
                    If ExpBrarorexA.FaA000 = "H" Then
                        EXPALL.CmdTutor0.Text = "步驟一: 你還沒設定您公司的[交貨地點(代碼HOUSE)], 請將滑鼠移到我這裏點一下去設定  !!"
                        EXPALL.CmdTutor2.Enabled = False
                        EXPALL.CmdTutor3.Enabled = False
                        EXPALL.CmdTutor4.Enabled = False
                    Else
                        EXPALL.CmdTutor0.Text = " 如果你是要將工廠的名稱地址... 加入工廠名錄檔中, 請將滑鼠移到我這裏點一下 !!"
                    End If
                End If
            End If

            ' Both branches disable buttons 2 to 4, so the check below must come after them to
            ' re-enable. For example, FaA000 "" and CsA000 "" gives the factory and customer
            ' prompts with buttons 2 to 4 disabled and then enabled. FaA000 "H" with CsA000 ""
            ' gives the delivery-place prompt, and the buttons stay disabled.
            If ExpBrarorexA.CsA000 = "N" Then
                EXPALL.CmdTutor1.Text = "步驟二: 你還沒設定您公司的[英文表頭], 請將滑鼠移到我這裏點一下去設定 !!"
                EXPALL.CmdTutor2.Enabled = False
                EXPALL.CmdTutor3.Enabled = False
                EXPALL.CmdTutor4.Enabled = False
            Else
                EXPALL.CmdTutor1.Text = "如果你是要將客戶的名稱地址... 加入客戶名錄檔中, 請將滑鼠移到我這裏點一下 !!"
                EXPALL.CmdTutor2.Enabled = False
                EXPALL.CmdTutor3.Enabled = False
                EXPALL.CmdTutor4.Enabled = False
            End If
            If ExpBrarorexA.FaA000 = "" And ExpBrarorexA.CsA000 = "" Then
                EXPALL.CmdTutor2.Enabled = True
                EXPALL.CmdTutor3.Enabled = True
                EXPALL.CmdTutor4.Enabled = True
            End If
        End If

    End Sub

End Class
