' Lets the user pick which export document to produce, then passes control to PkInPiRcChk or
' leaves the form. On load it resets its working fields, sizes the form, titles it from PRTFORM
' and calls PrtDocKind. PrtDocKind lays out eleven option buttons, two toggle buttons, and
' continue and end buttons. The toggles flip the shared flags FADATA and FALST, whose starting
' values come from Cmd0Trn and from whether an invoice MDB for PINO exists. Leaving runs
' CloseRsConn and then shows EXPALL, or calls CallPiRcReturnToPkstm, which looks up PINO in
' PIRECORD to choose the next screen.
Imports ADODB
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    Dim T1 As Integer
    Dim g As System.Drawing.Graphics
    Dim TMEA As Object
    Dim PircFst As Integer
    Dim PircShowRec As Integer
    Dim PircBgnRec As Integer
    Dim TAMT As Object
    Dim NoTitleHigh As Double
    Dim ListChg As Object
    Dim PQChg As Object
    Dim NoItem As Object
    Dim PiPict2 As Object
    Dim TOOLONG As String
    Dim PiFst As Object
    Dim PiBgnRec As Object
    Dim PiNdx As Object
    Dim SHPMRK As String
    Dim SKEYTYP As String
    Dim OldPiDir As String
    Dim NewPiDir As String
    Dim FSTPRT As String
    Dim PSETRTN As String
    Dim TTGW, TTMEA, TTPKG, TTNW, TEMPQ, TAMTCBC, TAMTINV, BTL1WIDTH, PIRECNO As Double
    Dim FONTSZ2 As Single
    Dim BTLLEN, NcmLin, OmkLin, Lti, SHPBTH, TAMTUDR As Double
    Dim WrongUnitMrk, HAVEPRT, OMK3, OMK2, NBRLINE, OPINO2, DEPTCODE, DEPTDIR, ODBGN As String
    Dim PiRec, OTAMT, PIQTTLE, PAGEREST, CX, TX, FldLen3, DESVAR1, DifLen, FldLen7 As Object
    Dim FldLen8, FldLen9, TtlWidth, EaMLen, PAGEHIGH, OMK, PAGTRN, VOTP1, NBRBTLE1, NBRBTLE2 As Object
    Dim NBRBTLE3, NBRATLE1, NBRATLE2, NBRATLE3, FASNME, LENPCNT, FldLen10, FldLen12, FldLen13, FldLen15 As Object
    Dim FldLen17, FldLen19, Message, DefaultValue, Title, Myvalue As Object
    Dim Xsz As SizeF
    Dim BndLin, BTLOK, Pag, Rect As Integer

    Sub TEXTX()
    End Sub
    ''' <summary>
    ''' Closes each of Rs1 to Rs10 whose RsOpN flag is "Y" and clears that flag, so a second call
    ''' skips it. For any GoVer other than LOCAL or AZURE, the matching ConnN is closed too. In
    ''' those two modes only the recordset is closed, because recordsets there are opened on
    ''' TempConn rather than a ConnN.
    ''' </summary>
    Sub CloseRsConn()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If RsOp1 = "Y" Then Rs1.Close() : Conn1.Close() : RsOp1 = ""
            If RsOp2 = "Y" Then Rs2.Close() : Conn2.Close() : RsOp2 = ""
            If RsOp3 = "Y" Then Rs3.Close() : Conn3.Close() : RsOp3 = ""
            If RsOp4 = "Y" Then Rs4.Close() : Conn4.Close() : RsOp4 = ""
            If RsOp5 = "Y" Then Rs5.Close() : Conn5.Close() : RsOp5 = ""
            If RsOp6 = "Y" Then Rs6.Close() : Conn6.Close() : RsOp6 = ""
            If RsOp7 = "Y" Then Rs7.Close() : Conn7.Close() : RsOp7 = ""
            If RsOp8 = "Y" Then Rs8.Close() : Conn8.Close() : RsOp8 = ""
            If RsOp9 = "Y" Then Rs9.Close() : Conn9.Close() : RsOp9 = ""
            If RsOp10 = "Y" Then Rs10.Close() : Conn10.Close() : RsOp10 = ""
        Else
            If RsOp1 = "Y" Then Rs1.Close() : RsOp1 = ""
            If RsOp2 = "Y" Then Rs2.Close() : RsOp2 = ""
            If RsOp3 = "Y" Then Rs3.Close() : RsOp3 = ""
            If RsOp4 = "Y" Then Rs4.Close() : RsOp4 = ""
            If RsOp5 = "Y" Then Rs5.Close() : RsOp5 = ""
            If RsOp6 = "Y" Then Rs6.Close() : RsOp6 = ""
            If RsOp7 = "Y" Then Rs7.Close() : RsOp7 = ""
            If RsOp8 = "Y" Then Rs8.Close() : RsOp8 = ""
            If RsOp9 = "Y" Then Rs9.Close() : RsOp9 = ""
            If RsOp10 = "Y" Then Rs10.Close() : RsOp10 = ""
        End If
    End Sub

    ''' <summary>
    ''' Opens PIRECORD on its PINUMBER index, seeks PINO, closes it and this form, then shows the
    ''' next screen. When PINO is found, Cmd0Trn becomes "2" and FromAorB picks the screen: B, C, D,
    ''' E or F each name one form, and any other value gives ExpPkStm1. When PINO is not found,
    ''' EXPALL is shown.
    ''' </summary>
    Sub CallPiRcReturnToPkstm()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiRcFile()
            Mdb2 = OperDir + "PIRECORD.MDB;" : SqlString2 = "PIRECORD" : Conn2 = New ADODB.Connection : Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
            ' ADO's Seek works only on a server-side cursor over a table opened with
            ' adCmdTableDirect and with Index set, so both branches set all three.
            Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer : Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        Else
            ' No Conn2 is created in this branch, which is why the closes below skip Conn2 for
            ' LOCAL and AZURE.
            TempMdb = OperDir + "PIRECORD.MDB" : TempsqlStr = "PIRECORD" : CheckDbConnecting()
            Rs2 = New Recordset : Rs2.CursorLocation = CursorLocationEnum.adUseServer : Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If

        ' adSeekFirstEQ moves to the first row whose PINUMBER equals PINO. With no match the
        ' recordset is at EOF, which selects the EXPALL branch.
        Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
        If Not Rs2.EOF Then
            Cmd0Trn = "2"
            PINO = PINO
            PKNO = PKNO
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
            ' CloseRsConn acts only on "Y", so setting "N" here has the same effect as clearing
            ' the flag.
            RsOp2 = "N"
            Me.Close()
            If FromAorB = "B" Then
                PkFromPi.Show()
            Else
                If FromAorB = "C" Then
                    PkFromPi2.Show()
                Else
                    If FromAorB = "D" Then
                        PkStmOneScreen.Show()
                    Else
                        If FromAorB = "E" Then
                            PkStmOneScreen2.Show()
                        Else
                            If FromAorB = "F" Then
                                PkStmOneScreen2RT.Show()
                            Else
                                ExpPkStm1.Show()
                            End If
                        End If
                    End If
                End If
            End If
        Else
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
            RsOp2 = "N"
            Me.Close()
            EXPALL.Show()
        End If
    End Sub

    ''' <summary>
    ''' Resets all working state on each load so nothing carries over from an earlier visit. PSWD is
    ''' set here because CallPiRcReturnToPkstm builds its Jet connection string from it.
    ''' </summary>
    Private Sub ExpPkInvPrt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g = Pic1.CreateGraphics
        T1 = 0
        PSWD = "<DB_PASSWORD>"
        PircFst = 1 : PircShowRec = 25 : PircBgnRec = 1
        ' FormBgn reads "Y" only while ControlHide and CHANGETEXTBOXSTYLE run.
        FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        FormBgn = "N"

        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        PQChg = "1"
        ListChg = "1"
        NoItem = "N"
        PiPict2 = "N"
        AUTOOPEN = "N"
        FSTPRT = "Y"
        PSETRTN = ""
        SKEYTYP = ""
        TAMT = 0
        TMEA = 0
        SHPMRK = "N"
        TOOLONG = "N"
        NoTitleHigh = 0
        PiFst = 1
        PiBgnRec = 1
        PiNdx = "ITMREC"
        PircFst = 1
        PircShowRec = 25
        PircBgnRec = 1
        Text59.Text = "AUTHORIZED SIGNATURE"
        Me.Enabled = True : Me.Visible = True : Me.AutoScroll = False
        ' Vertical sizes scale by ScrRate and horizontal sizes by ScrRate2. For example, with both
        ' at 0.1 the form is 720 high and 960 wide at 0,0.
        Me.AutoSize = False : Me.Top = ScrRate * 0 : Me.Left = ScrRate2 * 0 : Me.Height = ScrRate * 7200 : Me.Width = ScrRate2 * 9600
        ' RsOp1 is left as it is. Clearing the others means CloseRsConn skips Rs2 to Rs10 unless
        ' they are flagged again later.
        RsOp2 = "" : RsOp3 = "" : RsOp4 = "" : RsOp5 = "" : RsOp6 = "" : RsOp7 = "" : RsOp8 = "" : RsOp9 = "" : RsOp10 = ""
        DD = ""
        MTN = "N"
        ' A PRTFORM value not listed here keeps the current title. INPRNT and PIFBND share the
        ' same title.
        If PRTFORM = "ADVFA" Then Me.Text = "通知工廠箱號送貨印表"
        If PRTFORM = "WTPRNT" Then Me.Text = "重 量 表資料印表"
        If PRTFORM = "PKPRNT" Then Me.Text = "裝 箱 單資料印表"
        If PRTFORM = "INMAIL" Then Me.Text = "商業發票傳E-MAIL"
        If PRTFORM = "INPRNT" Or PRTFORM = "PIFBND" Then Me.Text = "商業發票資料印表"
        If PRTFORM = "PIPFT" Then Me.Text = "出貨後毛利分析印表"
        If PRTFORM = "PIPRT" Then Me.Text = "SHIPPING PROFORMA 印表"
        If PRTFORM = "PRCPRT" Then Me.Text = "出貨後 PRICE LIST 印表"
        If PRTFORM = "PRCADJ" Then Me.Text = "商業發票押匯報關資料單價調整"

        PINO = PINO
        OldPiDir = DistDir : NewPiDir = DistDir
        PrtDocKind()
    End Sub
    Sub PrtDocKind()
        ControlHide()

        ' The Else binds to the nearest If. When Cmd0Trn is "1", FALST and FADATA both become "Y".
        ' Otherwise FALST is "N" if ExpInvDir & PINO & ".MDB" exists (Dir returns a non-empty
        ' name) and "Y" if it does not, and FADATA keeps its value.
        If Cmd0Trn = "1" Then FALST = "Y" : FADATA = "Y" Else If Dir(Trim(ExpInvDir & PINO & ".MDB"), FileAttribute.Normal) <> "" Then FALST = "N" Else FALST = "Y"
        FramDocKind.Visible = True
        FramDocKind.Top = ScrRate * 100
        FramDocKind.Left = ScrRate2 * 100
        FramDocKind.Width = ScrRate2 * 8800
        FramDocKind.Height = ScrRate * 5000
        FramDocKind.Text = "請選擇您要列印的文件"
        Dim K As Integer
        ' The options are looked up by name, so OptDocKind0 to OptDocKind10 must all be inside
        ' FramDocKind. Each sits 300 scaled units below the one before; for example, K = 2 gives
        ' Top = ScrRate * (100 + 900).
        For K = 0 To 10
            FramDocKind.Controls("OptDocKind" & K).Visible = True
            FramDocKind.Controls("OptDocKind" & K).Top = ScrRate * 100 + ScrRate * 300 * (K + 1)
            FramDocKind.Controls("OptDocKind" & K).Left = ScrRate2 * 100
            FramDocKind.Controls("OptDocKind" & K).Width = ScrRate2 * 4000
            FramDocKind.Controls("OptDocKind" & K).Height = ScrRate * 300
        Next K

        OptDocKind0.Text = "印裝箱單 PACKING LIST"
        OptDocKind1.Text = "印商業發票 INVOICE"
        OptDocKind2.Text = "重 量 表資料印表"
        OptDocKind3.Text = "SHIPPING PROFORMA 印表"
        OptDocKind4.Text = "出貨後 PRICE LIST 印表"
        ' Options 5 to 10 get a real caption only for some CaseType values, yet all stay visible
        ' and can be checked. CmdDocKind_Click1 deals with the unsuited choices.
        If CaseType = "RT" Then OptDocKind5.Text = "印NCM+REMARK 專用INVOICE" Else OptDocKind5.Text = ""
        If CaseType = "SAYO" Or CaseType = "SOIKON" Then OptDocKind6.Text = "印工廠廠牌 INVOICE" Else If CaseType = "NTU" Then OptDocKind6.Text = "印收款用 INVOICE" Else If CaseType = "RT" Then OptDocKind6.Text = "印墨西哥專用 INVOICE" Else OptDocKind6.Text = "目前無用途"
        If CaseType = "RT" Then OptDocKind7.Text = "印NCM+REMARK 專用 SHIPPING P/I" Else OptDocKind7.Text = "目前無用途"
        If CaseType = "RT" Then OptDocKind8.Text = "印墨西哥專用 PROFORMA""" Else OptDocKind8.Text = "目前無用途"
        If CaseType = "RT" Then OptDocKind9.Text = "印裝箱單 PACKING LIST[墨西哥專用]" Else OptDocKind9.Text = "目前無用途"
        If CaseType = "RT" Then OptDocKind10.Text = "產生產證MDB檔案" Else OptDocKind10.Text = "目前無用途"
        ' Preselecting option 0 means a checked choice exists when the panel first appears.
        OptDocKind0.Checked = True
        CmdSameNo0.Visible = True : CmdSameNo0.Left = FramDocKind.Left : CmdSameNo0.Top = FramDocKind.Top + FramDocKind.Height + ScrRate * 50
        CmdSameNo0.Height = ScrRate * 400 : CmdSameNo0.Width = FramDocKind.Width
        ' Each caption names what a click will do, so it shows the opposite of the current FADATA
        ' or FALST value. The click handlers keep this pairing.
        If FADATA = "Y" Then CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE [不一樣] 時, 請點此一下 !!" Else CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE 要 [一樣] 時, 請點此一下 !!"

        CmdSameNo1.Visible = True : CmdSameNo1.Left = FramDocKind.Left : CmdSameNo1.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo0.Height + ScrRate * 50
        CmdSameNo1.Height = ScrRate * 400 : CmdSameNo1.Width = FramDocKind.Width
        If FALST = "Y" Then CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [不要重整] !  請點此一下 !!" Else CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [ 要重整 ] !  請點此一下 !!"

        CmdDocKind.Visible = True
        CmdDocKind.Left = FramDocKind.Left
        ' Below the frame the buttons stack as CmdSameNo0, then CmdSameNo1, then CmdDocKind and
        ' CmdEnd side by side, each half the frame's width.
        CmdDocKind.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo1.Height + CmdSameNo0.Height + ScrRate * 100
        CmdDocKind.Height = ScrRate * 400
        CmdDocKind.Width = FramDocKind.Width / 2
        CmdDocKind.Text = "選好後請點此一下繼續"
        CmdEnd.Visible = True : CmdEnd.Left = FramDocKind.Left + FramDocKind.Width / 2 : CmdEnd.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo1.Height + CmdSameNo0.Height + ScrRate * 100
        CmdEnd.Height = ScrRate * 400
        CmdEnd.Width = FramDocKind.Width / 2
        CmdEnd.Text = "如要結束, 請點此一下"
    End Sub
    Private Sub CmdSameNo0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSameNo0.Click
        ' Any FADATA value other than "Y", including empty, becomes "Y".
        If FADATA = "Y" Then FADATA = "N" : CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE 要 [一樣] 時, 請點此一下 !!" Else FADATA = "Y" : CmdSameNo0.Text = "如果裝箱單的附註條件與 INVOICE [不一樣] 時, 請點此一下 !!"
    End Sub
    Private Sub CmdSameNo1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdSameNo1.Click
        ' Any FALST value other than "Y", including empty, becomes "Y".
        If FALST = "Y" Then FALST = "N" : CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [ 要重整 ] !  請點此一下 !!" Else FALST = "Y" : CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [不要重整] !  請點此一下 !!"
    End Sub
    ''' <summary>
    ''' Maps the checked option to a PRTFORM code, calls PkInPiRcChk and exits at the first match.
    ''' Option 5 with a non-RT CaseType has no Else, so that line neither sets PRTFORM nor exits.
    ''' </summary>
    Private Sub CmdDocKind_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDocKind.Click
        If OptDocKind0.Checked = True Then PRTFORM = "PKPRNT" : PkInPiRcChk() : Exit Sub
        If OptDocKind1.Checked = True Then PRTFORM = "INPRNT" : PkInPiRcChk() : Exit Sub
        If OptDocKind2.Checked = True Then PRTFORM = "WTPRNT" : PkInPiRcChk() : Exit Sub
        If OptDocKind3.Checked = True Then PRTFORM = "PIPRT" : PkInPiRcChk() : Exit Sub
        If OptDocKind4.Checked = True Then PRTFORM = "PRCPRT" : PkInPiRcChk() : Exit Sub
        If OptDocKind5.Checked = True Then If CaseType = "RT" Then PRTFORM = "NCMINV" : PkInPiRcChk() : Exit Sub
        ' In a single-line If, each Else binds to the nearest If. So SAYO and SOIKON share one
        ' form, NTU and RT each get their own, and every other case type gets the message.
        If OptDocKind6.Checked = True Then If CaseType = "SAYO" Or CaseType = "SOIKON" Then PRTFORM = "PIFBND" : PkInPiRcChk() : Exit Sub Else If CaseType = "NTU" Then PRTFORM = "NTURMK" : PkInPiRcChk() : Exit Sub Else If CaseType = "RT" Then PRTFORM = "RTMEXICO" : PkInPiRcChk() : Exit Sub Else MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!") : Exit Sub
        ' The Else belongs to the CaseType test, so the message shows only when option 7 is
        ' checked and CaseType is not RT. Options 8 to 10 follow the same pattern.
        If OptDocKind7.Checked = True Then If CaseType = "RT" Then PRTFORM = "NCMPI" : PkInPiRcChk() : Exit Sub Else MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!") : Exit Sub
        If OptDocKind8.Checked = True Then If CaseType = "RT" Then PRTFORM = "MEXICOPI" : PkInPiRcChk() : Exit Sub Else MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!") : Exit Sub
        If OptDocKind9.Checked = True Then If CaseType = "RT" Then PRTFORM = "MEXICOPK" : PkInPiRcChk() : Exit Sub Else MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!") : Exit Sub
        If OptDocKind10.Checked = True Then If CaseType = "RT" Then PRTFORM = "ORINGIN" : PkInPiRcChk() : Exit Sub Else MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!") : Exit Sub
    End Sub
    ''' <summary>
    ''' Flagged recordsets are closed first. A PIQT of "CMB" goes straight to EXPALL. Any other
    ''' value calls CallPiRcReturnToPkstm, which closes the form again before showing the next
    ''' screen.
    ''' </summary>
    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        CloseRsConn()
        If PIQT = "CMB" Then Me.Close() : EXPALL.Show() : Exit Sub
        Me.Close() : CallPiRcReturnToPkstm()
    End Sub
End Class
