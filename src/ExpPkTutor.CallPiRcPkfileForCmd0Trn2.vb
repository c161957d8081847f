' Loads one packing-list header from the PIRECORD table by PINO into shared variables and form
' fields, then walks that packing list's TABLE1 detail rows to total net weight, gross weight,
' measurement, carton count and quantity per unit of measure. The database is reached in one of
' two ways, chosen by GoVer: a Jet connection opened here with password PSWD, or the shared
' TempConn set up by CheckDbConnecting. Both recordsets are opened table-direct on an index with a
' server-side keyset cursor, which Seek and in-place Update need. After the totals, CallPkMeaFile
' runs and Para decides whether the form moves on through PkItemChoose or through PiNbrChs. If the
' PI number is not found, the form closes and EXPALL is shown.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form
    Sub CallPiRcPkfileForCmd0Trn2()
        '取裝箱單主檔資料 COMMAND=2 For table2
        '-----------------------------------取裝箱單數量單位明細資料
        Para = "PKAM"                                    '使Data照顯  
        PINO = PINO
        PKNO = PKNO                                          '送裝箱單編號      210107
        ' Any GoVer other than LOCAL or AZURE opens its own Jet connection to PIRECORD.MDB. The
        ' other branch reuses TempConn, so only the first branch owns a connection it must close
        ' itself.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiRcFile()
            Mdb2 = OperDir + "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
            Conn2 = New ADODB.Connection
            Rs2 = New ADODB.Recordset
            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb2 + " Jet OLEDB:Database Password=" + PSWD + ";")
            ' ADO Seek only works on a server-side cursor over a table opened with
            ' adCmdTableDirect and a named Index, so these three settings must stay together.
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        Else
            TempMdb = OperDir + "PIRECORD.MDB"
            TempsqlStr = "PIRECORD"
            ' In the shared-connection branch the database file is built by AdoPiRcFile only when
            ' Dir finds no file at TempMdb.
            If Trim(Dir(TempMdb)) = "" Then
                Call AdoPiRcFile()
            End If
            Me.Text = "系統開擋案 "
            ' CheckDbConnecting is expected to leave TempConn pointing at TempMdb; TempMdb and
            ' TempsqlStr must be set before this call.
            CheckDbConnecting()
            Rs2 = New ADODB.Recordset
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "PINUMBER"
            Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
        End If
        '-----------------------------------------
        Rs2.Seek(PINO, SeekEnum.adSeekFirstEQ)
        ' EOF after the Seek means no header has this PI number; that case is handled in the Else
        ' branch at the end.
        If Not Rs2.EOF Then
            Dim I As Integer
            '若第一筆資料型態欄位有Null值來填補為空白或0
            For I = 0 To Rs2.Fields.Count - 1
                ' Type 202 is the ADO wide-string type, so string fields get an empty string and
                ' every other type gets 0. This writes to the stored row, and it lets the reads
                ' below (Trim, assignments into TextBox.Text) run without Null values.
                If IsDBNull(Rs2.Fields(I).Value) = True Then
                    If Rs2.Fields(I).Type = 202 Then Rs2.Fields(I).Value = ""
                    If Rs2.Fields(I).Type <> 202 Then Rs2.Fields(I).Value = 0
                End If
            Next I
            ' Saves the Null replacements to PIRECORD before any values are copied out.
            Rs2.Update()
            ' PINO is reloaded from the found row, and OPINO keeps the same number.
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
            ' A blank SHMK is filled with "2" when Version is "CN" and with "1" otherwise, and the
            ' same code goes into FRTCAC. A non-blank SHMK is copied into FRTCAC unchanged.
            If Trim(Rs2.Fields("SHMK").Value) = "" Then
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
            ' Saves the SHMK default, if one was set, to the header row.
            Rs2.Update()
            Text30.Text = Rs2.Fields("PINUMBER").Value
            Text31.Text = Rs2.Fields("TLE").Value
            ' MCSTM is set again from the trimmed textbox text, replacing the untrimmed TLE value
            ' assigned above.
            MCSTM = Trim((Text31.Text))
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
            '-----------------------------------------------------------------取Table1明細資料
            PKRCN = 1                                                       '盤數資料  
            ' These totals start at zero on every call and are summed over all TABLE1 rows below.
            ' LASTPKG ends as the carton number of the last row visited that has a nonzero PK1.
            TTNW = 0                                                        '總           
            TTGW = 0                                                        '總           
            TTMEA = 0                                                       '總           
            TTPKG = 0                                                       '總           
            LASTPKG = 0                                                       '總 
            Dim II As Integer
            ' Sets Text40 through Text429 to 0 so that CDbl on their text works when quantities
            ' are added. The unit-name boxes Text430 and up are not cleared here.
            For II = 0 To 29
                Me.Controls("Text4" & II).Text = 0
            Next II
            ' Same connection split as for PIRECORD. Here the file is the packing list's own
            ' database, OPKDIR plus PKNO plus .MDB, opened on TABLE1 through the ITMREC index.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                TblName = "TABLE1"                                      '表格名稱   
                DD = ""                                                        '系統代碼   
                AdoPkFile()
                '-------------------------------------------------
                Mdb1 = OPKDIR + PKNO + ".MDB;"                                    '裝箱單檔案  410056
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" + PSWD + ";")
                Rs1.CursorLocation = CursorLocationEnum.adUseServer
                Rs1.Index = "ITMREC"
                Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            Else
                TempMdb = OPKDIR + PKNO + ".MDB"                                    '裝箱單檔案  410056
                TempsqlStr = "TABLE1"
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = CursorLocationEnum.adUseServer
                Rs1.Index = "ITMREC"
                Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
            ' An empty TABLE1 skips the whole walk, so every total stays 0 and PKCHG is left
            ' unchanged.
            If Rs1.RecordCount > 0 Then                                       '取最後一個PK        
                Rs1.MoveFirst()
                Do Until Rs1.EOF
                    ' Weights and measurement are simple sums of the row values; a zero row adds
                    ' nothing.
                    If Rs1.Fields("TNW").Value <> 0 Then TTNW = TTNW + Rs1.Fields("TNW").Value
                    If Rs1.Fields("TGW").Value <> 0 Then TTGW = TTGW + Rs1.Fields("TGW").Value
                    If Rs1.Fields("TMEA").Value <> 0 Then TTMEA = TTMEA + Rs1.Fields("TMEA").Value
                    ' A row with both PK1 and PK2 set covers a carton range. For example, PK1=5
                    ' and PK2=12 adds 12-5+1=8 cartons, and the last carton becomes 12. A row with
                    ' only PK1 counts one carton, and a row with PK1=0 counts none.
                    If Rs1.Fields("PK2").Value <> 0 And Rs1.Fields("PK1").Value <> 0 Then
                        TTPKG = TTPKG + Rs1.Fields("PK2").Value - Rs1.Fields("PK1").Value + 1
                        LASTPKG = Rs1.Fields("PK2").Value
                        ' The labels keep overwriting one another, so after the loop they show the
                        ' numbers of the last row that had a carton number.
                        Label1100.Text = "尾箱號: " & LASTPKG       '二次出貨 其他模式不顯示 
                        Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                        Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                        Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                        Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                        Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                    Else
                        If Rs1.Fields("PK1").Value <> 0 Then
                            TTPKG = TTPKG + 1
                            LASTPKG = Rs1.Fields("PK1").Value
                            Label1100.Text = "尾箱號: " & LASTPKG       '二次出貨 其他模式不顯示  
                            Label1101.Text = "原廠編號: " & Rs1.Fields("NBR").Value
                            Label1102.Text = "公司編號: " & Rs1.Fields("OURNBR").Value
                            Label1103.Text = "工廠編號: " & Rs1.Fields("FCTYNBR").Value
                            Label1104.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                            Label1105.Text = "客戶編號: " & Rs1.Fields("PINBR").Value
                        End If
                    End If
                    ' Each block below maps a set of spellings of a unit to one quantity box
                    ' (Text40…Text416) and one canonical unit name (Text430…Text446). Q is added
                    ' to the running total. Matching is exact, case and dot included, so an
                    ' unlisted spelling is not counted.
                    If Rs1.Fields("UNIT").Value = "PC" Or Rs1.Fields("UNIT").Value = "PCS" Or Rs1.Fields("UNIT").Value = "PCE" _
                                       Or Rs1.Fields("UNIT").Value = "PIEZA" Or Rs1.Fields("UNIT").Value = "PZA" Then
                        ' Option Strict Off lets the Double result go straight into Text. Example:
                        ' Text40 at "0", then rows PCS Q=100 and PC Q=50 leave "150" with the name
                        ' PCS.
                        Text40.Text = CDbl(Text40.Text) + Rs1.Fields("Q").Value
                        Text430.Text = "PCS"
                    End If
                    If Rs1.Fields("UNIT").Value = "SETS" Or Rs1.Fields("UNIT").Value = "SET" Or Rs1.Fields("UNIT").Value = "JGO" _
                           Or Rs1.Fields("UNIT").Value = "JUEGO" Or Rs1.Fields("UNIT").Value = "JGO." Or Rs1.Fields("UNIT").Value = "JGOS" _
                           Or Rs1.Fields("UNIT").Value = "JGOS." Then
                        Text41.Text = CDbl(Text41.Text) + Rs1.Fields("Q").Value
                        Text431.Text = "SETS"
                    End If
                    If Rs1.Fields("UNIT").Value = "KIT" Or Rs1.Fields("UNIT").Value = "KITS" Then
                        Text42.Text = CDbl(Text42.Text) + Rs1.Fields("Q").Value
                        Text432.Text = "KITS"
                    End If
                    If Rs1.Fields("UNIT").Value = "UNITS" Or Rs1.Fields("UNIT").Value = "UNIT" Or Rs1.Fields("UNIT").Value = "UNT" _
                           Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNTS" Or Rs1.Fields("UNIT").Value = "UNID" _
                           Or Rs1.Fields("UNIT").Value = "UNIDS" Or Rs1.Fields("UNIT").Value = "UNDS" Or Rs1.Fields("UNIT").Value = "UND" Then
                        Text43.Text = CDbl(Text43.Text) + Rs1.Fields("Q").Value
                        Text433.Text = "UNITS"
                    End If
                    If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or Rs1.Fields("UNIT").Value = "ROL" _
                           Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROLS." Then
                        Text44.Text = CDbl(Text44.Text) + Rs1.Fields("Q").Value
                        Text434.Text = "ROLLS"
                    End If
                    If Rs1.Fields("UNIT").Value = "METER" Or Rs1.Fields("UNIT").Value = "METRS" Or Rs1.Fields("UNIT").Value = "METR" _
                           Or Rs1.Fields("UNIT").Value = "MTRS" Or Rs1.Fields("UNIT").Value = "MTR" Or Rs1.Fields("UNIT").Value = "MTR." _
                           Or Rs1.Fields("UNIT").Value = "MTRS." Then
                        Text45.Text = CDbl(Text45.Text) + Rs1.Fields("Q").Value
                        Text435.Text = "METER"
                    End If
                    If Rs1.Fields("UNIT").Value = "KGS" Or Rs1.Fields("UNIT").Value = "KG" Or Rs1.Fields("UNIT").Value = "KGM" Then
                        Text46.Text = CDbl(Text46.Text) + Rs1.Fields("Q").Value
                        Text436.Text = "KGS"
                    End If
                    If Rs1.Fields("UNIT").Value = "GROSS" Or Rs1.Fields("UNIT").Value = "GR" Or Rs1.Fields("UNIT").Value = "GRS" _
                           Or Rs1.Fields("UNIT").Value = "GRO" Or Rs1.Fields("UNIT").Value = "GROS" Or Rs1.Fields("UNIT").Value = "GRO." _
                           Or Rs1.Fields("UNIT").Value = "GROS." Then
                        Text47.Text = CDbl(Text47.Text) + Rs1.Fields("Q").Value
                        Text437.Text = "GROSS"
                    End If
                    If Rs1.Fields("UNIT").Value = "DOZEN" Or Rs1.Fields("UNIT").Value = "DOZ" Or Rs1.Fields("UNIT").Value = "DZN" _
                           Or Rs1.Fields("UNIT").Value = "DZNS" Or Rs1.Fields("UNIT").Value = "DOZS" Or Rs1.Fields("UNIT").Value = "DOZN" _
                           Or Rs1.Fields("UNIT").Value = "DOZNS" Then
                        Text48.Text = CDbl(Text48.Text) + Rs1.Fields("Q").Value
                        Text438.Text = "DOZEN"
                    End If
                    If Rs1.Fields("UNIT").Value = "BOX" Or Rs1.Fields("UNIT").Value = "BOXS" Or Rs1.Fields("UNIT").Value = "BOXES" Then
                        Text49.Text = CDbl(Text49.Text) + Rs1.Fields("Q").Value
                        Text439.Text = "BOXES"
                    End If
                    If Rs1.Fields("UNIT").Value = "BAG" Or Rs1.Fields("UNIT").Value = "BAGS" Then
                        Text410.Text = CDbl(Text410.Text) + Rs1.Fields("Q").Value
                        Text440.Text = "BAGS"
                    End If
                    If Rs1.Fields("UNIT").Value = "PAIR" Or Rs1.Fields("UNIT").Value = "PAIRS" Or Rs1.Fields("UNIT").Value = "PR" _
                           Or Rs1.Fields("UNIT").Value = "PRS" Or Rs1.Fields("UNIT").Value = "PAR" Or Rs1.Fields("UNIT").Value = "PARS" _
                           Or Rs1.Fields("UNIT").Value = "NPRS" Or Rs1.Fields("UNIT").Value = "NPR" Then
                        Text411.Text = CDbl(Text411.Text) + Rs1.Fields("Q").Value
                        Text441.Text = "PAIRS"
                    End If
                    If Rs1.Fields("UNIT").Value = "CARD" Or Rs1.Fields("UNIT").Value = "CARDS" Or Rs1.Fields("UNIT").Value = "CAD" _
                           Or Rs1.Fields("UNIT").Value = "CADS" Or Rs1.Fields("UNIT").Value = "CRD" Or Rs1.Fields("UNIT").Value = "CRDS" _
                           Or Rs1.Fields("UNIT").Value = "CRD." Then
                        Text412.Text = CDbl(Text412.Text) + Rs1.Fields("Q").Value
                        Text442.Text = "CARDS"
                    End If
                    If Rs1.Fields("UNIT").Value = "FEET" Or Rs1.Fields("UNIT").Value = "FOOT" Or Rs1.Fields("UNIT").Value = "FET" _
                           Or Rs1.Fields("UNIT").Value = "FETS" Or Rs1.Fields("UNIT").Value = "FT" Or Rs1.Fields("UNIT").Value = "FTS" _
                           Or Rs1.Fields("UNIT").Value = "FT." Or Rs1.Fields("UNIT").Value = "FTS." Or Rs1.Fields("UNIT").Value = "FOT" _
                           Or Rs1.Fields("UNIT").Value = "FOTS" Then
                        Text413.Text = CDbl(Text413.Text) + Rs1.Fields("Q").Value
                        Text443.Text = "FEET"
                    End If
                    If Rs1.Fields("UNIT").Value = "POUND" Or Rs1.Fields("UNIT").Value = "PNDS" Or Rs1.Fields("UNIT").Value = "LBR" _
                           Or Rs1.Fields("UNIT").Value = "LBRS" Or Rs1.Fields("UNIT").Value = "LBS" Then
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
                    ' For the roll spellings listed here, Text417 is set to 0 and Text447 is
                    ' cleared. These are the same units also summed into Text44 above, except
                    ' ROLLO, which is not in that earlier list and so is summed into no box.
                    If Rs1.Fields("UNIT").Value = "ROLL" Or Rs1.Fields("UNIT").Value = "ROLLS" Or Rs1.Fields("UNIT").Value = "ROLLO" _
                           Or Rs1.Fields("UNIT").Value = "ROLS" Or Rs1.Fields("UNIT").Value = "ROL" Then
                        Text417.Text = 0
                        Text447.Text = ""
                    End If
                    ' Renumbers ITMREC as 1, 2, 3… in the order the rows are visited and saves
                    ' each row.
                    Rs1.Fields("ITMREC").Value = PKRCN
                    Rs1.Update()
                    PKRCN = PKRCN + 1
                    Rs1.MoveNext()
                Loop
                ' PKCHG is set only when TABLE1 had at least one row.
                PKCHG = "1"
            End If
            '--------------------------------------------------取Table1WEIGHT資料
            OLDNEW = ""
            ' OLDNEW is cleared before and after CallPkMeaFile, so that call always sees it empty
            ' and later code sees it empty too.
            Call CallPkMeaFile()
            OLDNEW = ""
            ' Para was set to PKAM at the top, so this branch depends on what Para holds after the
            ' calls above.
            If Para = "PKAD" Then
                CallPiFileOnly()
                PiNbrChs()
            End If
            ' For the edit, delete and inquiry modes, CallPiFileOnly runs first, then an empty
            ' packing list is redirected to add mode.
            If Para = "PKAM" Or Para = "PKDL" Or Para = "PKIN" Then
                CallPiFileOnly()
                ' RecordCount is checked again after the totals. If it is zero, the user is told
                ' the list has no data, Para becomes PKAD, PiNbrChs starts add mode, and the edit
                ' setup below is skipped.
                If Rs1.RecordCount = 0 Then
                    MsgBox("此批裝箱單目前沒有任何一筆資料 !! 系統將直接進入添加模式 !!", MsgBoxStyle.OkOnly)
                    Para = "PKAD"
                    PiNbrChs()
                    Exit Sub
                End If
                ' Puts the form into edit mode and lets PkItemChoose show the items, with
                ' BeginShow and TxtR1Show set as it expects.
                Para2 = "AM"
                OperMode = "AM"
                BeginShow = "Y"
                TxtR1Show = "PKAM"
                PkItemChoose()
            End If
        Else
            ' No header was found, so the PIRECORD recordset is closed and RsOp2 is set to "N".
            Rs2.Close()
            ' Conn2 exists only in the own-connection branch; the shared TempConn is left open.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn2.Close()
            RsOp2 = "N"
            ' Closes this form and returns to the EXPALL form.
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
End Class
