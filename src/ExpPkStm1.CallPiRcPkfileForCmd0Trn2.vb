' Closes the ADO recordsets and connections that this form opens, and loads a packing record for
' editing. CallPiRcPkfileForCmd0Trn2 finds the PIRECORD row for PINO and replaces nulls in it. It
' copies header values into module variables and text boxes, then opens the packing table for PKNO
' and walks its rows. The walk totals weight, measurement and package counts, sums quantities by
' unit group and renumbers ITMREC. Each RsOpN flag is set to "Y" when its recordset opens, so
' CloseRsConn knows what to close. GoVer chooses between a private Jet connection per recordset
' and the shared TempConn used under "LOCAL" and "AZURE".
Imports ADODB
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has an empty body, so calling it has no effect.
    ''' </summary>
    Public Sub TEXTX()
    End Sub


    ''' <summary>
    ''' Has an empty body, so calling it has no effect.
    ''' </summary>
    Public Sub ControlHide2()


    End Sub

    ''' <summary>
    ''' Closes each recordset slot whose RsOpN flag is "Y" and resets the flag to "", so calling it
    ''' twice does not close anything a second time. Outside "LOCAL" and "AZURE", each recordset in
    ''' this file is opened on its own ConnN, so that connection is closed along with it.
    ''' </summary>
    Public Sub CloseRsConn()
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then


            ' Slot 1 also sets Rs1 and Conn1 to Nothing, so they must be re-created with New
            ' before reuse, as CallPiRcPkfileForCmd0Trn2 does.
            If RsOp1 = "Y" Then
                Rs1.Close()
                Rs1 = Nothing
                Conn1.Close()
                Conn1 = Nothing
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
            If RsOp11 = "Y" Then
                Rs11.Close()
                Conn11.Close()
                RsOp11 = ""
            End If
            If RsOp12 = "Y" Then
                Rs12.Close()
                Conn12.Close()
                RsOp12 = ""
            End If
            If RsOp13 = "Y" Then
                Rs13.Close()
                Conn13.Close()
                RsOp13 = ""
            End If
            If RsOp14 = "Y" Then
                Rs14.Close()
                Conn14.Close()
                RsOp14 = ""
            End If
            If RsOp15 = "Y" Then
                Rs15.Close()
                Conn15.Close()
                RsOp15 = ""
            End If
            If RsOp16 = "Y" Then
                Rs16.Close()
                Conn16.Close()
                RsOp16 = ""
            End If
            If RsOp17 = "Y" Then
                Rs17.Close()
                Conn17.Close()
                RsOp17 = ""
            End If
            If RsOp18 = "Y" Then
                Rs18.Close()
                Conn18.Close()
                RsOp18 = ""
            End If
            If RsOp19 = "Y" Then
                Rs19.Close()
                Conn19.Close()
                RsOp19 = ""
            End If
            If RsOp20 = "Y" Then
                Rs20.Close()
                Conn20.Close()
                RsOp20 = ""
            End If


        Else

            ' In this branch most slots close only the recordset, because Rs1 and Rs2 in this file
            ' are opened on the shared TempConn in this mode; slots 15 and 18 also close their
            ' ConnN.
            If RsOp1 = "Y" Then
                Rs1.Close()
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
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
            If RsOp11 = "Y" Then
                Rs11.Close()
                RsOp11 = ""
            End If
            If RsOp12 = "Y" Then
                Rs12.Close()
                RsOp12 = ""
            End If
            If RsOp13 = "Y" Then
                Rs13.Close()
                RsOp13 = ""
            End If
            If RsOp14 = "Y" Then
                Rs14.Close()
                RsOp14 = ""
            End If
            If RsOp15 = "Y" Then
                Rs15.Close()
                Conn15.Close()
                RsOp15 = ""
            End If
            If RsOp16 = "Y" Then
                Rs16.Close()
                RsOp16 = ""
            End If
            If RsOp17 = "Y" Then
                Rs17.Close()
                RsOp17 = ""
            End If
            If RsOp18 = "Y" Then
                Rs18.Close()
                Conn18.Close()
                RsOp18 = ""
            End If
            If RsOp19 = "Y" Then
                Rs19.Close()
                RsOp19 = ""
            End If
            If RsOp20 = "Y" Then
                Rs20.Close()
                RsOp20 = ""
            End If

        End If

    End Sub



    Public Sub CallPiRcPkfileForCmd0Trn2() '-----------------------換尾箱號和客戶編號時用
        ' Para starts as "PKAM", which sends the end of this method to the edit branch; it becomes
        ' "PKAD" only when the packing table turns out to be empty.
        Para = "PKAM"
        ' The two keys are copied into ExpTableStru before any table is opened.
        ExpTableStru.PINO = PINO
        ExpTableStru.PKNO = PKNO
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ' AdoPiRcFile runs first; then a private Jet connection to PIRECORD.MDB in OperDir is
            ' opened with the password PSWD.
            AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB" & ";"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            ' Mdb2 already ends with ";", which separates Data Source from the password property
            ' in this connection string.
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " " & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            ' The index must be set before a server-side, table-direct Open, because ADO Seek at
            ' the end of this block needs an index and that kind of cursor.
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' Marks slot 2 as open so CloseRsConn will close it later.
            RsOp2 = "Y"
        Else
            TempMdb = OperDir & "PIRECORD" & ".MDB"
            TempsqlStr = "PIRECORD"
            ' Dir returns an empty string when the file is missing, so AdoPiRcFile is called here
            ' only when PIRECORD.MDB does not exist yet.
            If Trim(Dir(TempMdb)) = "" Then
                AdoPiRcFile()
            End If
            Me.Text = "系統開擋案 "
            ' TempMdb and TempsqlStr are set before CheckDbConnecting, and the recordset is then
            ' opened on TempConn instead of a private connection.
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        ' Seek moves to the first PIRECORD row whose PINUMBER matches PINO; if there is none, EOF
        ' is true and the Else branch at the end closes the form.
        Rs2.Seek(PINO)
        If Not Rs2.EOF Then
            ' Every null field is replaced and written back with Update, so later reads into
            ' strings and text boxes get no DBNull. A null adVarWChar field becomes "", and a null
            ' field of any other type becomes 0.
            For X As Integer = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(X).Value) Then
                    If Rs2.Fields(X).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs2.Fields(X).Value = ""
                    Else
                        Rs2.Fields(X).Value = 0
                    End If
                End If
            Next
            Rs2.Update()
            ' PINO and OPINO are both set from the stored PINUMBER, so later code uses the value
            ' as it sits in the table.
            PINO = Rs2.Fields("PINUMBER").Value
            MCSODR = Rs2.Fields("CSODR").Value
            OPINO = Rs2.Fields("PINUMBER").Value
            MCSTM = Rs2.Fields("TLE").Value
            MCNTY = Rs2.Fields("COUNTRY").Value
            MQDLR = Rs2.Fields("QDLR").Value
            MRATE = Rs2.Fields("RATE").Value
            MQRAT = Rs2.Fields("QRAT").Value
            MPUMK = Rs2.Fields("PUMRK").Value
            MPTERM = Rs2.Fields("PTERM").Value
            MPFT = Rs2.Fields("QPFT").Value
            MDCI = Rs2.Fields("AM").Value
            MCAC = Rs2.Fields("QCAC").Value
            MFRT = Rs2.Fields("FREIGHT").Value
            MINS = Rs2.Fields("INSUR").Value
            ' A blank SHMK gets a default: "2" when Version is "CN", otherwise "1". The default is
            ' saved to the row and copied to FRTCAC; a non-blank SHMK is copied to FRTCAC as it
            ' is.
            If Trim(Rs2.Fields("SHMK").Value) = "" Then     'DATAHEAD FRIGHTCAL 
                If Version = "CN" Then
                    Rs2.Fields("SHMK").Value = "2"
                    FRTCAC = "2"
                Else
                    Rs2.Fields("SHMK").Value = "1"
                    FRTCAC = "1"
                End If
            Else
                FRTCAC = Rs2.Fields("SHMK").Value
            End If
            ' A second Update saves any SHMK default set just above.
            Rs2.Update()

            Text30.Text = Rs2.Fields("PINUMBER").Value
            Text31.Text = Rs2.Fields("TLE").Value
            ' MCSTM is overwritten with the trimmed title from the text box, replacing the
            ' untrimmed value read earlier.
            MCSTM = Trim(Text31.Text)
            Text32.Text = Rs2.Fields("COUNTRY").Value
            Text33.Text = Rs2.Fields("DATE").Value
            Text34.Text = Rs2.Fields("TERMS").Value
            Text35.Text = Rs2.Fields("PTERM").Value
            Text36.Text = Rs2.Fields("QDLR").Value
            Text37.Text = Rs2.Fields("RATE").Value
            Text38.Text = Rs2.Fields("QRAT").Value
            Text39.Text = Rs2.Fields("FREIGHT").Value
            Text310.Text = Rs2.Fields("INSUR").Value
            Text311.Text = Rs2.Fields("AM").Value
            Text312.Text = Rs2.Fields("QPFT").Value
            Text313.Text = Rs2.Fields("QCAC").Value
            Text314.Text = Rs2.Fields("MAKER").Value

            Text315.Text = Rs2.Fields("KEYIN").Value
            Text316.Text = Rs2.Fields("CUSTOMER").Value
            Text317.Text = Rs2.Fields("ADDRESS").Value
            Text318.Text = Rs2.Fields("CITY").Value
            Text319.Text = Rs2.Fields("SHMK").Value
            Text321.Text = Rs2.Fields("SHMK1").Value
            Text322.Text = Rs2.Fields("SHMK2").Value
            Text323.Text = Rs2.Fields("SHMK3").Value
            Text324.Text = Rs2.Fields("SHMK4").Value
            Text325.Text = Rs2.Fields("SHMK5").Value
            Text326.Text = Rs2.Fields("SHMK6").Value
            Text327.Text = Rs2.Fields("SHMK7").Value
            Text338.Text = Rs2.Fields("SHMK8").Value
            Text329.Text = Rs2.Fields("SHMK9").Value
            Text330.Text = Rs2.Fields("SHMK10").Value

            ' Totals restart for this load, and PKRCN starts at 1 so the first packing row walked
            ' gets ITMREC 1.
            PKRCN = 1
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            LASTPKG = 0
            ' Resets Text40 through Text429 to "0" by name. The unit totals below add to these
            ' boxes with CDbl, so they must start numeric. The form's Controls collection must
            ' hold a control with each of these names.
            For X As Integer = 0 To 29
                Me.Controls("Text4" & CStr(X)).Text = CStr(0)
            Next
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                TblName = "TABLE1"
                DD = ""
                AdoPkFile()
                ' The packing file is named after PKNO inside OPKDIR; Mdb1 ends with ";", which
                ' separates it from the password property.
                Mdb1 = OPKDIR & PKNO & ".MDB" & ";"
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs1.CursorLocation = CursorLocationEnum.adUseServer
                ' With the ITMREC index set, the walk below visits rows in ITMREC order, and that
                ' order decides the new numbering.
                Rs1.Index = "ITMREC"
                Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            Else
                TempMdb = OPKDIR & PKNO & ".MDB"
                TempsqlStr = "TABLE1"
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = CursorLocationEnum.adUseServer
                Rs1.Index = "ITMREC"
                Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
            ' This block runs only when the packing table has rows; PKCHG is set only in that
            ' case.
            If Rs1.RecordCount > 0 Then
                Rs1.MoveFirst()
                Do While Rs1.EOF = False
                    ' Nonzero net weight, gross weight and measurement values from each row are
                    ' added to TTNW, TTGW and TTMEA.
                    If Rs1.Fields("TNW").Value <> 0 Then
                        TTNW = TTNW + Rs1.Fields("TNW").Value
                    End If
                    If Rs1.Fields("TGW").Value <> 0 Then
                        TTGW = TTGW + Rs1.Fields("TGW").Value
                    End If
                    If Rs1.Fields("TMEA").Value <> 0 Then
                        TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                    End If
                    ' A row with both PK1 and PK2 covers cartons PK1 through PK2, so it adds PK2 -
                    ' PK1 + 1 packages. For example, PK1 = 5 and PK2 = 12 add 8, and LASTPKG
                    ' becomes 12. The labels are overwritten on each such row, so they end up
                    ' showing the last carton row walked.
                    If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        LASTPKG = Rs1.Fields("PK2").Value
                        Label1100.Text = "尾箱號: " & LASTPKG
                        Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                        Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                        Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                        Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                        Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                    Else
                        ' A row with only PK1 counts as one package, and LASTPKG becomes PK1; a
                        ' row with PK1 = 0 adds no package and leaves the labels unchanged.
                        If Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + 1
                            LASTPKG = Rs1.Fields("PK1").Value
                            Label1100.Text = "尾箱號: " & LASTPKG
                            Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                            Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                            Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                            Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                            Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                        End If
                    End If
                    ' Each recognised spelling of a unit adds the row's Q to one total box and
                    ' sets its unit label. For example, rows "PCS" with Q 100 and "PC" with Q 50
                    ' give Text40 = 150 and Text430 = "PCS". A unit that matches no list is not
                    ' totalled.
                    If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" _
                         Or Rs1.Fields("UNIT").Value = "PCE" Or Rs1.Fields("UNIT").Value = "PIEZA" Or Rs1.Fields("UNIT").Value = "PZA" Then
                        Text40.Text = CDbl(Text40.Text) + Rs1.Fields("Q").Value
                        Text430.Text = "PCS"
                    End If
                    If Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or _
                       Rs1.Fields("UNIT").Value = "JGO" Or Rs1.Fields("UNIT").Value = "JUEGO" Or Rs1.Fields("UNIT").Value = "JGO." Or _
                       Rs1.Fields("UNIT").Value = "JGOS" Or Rs1.Fields("UNIT").Value = "JGOS." Then
                        Text41.Text = CDbl(Text41.Text) + Rs1.Fields("Q").Value
                        Text431.Text = "SETS"
                    End If
                    If Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then
                        Text42.Text = CDbl(Text42.Text) + Rs1.Fields("Q").Value
                        Text432.Text = "KITS"
                    End If
                    If Rs1.Fields("UNIT").Value = "UNITS" Or Rs1.Fields("UNIT").Value = "UNIT" _
                       Or Rs1.Fields("UNIT").Value = "UNT" _
                    Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNTS" _
                    Or Rs1.Fields("UNIT").Value = "UNID" Or Rs1.Fields("UNIT").Value = "UNIDS" _
                    Or Rs1.Fields("UNIT").Value = "UNDS" Or Rs1.Fields("UNIT").Value = "UND" Then
                        Text43.Text = CDbl(Text43.Text) + Rs1.Fields("Q").Value
                        Text433.Text = "UNITS"
                    End If
                    If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or _
                    Rs1.Fields("UNIT").Value = "ROL" Or _
                    Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROLS." Then
                        Text44.Text = CDbl(Text44.Text) + Rs1.Fields("Q").Value
                        Text434.Text = "ROLLS"
                    End If
                    If Rs1.Fields("UNIT").Value = "METER" Or Rs1.Fields("UNIT").Value = "METRS" Or _
                      Rs1.Fields("UNIT").Value = "METR" Or _
                      Rs1.Fields("UNIT").Value = "MTRS" Or Rs1.Fields("UNIT").Value = "MTR" Or _
                      Rs1.Fields("UNIT").Value = "MTR." Or Rs1.Fields("UNIT").Value = "MTRS." Then
                        Text45.Text = CDbl(Text45.Text) + Rs1.Fields("Q").Value
                        Text435.Text = "METER"
                    End If
                    If Rs1.Fields("UNIT").Value = "KGS" Or Rs1.Fields("UNIT").Value = "KG" Or _
                      Rs1.Fields("UNIT").Value = "KGM" Then
                        Text46.Text = CDbl(Text46.Text) + Rs1.Fields("Q").Value
                        Text436.Text = "KGS"
                    End If
                    If Rs1.Fields("UNIT").Value = "GROSS" Or Rs1.Fields("UNIT").Value = "GR" Or _
                     Rs1.Fields("UNIT").Value = "GRS" Or Rs1.Fields("UNIT").Value = "GRO" Or _
                     Rs1.Fields("UNIT").Value = "GROS" Or Rs1.Fields("UNIT").Value = "GRO." Or _
                      Rs1.Fields("UNIT").Value = "GROS." Then
                        Text47.Text = CDbl(Text47.Text) + Rs1.Fields("Q").Value
                        Text437.Text = "GROSS"
                    End If
                    If Rs1.Fields("UNIT").Value = "DOZEN" Or Rs1.Fields("UNIT").Value = "DOZ" Or _
                    Rs1.Fields("UNIT").Value = "DZN" Or Rs1.Fields("UNIT").Value = "DZNS" Or Rs1.Fields("UNIT").Value = "DOZS" Or _
                    Rs1.Fields("UNIT").Value = "DOZN" Or Rs1.Fields("UNIT").Value = "DOZNS" Then
                        Text48.Text = CDbl(Text48.Text) + Rs1.Fields("Q").Value
                        Text438.Text = "DOZEN"
                    End If
                    If Rs1.Fields("UNIT").Value = "BOX" Or Rs1.Fields("UNIT").Value = "BOXS" Or _
                     Rs1.Fields("UNIT").Value = "BOXES" Then
                        Text49.Text = CDbl(Text49.Text) + Rs1.Fields("Q").Value
                        Text439.Text = "BOXES"
                    End If
                    If Rs1.Fields("UNIT").Value = "BAG" Or Rs1.Fields("UNIT").Value = "BAGS" Then
                        Text410.Text = CDbl(Text410.Text) + Rs1.Fields("Q").Value
                        Text440.Text = "BAGS"
                    End If
                    If Rs1.Fields("UNIT").Value = "PAIR" Or Rs1.Fields("UNIT").Value = "PAIRS" Or _
                     Rs1.Fields("UNIT").Value = "PR" Or Rs1.Fields("UNIT").Value = "PRS" Or Rs1.Fields("UNIT").Value = "PAR" Or _
                     Rs1.Fields("UNIT").Value = "PARS" Or Rs1.Fields("UNIT").Value = "NPRS" Or Rs1.Fields("UNIT").Value = "NPR" Then
                        Text411.Text = CDbl(Text411.Text) + Rs1.Fields("Q").Value
                        Text441.Text = "PAIRS"
                    End If
                    If Rs1.Fields("UNIT").Value = "CARD" Or Rs1.Fields("UNIT").Value = "CARDS" Or _
                     Rs1.Fields("UNIT").Value = "CAD" Or Rs1.Fields("UNIT").Value = "CADS" Or Rs1.Fields("UNIT").Value = "CRD" Or _
                     Rs1.Fields("UNIT").Value = "CRDS" Or Rs1.Fields("UNIT").Value = "CRD." Then
                        Text412.Text = CDbl(Text412.Text) + Rs1.Fields("Q").Value
                        Text442.Text = "CARDS"
                    End If
                    If Rs1.Fields("UNIT").Value = "FEET" Or Rs1.Fields("UNIT").Value = "FOOT" Or Rs1.Fields("UNIT").Value = "FET" Or _
                     Rs1.Fields("UNIT").Value = "FETS" Or Rs1.Fields("UNIT").Value = "FT" Or Rs1.Fields("UNIT").Value = "FTS" Or _
                     Rs1.Fields("UNIT").Value = "FT." Or Rs1.Fields("UNIT").Value = "FTS." Or Rs1.Fields("UNIT").Value = "FOT" Or Rs1.Fields("UNIT").Value = "FOTS" Then
                        Text413.Text = CDbl(Text413.Text) + Rs1.Fields("Q").Value
                        Text443.Text = "FEET"
                    End If
                    If Rs1.Fields("UNIT").Value = "POUND" Or Rs1.Fields("UNIT").Value = "PNDS" Or Rs1.Fields("UNIT").Value = "LBR" Or Rs1.Fields("UNIT").Value = "LBRS" Or Rs1.Fields("UNIT").Value = "LBS" Then
                        Text414.Text = CDbl(Text414.Text) + Rs1.Fields("Q").Value
                        Text444.Text = "POUND"
                    End If
                    If Rs1.Fields("UNIT").Value = "CAN" Or Rs1.Fields("UNIT").Value = "CANS" Then
                        Text415.Text = CDbl(Text415.Text) + Rs1.Fields("Q").Value
                        Text445.Text = "CANS"
                    End If
                    If Rs1.Fields("UNIT").Value = "NOS" Or Rs1.Fields("UNIT").Value = "NOS." Then
                        Text416.Text = CDbl(Text416.Text) + Rs1.Fields("Q").Value
                        Text446.Text = "NOS"
                    End If
                    ' Rows whose unit is a roll spelling also reset Text417 to 0 and clear
                    ' Text447; ROLL, ROLLS, ROL and ROLS are also totalled in Text44 above.
                    If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or _
                     Rs1.Fields("UNIT").Value = "ROLLO" Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROL" Then
                        Text417.Text = CStr(0)
                        Text447.Text = ""

                    End If
                    ' ITMREC is rewritten as 1, 2, 3 and so on in walk order, and each row is
                    ' saved before the cursor moves on.
                    Rs1.Fields("ITMREC").Value = PKRCN
                    Rs1.Update()
                    PKRCN = PKRCN + 1
                    Rs1.MoveNext()
                Loop

                ' PKCHG is set to "1" only after rows were walked and renumbered.
                PKCHG = "1"
            End If
            ' OLDNEW is cleared both before and after CallPkMeaFile.
            OLDNEW = ""
            CallPkMeaFile()
            OLDNEW = ""
            ' Where control goes next depends on Para at this point: "PKAD" goes straight to
            ' PiNbrChs, and the edit modes check for rows first.
            If Para = "PKAD" Then
                CallPiFileOnly()
                PiNbrChs()
            End If
            If Para = "PKAM" Or Para = "PKDL" Or Para = "PKIN" Then
                CallPiFileOnly()
                ' Rs1 is still open here. An empty packing table shows a message and switches Para
                ' to "PKAD" so PiNbrChs can start adding rows.
                If Rs1.RecordCount = 0 Then
                    MsgBox("此批裝箱單目前沒有任何一筆資料 !! 系統將直接進入添加模式 !!")
                    Para = "PKAD"
                    PiNbrChs()
                Else
                    ' Otherwise the item-edit state is set to "AM" before PkItemChoose is called.
                    Para2 = "AM"
                    OperMode = "AM"
                    BeginShow = "Y"
                    TxtR1Show = "PKAM"
                    PkItemChoose()
                End If
            End If
        Else
            ' When PINO is not found, Rs2 is closed, and so is Conn2 outside "LOCAL" and "AZURE".
            ' RsOp2 is set to "N", which is not "Y", so CloseRsConn skips slot 2. The form then
            ' closes and EXPALL is shown.
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
End Class
