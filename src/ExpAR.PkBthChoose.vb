' Opens the packing-list table of batch PKNO as Rs1 and sets up this form for an amount or payment
' run; CmdDo_Click then decides whether to print. PkBthChoose picks the database file from Para.
' It opens Rs1 with its own Jet connection, or, when GoVer is LOCAL or AZURE, through TempConn.
' Rs1 must be open before the checks further down use it. The shared flags set at the end steer
' CmdDo_Click and PkInPiRcChk.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    Sub PkBthChoose()

        TblName = "TABLE1"
        If GoVer <> "LOCAL" And GoVer <> "AZURE"
            If Para = "NOCMB" Then
                AdoPkFile()
                Mdb1 = OPKDIR & PKNO & ".MDB;"
                SqlString1 = "TABLE1"
            End If
            If Para = "CMB" Then
                ' Dir returns an empty string when the file is missing, so the combined file is
                ' built only on first use. CC is set to CMB just for that AdoPkFile call and is
                ' cleared afterwards.
                If Trim(Dir(ExpCmbPkDir & PKNO & ".MDB")) = "" Then
                    CC = "CMB"
                    AdoPkFile()
                    CC = ""
                End If
                Mdb1 = ExpCmbPkDir & PKNO & ".MDB;"
                SqlString1 = "TABLE1"
            End If
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            With Conn1
                ' The data source ends in ";", so the password clause follows straight after Mdb1
                ' in one connection string.
                .Open("Provider=microsoft.jet.oledb.4.0; " & _
                      "Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            End With
            With Rs1
                ' Setting Index and then opening with adCmdTableDirect on a server-side cursor
                ' makes Jet open the table itself, keyed on ITMREC, rather than running a query.
                .CursorLocation = CursorLocationEnum.adUseServer
                .Index = "ITMREC"
                .Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp1 = "Y"
        Else
            If Para = "NOCMB" Then
                ' In this branch the path goes into TempMdb and TempsqlStr, and CheckDbConnecting
                ' supplies TempConn.
                TempMdb = OPKDIR & PKNO & ".MDB"
                TempsqlStr = "TABLE1"
            End If
            If Para = "CMB" Then
                If Trim(Dir(ExpCmbPkDir & PKNO & ".MDB")) = "" Then
                    CC = "CMB"
                    AdoPkFile()
                    CC = ""
                End If
                TempMdb = ExpCmbPkDir & PKNO & ".MDB"
                TempsqlStr = "TABLE1"
            End If

            CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            With Rs1
                .CursorLocation = CursorLocationEnum.adUseServer
                .Index = "ITMREC"
                .Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            End With
            RsOp1 = "Y"
            ' If the table's column count differs from MPKZ, AdoPkFile runs again and Rs1 is
            ' reopened on a new connection.
            If (Rs1.Fields.Count <> MPKZ) Then
                AdoPkFile()
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                With Rs1
                    .CursorLocation = CursorLocationEnum.adUseServer
                    .Index = "ITMREC"
                    .Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                End With
                RsOp1 = "Y"
            End If
        End If

        If PRTFORM = "NOUSE" Then
        End If
        If PRTFORM = "CAC" Or Para = "PAY" Or Para2 = "IN" Then
            ' Nine label and text box pairs (indexes 0 to 8) are created each time this runs.
            ' Text5(1), Text5(5) and Text5(7) are read or filled below.
            For I As Integer = 0 To 8
                Label5(I) = New System.Windows.Forms.Label
                Text5(I) = New System.Windows.Forms.TextBox
                Paneltext6.Controls.Add(Label5(I))
                Paneltext6.Controls.Add(Text5(I))
                AddHandler Text5(I).KeyDown, AddressOf Text5_KeyDown
                AddHandler Text5(I).MouseClick, AddressOf Text5_MouseClick
            Next
            ' An empty batch releases the recordsets, closes this form and returns control to
            ' EXPALL. The NOCMB and CMB cases show different messages.
            If Rs1.RecordCount = 0 Then
                If Para = "NOCMB" Then
                    MsgBox("此批裝箱單目前沒有任何一筆資料 !!!!")
                End If
                If Para = "CMB" Then
                    MsgBox("此批裝箱單目前沒有任何一筆資料 !" & " 請先做好 [合併作業] 後再來算帳 !!")
                End If
                CloseRsConn()
                Me.Visible = False
                Close()
                EXPALL.Enabled = True
                EXPALL.Show()
                Exit Sub
            End If
            PINO2 = PINO
            OpenRs6()
            Rs6.Requery()

            With Rs6
                .Index = "PKNO"
                .Seek(PKNO, SeekEnum.adSeekFirstEQ)
                If .EOF = False Then
                    ' A stored zero counts as unset: SENDDATE 0 shows today's date, and UNPCNT 0
                    ' shows "100". The same defaults apply when PKNO has no row.
                    If Rs6.Fields("SENDDATE").Value = 0 Then
                        Text5(7).Text = VB.Today
                    Else
                        Text5(7).Text = Rs6.Fields("SENDDATE").Value
                    End If
                    If Rs6.Fields("UNPCNT").Value = 0 Then
                        Text5(1).Text = "100"
                    Else
                        Text5(1).Text = Rs6.Fields("UNPCNT").Value
                    End If
                Else
                    Text5(7).Text = VB.Today
                    Text5(1).Text = "100"
                End If
            End With
            Rs6.Close()

            ' Conn6 is closed only outside LOCAL and AZURE, matching how the connection was
            ' opened. RsOp6 = "N" marks Rs6 as closed.
            If GoVer <> "LOCAL" And GoVer <> "AZURE"
                Conn6.Close()
            End If
            RsOp6 = "N"
            UNIP = 100.0
            PREO = "Y"
            IOON = "N"
            PORN = "N"
            DORS = "1"

            CHNB = "1"
            MoreRec = 1

            PkInPiRcChk()

        End If

    End Sub

    Private Sub CmdDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If PRTFORM = "CAC" Then
            ' In CAC mode, PORN "Y" or "y" prints through AmtPrt. The one exception is an HKS case
            ' where Text5(5) is "3", which does nothing. Any other PORN value finishes and goes
            ' back to EXPALL.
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
                Close()
                EXPALL.Show()
            End If

        Else
            ' Outside CAC, only an upper-case "Y" prints through AmtPayPrt, and this form stays
            ' open either way.
            If PORN = "Y" Then
                AmtPayPrt()
            Else
                MsgBox("處理好了 !!!!")
                CloseRsConn()
            End If
        End If
    End Sub

End Class
