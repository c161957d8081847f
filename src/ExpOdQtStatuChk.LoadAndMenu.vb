' Runs a history lookup window in one of two modes, chosen by the shared Para value: ODSTATU or
' QTSTATU. On load, the form sizes itself from shared screen ratios and calls CallOdstatu, which
' opens two ADO recordsets: the AUTODATA table into RsAuto and the mode's status table into Rs1.
' If Rs1 is empty, both recordsets are closed again and control returns to EXPALL; otherwise
' FormReNew lays out the six Cmd0x menu buttons. The RsOpAuto and RsOp1 flags record which
' recordsets are open, and the exit and maintenance buttons check them before closing anything.
' Connections are closed only when GoVer is neither LOCAL nor AZURE; in those two modes the
' recordsets run on the shared TempConn.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpOdQtStatuChk
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' BeginShow and the two page counters are set by Cmd03 just before it calls the item show
    ''' routines.
    ''' </summary>
    Dim BeginShow As String
    Dim PageForward As Double
    Dim PageBack As Double
    ''' <summary>
    ''' Only CallOdstatu assigns this, and only to "Y", when Rs1 opens on an empty table.
    ''' </summary>
    Dim NoRecord As String
    ''' <summary>
    ''' Set to "Y" by both print buttons in the two status modes.
    ''' </summary>
    Dim FSTPRT As Object
    Public Sub TEXTX()

    End Sub
    Private Sub CmdDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDo.Click

    End Sub
    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        Me.Close()
        EXPALL.Show()
    End Sub
    ''' <summary>
    ''' FormBgn is "Y" only for the duration of the ControlHide and CHANGETEXTBOXSTYLE calls.
    ''' </summary>
    Private Sub ExpOdQtStatuChk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormBgn = "Y"
        Call ControlHide()
        Call CHANGETEXTBOXSTYLE()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        EXPALL.Visible = False
        Me.Visible = True
        ' Sizes are written in fixed units and scaled by the shared ratios; for example, if
        ' ScrRate2 were 0.1, the width would be 9600 * 0.1 = 960.
        Me.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        If Para = "ODSTATU" Then
            Me.Text = "成交產品歷史紀錄查詢"
            Call CallOdstatu()
            ' CallOdstatu has opened both recordsets by this point, so they are closed without
            ' checking the flags; setting the flags to "N" stops Cmd04 and Cmd05 from closing them
            ' a second time.
            If NoRecord = "Y" Then
                MsgBox("產品成交記錄目前沒有資料 !!  ", MsgBoxStyle.OkOnly)
                RsAuto.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then ConnAuto.Close()
                RsOpAuto = "N"
                Rs1.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                RsOp1 = "N"
                Me.Close()
                EXPALL.Show()
            Else
                RsOp1 = "Y"
                TxtCstm.Text = "" : TxtCnty.Text = ""
                Call FormReNew()
            End If
        End If
        ' Identical to the ODSTATU branch apart from the title and the empty-table message.
        If Para = "QTSTATU" Then
            Me.Text = "產品報價歷史紀錄查詢"
            Call CallOdstatu()
            If NoRecord = "Y" Then
                MsgBox("產品報價記錄目前沒有資料 !!  ", MsgBoxStyle.OkOnly)
                RsAuto.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then ConnAuto.Close()
                RsOpAuto = "N"
                Rs1.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                RsOp1 = "N"
                Me.Close()
                EXPALL.Show()
            Else
                RsOp1 = "Y"
                TxtCstm.Text = "" : TxtCnty.Text = ""
                Call FormReNew()
            End If
        End If
        If Para = "ODTOHISTORY" Then

        End If
        If Para = "STATUMEGATOA000" Then

        End If
        If Para = "MFAA000TOEXPA000" Then

        End If
    End Sub
    Public Sub FormReNew()
        Call ControlHide()
        ' Places the six buttons in one row across 9600 units, each 1600 wide, so button FF starts
        ' at FF * 1600; for example, Cmd03 starts at 4800 before scaling. Cmd00 to Cmd02 get blank
        ' captions, and Cmd03 to Cmd05 lead to the query, maintenance and exit handlers.
        If Para = "ODSTATU" Or Para = "QTSTATU" Then
            For FF As Integer = 0 To 5
                ' Looks controls up by name, so the form must contain controls named Cmd00 through
                ' Cmd05; "Cmd0" & 3 gives "Cmd03".
                Controls("Cmd0" & FF).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Controls("Cmd0" & FF).Visible = True
                Controls("Cmd0" & FF).Top = ScrRate * 0
                Controls("Cmd0" & FF).Left = ScrRate2 * FF * 9600 / 6
                Controls("Cmd0" & FF).Height = ScrRate * 400
                Controls("Cmd0" & FF).Width = ScrRate2 * 9600 / 6
            Next
            Cmd00.Text = ""
            Cmd01.Text = ""
            Cmd02.Text = ""
            Cmd03.Text = "資料查詢"
            Cmd04.Text = "檔案維修"
            Cmd05.Text = "結    束"
        End If
    End Sub
    ''' <summary>
    ''' For the two status modes and CSDATA, every listed Para2 value ends in FormReNew, which
    ''' redraws the menu; any other Para2 value does nothing.
    ''' </summary>
    Private Sub CmdReturn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn0.Click
        If Para = "ODSTATU" Or Para = "QTSTATU" Then
            If Para2 = "AD" Then
                Call FormReNew()
            End If
            If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
                Call FormReNew()
            End If
            If Para2 = "PR" Then
                Call FormReNew()
            End If
        End If
        If Para = "CSDATA" Then
            If Para2 = "AD" Then
                Call FormReNew()
            End If
            If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
                Call FormReNew()
            End If
            If Para2 = "PR" Then
                Call FormReNew()
            End If
        End If
    End Sub
    Private Sub CmdReturn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn1.Click
        If Para = "ODSTATU" Or Para = "QTSTATU" Then
            If Para = "CSDATA" Then
                If Para2 = "AM" Then
                    Rs1.Fields("CHOK").Value = "*"
                    Rs1.Update()
                    Text10.Focus()
                End If
            End If
        End If
        ' In CSDATA add-modify mode, marks the current Rs1 row with CHOK "*" and writes it at once
        ' with Update, then moves focus to Text10.
        If Para = "CSDATA" Then
            If Para2 = "AM" Then
                Rs1.Fields("CHOK").Value = "*"
                Rs1.Update()
                Text10.Focus()
            End If
        End If
    End Sub
    Private Sub CmdReturn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn2.Click
    End Sub
    Private Sub CmdReturn3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn3.Click
    End Sub
    Private Sub CmdReturn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn4.Click
    End Sub
    Private Sub CmdReturn5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn5.Click
    End Sub
    Private Sub Cmd00_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd00.Click
        If Para = "ODSTATU" Or Para = "QTSTATU" Then


        End If
    End Sub
    Private Sub Cmd01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd01.Click
        If Para = "ODSTATU" Or Para = "QTSTATU" Then

        End If
    End Sub
    Private Sub Cmd02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd02.Click
        If Para = "ODSTATU" Or Para = "QTSTATU" Then

        End If
    End Sub
    ''' <summary>
    ''' Sets Para2 to "CK", sets BeginShow to "Y" and both page counters to 1, then picks the RT or
    ''' standard show routine by CaseType.
    ''' </summary>
    Private Sub Cmd03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd03.Click
        If Para = "ODSTATU" Or Para = "QTSTATU" Then
            If NoRecord = "Y" Then
                MsgBox("沒有任何資料 !  請先添加資料 !!")
            Else
                Para2 = "CK"
                BeginShow = "Y"
                PageBack = 1
                PageForward = 1
                If CaseType = "RT" Then
                    Call QtOdStaItemShowRt()
                Else
                    Call QtOdStaItemShow()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closes any open recordsets and connections of this form before ExpTableStru works on the
    ''' status database. Afterwards the recordsets stay closed, and the flags read "N" until
    ''' CallOdstatu runs again.
    ''' </summary>
    Private Sub Cmd04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd04.Click
        If Para = "ODSTATU" Or Para = "QTSTATU" Then
            If RsOpAuto = "Y" Then
                RsAuto.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then ConnAuto.Close()
                RsOpAuto = "N"
            End If
            If RsOp1 = "Y" Then
                Rs1.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                RsOp1 = "N"
            End If
            ' MTN is raised before the ExpTableStru call for the current mode.
            MTN = "Y"
            If Para = "ODSTATU" Then Call ExpTableStru.AdoOdstatu()
            If Para = "QTSTATU" Then Call ExpTableStru.AdoQtstatu()
            MsgBox("維修好了 !!!")
        End If
    End Sub
    ''' <summary>
    ''' Each close is guarded by its own flag, so the close order does not matter, and a recordset
    ''' already closed by Cmd04 is skipped.
    ''' </summary>
    Private Sub Cmd05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd05.Click
        If Para = "ODSTATU" Or Para = "QTSTATU" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn1.Close()
                RsOp1 = "N"
            End If
            If RsOpAuto = "Y" Then
                RsAuto.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then ConnAuto.Close()
                RsOpAuto = "N"
            End If
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
    Public Sub CallOdstatu()
        ' Dir returns a blank name when ALLGROUP.MDB is absent; in that case AdoAllFile is called
        ' before any connection is opened.
        If Trim(Dir(OperDir & "ALLGROUP.MDB")) = "" Then Call ExpTableStru.AdoAllFile()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            MdbAuto = OperDir & "ALLGROUP.MDB;"
            ConnAuto = New ADODB.Connection
            RsAuto = New ADODB.Recordset
            ' MdbAuto already ends with ";", so the password property that follows it forms a
            ' separate item in the connection string.
            ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
            RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            SqlAuto = "AUTODATA"
            RsAuto.Index = "NBR"
            ' 1 and 3 are adOpenKeyset and adLockOptimistic; the table is opened directly, so the
            ' Index set just above takes effect.
            RsAuto.Open(SqlAuto, ConnAuto, 1, 3, CommandTypeEnum.adCmdTableDirect)
            RsOpAuto = "Y"
            If Para = "ODSTATU" Then
                DbsName = OperDir & "ODSTATU.MDB"
                ' DbsName is assigned before AdoOdstatu runs, and the status recordset is opened
                ' only after that call returns.
                Call ExpTableStru.AdoOdstatu()
                Mdb1 = OperDir & "ODSTATU.MDB;" : SqlString1 = "ODSTATU"
            End If
            If Para = "QTSTATU" Then
                DbsName = OperDir & "QTSTATU.MDB"
                Call ExpTableStru.AdoQtstatu()
                Mdb1 = OperDir & "QTSTATU.MDB;" : SqlString1 = "QTSTATU"
            End If
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, 1, 3, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        Else
            TempMdb = OperDir & "ALLGROUP.MDB" : TempsqlStr = "AUTODATA"
            Call CheckDbConnecting()
            RsAuto = New ADODB.Recordset
            RsAuto.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            RsAuto.Index = "NBR"
            RsAuto.Open(TempsqlStr, TempConn, 1, 3, CommandTypeEnum.adCmdTableDirect)
            RsOpAuto = "Y"
            If Para = "ODSTATU" Then
                TempMdb = OperDir & "ODSTATU.MDB" : TempsqlStr = "ODSTATU"
            End If
            If Para = "QTSTATU" Then
                TempMdb = OperDir & "QTSTATU.MDB" : TempsqlStr = "QTSTATU"
            End If
            Call CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs1.Index = "ITMREC"
            Rs1.Open(TempsqlStr, TempConn, 1, 3, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        End If
        ' EOF and BOF both true means the table has no rows.
        If Rs1.EOF And Rs1.BOF Then
            NoRecord = "Y"
        Else
            ' Under the ITMREC index, MoveLast reaches the highest ITMREC value, which becomes
            ' TtlRecQty; for example, if the highest ITMREC is 250, TtlRecQty is 250. Requery then
            ' returns to the start, and the index is switched to OURNBRDATE.
            Rs1.MoveLast()
            TtlRecQty = Rs1.Fields("ITMREC").Value
            Rs1.Requery()
            Rs1.Index = "OURNBRDATE"
            ' NowIndex, IndexField and IndexName record the active index for later use.
            NowIndex = "編號-日期"
            IndexField = "OURNBR"
            IndexName = "OURNBRDATE"
        End If
    End Sub

    ''' <summary>
    ''' In the two status modes, the print button only sets FSTPRT.
    ''' </summary>
    Private Sub CmdPrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrt.Click
        If Para = "ODSTATU" Or Para = "QTSTATU" Then FSTPRT = "Y"
    End Sub

    Private Sub CmdPrtA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPrtA.Click
        If Para = "ODSTATU" Or Para = "QTSTATU" Then FSTPRT = "Y"
    End Sub
End Class
