' Runs a form for querying order shipping status and maintaining order data on password-protected
' Jet databases opened through ADODB. Load picks a mode from the shared Para value (ODCHK, VSODR
' or ODAM), sets the window title and calls CallPiQtRcdFile. Recordsets Rs1 to Rs10 and the Odst
' and Qtst sets each pair with a RsOp flag that reads "Y" while open, and CloseRsConn closes only
' those flagged sets. In VSODR mode, returning rebuilds a packing database from each order line
' that still has quantity to ship.
Imports ADODB

Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    Dim T1 As Integer, g As Graphics
    Dim TxtR1Show As String, OldPiDir As String, NewPiDir As String
    ''' <summary>
    ''' Untyped fields used by the auto-packing loop: the current ITMREC key, a show flag, the
    ''' quantity just written and the last package number.
    ''' </summary>
    Dim RECN, TXT1SHOW, QTYCHK, LASTPKG

    Private Sub ExpBackOdr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        g = Pic1.CreateGraphics
        T1 = 0
        ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run, then drops back to
        ' "N".
        FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        Call ControlHide2()
        Me.Visible = True
        Me.Font = New Font("細明體", FontRate * 9)
        ' Position and size are twip-like figures scaled by the shared ScrRate factors; 7200 by
        ' 9600 scaled gives the window's height and width.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        MTN = "N"
        If Para = "ODCHK" Then
            ' ODCHK and VSODR read and write the same folder, so both directories are set to
            ' DistDir; ODAM leaves them unchanged.
            OldPiDir = DistDir
            NewPiDir = DistDir
            Me.Text = "訂單出貨狀況查詢"
            Call CallPiQtRcdFile()
        End If
        If Para = "VSODR" Then
            OldPiDir = DistDir
            NewPiDir = DistDir
            Me.Text = "訂單出貨狀況查詢"
            Call CallPiQtRcdFile()
        End If
        If Para = "ODAM" Then
            Me.Text = "訂單資料添加, 修改, 刪項, 插項, 印表"
            Call CallPiQtRcdFile()
        End If
    End Sub
    Sub ControlHide2()
    End Sub
    Sub TEXTX()
    End Sub

    ''' <summary>
    ''' Each block runs only when its flag is "Y", and then resets the flag so a second call skips
    ''' it. Outside LOCAL and NOTE modes each recordset owns its connection, which is closed too;
    ''' otherwise only the recordset is closed. Conn4 and Conn10 are closed in every mode.
    ''' </summary>
    Sub CloseRsConn()
        If RsOpOdst = "Y" Then
            RsOdst.Close()
            If GoVer <> "LOCAL" And Version <> "NOTE" Then
                ConnOdst.Close()
            End If
            RsOpOdst = "N"
        End If
        If RsOpQtst = "Y" Then
            RsQtst.Close()
            If GoVer <> "LOCAL" And Version <> "NOTE" Then
                ConnQtst.Close()
            End If
            RsOpQtst = "N"
        End If
        If RsOp1 = "Y" Then
            Rs1.Close()
            If GoVer <> "LOCAL" And Version <> "NOTE" Then
                Conn1.Close()
            End If
            RsOp1 = ""
        End If
        If RsOp2 = "Y" Then
            Rs2.Close()
            If GoVer <> "LOCAL" And Version <> "NOTE" Then
                Conn2.Close()
            End If
            RsOp2 = ""
        End If
        If RsOp3 = "Y" Then
            Rs3.Close()
            If GoVer <> "LOCAL" And Version <> "NOTE" Then
                Conn3.Close()
            End If
            RsOp3 = ""
        End If
        If RsOp4 = "Y" Then
            Rs4.Close()
            Conn4.Close()
            RsOp4 = ""
        End If
        If RsOp5 = "Y" Then
            Rs5.Close()
            If GoVer <> "LOCAL" And Version <> "NOTE" Then
                Conn5.Close()
            End If
            RsOp5 = ""
        End If
        If RsOp6 = "Y" Then
            Rs6.Close()
            If GoVer <> "LOCAL" And Version <> "NOTE" Then
                Conn6.Close()
            End If
            RsOp6 = ""
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            If GoVer <> "LOCAL" And Version <> "NOTE" Then
                Conn7.Close()
            End If
            RsOp7 = ""
        End If
        If RsOp8 = "Y" Then
            Rs8.Close()
            If GoVer <> "LOCAL" And Version <> "NOTE" Then
                Conn8.Close()
            End If
            RsOp8 = ""
        End If
        If RsOp9 = "Y" Then
            Rs9.Close()
            If GoVer <> "LOCAL" And Version <> "NOTE" Then
                Conn9.Close()
            End If
            RsOp9 = ""
        End If
        If RsOp10 = "Y" Then
            Rs10.Close()
            Conn10.Close()
            RsOp10 = ""
        End If

    End Sub

    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        Call CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub
    Sub CallLodrQtFile()
        ' Remote mode opens a new connection; LOCAL or NOTE mode reuses TempConn as set up by
        ' CheckDbConnecting.
        If GoVer <> "LOCAL" And Version <> "NOTE" Then
            If Para = "ODCHK" Or Para = "VSODR" Then
                Call AdoPiFile()
                ' Mdb1 ends in ";" so the password key follows as its own item, e.g. Data
                ' Source=<OPIDIR><PINO>.MDB;Jet OLEDB:Database Password=...; in ODAM mode Mdb1 and
                ' SqlString1 keep whatever values they already hold.
                Mdb1 = OPIDIR & PINO & ".MDB" & ";"
                SqlString1 = "TABLE1"
            End If
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' Setting Index with a server cursor and adCmdTableDirect opens the table itself,
            ' which lets the code Seek by ITMREC.
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        Else
            Me.Text = "開啟檔案 P/I... "
            If Para = "ODCHK" Or Para = "VSODR" Then
                TempMdb = OPIDIR & PINO & ".MDB"
                TempsqlStr = "TABLE1"
            End If
            Call CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            ' A field count other than MPIZ means the P/I table has a different layout, so the
            ' table is rebuilt through AdoPiFile and reopened, this time without an index.
            If Rs1.Fields.Count <> MPIZ Then
                Me.Text = "系統重改資料庫 (P/I) "
                Rs1.Close()
                RsOp1 = "N"
                Call AdoPiFile()
                Call CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles both return buttons; in ODAM mode a click does nothing.
    ''' </summary>
    Private Sub CmdReturn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn0.Click, CmdReturn1.Click
        If Para = "ODCHK" Then
            ' When the ODQTRCD view is showing, Rs2 is closed here and flagged "N" so CloseRsConn
            ' does not close it again.
            If TxtR1Show = "ODQTRCD" Then
                Rs2.Close()
                If GoVer <> "LOCAL" And Version <> "NOTE" Then
                    Conn2.Close()
                End If
                RsOp2 = "N"
            End If
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
        If Para = "VSODR" Then
            If TxtR1Show = "ODQTRCD" Then
                Rs2.Close()
                If GoVer <> "LOCAL" And Version <> "NOTE" Then
                    Conn2.Close()
                End If
                RsOp2 = "N"
            Else
                Call DoVsOdrAutoPacking()
            End If
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
    Sub DoVsOdrAutoPacking()
        ' Assumes Rs1 is open on the P/I table; it is closed so Rs1 can be reopened on the packing
        ' file.
        Rs1.Close()
        If GoVer <> "LOCAL" And Version <> "NOTE" Then
            Conn1.Close()
        End If
        RsOp1 = "N"
        ' The packing file name is the order number with "1" in front, e.g. PINO "A01" gives PKNO
        ' "1A01"; any existing file by that name is deleted before AdoPkFile runs.
        PKNO = "1" & PINO
        If Trim(Dir(OPKDIR & PKNO & ".MDB")) <> "" Then
            Kill(OPKDIR & PKNO & ".MDB")
        End If
        CC = ""
        Call AdoPkFile()
        Mdb1 = OPKDIR & PKNO & ".MDB" & ";"
        TblName = "TABLE1"
        SqlString1 = "TABLE1"
        ' Both connections here are opened and later closed in every mode, not just outside LOCAL
        ' and NOTE.
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        Call AdoPiFile()
        Mdb5 = OPIDIR & PINO & ".MDB" & ";"
        SqlString5 = "TABLE1"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs5.Index = "ITMREC"
        Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp5 = "Y"
        Para2 = "AD" : LASTPKG = 0
        Rs5.MoveFirst()
        While Not Rs5.EOF
            RECN = Rs5.Fields("ITMREC").Value
            ' Only lines with TSHQTY above zero become packing items; the text boxes are filled as
            ' item input, with the whole TSHQTY as the quantity, before PkItemAdd runs.
            If Rs5.Fields("TSHQTY").Value > 0 Then
                OptItem0.Checked = True
                TXT1SHOW = "1"
                Text10.Text = LASTPKG + 1
                Text11.Text = 0
                Text12.Text = Rs5.Fields("TSHQTY").Value
                QTYCHK = Rs5.Fields("TSHQTY").Value
                Text13.Text = "10"
                Text14.Text = "11"
                Text15.Text = 1
                Text16.Text = ""
                Text17.Text = ""
                Call PkItemAdd()
                ' Requery moves the cursor, so the loop seeks back to the saved ITMREC and steps
                ' past it to continue with the next line.
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(RECN, ADODB.SeekEnum.adSeekFirstEQ)
                Rs5.MoveNext()
                If Rs5.EOF Then Exit While
            Else
                Rs5.MoveNext()
            End If
        End While
        ' Both recordsets are flagged "N" here, so the CloseRsConn call that follows in
        ' CmdReturn0_Click skips them.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        MsgBox("收付用自動裝箱單已經做好了 !!")
    End Sub
End Class
