' Opens the TABLE1 table of a per-PKNO .MDB file through its ITMREC index, so that Rs1 can be
' seeked. Outside LOCAL and AZURE it builds its own Jet connection from Mdb1; in those two modes
' it uses TempConn, which CheckDbConnecting prepares from TempMdb. For CAC forms, PAY or IN, it
' then builds nine label and textbox pairs, fills two of the boxes from the matching Rs6 record,
' resets the shared flags and calls PkInPiRcChk. CmdDo_Click later routes to AmtPrt or AmtPayPrt
' according to PRTFORM and PORN.
Imports ADODB
Imports System.io

Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Sub PkBthChoose()
        ExpTableStru.TblName = "TABLE1"
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If Para = "NOCMB" Then
                ExpTableStru.AdoPkFile()
                ' The trailing semicolon matters because Mdb1 is joined straight onto "Jet
                ' OLEDB:Database Password=" in the connection string below.
                Mdb1 = OPKDIR + ExpTableStru.PKNO + ".MDB;"
                SqlString1 = "TABLE1"
            End If
            If Para = "CMB" Then
                ' In CMB mode AdoPkFile runs only when Dir finds no file in ExpCmbPkDir. CC holds
                ' "CMB" only for the length of that call and is cleared afterwards.
                If Trim(Dir(ExpCmbPkDir + ExpTableStru.PKNO + ".MDB")) = "" Then
                    CC = "CMB"
                    ExpTableStru.AdoPkFile()
                    CC = ""
                End If
                Mdb1 = ExpCmbPkDir + ExpTableStru.PKNO + ".MDB;"
                SqlString1 = "TABLE1"
            End If
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" + PSWD + ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' The Index property is set before Open, and the recordset is opened with a
            ' server-side cursor and adCmdTableDirect. ADO needs that combination for indexed Seek
            ' on a Jet table.
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        Else
            If Para = "NOCMB" Then
                TempMdb = OPKDIR + ExpTableStru.PKNO + ".MDB"
                TempsqlStr = "TABLE1"
            End If
            If Para = "CMB" Then
                If Trim(Dir(ExpCmbPkDir + ExpTableStru.PKNO + ".MDB")) = "" Then
                    CC = "CMB"
                    ExpTableStru.AdoPkFile()
                    CC = ""
                End If
                TempMdb = ExpCmbPkDir + ExpTableStru.PKNO + ".MDB"
                TempsqlStr = "TABLE1"
            End If
            CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"

            ' If the opened table's field count differs from MPKZ, AdoPkFile runs and the
            ' connection and recordset are opened again. This is done once, with no second check
            ' of the count.
            If Rs1.Fields.Count <> MPKZ Then
                Rs1.Close()
                ExpTableStru.AdoPkFile()
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "ITMREC"
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
        End If

        If ExpTableStru.PRTFORM = "CAC" Or Para = "PAY" Or Para2 = "IN" Then
            For A As Integer = 0 To 8
                Label5(A) = New System.Windows.Forms.Label
                Text5(A) = New System.Windows.Forms.TextBox
                Paneltext6.Controls.Add(Label5(A))
                Paneltext6.Controls.Add(Text5(A))
                AddHandler Text5(A).KeyDown, AddressOf Text5_KeyDown
                AddHandler Text5(A).MouseClick, AddressOf Text5_MouseClick
            Next A
            ' When the table is empty, the message shown depends on Para, and other Para values
            ' get no message. The connections are closed and this form closes before control
            ' returns to EXPALL.
            If Rs1.RecordCount = 0 Then
                If Para = "NOCMB" Then
                    MsgBox("此批裝箱單目前沒有任何一筆資料 !!!!")
                End If
                If Para = "CMB" Then
                    MsgBox("此批裝箱單目前沒有任何一筆資料 ! 請先做好 [合併作業] 後再來算帳 !!")
                End If
                CloseRsConn()
                Me.Visible = False
                Me.Close()
                My.Forms.EXPALL.Enabled = True
                My.Forms.EXPALL.Show()
                Exit Sub
            Else
                ExpTableStru.PINO2 = ExpTableStru.PINO
                OpenRs6()
                Rs6.Requery()
                Rs6.Index = "PKNO"
                ' The seek looks for the first record whose PKNO index matches. If none is found,
                ' both boxes fall back to today's date and 100.
                Rs6.Seek(ExpTableStru.PKNO, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs6.EOF = False Then
                    ' A stored value of zero counts as unset. A SENDDATE of 0 becomes today, and
                    ' an UNPCNT of 0 becomes 100.
                    If Rs6.Fields("SENDDATE").Value = 0 Then
                        Text5(7).Text = Today
                    Else
                        Text5(7).Text = Rs6.Fields("SENDDATE").Value
                    End If
                    If Rs6.Fields("UNPCNT").Value = 0 Then
                        Text5(1).Text = 100
                    Else
                        Text5(1).Text = Rs6.Fields("UNPCNT").Value
                    End If
                Else
                    Text5(7).Text = Today()
                    Text5(1).Text = 100
                End If
                Rs6.Close()
                ' Conn6 is closed only in the modes that open their own connections, which mirrors
                ' the branch above.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn6.Close()
                End If
                RsOp6 = "N"
                UNIP = 100
                PREO = "Y"
                IOON = "N"
                PORN = "N"
                DORS = "1"
                CHNB = "1"
                MoreRec = 1
                PkInPiRcChk()
            End If
        End If
    End Sub

    Private Sub CmdDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ExpTableStru.PRTFORM = "CAC" Then
            ' PORN is trimmed and accepts either "Y" or "y". For the HKS case type, a Text5(5)
            ' value of "3" skips printing and does nothing else.
            If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                If CaseType = "HKS" Then
                    If Trim(Text5(5).Text) = "3" Then
                    Else
                        AmtPrt()
                    End If
                Else
                    AmtPrt()
                End If
            Else
                MsgBox("處理好了 !!!!")
                CloseRsConn()
                Me.Close()
                My.Forms.EXPALL.Show()
                Exit Sub
            End If
        Else
            ' In the non-CAC path, when printing is not requested, the recordsets are closed but
            ' this form stays open and EXPALL is not shown.
            If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                AmtPayPrt()
            Else
                MsgBox("處理好了 !!!!")
                CloseRsConn()
            End If
        End If
    End Sub

End Class
