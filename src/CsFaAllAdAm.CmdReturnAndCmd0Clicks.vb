' Runs the command buttons of a form that serves several record lists, with the shared variable
' Para choosing the active list and every handler branching on it. Add, modify, delete, list and
' print clicks check that the current recordset (Rs1, or RsAuto for ALL) has rows. They then set
' Para2 to the action's code, plus BeginShow and TxtR1Show, before calling a routine that shows,
' adds or prints an item. Return and cancel clicks close the recordset, close the connection
' unless GoVer is LOCAL or AZURE, set the open flag to N and bring EXPALL back. EXPALLREF reads
' FaA000 and CsA000 to set EXPALL's tutor button texts and enabled state.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

#Region "Dec."
    ''' <summary>
    ''' MONBR and MODS1 to MODS10 are only written in this file, cleared to empty strings by the
    ''' FCTY branch of Cmd00_Click just before FctyNbrAdd runs.
    ''' </summary>
    Dim MONBR As String
    Dim MODS1 As String
    Dim MODS2 As String
    Dim MODS3 As String
    Dim MODS4 As String
    Dim MODS5 As String
    Dim MODS6 As String
    Dim MODS7 As String
    Dim MODS8 As String
    Dim MODS9 As String
    Dim MODS10 As String
    ''' <summary>
    ''' Set to 1 by the FCTY add branch before FctyNbrAdd, alongside the cleared MODS fields.
    ''' </summary>
    Dim PiQtItemTrn As Double
#End Region

#Region "Return"
    ''' <summary>
    ''' Only SETUNIT does anything here; the CSLIST and FALIST branches are empty, so in those modes
    ''' the click is ignored.
    ''' </summary>
    Private Sub CmdReturn2_Click(ByVal sender As System.Object,
                                 ByVal e As System.EventArgs) Handles CmdReturn2.Click
        If Para = "SETUNIT" Then
            Rs1.Close()

            ' The two comparisons are joined with And, so Conn1 stays open only for LOCAL or
            ' AZURE; any other GoVer value, including empty, closes it.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"

            ' Close does not end the handler, so EXPALL.Show on the next statement still runs
            ' after this form is closed.
            Close()

            EXPALL.Show()
        End If

        If Para = "CSLIST" Then
        End If

        If Para = "FALIST" Then
        End If
    End Sub

    ''' <summary>
    ''' Same steps as CmdReturn2_Click: Rs1 is closed, then Conn1 outside LOCAL and AZURE, RsOp1 is
    ''' set to N and the form hands back to EXPALL.
    ''' </summary>
    Private Sub CmdReturn3_Click(ByVal sender As System.Object,
                                 ByVal e As System.EventArgs) Handles CmdReturn3.Click
        If Para = "SETUNIT" Then
            Rs1.Close()

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"

            Close()

            EXPALL.Show()
        End If

        If Para = "CSLIST" Then
        End If

        If Para = "FALIST" Then
        End If
    End Sub

    ''' <summary>
    ''' Identical to the other return handlers; only the SETUNIT mode closes Rs1 and returns to
    ''' EXPALL.
    ''' </summary>
    Private Sub CmdReturn4_Click(ByVal sender As System.Object,
                                 ByVal e As System.EventArgs) Handles CmdReturn4.Click
        If Para = "SETUNIT" Then
            Rs1.Close()

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"

            Close()

            EXPALL.Show()
        End If

        If Para = "CSLIST" Then
        End If

        If Para = "FALIST" Then
        End If
    End Sub

    ''' <summary>
    ''' Identical to the other return handlers; the CSLIST and FALIST branches do nothing.
    ''' </summary>
    Private Sub CmdReturn5_Click(ByVal sender As System.Object,
                                 ByVal e As System.EventArgs) Handles CmdReturn5.Click
        If Para = "SETUNIT" Then
            Rs1.Close()

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"

            Close()

            EXPALL.Show()
        End If

        If Para = "CSLIST" Then
        End If

        If Para = "FALIST" Then
        End If
    End Sub

#End Region

#Region "Add"
    ''' <summary>
    ''' Unlike the other action buttons, add does no row check for CSLIST, FALIST, FCTY or SASO,
    ''' since adding is allowed on an empty list; it sets Para2 to AD and calls the mode's add
    ''' routine.
    ''' </summary>
    Private Sub Cmd00_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) Handles Cmd00.Click
        If Para = "CSLIST" Then
            Para2 = "AD"
            CsListCodeAdd()
        End If

        If Para = "FALIST" Then
            Para2 = "AD"
            FctyCodeAdd()
        End If

        If Para = "ALL" Then
            ' For ALL, add only probes RsAuto: if MoveFirst raises error 3021, control jumps to
            ' ErrAL and TtlRecQty becomes 0. Otherwise Err.Number is 0 and TtlRecQty becomes 1. No
            ' add routine is called in this branch.
            On Error GoTo ErrAL
            RsAuto.MoveFirst()
ErrAL:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If
        End If

        If Para = "FCTY" Then
            Para2 = "AD"
            ' Blanking these fields and setting PiQtItemTrn to 1 keeps values from an earlier FCTY
            ' edit from being carried into the next FctyNbrAdd call.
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
            PiQtItemTrn = 1

            FctyNbrAdd()
        End If

        If Para = "SASO" Then
            Para2 = "AD"
            SasoNbrAdd()
        End If

        If Para = "NTUCSRMK" Then
        End If
    End Sub
#End Region

#Region "Modify"
    Private Sub Cmd01_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) Handles Cmd01.Click

        ' CSLIST and FALIST check Rs1.RecordCount before showing the item in AM mode, and also
        ' clear FaA000 and CsA000, the flags EXPALLREF later reads.
        If Para = "CSLIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "AM"
                BeginShow = "Y"
                TxtR1Show = "CSLIST"
                FaA000 = ""
                CsA000 = ""
                CsListItemShow()
            End If
        End If

        If Para = "FALIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "AM"
                BeginShow = "Y"
                TxtR1Show = "FALIST"
                FaA000 = ""
                CsA000 = ""
                FctyListItemShow()
            End If
        End If

        If Para = "ALL" Then
            ' ALL counts rows by probing RsAuto with MoveFirst instead of RecordCount. Error 3021
            ' gives TtlRecQty 0 and the no-data message; anything else gives 1 and opens
            ' AllDataItemShow.
            On Error GoTo ErrAL
            RsAuto.MoveFirst()
ErrAL:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If

            If TtlRecQty = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "AM"
                BeginShow = "Y"
                TxtR1Show = "ALL"
                AllDataItemShow()
            End If
        End If

        If Para = "FCTY" Then
            ' FCTY modify tests for rows by calling Rs1.MoveLast and catching error 3021 rather
            ' than reading RecordCount. For example, with three rows MoveLast succeeds, Err.Number
            ' stays 0 and FctyItemShow opens in AM mode.
            On Error GoTo ErrFC
            Rs1.MoveLast()
ErrFC:
            If Err.Number = 3021 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "AM"
                BeginShow = "Y"
                TxtR1Show = "FCTY"
                FctyItemShow()
            End If
        End If

        If Para = "SASO" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "AM"
                BeginShow = "Y"
                TxtR1Show = "SASO"
                SasoItemShow()
            End If
        End If

        ' NTUCSRMK reuses the customer list display: TxtR1Show is set to CSLIST and CsListItemShow
        ' is called.
        If Para = "NTUCSRMK" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "AM"
                BeginShow = "Y"
                TxtR1Show = "CSLIST"
                CsListItemShow()
            End If
        End If
    End Sub
#End Region

#Region "Delete"
    Private Sub Cmd02_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) Handles Cmd02.Click

        ' Delete follows the modify checks with Para2 set to DL, but does not clear FaA000 or
        ' CsA000, and has no action for NTUCSRMK.
        If Para = "CSLIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "DL"
                BeginShow = "Y"
                TxtR1Show = "CSLIST"
                CsListItemShow()
            End If
        End If

        If Para = "FALIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "DL"
                BeginShow = "Y"
                TxtR1Show = "FALIST"
                FctyListItemShow()
            End If
        End If

        If Para = "ALL" Then
            ' Same RsAuto probe as in add and modify; only a TtlRecQty of 1 lets AllDataItemShow
            ' open in DL mode.
            On Error GoTo ErrDL
            RsAuto.MoveFirst()
ErrDL:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If

            If TtlRecQty = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "DL"
                BeginShow = "Y"
                TxtR1Show = "ALL"
                AllDataItemShow()
            End If
        End If

        If Para = "FCTY" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "DL"
                BeginShow = "Y"
                TxtR1Show = "FCTY"
                FctyItemShow()
            End If
        End If

        If Para = "SASO" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "DL"
                BeginShow = "Y"
                TxtR1Show = "SASO"
                SasoItemShow()
            End If
        End If

        If Para = "NTUCSRMK" Then
        End If
    End Sub
#End Region

#Region "List"
    Private Sub Cmd03_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) Handles Cmd03.Click
        ' The list buttons open the same item routines as modify and delete, with Para2 set to CK;
        ' here FCTY checks RecordCount instead of probing with MoveLast.
        If Para = "CSLIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "CK"
                BeginShow = "Y"
                TxtR1Show = "CSLIST"
                CsListItemShow()
            End If
        End If

        If Para = "FALIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "CK"
                BeginShow = "Y"
                TxtR1Show = "FALIST"
                FctyListItemShow()
            End If
        End If

        If Para = "ALL" Then
            On Error GoTo ErrCK
            RsAuto.MoveFirst()
ErrCK:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If

            If TtlRecQty = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "CK"
                BeginShow = "Y"
                TxtR1Show = "ALL"
                AllDataItemShow()
            End If
        End If

        If Para = "FCTY" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "CK"
                BeginShow = "Y"
                TxtR1Show = "FCTY"
                FctyItemShow()
            End If
        End If

        If Para = "SASO" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "CK"
                BeginShow = "Y"
                TxtR1Show = "SASO"
                SasoItemShow()
            End If
        End If

        If Para = "NTUCSRMK" Then
        End If
    End Sub
#End Region

#Region "Print"
    Private Sub Cmd04_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) Handles Cmd04.Click
        ' Only CSLIST and FALIST call a print routine, CsListPrt and FctylistPrtKind. ALL, FCTY
        ' and SASO set Para2 to PR after the row check and call nothing further in this method.
        If Para = "CSLIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "PR"
                CsListPrt()
            End If
        End If

        If Para = "FALIST" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "PR"
                FctylistPrtKind()
            End If
        End If

        If Para = "ALL" Then
            On Error GoTo ErrPR
            RsAuto.MoveFirst()
ErrPR:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If

            If TtlRecQty = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "PR"
            End If
        End If

        If Para = "FCTY" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "PR"
            End If
        End If

        If Para = "SASO" Then
            If Rs1.RecordCount = 0 Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "PR"
            End If
        End If

        If Para = "NTUCSRMK" Then
        End If
    End Sub
#End Region

#Region "EXPALL"
    'EXPALL参考显示
    Sub EXPALLREF()
        ' The FaA000 codes N, P, G and H each put a step-one prompt on CmdTutor0 and disable tutor
        ' buttons 2 to 4. Any other value puts the factory-list prompt there. The CsA000 part and
        ' the final enable check sit inside the outer Else, so when FaA000 is N, CmdTutor1 is left
        ' unchanged.
        If FaA000 = "N" Then
            EXPALL.CmdTutor0.Text = "步驟一: 你還沒設定您公司的[中文表頭(代碼A000)], 請將滑鼠移到我這裏點一下去設定  !!"
            EXPALL.CmdTutor2.Enabled = False
            EXPALL.CmdTutor3.Enabled = False
            EXPALL.CmdTutor4.Enabled = False
        Else
            If FaA000 = "P" Then
                EXPALL.CmdTutor0.Text = "步驟一: 你還沒設定您公司的[倉庫表頭(代碼A0000)], 請將滑鼠移到我這裏點一下去設定  !!"
                EXPALL.CmdTutor2.Enabled = False
                EXPALL.CmdTutor3.Enabled = False
                EXPALL.CmdTutor4.Enabled = False
            Else
                If FaA000 = "G" Then
                    EXPALL.CmdTutor0.Text = "步驟一: 你還沒設定您公司的[中文附註(代碼GENERAL)], 請將滑鼠移到我這裏點一下去設定  !!"
                    EXPALL.CmdTutor2.Enabled = False
                    EXPALL.CmdTutor3.Enabled = False
                    EXPALL.CmdTutor4.Enabled = False
                Else
                    If FaA000 = "H" Then
                        EXPALL.CmdTutor0.Text = "步驟一: 你還沒設定您公司的[交貨地點(代碼HOUSE)], 請將滑鼠移到我這裏點一下去設定  !!"
                        EXPALL.CmdTutor2.Enabled = False
                        EXPALL.CmdTutor3.Enabled = False
                        EXPALL.CmdTutor4.Enabled = False
                    Else
                        EXPALL.CmdTutor0.Text = " 如果你是要將工廠的名稱地址... 加入工廠名錄檔中, 請將滑鼠移到我這裏點一下 !!"
                    End If
                End If
            End If

            ' Both CsA000 branches disable tutor buttons 2 to 4, so after this block they are
            ' always off until the check below.
            If CsA000 = "N" Then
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

            ' Buttons 2 to 4 come back on only when both flags are empty. With FaA000 H and CsA000
            ' empty they stay disabled; with both empty, CmdTutor0 and CmdTutor1 get the default
            ' prompts and all three are enabled.
            If FaA000 = "" And CsA000 = "" Then
                EXPALL.CmdTutor2.Enabled = True
                EXPALL.CmdTutor3.Enabled = True
                EXPALL.CmdTutor4.Enabled = True
            End If
        End If
    End Sub
#End Region

#Region "Cancel"
    Private Sub Cmd05_Click(
        ByVal sender As System.Object,
        ByVal e As System.EventArgs) Handles Cmd05.Click
        ' Rs1 is closed before Conn1 and RsOp1 is set to N. FaA000 and CsA000 are cleared before
        ' the EXPALL refresh below.
        If Para = "CSLIST" Then
            Rs1.Close()
            RsOp1 = "N"

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()

            'EXPALL 参考
            FaA000 = ""
            CsA000 = ""

            Close()

            ' ChKA000Title runs before EXPALLREF, which reads the FaA000 and CsA000 flags cleared
            ' above. For LOCAL or AZURE neither runs, and EXPALL is shown with its tutor buttons
            ' as they were.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                '抓公司抬头 - 中英文
                ChKA000Title()

                'EXPALL 参考显示
                EXPALLREF()
            End If

            EXPALL.Show()
        End If

        If Para = "FALIST" Then
            Rs1.Close()
            RsOp1 = "N"

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()

            'EXPALL 参考
            FaA000 = ""
            CsA000 = ""

            Close()

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                '抓公司抬头 - 中英文
                ChKA000Title()

                'EXPALL 参考显示
                EXPALLREF()
            End If

            EXPALL.Show()
        End If

        If Para = "ALL" Then
            ' The TtlRecQty probe is repeated here before RsAuto is closed. ConnAuto is left open
            ' for LOCAL and AZURE, and RsOpAuto is set to N, matching how Rs1 is handled in the
            ' other modes.
            On Error GoTo ErrAL
            RsAuto.MoveFirst()
ErrAL:
            If Err.Number = 3021 Then
                TtlRecQty = 0
            Else
                TtlRecQty = 1
            End If

            RsAuto.Close()

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then ConnAuto.Close()
            RsOpAuto = "N"

            Close()

            EXPALL.Show()
        End If

        If Para = "FCTY" Then
            Rs1.Close()

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"

            ' FCTY and SASO also call CloseRsConn after closing Rs1 and Conn1, and skip the
            ' EXPALLREF refresh.
            CloseRsConn()

            Close()

            EXPALL.Show()
        End If

        If Para = "SASO" Then
            Rs1.Close()

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"

            CloseRsConn()

            Close()

            EXPALL.Show()
        End If

        ' Unlike CSLIST, this branch leaves FaA000 and CsA000 untouched and does not refresh
        ' EXPALL's tutor buttons.
        If Para = "NTUCSRMK" Then
            ' NTUCSRMK closes Rs1 and the connection and sets RsOp1 to "N".
            Rs1.Close()

            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
            RsOp1 = "N"

            Close()

            EXPALL.Show()
        End If
    End Sub
#End Region
End Class
