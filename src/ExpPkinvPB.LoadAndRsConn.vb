' Sets up a form that prints packing and invoice documents, manages the numbered ADO recordsets it
' opens, and leaves it for another form. On load, the form resets its print state, sizes itself to
' the screen scale, opens the PIRECORD table on Rs2 and shows the quotation record list.
' CloseRsConn closes whichever recordsets the shared RsOp1 to RsOp10 flags mark as open.
' CallPiRcReturnToPkstm seeks the current PI number in the same table, then closes the form and
' opens a follow-up form chosen by the result.
Option Strict Off
Option Explicit On

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created from Pic1 when the form loads, so anything drawn through it belongs to that
    ''' control's surface and is lost when the control repaints.
    ''' </summary>
    Dim g As System.Drawing.Graphics
    ''' <summary>
    ''' In VB.NET only TMEA is Object here; the three Pirc names take the trailing Integer type, and
    ''' the load handler sets them to 1, 25 and 1.
    ''' </summary>
    Dim TMEA As Object, PircFst, PircShowRec, PircBgnRec As Integer
    Dim TAMT As Object
    Dim NoTitleHigh As Double
    Dim ListChg As Object, PQChg As Object, NoItem As Object, PiPict2 As Object
    Dim TOOLONG As String
    ''' <summary>
    ''' All three names share the trailing Object type.
    ''' </summary>
    Dim PiFst As Object, PiBgnRec As Object, PiNdx As Object
    ''' <summary>
    ''' All eight names share the trailing String type.
    ''' </summary>
    Dim SHPMRK, SKEYTYP, OldPiDir, NewPiDir, FSTPRT, PSETRTN, TaxIndex, TxtR1Show As String
    Dim ShowColum As Double
    Sub TEXTX()

    End Sub

#Region "CloseRSOpen"
    Sub CloseRsConn()
        ' In LOCAL and AZURE modes the recordsets are closed, plus Conn2 if still open, and the
        ' shared connection stays open. Each flag is cleared after its close, so a second call does nothing.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
                Conn2.Close()
                RsOp2 = ""
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                Conn3.Close()
                RsOp3 = ""
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                Conn4.Close()
                RsOp4 = ""
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                Conn5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                Conn6.Close()
                RsOp6 = ""
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                Conn7.Close()
                RsOp7 = ""
            End If
            If RsOp8 = "Y" Then
                Rs8.Close()
                Conn8.Close()
                RsOp8 = ""
            End If
            If RsOp9 = "Y" Then
                Rs9.Close()
                Conn9.Close()
                RsOp9 = ""
            End If
            If RsOp10 = "Y" Then
                Rs10.Close()
                Conn10.Close()
                RsOp10 = ""
            End If
        Else
            If RsOp1 = "Y" Then
                Rs1.Close()
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
                If Conn2 IsNot Nothing AndAlso Conn2.State = ADODB.ObjectStateEnum.adStateOpen Then Conn2.Close()
                RsOp2 = ""
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                RsOp3 = ""
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                RsOp4 = ""
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                RsOp6 = ""
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                RsOp7 = ""
            End If
            If RsOp8 = "Y" Then
                Rs8.Close()
                RsOp8 = ""
            End If
            If RsOp9 = "Y" Then
                Rs9.Close()
                RsOp9 = ""
            End If
            If RsOp10 = "Y" Then
                Rs10.Close()
                RsOp10 = ""
            End If
        End If
    End Sub
#End Region

    Sub CallPiRcReturnToPkstm()

        ' A CMB table skips the PIRECORD lookup and only closes the form.
        If ExpTableStru.PIQT <> "CMB" Then
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoPiRcFile()
                Mdb2 = OperDir & "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
                Conn2 = New ADODB.Connection
                Rs2 = New ADODB.Recordset
                ' Jet OLE DB needs the database password in the connection string, taken from PSWD
                ' as set at load.
                Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
                Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ' ADO Seek only works on a server-side cursor opened with adCmdTableDirect and an
                ' Index set before Open, so these three settings must stay together; 1 and 3 are
                ' adOpenKeyset and adLockOptimistic.
                Rs2.Index = "PINUMBER"
                Rs2.Open(SqlString2, Conn2, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            Else
                TempMdb = OperDir & "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                ' In LOCAL and AZURE modes the shared TempConn is used, so no connection of its
                ' own is opened here and only a Conn2 left open is closed below.
                CheckDbConnecting()
                Rs2 = New ADODB.Recordset
                Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs2.Index = "PINUMBER"
                Rs2.Open(TempsqlStr, TempConn, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            End If
            ' A Seek with option 1 (adSeekFirstEQ) that finds no match leaves the recordset at
            ' EOF, and that is how the two branches below are chosen.
            Rs2.Seek(ExpTableStru.PINO, 1)
            If Rs2.EOF = False Then
                ExpTableStru.Cmd0Trn = "2"
                ExpTableStru.PINO = ExpTableStru.PINO
                ExpTableStru.PKNO = ExpTableStru.PKNO
                Rs2.Close()
                If Conn2 IsNot Nothing AndAlso Conn2.State = ADODB.ObjectStateEnum.adStateOpen Then Conn2.Close()
                ' "N" counts as closed too, because CloseRsConn only acts on "Y".
                RsOp2 = "N"
                ' This form closes first, and then FromAorB picks the next form: B, C and D each
                ' have their own form, and any other value goes to ExpPkStm1.
                Me.Close()
                If ExpTableStru.FromAorB = "B" Then
                    PkFromPi.Show()
                ElseIf ExpTableStru.FromAorB = "C" Then
                    PkFromPi2.Show()
                ElseIf ExpTableStru.FromAorB = "D" Then
                    PkStmOneScreen.Show()
                Else
                    ExpPkStm1.Show()
                End If
            Else
                ' An unknown PI number sends the user to EXPALL instead.
                Rs2.Close()
                If Conn2 IsNot Nothing AndAlso Conn2.State = ADODB.ObjectStateEnum.adStateOpen Then Conn2.Close()
                RsOp2 = "N"
                Me.Close()
                EXPALL.Show()

            End If
        Else
            Me.Close()
            ' On the CMB path, EXPALL opens only for the SASOPK and SASOINV print forms, otherwise
            ' the form just closes.
            If (ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "SASOINV") Then
                EXPALL.Show()
            Else

            End If
        End If

    End Sub

    Private Sub ExpPkInvP_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        g = Pic1.CreateGraphics
        ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run, and the same bracket
        ' is repeated below around a second ControlHide.
        FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        FormBgn = "N"

        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha
        TaxIndex = ""
        PSWD = "<DATABASE_PASSWORD>"
        PircFst = 1
        PircShowRec = 25
        PircBgnRec = 1
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        PQChg = "1"
        ListChg = "1"
        NoItem = "N"
        PiPict2 = "N"
        ExpTableStru.AUTOOPEN = "N"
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
        Me.Enabled = True
        Me.Visible = True
        ' ScrRate scales the vertical values and ScrRate2 the horizontal ones, e.g. ScrRate 0.1
        ' gives a height of CInt(720) = 720.
        Me.Top = CInt(ScrRate * 0)
        Me.Left = CInt(ScrRate2 * 0)
        Me.Height = CInt(ScrRate * 7200)
        Me.Width = CInt(ScrRate2 * 9600)
        ' All flags start cleared, so CloseRsConn closes nothing that this form did not open.
        RsOp1 = ""
        RsOp2 = ""
        RsOp3 = ""
        RsOp4 = ""
        RsOp5 = ""
        RsOp6 = ""
        RsOp7 = ""
        RsOp8 = ""
        RsOp9 = ""
        RsOp10 = ""
        ExpTableStru.MTN = "N"
        If ExpTableStru.PRTFORM = "2DESCRIP" Then
            Me.Text = "兩種摘要對照INVOICE列印"
        End If
        ' The old and new PI directories start equal, both from DistDir.
        OldPiDir = DistDir
        NewPiDir = DistDir
        ' This opens Rs2 on its own Conn2 in every GoVer mode, which is why the LOCAL and AZURE
        ' branches elsewhere still close Conn2 when they find it open.
        CallPiQtRcdFile()

    End Sub

    Sub CallPiQtRcdFile()

        ' Same table, index and cursor settings as CallPiRcReturnToPkstm, so a later Seek on Rs2
        ' is valid while RsOp2 is "Y".
        AdoPiRcFile()
        Mdb2 = OperDir & "PIRECORD.MDB;"
        SqlString2 = "PIRECORD"
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs2.Index = "PINUMBER"
        Rs2.Open(SqlString2, Conn2, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp2 = "Y"

        ' These display settings are all assigned before PiQtRcdShow is called, with ShowColum set
        ' to 6 and BeginShow to "Y".
        TxtR1Show = "ODQTRCD"
        ProSinMdl01.Para2 = "ODQTRCD"
        ShowColum = 6
        BeginShow = "Y"
        PiQtRcdShow()

    End Sub

End Class
