' Opens the Jet databases behind this shipping form through ADODB and reacts to events of the DGd1
' grid. Each connection and recordset is stored in numbered shared slots of ProSinMdl01
' (Conn1/Rs1, Conn2/Rs2, Rs6, Rs8, Rs12), and each matching RsOpN flag is set to "Y" after a
' successful open, so the rest of the form works on whatever was opened last. Before most opens, a
' routine of ExpBrarorexA or ExpTableStru is called. The grid handlers read ProSinMdl01.Para and
' ExpTableStru.PIQT to decide whether a key or click toggles the OTR1 mark on the current Rs1 row,
' saves it through Rs1SaveItem, or changes the screen layout. ChkShipQty reuses the Conn2/Rs2
' slots to set the DORN flag.
Imports ADODB
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens four recordsets in a fixed order: Rs1 (delivery advice TABLE1), Rs2 (PIRECORD), Rs8
    ''' (FCTYLIST) and Rs6 (temporary advice TABLE1). Each one replaces whatever its slot held
    ''' before. There is no error handler, so if an open fails, the later slots are not opened and
    ''' their RsOp flags are not set.
    ''' </summary>
    Sub CallDeliveryFile()
        ExpBrarorexA.DeliveryAdviseFile()
        '
        ProSinMdl01.Mdb1 = ProSinMdl01.OperDir & "DADVISE.MDB;"
        ProSinMdl01.SqlString1 = "TABLE1"
        ProSinMdl01.Conn1 = New ADODB.Connection
        ProSinMdl01.Rs1 = New ADODB.Recordset
        '=====================================
        ProSinMdl01.Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb1 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ' Index only works with a server-side cursor and adCmdTableDirect, which is why every open
        ' here combines those options with a named index. Rows then come in PINUMBER order.
        ProSinMdl01.Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.Rs1.Index = "PINUMBER"
        ProSinMdl01.Rs1.Open(ProSinMdl01.SqlString1, ProSinMdl01.Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' The flag is set only after Open returns, so "Y" means Rs1 really is open.
        ProSinMdl01.RsOp1 = "Y"
        ' An empty table is seeded with exactly one row; a table that already has rows is left as
        ' it is. In that row, fields of ADO type 202 (adVarWChar) get "" and all other fields get
        ' 0. The four key fields are then overwritten with runs of "Z", which sort after keys made
        ' of digits and capital letters.
        If ProSinMdl01.Rs1.RecordCount = 0 Then
            ProSinMdl01.Rs1.AddNew()
            For i = 0 To ProSinMdl01.Rs1.Fields.Count - 1
                If ProSinMdl01.Rs1.Fields(i).Type = 202 Then
                    ProSinMdl01.Rs1.Fields(i).Value = ""
                Else
                    ProSinMdl01.Rs1.Fields(i).Value = 0
                End If
            Next
            ProSinMdl01.Rs1.Fields("PINUMBER").Value = "ZZZZZZZZZZZZZZ"
            ProSinMdl01.Rs1.Fields("ODRNBR").Value = "ZZZZZZZZZZZZZZ"
            ProSinMdl01.Rs1.Fields("FCTY").Value = "ZZZZZZZZ"
            ProSinMdl01.Rs1.Fields("FCTYSNME").Value = "ZZZZZZZZ"
            ProSinMdl01.Rs1.Update()
        End If
        '
        ExpTableStru.AdoPiRcFile()
        '
        ProSinMdl01.Mdb2 = ProSinMdl01.OperDir & "PIRECORD.MDB;"
        ProSinMdl01.SqlString2 = "PIRECORD"
        ProSinMdl01.Conn2 = New ADODB.Connection
        ProSinMdl01.Rs2 = New ADODB.Recordset
        '=====================================
        ProSinMdl01.Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb2 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.Rs2.Index = "PINUMBER"
        ProSinMdl01.Rs2.Open(ProSinMdl01.SqlString2, ProSinMdl01.Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp2 = "Y"
        'adoFactoryList
        ExpTableStru.AdoFaList()
        ' Unlike the other files, this one is taken from OFctyDir and ordered by the CODE index.
        ProSinMdl01.Mdb8 = ProSinMdl01.OFctyDir & "FCTYLIST.MDB;"
        ProSinMdl01.SqlString8 = "FCTYLIST"
        ProSinMdl01.Conn8 = New ADODB.Connection
        ProSinMdl01.Rs8 = New ADODB.Recordset
        ProSinMdl01.Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb8 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.Rs8.Index = "CODE"
        ProSinMdl01.Rs8.Open(ProSinMdl01.SqlString8, ProSinMdl01.Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp8 = "Y"
        '/
        ExpBrarorexA.DeliveryTempWorkFile()
        '
        ProSinMdl01.Mdb6 = "C:\ADVFILE\TEMPADV.MDB;"
        ' This database path is a fixed path and does not follow OperDir.
        ProSinMdl01.SqlString6 = "TABLE1"
        ProSinMdl01.Conn6 = New ADODB.Connection
        ProSinMdl01.Rs6 = New ADODB.Recordset
        '=====================================
        ProSinMdl01.Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb6 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.Rs6.Index = "PINUMBER"
        ProSinMdl01.Rs6.Open(ProSinMdl01.SqlString6, ProSinMdl01.Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp6 = "Y"
        '/
    End Sub
    ''' <summary>
    ''' Always reopens Rs2 on PIRECORD, then opens Rs12 only when Para is "PIMEA" or "PKBTHMEA".
    ''' Para holds one value, so at most one of the two branches runs. For any other Para, Rs12 and
    ''' RsOp12 keep whatever they held before.
    ''' </summary>
    Sub CallMeaRcfile()
        ExpTableStru.AdoPiRcFile()
        '
        ProSinMdl01.Mdb2 = ProSinMdl01.OperDir & "PIRECORD.MDB;"
        ProSinMdl01.SqlString2 = "PIRECORD"
        ProSinMdl01.Conn2 = New ADODB.Connection
        ProSinMdl01.Rs2 = New ADODB.Recordset
        '=====================================
        ProSinMdl01.Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb2 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ProSinMdl01.Rs2.Index = "PINUMBER"
        ProSinMdl01.Rs2.Open(ProSinMdl01.SqlString2, ProSinMdl01.Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp2 = "Y"
        '每個PINO都會放一筆到光碟 以免會開旧檔(已轉檔)
        If ProSinMdl01.Para = "PIMEA" Then
            'pkmea .
            ExpTableStru.AdoMeaRcFile()
            ProSinMdl01.Mdb12 = ProSinMdl01.DistDir & "SHIPPING\PIMEA\MEARCRD.MDB;"
            ProSinMdl01.SqlString12 = "TABLE1"
            ProSinMdl01.Conn12 = New ADODB.Connection
            ProSinMdl01.Rs12 = New ADODB.Recordset
            '=====================================
            ProSinMdl01.Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb12 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
            ProSinMdl01.Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' The PIMEA file is ordered by PINO, while the PKBTHMEA file is ordered by PINOBTH.
            ProSinMdl01.Rs12.Index = "PINO"
            ProSinMdl01.Rs12.Open(ProSinMdl01.SqlString12, ProSinMdl01.Conn12, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp12 = "Y"
            '/
        End If  '/ "PIMEA" Then
        '
        If ProSinMdl01.Para = "PKBTHMEA" Then
            'pkmea .
            ExpTableStru.AdoPkBthMeaRcFile()
            ProSinMdl01.Mdb12 = ProSinMdl01.DistDir & "SHIPPING\PKMEA\BTHODR\MEARCRD.MDB;"
            ProSinMdl01.SqlString12 = "TABLE1"
            ProSinMdl01.Conn12 = New ADODB.Connection
            ProSinMdl01.Rs12 = New ADODB.Recordset
            '=====================================
            ProSinMdl01.Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb12 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
            ProSinMdl01.Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.Rs12.Index = "PINOBTH"
            ProSinMdl01.Rs12.Open(ProSinMdl01.SqlString12, ProSinMdl01.Conn12, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp12 = "Y"
        End If  '/ "PKBTHMEA" Then
    End Sub
    Sub Dgd1Refresh1()
    End Sub
    Sub Dgd1Refresh()
    End Sub
    Sub Rs1MoreUpdate()
    End Sub
    ''' <summary>
    ''' Shows the same fixed warning whatever DataError and Response are; both parameters are
    ''' ignored.
    ''' </summary>
    Private Sub DGd1_Error(ByVal DataError As Integer, ByVal Response As Integer)
        MsgBox("輸入的字太多, 或者數字欄位輸入了文字 !!!!")
        '
    End Sub
    Private Sub DGd1_Click()
    End Sub

    ''' <summary>
    ''' Toggles the OTR1 mark of the current Rs1 row only for Para "NOCMB" with PIQT "PKGA". A "*"
    ''' becomes "", and any other value becomes "*". Update writes the change straight away.
    ''' </summary>
    Private Sub DGd1_DblClick()
        If ProSinMdl01.Para = "NOCMB" Then
            If ExpTableStru.PIQT = "PKGA" Then
                If ProSinMdl01.Rs1.Fields("OTR1").Value = "*" Then
                    ProSinMdl01.Rs1.Fields("OTR1").Value = ""
                    ProSinMdl01.Rs1.Update()
                Else
                    ProSinMdl01.Rs1.Fields("OTR1").Value = "*"
                    ProSinMdl01.Rs1.Update()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Columns 0, 1, 2, 3, 7 and 10 set IndxTrn to the same number; clicks on any other column
    ''' leave it unchanged.
    ''' </summary>
    Private Sub DGd1_HeadClick(ByVal ColIndex As Integer)
        '
        On Error GoTo L0
        '
        If ColIndex = 0 Then ExpTableStru.IndxTrn = 0
        If ColIndex = 1 Then ExpTableStru.IndxTrn = 1
        If ColIndex = 2 Then ExpTableStru.IndxTrn = 2
        If ColIndex = 3 Then ExpTableStru.IndxTrn = 3
        If ColIndex = 10 Then ExpTableStru.IndxTrn = 10
        If ColIndex = 7 Then ExpTableStru.IndxTrn = 7

        '
L0:
        ' Normal execution also falls through to L0, where Err.Number is 0, so no message appears.
        ' Error 3219 gets the "cannot change sort column while editing" warning, and any other
        ' error is passed over silently.
        If Err.Number = 3219 Then
            MsgBox("編輯中不能更換排序欄位 !!!!")
        End If
    End Sub
    ''' <summary>
    ''' Copies key cells of the clicked row into the text boxes, using TxtR1Show to pick the
    ''' columns. For example, "ADVISE" puts column 0 in TxtNbr0 and column 2 in TxtNbr1. "CMBRCRD"
    ''' and "BTHMEA" put column 1 in TxtNbr1. "ODQTRCD" and "MEA" fill only TxtNbr0. All five then
    ''' call LodQtRcdSeek.
    ''' </summary>
    Private Sub DGd1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        '/ Mouse Click DGd1, Trnsfer Data To TxtNb..
        If TxtR1Show = "ODQTRCD" Or TxtR1Show = "CMBRCRD" Or TxtR1Show = "ADVISE" Or TxtR1Show = "MEA" Or TxtR1Show = "BTHMEA" Then
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If TxtR1Show = "CMBRCRD" Or TxtR1Show = "BTHMEA" Then TxtNbr1.Text = DGd1.Item(1, DGd1.CurrentRow.Index).Value
            If TxtR1Show = "ADVISE" Then TxtNbr1.Text = DGd1.Item(2, DGd1.CurrentRow.Index).Value
            LodQtRcdSeek()
        Else
            ' "ODAM" and "QTAM" fill TxtNbr0 but do not call LodQtRcdSeek.
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            End If
        End If
    End Sub
    ''' <summary>
    ''' Has two independent blocks, one for Para "NOCMB" and one for Para "CMB"; any other Para
    ''' ignores every key. In each block, PIQT decides which keys act.
    ''' </summary>
    Private Sub DGd1_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGd1.KeyDown
        '
        If ProSinMdl01.Para = "NOCMB" Then
            If ExpTableStru.PIQT = "PKGA" Then
                ' Enter and F2 perform the same OTR1 toggle as a double-click.
                If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                    If ProSinMdl01.Rs1.Fields("OTR1").Value = "*" Then
                        ProSinMdl01.Rs1.Fields("OTR1").Value = ""
                        ProSinMdl01.Rs1.Update()
                    Else
                        ProSinMdl01.Rs1.Fields("OTR1").Value = "*"
                        ProSinMdl01.Rs1.Update()
                    End If
                End If
                If e.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    ExpTableStru.PgeDwn = "Y"
                End If
                '/
                If e.KeyCode = System.Windows.Forms.Keys.F2 Then
                    If ProSinMdl01.Rs1.Fields("OTR1").Value = "*" Then
                        ProSinMdl01.Rs1.Fields("OTR1").Value = ""
                        ProSinMdl01.Rs1.Update()
                    Else
                        ProSinMdl01.Rs1.Fields("OTR1").Value = "*"
                        ProSinMdl01.Rs1.Update()
                    End If
                End If
            End If
            ' ======= DOCA ===============
            If ExpTableStru.PIQT = "DOCA" Or ExpTableStru.PIQT = "INVEDIT" Then     'DOCA
                If e.KeyCode = System.Windows.Forms.Keys.Enter Then Rs1SaveItem()
                If e.KeyCode = System.Windows.Forms.Keys.F4 Then Rs1SaveItem()
            End If
            ' =========================================
            If ExpTableStru.PIQT = "SASOMARK" Then
                '/ 'Saso
                If e.KeyCode = System.Windows.Forms.Keys.Enter Then Rs1SaveItem()
                If e.KeyCode = System.Windows.Forms.Keys.F4 Then Rs1SaveItem()
                '/
            End If
        End If
        ' Under "CMB", "SASOMARK" saves on Enter or F4, but "DOCA" saves only on F4, and "INVEDIT"
        ' keys do nothing.
        If ProSinMdl01.Para = "CMB" Then

            If ExpTableStru.PIQT = "SASOMARK" Then
                '/ 'Saso
                If e.KeyCode = System.Windows.Forms.Keys.Enter Then Rs1SaveItem()
                If e.KeyCode = System.Windows.Forms.Keys.F4 Then Rs1SaveItem()
                '/
            End If
            '
            If e.KeyCode = System.Windows.Forms.Keys.PageDown Then
                ExpTableStru.PgeDwn = "Y"
            End If
            '
            If e.KeyCode = System.Windows.Forms.Keys.F6 Then
                '/ 改全部显示
                ExpTableStru.OneTwo = "TWO"
                ' The 21 labels LblDes0 to LblDes20 are found by name in the form's own Controls
                ' collection, so they have to be direct children of the form.
                DGd3.Visible = False
                Cmd24.Visible = False
                For i = 0 To 20
                    Controls("LblDes" & CStr(i)).Visible = False
                Next
                '
                If ExpTableStru.SeeCol / 22 > 5 Then
                    ExpTableStru.AllScr = 6
                Else
                    If ExpTableStru.SeeCol / 22 > 4 Then
                        ExpTableStru.AllScr = 5
                    Else
                        If ExpTableStru.SeeCol / 22 > 3 Then
                            ExpTableStru.AllScr = 4
                        Else
                            If ExpTableStru.SeeCol / 22 > 2 Then
                                ExpTableStru.AllScr = 3
                            Else
                                If ExpTableStru.SeeCol / 22 > 1 Then
                                    ExpTableStru.AllScr = 2
                                Else
                                    ExpTableStru.AllScr = 1
                                End If
                            End If
                        End If
                    End If
                End If
                Dgd1Refresh()
                RorL()
                '/ Set Focus To LeftShow....
                If ExpTableStru.OneTwo = "TWO" Then
                    ' NowScr from 1 to 6 picks the first text box of that screen. Any other value
                    ' moves focus nowhere.
                    If ExpTableStru.NowScr = 1 Then Text11.Focus() : Exit Sub
                    If ExpTableStru.NowScr = 2 Then Text122.Focus() : Exit Sub
                    If ExpTableStru.NowScr = 3 Then Text144.Focus() : Exit Sub
                    If ExpTableStru.NowScr = 4 Then Text166.Focus() : Exit Sub
                    If ExpTableStru.NowScr = 5 Then Text188.Focus() : Exit Sub
                    If ExpTableStru.NowScr = 6 Then Text1110.Focus() : Exit Sub
                End If
            End If
            If e.KeyCode = System.Windows.Forms.Keys.F1 Then
            End If
            If e.KeyCode = System.Windows.Forms.Keys.F2 Then

                ' F2 toggles OTR1 under "CMB" only for "PKGA", the same way as in the "NOCMB"
                ' block.
                If ExpTableStru.PIQT = "PKGA" Then
                    If ProSinMdl01.Rs1.Fields("OTR1").Value = "*" Then
                        ProSinMdl01.Rs1.Fields("OTR1").Value = ""
                        ProSinMdl01.Rs1.Update()
                    Else
                        ProSinMdl01.Rs1.Fields("OTR1").Value = "*"
                        ProSinMdl01.Rs1.Update()
                    End If
                End If
            End If
            '
            If e.KeyCode = System.Windows.Forms.Keys.F3 Then
            End If
            If e.KeyCode = System.Windows.Forms.Keys.F4 Then

                If ExpTableStru.PIQT = "DOCA" Then
                    Rs1SaveItem()
                End If

            End If
        End If
    End Sub
    Private Sub DGd1_OnAddNew()
    End Sub
    ''' <summary>
    ''' Asks PIGROUP TABLE1 for rows where any of the four quantity fields is above 0. DORN is set
    ''' to "N" when such a row exists and to "Y" when none do. The client-side batch cursor is what
    ''' makes RecordCount an exact count here.
    ''' </summary>
    Sub ChkShipQty()
        '
        ProSinMdl01.Conn2 = New ADODB.Connection
        ' This overwrites the Conn2/Rs2 slots that CallDeliveryFile and CallMeaRcfile fill. Since
        ' Rs2 is closed before returning, code that needs PIRECORD afterwards has to reopen it,
        ' for example through CallMeaRcfile.
        ProSinMdl01.Rs2 = New ADODB.Recordset
        ProSinMdl01.Mdb2 = ProSinMdl01.OperDir & "PIGROUP.MDB;"
        ProSinMdl01.Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & ProSinMdl01.Mdb2 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs2.CursorType = ADODB.CursorTypeEnum.adOpenDynamic
        ProSinMdl01.Rs2.LockType = ADODB.LockTypeEnum.adLockOptimistic
        ProSinMdl01.Rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClientBatch
        ProSinMdl01.Rs2.ActiveConnection = ProSinMdl01.Conn2
        ProSinMdl01.Rs2.Source = "SELECT * FROM TABLE1 WHERE TARQTY > 0 OR PARQTY > 0  OR TSHQTY > 0 OR PSHQTY > 0 "
        ProSinMdl01.Rs2.Open()
        ExpTableStru.DORN = "Y"
        If ProSinMdl01.Rs2.RecordCount > 0 Then
            ExpTableStru.DORN = "N"
        Else
            ExpTableStru.DORN = "Y"
        End If
        ProSinMdl01.Rs2.Close()
    End Sub
    Sub ItemToOdstatu()
    End Sub
    Sub ItemToQtstatu()
    End Sub

    '
    Sub OdQtstatuAdjust()
        '
    End Sub
End Class
