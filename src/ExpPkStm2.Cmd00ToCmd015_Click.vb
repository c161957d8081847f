' Each button handler branches on the shared mode string Para ("NOCMB", "CMB" or "ADVISE"). It
' hands off by setting shared selectors such as PIQT, PRTFORM, TxtR1Show and Para2, then either
' calls a routine that reads them or closes this form and shows another. In CMB mode, most
' handlers first close Rs1 and Conn1 when RsOp1 is "Y" and reset the flag to "N". The combination
' recordset Rs7 supplies PI01 and BTH01, from which PINO, PKNO and PKTRN are built for the merge
' and print forms.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpOdrToHistory
Imports PELNEREX.ExpTableStru
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 7 on each ADVISE path, just before DeliveryListShow or AdviseChoose runs.
    ''' </summary>
    Dim ShowColum As Double
    Private Sub Cmd00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd00.Click
        ' The three mode checks are separate If blocks rather than ElseIf. If a called routine
        ' leaves Para equal to a value tested further down, that later block also runs in the same
        ' click.
        If Para = "NOCMB" Then
            PIQT = "DOCA"
            PiQtRcChoose()
        End If
        If Para = "CMB" Then
            ' Rs1 is closed only while RsOp1 says it is open, so a repeated CMB click skips the
            ' close instead of closing an already closed recordset.
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            PIQT = "CMB"
            Para = "CMB"
            PRTFORM = "CMBSTM"
            TxtR1Show = "CMBRCRD"
            CmbRcChoose()
        End If
        If Para = "ADVISE" Then
            ' Para2 must be set before the call, because the called routine is handed the
            ' ADVISEADD selector through this shared variable rather than through an argument.
            Para2 = "ADVISEADD"
            DelAdvisePiInput()
        End If
    End Sub

    Private Sub Cmd01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd01.Click
        If Para = "NOCMB" Then
            PIQT = "INVEDIT"
            PRTFORM = "INV"
            PiQtRcChoose()
        End If
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            PIQT = "CMBINV"
            Para = "CMB"
            PRTFORM = "CMBINV"
            TxtR1Show = "CMBRCRD"
            CmbRcChoose()
        End If
        If Para = "ADVISE" Then
            ' With RecordCount 0 the list is never shown; the user gets a no-data message and
            ' FormReNew runs instead.
            If Rs1.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "ADVISE"
                Para2 = "ADVISEAMD"
                DeliveryListShow()
            Else
                MsgBox("出貨通知檔沒有資料 !!! 無貨可催 !!")
                FormReNew()
            End If
        End If
    End Sub
    Private Sub Cmd02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd02.Click
        If Para = "NOCMB" Then
            ' This test holds for every CaseType except "RT", because STA, STB and STM already
            ' differ from RT. For example, CaseType "XX" passes and CaseType "RT" fails.
            If CaseType <> "RT" Or CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                PIQT = "XLSCBC"
                PRTFORM = "XLSCBC"
                PiQtRcChoose()
            End If
        End If
        ' In CMB mode this button only releases Rs1 and Conn1 and starts no further action.
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
        End If
        If Para = "ADVISE" Then
            If Rs1.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "ADVISE"
                Para2 = "ADVISEDEL"
                DeliveryListShow()
            Else
                MsgBox("出貨通知檔沒有資料 !!! 無貨可催 !!")
                FormReNew()
            End If
        End If
    End Sub
    Private Sub Cmd03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd03.Click
        If Para = "NOCMB" Then
            ' Only the STA, STB and STM case types get the PKGA query, and RT gets PKREMARK. Any
            ' other CaseType leaves PIQT unchanged and calls nothing.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                PIQT = "PKGA"
                PiQtRcChoose()
            End If
            If CaseType = "RT" Then
                PIQT = "PKREMARK"
                PiQtRcChoose()
            End If
        End If
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
        End If
        If Para = "ADVISE" Then
            If Rs1.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "ADVISE"
                ' Cmd03 and Cmd04 both route to AdviseChoose and differ only in Para2, ADVISEXLS
                ' here and ADVISEPRT below.
                Para2 = "ADVISEXLS"
                AdviseChoose()
            Else
                MsgBox("出貨通知檔沒有資料 !!!")
                FormReNew()
            End If
        End If
    End Sub
    Private Sub Cmd04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd04.Click
        If Para = "NOCMB" Then
            If CaseType = "RT" Then
                PIQT = "SO"
                PRTFORM = "SO"
                PiQtRcChoose()
            Else
                PIQT = "NOCMB"
                ShippingDocRemarkCopy()
            End If
        End If
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            ' The combined SO print is offered only for RT. For other case types this click just
            ' closes Rs1.
            If CaseType = "RT" Then
                PIQT = "CMBSO"
                Para = "CMB"
                PRTFORM = "CMBSO"
                TxtR1Show = "CMBRCRD"
                CmbRcChoose()
            End If
        End If
        If Para = "ADVISE" Then
            If Rs1.RecordCount > 0 Then
                BeginShow = "Y"
                ShowColum = 7
                TxtR1Show = "ADVISE"
                Para2 = "ADVISEPRT"
                AdviseChoose()
            Else
                MsgBox("出貨通知檔沒有資料 !!!")
                FormReNew()
            End If
        End If
    End Sub

    Private Sub Cmd05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd05.Click
        If Para = "NOCMB" Then
            ' In NOCMB mode only RT reaches a print; the ST case types do nothing here.
            If CaseType = "RT" Then
                PIQT = "INSU"
                PRTFORM = "INSU"
                PiQtRcChoose()
            End If
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then

            End If

        End If
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            If CaseType = "RT" Then
                PIQT = "CMBINSU"
                Para = "CMB"
                PRTFORM = "CMBINSU"
                TxtR1Show = "CMBRCRD"
                CmbRcChoose()
            End If
        End If
        If Para = "ADVISE" Then
            ' Rs1, Rs2, Rs8 and Rs6 are closed without checking their RsOp flags, while Rs16 is
            ' closed only when RsOp16 is "Y". Each close is followed by setting the matching flag
            ' to "N".
            Rs1.Close()
            ' When GoVer is LOCAL or AZURE, the connection objects are left open and only the
            ' recordsets are closed.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn1.Close()
            End If
            RsOp1 = "N"
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            Rs8.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn8.Close()
            End If
            RsOp8 = "N"
            Rs6.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn6.Close()
            End If
            RsOp6 = "N"
            If RsOp16 = "Y" Then
                Rs16.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn16.Close()
                End If
                RsOp16 = "N"
            End If

            ' PIQT and Para are cleared before EXPALL is shown, so the next screen starts with no
            ' mode selected.
            PIQT = ""
            Para = ""
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    Private Sub Cmd06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd06.Click
        If Para = "NOCMB" Then
            ' The FALSEINV print is available only for the STA, STB and STM case types in NOCMB
            ' mode.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                PIQT = "FALSEINV"
                PRTFORM = "FALSEINV"
                PiQtRcChoose()
            End If
        End If
        If Para = "CMB" Then
        End If
    End Sub
    Private Sub Cmd07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd07.Click
        If Para = "NOCMB" Then
            ' NOCMB leaves without touching Rs1 or the shared mode strings, whereas the CMB branch
            ' below closes Rs1 and clears PIQT and Para first.
            Me.Close()
            EXPALL.Show()
        End If
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            PIQT = ""
            Para = ""
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    Private Sub Cmd010_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd010.Click
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            ' Para2 "CMBRCAD" is the selector CmbRcrdAddAmd receives for this add action.
            Para2 = "CMBRCAD"
            CmbRcrdAddAmd()
        End If
    End Sub

    Private Sub Cmd011_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd011.Click

        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            ' An empty combination recordset stops the merge with a message asking the user to add
            ' a combination list first.
            If Rs7.RecordCount > 0 Then
                ' The current Rs7 record must have non-blank PI01, BTH01 and DPT01 after trimming;
                ' if any one is blank the merge is refused.
                If Trim(Rs7.Fields("PI01").Value) <> "" And Trim(Rs7.Fields("BTH01").Value) <> "" And Trim(Rs7.Fields("DPT01").Value) <> "" Then
                    CC = "CMB"
                    PINO = Trim(Rs7.Fields("PI01").Value)
                    ' PKNO is the batch code followed by the P/I number. For example, BTH01 "A1"
                    ' and PI01 "P123" give PKNO "A1P123".
                    PKNO = Trim(Rs7.Fields("BTH01").Value) + Trim(Rs7.Fields("PI01").Value)
                    ' OPINO and OPKNO keep copies of the numbers as they were when the merge
                    ' started.
                    OPINO = PINO
                    OPKNO = PKNO
                    AdoPkFile()
                    ' InvKind is "CMB" only for the duration of AdoInFile and is cleared straight
                    ' after, so later calls see an empty InvKind.
                    InvKind = "CMB" : AdoInFile() : InvKind = ""
                    ' DoCmbOperation runs only after both AdoPkFile and AdoInFile have been called
                    ' with the numbers set above.
                    DoCmbOperation()
                Else
                    MsgBox("為首的 P/I 編號或部門或批次沒有填, 無法進行合併作業 !!!!")
                End If
            Else
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
            End If
        End If
    End Sub

    Private Sub Cmd012_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd012.Click
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            ' Unlike Cmd011, this path does not check PI01 or BTH01 for blanks before building the
            ' numbers.
            If Rs7.RecordCount > 0 Then
                PINO = Trim(Rs7.Fields("PI01").Value)
                PKNO = Trim(Rs7.Fields("BTH01").Value) + Trim(Rs7.Fields("PI01").Value)
                ' PKTRN holds the trimmed batch code alone, while PKNO joins the batch code and
                ' the P/I number.
                PKTRN = Trim(Rs7.Fields("BTH01").Value)
                PIQT = "CMB"
                PRTFORM = "PKPRNT"
                ' The three numbers are read from Rs7 before it is closed. Rs7 is then closed and
                ' RsOp7 set to "N" before this form closes.
                Rs7.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn7.Close()
                End If
                RsOp7 = "N"
                Me.Close()
                ' ExpPkInvPrt is opened with PRTFORM "PKPRNT" here and "INPRNT" in Cmd013; the
                ' rest of the hand-off is identical.
                ExpPkInvPrt.Show()
            Else
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
            End If
        End If
    End Sub

    Private Sub Cmd013_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd013.Click
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            ' Same sequence as Cmd012 except for the PRTFORM value passed on.
            If Rs7.RecordCount > 0 Then
                PINO = Trim(Rs7.Fields("PI01").Value)
                PKNO = Trim(Rs7.Fields("BTH01").Value) + Trim(Rs7.Fields("PI01").Value)
                PKTRN = Trim(Rs7.Fields("BTH01").Value)
                PIQT = "CMB"
                PRTFORM = "INPRNT"
                Rs7.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn7.Close()
                End If
                RsOp7 = "N"
                Me.Close()
                ExpPkInvPrt.Show()
            Else
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
            End If
        End If
    End Sub

    Private Sub Cmd014_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd014.Click
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            ' Same Rs7 hand-off as Cmd012, but the target form is ExpOrigin.
            If Rs7.RecordCount > 0 Then
                PINO = Trim(Rs7.Fields("PI01").Value)
                PKNO = Trim(Rs7.Fields("BTH01").Value) + Trim(Rs7.Fields("PI01").Value)
                PKTRN = Trim(Rs7.Fields("BTH01").Value)
                PIQT = "CMB"
                ' "JALRINEX" selects the certificate-of-origin print in ExpOrigin.
                PRTFORM = "JALRINEX"
                Rs7.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn7.Close()
                End If
                RsOp7 = "N"
                Me.Close()
                ExpOrigin.Show()
            Else
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
            End If
        End If
    End Sub

    Private Sub Cmd015_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd015.Click
        If Para = "CMB" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
            End If
            ' Same values as Cmd012, including PRTFORM "PKPRNT", but the form shown is ExpPkInvP
            ' rather than ExpPkInvPrt.
            If Rs7.RecordCount > 0 Then
                PINO = Trim(Rs7.Fields("PI01").Value)
                PKNO = Trim(Rs7.Fields("BTH01").Value) + Trim(Rs7.Fields("PI01").Value)
                PKTRN = Trim(Rs7.Fields("BTH01").Value)
                PIQT = "CMB"
                PRTFORM = "PKPRNT"
                Rs7.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn7.Close()
                End If
                RsOp7 = "N"
                Me.Close()
                ' With an empty Rs7, none of the shared numbers are changed and the form stays
                ' open.
                ExpPkInvP.Show()
            Else
                MsgBox("合併記錄檔沒有任何一筆資料, 請先加一筆合併清單 !!")
            End If
        End If
    End Sub

End Class
