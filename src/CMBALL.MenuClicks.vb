' Handles the mode buttons, the key check against a downloaded record, and the menu buttons.
' BtnLocal and BtnVm set GoVer, open the local connection-record database (and, in local mode, the
' history database), then hand over to MainForm. GetPcKey reads the stored key and the NOWHDNO
' value through CallAboutFile and fetches the matching text record with GETWEBDATA.
' DistributeStringWEB then splits that record and compares it with this machine, ending the
' program on a mismatch. Most menu handlers only put a code into the shared Para variable, and
' some also show a form.
Imports Microsoft.Win32
Imports System.IO
Partial Public Class CMBALL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Local mode stops Timer1 and runs DistFile, then opens CONNRECORD.MDB into ConnLocal/RsLocal
    ''' and TOHISTORY.MDB into PiHisConn/PiHisRs before MainForm continues with the login. When Dir
    ''' finds no file, the database is first created by LocalConnRecord or ChkPiToHistory.
    ''' </summary>
    Private Sub BtnLocal_Click(sender As Object, e As EventArgs) Handles BtnLocal.Click
        GoVer = "LOCAL"
        LblExp0.Visible = False
        TutorStatus = "N"
        Timer1.Stop()
        Timer1.Enabled = False
        Call DistFile() '先判斷各檔案是否存在
        Text = "Open Files !!! Please Wait !!!"

        MdbLocal = "C:\TOPEXP\OPERATE\CONNRECORD.MDB"
        StrLocal = "TABLE1"
        If Trim(Dir(MdbLocal, FileAttribute.Normal)) = "" Then Call LocalConnRecord()
        Cat = New ADOX.CatalogClass
        ConnLocal = New ADODB.Connection

        ' PSWD, assigned in CMBALL_Load, is the database password here, so the load step must
        ' already have run.
        ConnLocal.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & MdbLocal & ";Jet OLEDB:Database Password=" & PSWD & ";")
        RsLocal = New ADODB.Recordset
        RsLocal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsLocal.Open(StrLocal, ConnLocal, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' When TABLE1 is empty, one row is added and then deleted, which leaves the table empty as
        ' before. Both branches end with a requery and the DBASENAME index set on RsLocal.
        If RsLocal.RecordCount = 0 Then
            RsLocal.AddNew()
            RsLocal.Fields("ODR").Value = 1
            RsLocal.Fields("DBASENAME").Value = Trim(MdbLocal)
            RsLocal.Update()
            RsLocal.MoveFirst()
            RsLocal.Delete()
            RsLocal.Update()
            RsLocal.Requery()
            RsLocal.Index = "DBASENAME"
        Else
            RsLocal.Requery()
            RsLocal.Index = "DBASENAME"
        End If

        ' GoVer was set to "LOCAL" at the start of this handler, so this block always runs when
        ' reached from here.
        If GoVer = "LOCAL" Then
            MdbPihis = OperDir & "TOHISTORY.MDB"
            SqlPiHis = "TABLE1"
            If Trim(Dir(MdbPihis, FileAttribute.Normal)) = "" Then Call ChkPiToHistory()

            PiHisConn = New ADODB.Connection
            PiHisRs = New ADODB.Recordset

            PiHisConn.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbPihis & ";Jet OLEDB:Database Password=" & PSWD & ";")
            PiHisRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            PiHisRs.Open(SqlPiHis, PiHisConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
            ' This is the same add-then-delete step on an empty table, with COMEINDATE set to
            ' today; PiHisRs ends up on the PINOTYPE index.
            If PiHisRs.RecordCount = 0 Then
                PiHisRs.AddNew()
                PiHisRs.Fields("COMEINDATE").Value = Today
                PiHisRs.Fields("DOCTYPE").Value = ""
                PiHisRs.Fields("PINUMBER").Value = ""
                PiHisRs.Update()
                PiHisRs.MoveFirst()
                PiHisRs.Delete()
                PiHisRs.Update()
                PiHisRs.Requery()
                PiHisRs.Index = "PINOTYPE"
            Else
                PiHisRs.Requery()
                PiHisRs.Index = "PINOTYPE"
            End If

        End If
        Call MainForm()
    End Sub

    ''' <summary>
    ''' NOTE mode opens only the connection-record database and skips DistFile and the history
    ''' database. MainForm2 then routes it by NETORSIN, as it does the NET mode.
    ''' </summary>
    Private Sub BtnVm_Click(sender As Object, e As EventArgs) Handles BtnVm.Click
        GoVer = "NOTE"
        LblExp0.Visible = False
        TutorStatus = "N"
        Timer1.Stop()
        Timer1.Enabled = False

        MdbLocal = "C:\TOPEXP\OPERATE\CONNRECORD.MDB"
        StrLocal = "TABLE1"
        If Trim(Dir(MdbLocal, FileAttribute.Normal)) = "" Then Call LocalConnRecord()
        Cat = New ADOX.CatalogClass
        ConnLocal = New ADODB.Connection

        ConnLocal.Open("Provider=Microsoft.Jet.OLEDB.4.0;data source=" & MdbLocal & ";Jet OLEDB:Database Password=" & PSWD & ";")
        RsLocal = New ADODB.Recordset
        RsLocal.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        RsLocal.Open(StrLocal, ConnLocal, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        If RsLocal.RecordCount = 0 Then
            RsLocal.AddNew()
            RsLocal.Fields("ODR").Value = 1
            RsLocal.Fields("DBASENAME").Value = Trim(MdbLocal)
            RsLocal.Update()
            RsLocal.MoveFirst()
            RsLocal.Delete()
            RsLocal.Update()
            RsLocal.Requery()
            RsLocal.Index = "DBASENAME"
        Else
            RsLocal.Requery()
            RsLocal.Index = "DBASENAME"
        End If

        Call MainForm()
    End Sub


    Private Sub CmdBig_Click(sender As Object, e As EventArgs) Handles CmdBig.Click

    End Sub

    ''' <summary>
    ''' Para tells BuyRegist which purchase path to show: "extend" here, and "TFR" for CmdTfrBuy.
    ''' </summary>
    Private Sub CmdExtend_Click(sender As Object, e As EventArgs) Handles CmdExtend.Click
        Para = "extend"
        BuyRegist.Show()
    End Sub

    Private Sub CmdTfrBuy_Click(sender As Object, e As EventArgs) Handles CmdTfrBuy.Click
        Para = "TFR"
        BuyRegist.Show()
    End Sub
    Private Sub CmdCardBuy_Click(sender As Object, e As EventArgs) Handles CmdCardBuy.Click
        MsgBox("請上我們的網站 https://www.vendor.example 去採購 !!!!")
    End Sub

    ''' <summary>
    ''' Opens the REGDATA table of ABOUTMFA.MDB when SOFTTYPE is "MFA", otherwise of ABOUT2.MDB, and
    ''' leaves Conn5 and Rs5 open with RsOp5 = "Y". The caller must close them and reset RsOp5, as
    ''' GetPcKey does. Mdb5 ends with ";", and the password clause is appended directly after it, so
    ''' that semicolon separates the two parts of the connection string.
    ''' </summary>
    Sub CallAboutFile()
        If SOFTTYPE = "MFA" Then
            Mdb5 = "C:\TOPEXP\OPERATE\ALLDATA\ABOUTMFA.MDB;"
        Else
            Mdb5 = "C:\TOPEXP\OPERATE\ALLDATA\ABOUT2.MDB;"
        End If
        SqlString5 = "REGDATA"
        Conn5 = CreateObject("ADODB.Connection")
        Rs5 = CreateObject("ADODB.Recordset")
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")

        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        RsOp5 = "Y"
    End Sub
    ''' <summary>
    ''' Reads REGKEY and NOWHDNO from the first REGDATA row into KeyStrPc and HdStrPC and closes the
    ''' file before fetching the web record. KeyStrPc names the file to download, and HdStrPC is
    ''' what DistributeStringWEB compares against.
    ''' </summary>
    Sub GetPcKey()
        Call CallAboutFile()
        Rs5.MoveFirst()
        KeyStrPc = Trim(Rs5.Fields("REGKEY").Value)
        HdStrPC = Trim(Rs5.Fields("NOWHDNO").Value)
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        Call GETWEBDATA()
    End Sub
    ''' <summary>
    ''' Downloads the text file named after KeyStrPc into TextFlash. Any runtime error jumps to L0,
    ''' and a successful download also falls through to L0 with Err.Number 0. Err.Number 5 sets
    ''' RegOK to "N" and HdChk to "OK" and enables the control box without parsing; every other
    ''' value sets RegOK to "Y" and parses TextFlash.
    ''' </summary>
    Sub GETWEBDATA()
        On Error GoTo L0
        Dim Dname As String
        Dname = "https://www.vendor.example/CSTMTXT/" & KeyStrPc & ".TXT"
        Dim client As New System.Net.WebClient
        Dim stream As New IO.StreamReader(client.OpenRead(Dname))
        TextFlash.Text = stream.ReadToEnd
        stream.Close()

L0:
        If Err.Number = 5 Then
            ControlBox = True
            RegOK = "N"
            HdChk = "OK"


        Else
            RegOK = "Y"
            Call DistributeStringWEB()

        End If


    End Sub
    ''' <summary>
    ''' Splits the record on six delimiters in the order /, =, *, ^, { and }. For
    ''' "K1/A=V*H9^D2{C3}7" the fields come out as KeyStrWeb "K1", WebAut "A", WebVer "V", HdStrWeb
    ''' "H9", DateStrWeb "D2" and ComputerStrWeb "C3". InStr returns 0 for a missing delimiter, and
    ''' any field whose end does not come after its start is left empty.
    ''' </summary>
    Sub DistributeStringWEB()
        WCPos1 = InStr(1, Trim(TextFlash.Text), "/")
        WCPos2 = InStr(1, Trim(TextFlash.Text), "=")
        WCPos3 = InStr(1, Trim(TextFlash.Text), "*")
        WCPos4 = InStr(1, Trim(TextFlash.Text), "^")
        WCPos5 = InStr(1, Trim(TextFlash.Text), "{")
        WCPos6 = InStr(1, Trim(TextFlash.Text), "}")

        KeyStrWeb = ""
        LangStrWeb = ""
        HdStrWeb = ""
        DateStrWeb = ""

        If WCPos1 > 1 Then KeyStrWeb = Trim(Mid(TextFlash.Text, 1, WCPos1 - 1)) Else KeyStrWeb = ""
        If WCPos2 > WCPos1 Then WebAut = Trim(Mid(TextFlash.Text, WCPos1 + 1, WCPos2 - WCPos1 - 1)) Else WebAut = ""
        If WCPos3 > WCPos2 Then WebVer = Trim(Mid(TextFlash.Text, WCPos2 + 1, WCPos3 - WCPos2 - 1)) Else WebVer = ""
        If WCPos4 > WCPos3 Then HdStrWeb = Trim(Mid(TextFlash.Text, WCPos3 + 1, WCPos4 - WCPos3 - 1)) Else HdStrWeb = ""
        If WCPos5 > WCPos4 Then DateStrWeb = Trim(Mid(TextFlash.Text, WCPos4 + 1, WCPos5 - WCPos4 - 1)) Else DateStrWeb = ""
        If WCPos6 > WCPos5 Then
            ComputerStrWeb = Trim(Mid(TextFlash.Text, WCPos5 + 1, WCPos6 - WCPos5 - 1))
            ' KeyTfrStr is the single character at position Len - 1 of the trimmed text, the
            ' second from the end.
            KeyTfrStr = Trim(Mid(TextFlash.Text, Len(Trim(TextFlash.Text)) - 1, 1))
        Else
            ComputerStrWeb = ""
            KeyTfrStr = ""
        End If


        WCPos1 = 0 : WCPos2 = 0 : WCPos3 = 0 : WCPos4 = 0 : WCPos5 = 0 : WCPos6 = 0
        ' The record's HdStrWeb and ComputerStrWeb must match this machine's HdStrPC and
        ' ComputerStr. Either mismatch shows the transfer notice, sets HdChk to "NOTOK" and ends
        ' the program.
        If Trim(HdStrWeb) <> Trim(HdStrPC) Or Trim(ComputerStrWeb) <> Trim(ComputerStr) Then
            MsgBox("您的金鑰已經經由合法程序轉到別的電腦了, 請點   [付款後展期]   經由合法程序轉回這台電腦 ! ")
            HdChk = "NOTOK"
            Me.Dispose()
            Me.Close()
            End
        End If

    End Sub

    ''' <summary>
    ''' Para is one shared value that tells the next form which job to do; these OperB handlers set
    ''' it without opening any form.
    ''' </summary>
    Private Sub CmdOperB00_Click(sender As Object, e As EventArgs) Handles CmdOperB00.Click
        Para = "QTAD"
    End Sub

    Private Sub CmdOperB01_Click(sender As Object, e As EventArgs) Handles CmdOperB01.Click
        Para = "QTAM"
    End Sub

    Private Sub CmdOperB02_Click(sender As Object, e As EventArgs) Handles CmdOperB02.Click
        Para = "RCDAMD"
    End Sub

    Private Sub CmdOperB03_Click(sender As Object, e As EventArgs) Handles CmdOperB03.Click
        MsgBox("維修此檔 !!  請通知各工作站先暫時不要輸修刪報價單 !!")
        MTN = "Y"
        MTN = "N"
        MsgBox("維修好了 !!!")
    End Sub

    Private Sub CmdOperB04_Click(sender As Object, e As EventArgs) Handles CmdOperB04.Click
        PIQT = "QT"
    End Sub

    Private Sub CmdOperB05_Click(sender As Object, e As EventArgs) Handles CmdOperB05.Click
        PIQT = "QT"
    End Sub

    Private Sub CmdOperB10_Click(sender As Object, e As EventArgs) Handles CmdOperB10.Click
        Para = "ODAD"
    End Sub

    Private Sub CmdOperB11_Click(sender As Object, e As EventArgs) Handles CmdOperB11.Click
        Para = "ODAM"
    End Sub

    Private Sub CmdOperB12_Click(sender As Object, e As EventArgs) Handles CmdOperB12.Click
        Para = "RCDAMD"
    End Sub

    Private Sub CmdOperB13_Click(sender As Object, e As EventArgs) Handles CmdOperB13.Click
        Para = "ODCHK"
    End Sub

    Private Sub CmdOperB14_Click(sender As Object, e As EventArgs) Handles CmdOperB14.Click
        Para = "DIRODTOLODR"
    End Sub

    Private Sub CmdOperB15_Click(sender As Object, e As EventArgs) Handles CmdOperB15.Click
        Para = "TOHISTORY"
    End Sub

    Private Sub CmdOperB16_Click(sender As Object, e As EventArgs) Handles CmdOperB16.Click
        Para = "MTN"
    End Sub

    Private Sub CmdOperB17_Click(sender As Object, e As EventArgs) Handles CmdOperB17.Click
        Para = "REPAIR"
    End Sub

    ''' <summary>
    ''' CmdOperB20, CmdOperB21 and CmdOperB23 all set the same "CSLIST" code.
    ''' </summary>
    Private Sub CmdOperB20_Click(sender As Object, e As EventArgs) Handles CmdOperB20.Click
        Para = "CSLIST"
    End Sub

    Private Sub CmdOperB21_Click(sender As Object, e As EventArgs) Handles CmdOperB21.Click
        Para = "CSLIST"
    End Sub

    Private Sub CmdOperB22_Click(sender As Object, e As EventArgs) Handles CmdOperB22.Click

    End Sub

    Private Sub CmdOperB23_Click(sender As Object, e As EventArgs) Handles CmdOperB23.Click
        Para = "CSLIST"
    End Sub

    Private Sub CmdOperB24_Click(sender As Object, e As EventArgs) Handles CmdOperB24.Click

    End Sub

    Private Sub CmdOperB25_Click(sender As Object, e As EventArgs) Handles CmdOperB25.Click

    End Sub

    Private Sub CmdOperB26_Click(sender As Object, e As EventArgs) Handles CmdOperB26.Click

    End Sub

    Private Sub CmdOperB27_Click(sender As Object, e As EventArgs) Handles CmdOperB27.Click

    End Sub

    Private Sub CmdOperB28_Click(sender As Object, e As EventArgs) Handles CmdOperB28.Click

    End Sub

    ''' <summary>
    ''' The A000 screen opens only after a passed login (PwdOk = "Y"). CmdMaStmA2 has the same
    ''' guard, while the other menu handlers in this class do not check PwdOk.
    ''' </summary>
    Private Sub CmdMaStmA0_Click(sender As Object, e As EventArgs) Handles CmdMaStmA0.Click
        If PwdOk = "Y" Then
            Para = "A000"
            FrmA000Stm.Show()
        End If
    End Sub

    Private Sub CmdMaStmA1_Click(sender As Object, e As EventArgs) Handles CmdMaStmA1.Click
        Para = "BOM"
        FrmExpBom01.Show()
    End Sub

    Private Sub CmdMaStmA2_Click(sender As Object, e As EventArgs) Handles CmdMaStmA2.Click
        If PwdOk = "Y" Then
            Para = "BOM"
        End If
    End Sub

    Private Sub CmdMaStmA3_Click(sender As Object, e As EventArgs) Handles CmdMaStmA3.Click
        Para = "MATLIST"
        FrmMegaMaStm.Show()
    End Sub

    Private Sub CmdMaStmA4_Click(sender As Object, e As EventArgs) Handles CmdMaStmA4.Click
        Para = "SFLPQSET"
    End Sub

    Private Sub CmdMaStmA5_Click(sender As Object, e As EventArgs) Handles CmdMaStmA5.Click
        Para = "TREE"
    End Sub

    Private Sub CmdMaPuA0_Click(sender As Object, e As EventArgs) Handles CmdMaPuA0.Click
        Para = "CHPARTSFA"
        FrmSfaLcsList.Show()
    End Sub

    Private Sub CmdMaPuA1_Click(sender As Object, e As EventArgs) Handles CmdMaPuA1.Click
        Para = "PUAM"
        FrmNoMrpMatOdrPrt.Show()
    End Sub

    Private Sub CmdMaPuA2_Click(sender As Object, e As EventArgs) Handles CmdMaPuA2.Click
        Para = "PUAM"
        FrmNoMrpMatOdrp.Show()
    End Sub

    ''' <summary>
    ''' Several purchase buttons share one form and differ only in Para. FrmNoMrpMatOdrStm receives
    ''' "ODAD", "ODAM", "EXTEND", "CLOSE" or "CANCEL", while FrmNoMrpMatOdrPrt and FrmNoMrpMatOdrp
    ''' each receive "PUAM".
    ''' </summary>
    Private Sub CmdMaPuA3_Click(sender As Object, e As EventArgs) Handles CmdMaPuA3.Click
        Para = "ODAD"
        FrmNoMrpMatOdrStm.Show()
    End Sub

    Private Sub CmdMaPuA4_Click(sender As Object, e As EventArgs) Handles CmdMaPuA4.Click
        Para = "ODAM"
        FrmNoMrpMatOdrStm.Show()
    End Sub

    Private Sub CmdMaPuA5_Click(sender As Object, e As EventArgs) Handles CmdMaPuA5.Click
        Para = "EXTEND"
        FrmNoMrpMatOdrStm.Show()
    End Sub

    Private Sub CmdMaPuA6_Click(sender As Object, e As EventArgs) Handles CmdMaPuA6.Click
        Para = "PUAM"
        FrmNoMrpMatOdrPrt.Show()
    End Sub

    Private Sub CmdMaPuA7_Click(sender As Object, e As EventArgs) Handles CmdMaPuA7.Click
        Para = "PUAM"
        FrmNoMrpMatOdrp.Show()
    End Sub

    Private Sub CmdMaPuA8_Click(sender As Object, e As EventArgs) Handles CmdMaPuA8.Click
        Para = "CLOSE"
        FrmNoMrpMatOdrStm.Show()
    End Sub

    Private Sub CmdMaPuA9_Click(sender As Object, e As EventArgs) Handles CmdMaPuA9.Click
        Para = "CANCEL"
        FrmNoMrpMatOdrStm.Show()
    End Sub

    Private Sub CmdMaPuA10_Click(sender As Object, e As EventArgs) Handles CmdMaPuA10.Click

    End Sub

    Private Sub CmdMaPuA11_Click(sender As Object, e As EventArgs) Handles CmdMaPuA11.Click

    End Sub

    ''' <summary>
    ''' The production buttons only store a code in Para; none of them opens a form in its handler.
    ''' </summary>
    Private Sub CmdPrStmA0_Click(sender As Object, e As EventArgs) Handles CmdPrStmA0.Click
        Para = "CMBODAD"
    End Sub

    Private Sub CmdPrStmA1_Click(sender As Object, e As EventArgs) Handles CmdPrStmA1.Click
        Para = "CMBOPERTST"
    End Sub

    Private Sub CmdPrStmA2_Click(sender As Object, e As EventArgs) Handles CmdPrStmA2.Click
        Para = "CMBMRPRUN"
    End Sub

    Private Sub CmdPrStmA3_Click(sender As Object, e As EventArgs) Handles CmdPrStmA3.Click
        Para = "CMBODSTM"
    End Sub

    Private Sub CmdPrStmA4_Click(sender As Object, e As EventArgs) Handles CmdPrStmA4.Click
        Para = "CMBMRPCLOSE"
    End Sub

    Private Sub CmdPrStmA5_Click(sender As Object, e As EventArgs) Handles CmdPrStmA5.Click
        Para = "CMBMRPREDO"
    End Sub

    Private Sub CmdPrStmA6_Click(sender As Object, e As EventArgs) Handles CmdPrStmA6.Click
        Para = "DELEQTY"
    End Sub

    Private Sub CmdPrStmA7_Click(sender As Object, e As EventArgs) Handles CmdPrStmA7.Click
        Para = "PRDTST"
    End Sub

    Private Sub CmdPrStmA8_Click(sender As Object, e As EventArgs) Handles CmdPrStmA8.Click
        Para = "VPRDODSTM"
    End Sub

    Private Sub CmdPrStmA9_Click(sender As Object, e As EventArgs) Handles CmdPrStmA9.Click
        Para = "PRDCLOSE"
    End Sub

    Private Sub CmdPrStmA10_Click(sender As Object, e As EventArgs) Handles CmdPrStmA10.Click
        Para = "CPRDODSTM"
    End Sub

    Private Sub CmdPrStmA11_Click(sender As Object, e As EventArgs) Handles CmdPrStmA11.Click

    End Sub

    Private Sub CmdPrStmA12_Click(sender As Object, e As EventArgs) Handles CmdPrStmA12.Click
        Para = "MRPMATCHG"
    End Sub

    Private Sub CmdOperB60_Click(sender As Object, e As EventArgs) Handles CmdOperB60.Click
        Para = "LQTSTATU"
    End Sub

    Private Sub CmdOperB61_Click(sender As Object, e As EventArgs) Handles CmdOperB61.Click
        Para = "LODSTATU"
    End Sub

    Private Sub CmdPkgA0_Click(sender As Object, e As EventArgs) Handles CmdPkgA0.Click
        Para = "PKAD"
    End Sub

    Private Sub CmdPkgA1_Click(sender As Object, e As EventArgs) Handles CmdPkgA1.Click
        Para = "PKAM"
    End Sub


    Private Sub SYSSET0_Click(sender As Object, e As EventArgs) Handles SYSSET0.Click

    End Sub

    Private Sub SYSSET1_Click(sender As Object, e As EventArgs) Handles SYSSET1.Click

    End Sub

    ''' <summary>
    ''' NetPath serves both path settings and reads Para to tell them apart: "SETPATH" here and
    ''' "SETPICPATH" for SYSSET3.
    ''' </summary>
    Private Sub SYSSET2_Click(sender As Object, e As EventArgs) Handles SYSSET2.Click
        Para = "SETPATH"
        NetPath.Show()
    End Sub

    Private Sub SYSSET3_Click(sender As Object, e As EventArgs) Handles SYSSET3.Click
        Para = "SETPICPATH"
        NetPath.Show()
    End Sub

End Class
