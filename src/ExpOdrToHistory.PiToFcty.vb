' Writes one SKU line, read from module-level variables such as MNBR, MON, MFA and MC, into TABLE1
' of a per-factory Access database named after MFA. Each row is keyed both by NBR (the SKU number)
' and by OURNBR. The routine opens or reuses the shared recordset Rs8, adds a row when either key
' is missing, and merges quantities, dimensions and the high, low and current cost prices into the
' row found by OURNBR. It then copies that merged row onto every row with the same OURNBR. Finally
' it closes Rs8 only when trimmed B4ConnMfa differs from MFA, and it uses RecordBgn to force a
' reopen on the next call.
Imports ADODB
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports System.Reflection

Partial Module ExpOdrToHistory
    ''' <summary>
    ''' Takes no parameters and returns nothing; it works only through module-level state, so
    ''' callers must set MNBR, MON, MFA and the other M* values and pricing globals before each
    ''' call.
    ''' </summary>
    Public Sub PiToFcty()       'PI TO FACTORY
        ' Holds a snapshot of the merged OURNBR row so it can be written onto every other row that
        ' shares that OURNBR.
        Dim FON, FSkuNbr, FBND, FDLA, FDLB, FYE, FFNBR, FPQ, FCFT, FNW, FGW, FDS1, FDS2, FDS3, FDS4, FDS5, FDS6, FDS7, FDS8, FDS9, FDS10, FU, FHC, FBC, FNC, FMEA, FFA, FHDT, FLDT, FPDT, FSASON, FHCRY, FLCRY, FPCRY, FHQRAT, FLQRAT, FPQRAT, Fqcstdlr, Fqcstmea As Object
        ' Nothing is read or written unless the SKU number, OURNBR and factory code are all
        ' non-blank; otherwise the routine is a no-op and the connection state is left as it was.
        If Not Trim(MNBR) = "" And Not Trim(MON) = "" And Not Trim(MFA) = "" Then   '三個主要欄位有才處理SKU
            ' Any GoVer other than LOCAL or AZURE opens its own Jet connection, Conn8; those two
            ' modes go through TempConn from CheckDbConnecting instead.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' Reopens only when the factory differs from B4ConnMfa or RecordBgn asks for a
                ' fresh start; otherwise the Rs8 left open by an earlier call for the same factory
                ' is reused.
                If Trim(B4ConnMfa) <> MFA Or RecordBgn = "Y" Then
                    AdoFctyFile()
                    Conn8 = New ADODB.Connection
                    Rs8 = New ADODB.Recordset
                    Mdb8 = OFctyDir & MFA & ".MDB;"
                    ' Mdb8 already ends in ";", so the password clause follows it directly in the
                    ' connection string.
                    Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    ' Seek needs a server-side cursor on a table opened with adCmdTableDirect and
                    ' a current Index, so these options must stay together with the Index lines
                    ' before each Seek.
                    Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    SqlString8 = "TABLE1"
                    Rs8.Index = "NBR"
                    Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                End If
            Else
                ' Same reuse rule as the other branch, but AdoFctyFile runs only when no file
                ' exists at the expected .MDB path.
                If Trim(B4ConnMfa) <> MFA Or RecordBgn = "Y" Then
                    TempMdb = OFctyDir & MFA & ".MDB"
                    TempsqlStr = "TABLE1"
                    If Trim(Dir(TempMdb)) = "" Then
                        AdoFctyFile()
                    End If
                    CheckDbConnecting()         'SQL
                    Rs8 = New ADODB.Recordset
                    Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs8.Index = "NBR"
                    Rs8.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                End If
            End If
            ' Requery refreshes the reused recordset before the lookup, so rows added or changed
            ' since it was opened are seen.
            Rs8.Requery()
            Rs8.Index = "NBR"
            ' Looks up the SKU number first; EOF after the Seek means no row has this NBR.
            Rs8.Seek(MNBR, SeekEnum.adSeekFirstEQ)
            ' No NBR match, so the routine checks whether OURNBR already exists to choose between
            ' a full new row and a bare NBR/OURNBR row.
            If Rs8.EOF Then                                                         '如果在狀態檔沒有此SKU，先找是否上單沒有？
                Rs8.Requery()
                Rs8.Index = "OURNBR"
                Rs8.Seek(MON, SeekEnum.adSeekFirstEQ)
                If Rs8.EOF Then
                    ' Neither key exists, so a complete row is created from the incoming values.
                    Rs8.AddNew()
                    For NN As Integer = 0 To Rs8.Fields.Count - 1
                        ' Type 202 is ADO's adVarWChar; such fields start as "" and every other
                        ' type, dates included, starts as 0, so no column is left Null.
                        If Rs8.Fields(NN).Type = 202 Then                        '這一行是字串型態才給""空值
                            Rs8.Fields(NN).Value = ""
                        Else
                            Rs8.Fields(NN).Value = 0
                        End If
                    Next NN
                    Rs8.Fields("NBR").Value = MNBR
                    Rs8.Fields("OURNBR").Value = MON
                    Rs8.Fields("BRAND").Value = MBND
                    Rs8.Fields("MODELA").Value = MDLA
                    Rs8.Fields("MODELB").Value = MDLB
                    Rs8.Fields("YEA").Value = MYE
                    Rs8.Fields("UNIT").Value = MU
                    Rs8.Fields("FCTYNBR").Value = FNBR
                    Rs8.Fields("DES1").Value = MDS1
                    Rs8.Fields("DES2").Value = MDS2
                    Rs8.Fields("DES3").Value = MDS3
                    Rs8.Fields("DES4").Value = MDS4
                    Rs8.Fields("DES5").Value = MDS5
                    Rs8.Fields("DES6").Value = MDS6
                    Rs8.Fields("DES7").Value = MDS7
                    Rs8.Fields("DES8").Value = MDS8
                    Rs8.Fields("DES9").Value = MDS9
                    Rs8.Fields("DES10").Value = MDS10
                    Rs8.Fields("UNIT").Value = MU
                    Rs8.Fields("FCTY").Value = MFA
                    Rs8.Fields("QNTY").Value = MPQ
                    Rs8.Fields("PACK").Value = MCFT
                    Rs8.Fields("NW").Value = MNW
                    Rs8.Fields("GW").Value = MGW
                    Rs8.Fields("MEA").Value = MMEA
                    ' A brand-new row starts with MC as the highest, lowest and current price, all
                    ' dated today with the same currency and rate, so the comparisons further down
                    ' have a baseline.
                    Rs8.Fields("HIPRC").Value = MC
                    Rs8.Fields("HDTE").Value = Today()
                    Rs8.Fields("NOWPRC").Value = MC
                    Rs8.Fields("PDTE").Value = Today()
                    Rs8.Fields("BSTPRC").Value = MC
                    Rs8.Fields("LDTE").Value = Today()
                    Rs8.Fields("HCRY").Value = PiQtMfaDlr
                    Rs8.Fields("LCRY").Value = PiQtMfaDlr
                    Rs8.Fields("PCRY").Value = PiQtMfaDlr
                    Rs8.Fields("HQRAT").Value = PiQtMfaRate
                    Rs8.Fields("LQRAT").Value = PiQtMfaRate
                    Rs8.Fields("PQRAT").Value = PiQtMfaRate
                    Rs8.Fields("CSTDLR").Value = PiQtMfaDlr
                    Rs8.Fields("CFTCBM").Value = PiQtMFaMea
                    ' Nothing is compared by value here, so SASONBR gets MSASONB only when it
                    ' differs from its type's default value; otherwise it is set to "".
                    If MSASONB <> Nothing Then
                        Rs8.Fields("SASONBR").Value = MSASONB
                    Else
                        Rs8.Fields("SASONBR").Value = ""
                    End If
                    Rs8.Update(Missing.Value, Missing.Value)
                Else
                    ' OURNBR already exists under another NBR, so only a defaulted row holding the
                    ' two keys is added; the merge below then fills it from the existing OURNBR
                    ' data.
                    Rs8.AddNew()
                    For NN As Integer = 0 To Rs8.Fields.Count - 1
                        If Rs8.Fields(NN).Type = 202 Then                        '這一行是字串型態才給""空值
                            Rs8.Fields(NN).Value = ""
                        Else
                            Rs8.Fields(NN).Value = 0
                        End If
                    Next NN
                    Rs8.Fields("NBR").Value = MNBR                                      '原始訂單號碼=新的SKU編號過來
                    Rs8.Fields("OURNBR").Value = MON                                    '不見得是舊號
                    Rs8.Update(Missing.Value, Missing.Value)
                End If
            Else

                ' NBR was found. Only when TODBS is "Y" are its Nulls defaulted and its OURNBR
                ' reset to MON; otherwise the row is left alone.
                If TODBS = "Y" Then
                    For NN As Integer = 0 To Rs8.Fields.Count - 1
                        ' Each Null field gets the type-based default and is updated at once,
                        ' field by field.
                        If IsDBNull(Rs8.Fields(NN).Value) Then                        '這一行是字串型態才給""空值
                            If Rs8.Fields(NN).Type = 202 Then
                                Rs8.Fields(NN).Value = ""
                            Else
                                Rs8.Fields(NN).Value = 0
                            End If
                            Rs8.Update(Missing.Value, Missing.Value)
                        End If
                    Next NN
                    Rs8.Fields("OURNBR").Value = MON                                    '不見得是舊號
                    Rs8.Update(Missing.Value, Missing.Value)
                End If
            End If                                                                  '新的SKU必須是新的編號
            ' Every path above ends up here: the first row for OURNBR = MON is located and becomes
            ' the row that receives the incoming values.
            Rs8.Requery()
            Rs8.Index = "OURNBR"
            Rs8.Seek(MON, SeekEnum.adSeekFirstEQ)
            If Not Rs8.EOF Then                                                     '如找到有舊號，日後所有訂單是依照舊號換號碼
                For NN As Integer = 0 To Rs8.Fields.Count - 1
                    ' Nulls are cleared first so the numeric comparisons on price fields below
                    ' work on 0 rather than Null.
                    If IsDBNull(Rs8.Fields(NN).Value) Then                        '這一行是改成""空值  2019/3/20
                        If Rs8.Fields(NN).Type = 202 Then
                            Rs8.Fields(NN).Value = ""
                        Else
                            Rs8.Fields(NN).Value = 0
                        End If
                        Rs8.Update(Missing.Value, Missing.Value)
                    End If
                Next NN
                '固定不會可變的 註: SASONBR
                If TODES = "Y" Then
                    ' When TODES is "Y" the descriptive fields (brand, models, year, unit, factory
                    ' number, DES1 to DES10) are overwritten. SASONBR is handled separately
                    ' further down.
                    Rs8.Fields("BRAND").Value = MBND
                    Rs8.Fields("MODELA").Value = MDLA
                    Rs8.Fields("MODELB").Value = MDLB
                    Rs8.Fields("YEA").Value = MYE
                    Rs8.Fields("UNIT").Value = MU
                    Rs8.Fields("FCTYNBR").Value = FNBR
                    Rs8.Fields("DES1").Value = MDS1
                    Rs8.Fields("DES2").Value = MDS2
                    Rs8.Fields("DES3").Value = MDS3
                    Rs8.Fields("DES4").Value = MDS4
                    Rs8.Fields("DES5").Value = MDS5
                    Rs8.Fields("DES6").Value = MDS6
                    Rs8.Fields("DES7").Value = MDS7
                    Rs8.Fields("DES8").Value = MDS8
                    Rs8.Fields("DES9").Value = MDS9
                    Rs8.Fields("DES10").Value = MDS10
                    Rs8.Fields("UNIT").Value = MU
                End If

                ' Blank or zero incoming values never overwrite stored factory number,
                ' measurement, quantity, pack, net or gross weight; only non-empty values replace
                ' them.
                If Not Trim(FNBR) = "" Then
                    Rs8.Fields("FCTYNBR").Value = FNBR
                End If
                If Not MMEA = 0 Then
                    Rs8.Fields("MEA").Value = MMEA
                End If
                If Not MPQ = 0 Then
                    Rs8.Fields("QNTY").Value = MPQ
                End If
                If Not MCFT = 0 Then
                    Rs8.Fields("PACK").Value = MCFT
                    Rs8.Fields("PACK").Value = MCFT                                    'CFT數
                End If
                If Not MNW = 0 Then
                    Rs8.Fields("NW").Value = MNW
                End If
                If Not MGW = 0 Then
                    Rs8.Fields("GW").Value = MGW
                End If
                ' Cost currency and CFTCBM are written on every call, even when they are blank or
                ' zero.
                Rs8.Fields("CSTDLR").Value = PiQtMfaDlr
                Rs8.Fields("CFTCBM").Value = PiQtMFaMea
                ' Dimensions are stored only when length, width and height are all positive; a
                ' single zero leaves all four fields unchanged.
                If LofLWH > 0 And WofLWH > 0 And HofLWH > 0 Then
                    Rs8.Fields("LENGTH").Value = LofLWH
                    Rs8.Fields("WIDTH").Value = WofLWH
                    Rs8.Fields("HEIGHT").Value = HofLWH
                    Rs8.Fields("CMINCH").Value = LWHtype
                End If
                If LofLWH > 0 And WofLWH > 0 And HofLWH > 0 Then
                    Rs8.Fields("LENGTH").Value = LofLWH
                    Rs8.Fields("WIDTH").Value = WofLWH
                    Rs8.Fields("HEIGHT").Value = HofLWH
                    Rs8.Fields("CMINCH").Value = LWHtype
                End If
                ' Any price still at 0 is seeded from MC with today's date, currency and rate
                ' before the comparisons run.
                If IsDBNull(Rs8.Fields("BSTPRC").Value) Or Rs8.Fields("BSTPRC").Value = 0 Then 'NULL不是"" 0
                    Rs8.Fields("BSTPRC").Value = MC                                    '最低(首)成本價USD
                    Rs8.Fields("LDTE").Value = Today()                                 '最低(首)訂價日期
                    Rs8.Fields("LCRY").Value = PiQtMfaDlr                            '幣別USD
                    Rs8.Fields("LQRAT").Value = PiQtMfaRate                          '匯率
                End If
                If IsDBNull(Rs8.Fields("HIPRC").Value) Or Rs8.Fields("HIPRC").Value = 0 Then  'NULL不是"" 0
                    Rs8.Fields("HIPRC").Value = MC                                   '最高成本價USD
                    Rs8.Fields("HDTE").Value = Today()                               '最高價訂價日期
                    Rs8.Fields("HCRY").Value = PiQtMfaDlr                            '幣別USD
                    Rs8.Fields("HQRAT").Value = PiQtMfaRate                          '匯率
                End If
                If IsDBNull(Rs8.Fields("NOWPRC").Value) Or Rs8.Fields("NOWPRC").Value = 0 Then 'NULL不是"" 0
                    Rs8.Fields("NOWPRC").Value = MC                                   '現時成本價USD
                    Rs8.Fields("PDTE").Value = Today()                                '現時訂價日期
                    Rs8.Fields("PCRY").Value = PiQtMfaDlr                             '幣別USD
                    Rs8.Fields("PQRAT").Value = PiQtMfaRate                           '匯率
                End If
                ' The lowest price only moves down. Example: stored BSTPRC 10 and MC 9 give 9
                ' dated today. MC 0 is ignored, so a zero cost never becomes the minimum.
                If Not MC = 0 And Rs8.Fields("BSTPRC").Value > MC Then                                     '換號報價低於已知最低價
                    Rs8.Fields("BSTPRC").Value = MC                                   '最低(首)成本價USD
                    Rs8.Fields("LDTE").Value = Today()                                '最低(首)訂價日期
                    Rs8.Fields("LCRY").Value = PiQtMfaDlr                          '幣別USD
                    Rs8.Fields("LQRAT").Value = PiQtMfaRate                        '匯率
                End If
                ' The highest price only moves up. Example: stored HIPRC 12 and MC 9 leave 12
                ' unchanged; MC 15 replaces it with today's date.
                If Rs8.Fields("HIPRC").Value < MC Then
                    Rs8.Fields("HIPRC").Value = MC                                   '最高成本價USD
                    Rs8.Fields("HDTE").Value = Today()                               '最高價訂價日期
                    Rs8.Fields("HCRY").Value = PiQtMfaDlr                            '幣別USD
                    Rs8.Fields("HQRAT").Value = PiQtMfaRate                          '匯率
                End If
                ' The current price follows the latest non-zero MC. Its date, currency and rate
                ' change only when the value actually differs, so repeating the same cost keeps
                ' the earlier PDTE.
                If Not MC = 0 Then
                    If Not Rs8.Fields("NOWPRC").Value = MC Then
                        Rs8.Fields("NOWPRC").Value = MC                                   '現時成本價USD
                        Rs8.Fields("PDTE").Value = Today()                                '現時訂價日期
                        Rs8.Fields("PCRY").Value = PiQtMfaDlr                             '幣別USD
                        Rs8.Fields("PQRAT").Value = PiQtMfaRate                           '匯率
                    End If
                End If

                If MSASONB = Nothing Then
                    Rs8.Fields("SASONBR").Value = ""
                Else
                    Rs8.Fields("SASONBR").Value = MSASONB
                End If
                ' Saves the merged row, then requeries and seeks again so the snapshot below is
                ' read from the stored values and the cursor sits on the first row with this
                ' OURNBR.
                Rs8.Update(Missing.Value, Missing.Value)
                Rs8.Requery()
                Rs8.Index = "OURNBR"
                Rs8.Seek(MON, SeekEnum.adSeekFirstEQ)

                ' Snapshot of the merged row. FFA takes MFA rather than the stored FCTY, and the
                ' copy loop writes MFA into FCTY anyway.
                FON = Rs8.Fields("OURNBR").Value     '原始SKU號
                FSkuNbr = Rs8.Fields("NBR").Value         '換新SKU號
                FBND = Rs8.Fields("BRAND").Value
                FDLA = Rs8.Fields("MODELA").Value
                FDLB = Rs8.Fields("MODELB").Value
                FYE = Rs8.Fields("YEA").Value
                FFNBR = Rs8.Fields("FCTYNBR").Value
                FPQ = Rs8.Fields("QNTY").Value         'EA數
                FCFT = Rs8.Fields("PACK").Value
                FNW = Rs8.Fields("NW").Value
                FGW = Rs8.Fields("GW").Value
                FDS1 = Rs8.Fields("DES1").Value
                FDS2 = Rs8.Fields("DES2").Value
                FDS3 = Rs8.Fields("DES3").Value
                FDS4 = Rs8.Fields("DES4").Value
                FDS5 = Rs8.Fields("DES5").Value
                FDS6 = Rs8.Fields("DES6").Value
                FDS7 = Rs8.Fields("DES7").Value
                FDS8 = Rs8.Fields("DES8").Value
                FDS9 = Rs8.Fields("DES9").Value
                FDS10 = Rs8.Fields("DES10").Value
                FU = Rs8.Fields("UNIT").Value
                FHC = Rs8.Fields("HIPRC").Value        '最高成本價USD
                FBC = Rs8.Fields("BSTPRC").Value       '最低成本價USD
                FNC = Rs8.Fields("NOWPRC").Value       '現時成本價USD
                FMEA = Rs8.Fields("MEA").Value         'CFT數
                FFA = MFA
                FHDT = Rs8.Fields("HDTE").Value            '最高價訂價日期
                FLDT = Rs8.Fields("LDTE").Value            '最低(首)訂價日期
                FPDT = Rs8.Fields("PDTE").Value            '現時訂價日期
                FSASON = Rs8.Fields("SASONBR").Value
                FHCRY = Rs8.Fields("HCRY").Value           '幣別USD
                FLCRY = Rs8.Fields("LCRY").Value           '幣別USD
                FPCRY = Rs8.Fields("PCRY").Value           '幣別USD
                FHQRAT = Rs8.Fields("HQRAT").Value         '匯率
                FLQRAT = Rs8.Fields("LQRAT").Value         '匯率
                FPQRAT = Rs8.Fields("PQRAT").Value         '匯率
                Fqcstdlr = Rs8.Fields("CSTDLR").Value
                Fqcstmea = Rs8.Fields("CFTCBM").Value
                ' Under the OURNBR index, rows with the same key are adjacent, so stepping forward
                ' from the first match visits every row sharing it. Each keeps its own NBR but
                ' gets the snapshot's values; the first row is rewritten with values it already
                ' holds.
                While Not Rs8.EOF
                    If Rs8.Fields("OURNBR").Value = FON Then
                        For NN As Integer = 0 To Rs8.Fields.Count - 1
                            ' Nulls are cleared again on each sibling row before the copy, for the
                            ' same reason as above.
                            If IsDBNull(Rs8.Fields(NN).Value) Then                        '這一行是字串型態才給""空值
                                If Rs8.Fields(NN).Type = 202 Then
                                    Rs8.Fields(NN).Value = ""
                                Else
                                    Rs8.Fields(NN).Value = 0
                                End If
                                Rs8.Update(Missing.Value, Missing.Value)
                            End If
                        Next NN

                        Rs8.Fields("BRAND").Value = FBND
                        Rs8.Fields("MODELA").Value = FDLA
                        Rs8.Fields("MODELB").Value = FDLB
                        Rs8.Fields("YEA").Value = FYE
                        Rs8.Fields("FCTYNBR").Value = FFNBR
                        Rs8.Fields("QNTY").Value = FPQ
                        Rs8.Fields("PACK").Value = FCFT
                        Rs8.Fields("NW").Value = FNW
                        Rs8.Fields("GW").Value = FGW
                        Rs8.Fields("DES1").Value = FDS1
                        Rs8.Fields("DES2").Value = FDS2
                        Rs8.Fields("DES3").Value = FDS3
                        Rs8.Fields("DES4").Value = FDS4
                        Rs8.Fields("DES5").Value = FDS5
                        Rs8.Fields("DES6").Value = FDS6
                        Rs8.Fields("DES7").Value = FDS7
                        Rs8.Fields("DES8").Value = FDS8
                        Rs8.Fields("DES9").Value = FDS9
                        Rs8.Fields("DES10").Value = FDS10
                        Rs8.Fields("UNIT").Value = FU
                        Rs8.Fields("HIPRC").Value = FHC
                        Rs8.Fields("BSTPRC").Value = FBC
                        Rs8.Fields("NOWPRC").Value = FNC
                        Rs8.Fields("MEA").Value = FMEA
                        Rs8.Fields("FCTY").Value = MFA
                        Rs8.Fields("HDTE").Value = FHDT
                        Rs8.Fields("LDTE").Value = FLDT
                        Rs8.Fields("PDTE").Value = FPDT
                        Rs8.Fields("SASONBR").Value = FSASON
                        Rs8.Fields("HCRY").Value = FHCRY
                        Rs8.Fields("LCRY").Value = FLCRY
                        Rs8.Fields("PCRY").Value = FPCRY
                        Rs8.Fields("HQRAT").Value = FHQRAT
                        Rs8.Fields("LQRAT").Value = FLQRAT
                        Rs8.Fields("PQRAT").Value = FPQRAT
                        Rs8.Fields("CSTDLR").Value = Fqcstdlr
                        Rs8.Fields("CFTCBM").Value = Fqcstmea
                        ' Dimensions follow the same all-positive rule as in the merge above
                        ' rather than coming from the snapshot.
                        If LofLWH > 0 And WofLWH > 0 And HofLWH > 0 Then
                            Rs8.Fields("LENGTH").Value = LofLWH
                            Rs8.Fields("WIDTH").Value = WofLWH
                            Rs8.Fields("HEIGHT").Value = HofLWH
                            Rs8.Fields("CMINCH").Value = LWHtype
                        End If
                        Rs8.Update(Missing.Value, Missing.Value)
                        Rs8.MoveNext()
                    Else
                        ' The first row with a different OURNBR means no more matches follow, so
                        ' the cursor is moved past the last row to force EOF and end the loop.
                        Rs8.MoveLast()
                        Rs8.MoveNext()
                    End If
                End While
            End If
            ' RecordBgn "Y" only forces the reopen at the top; once a call has completed, it is
            ' reset to "N" so later calls for the same factory reuse Rs8.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                If RecordBgn = "Y" Then
                    RecordBgn = "N"
                End If
                ' A factory different from B4ConnMfa closes the recordset and Conn8 and sets
                ' RecordBgn back to "Y", so the next call must reopen. Rs8 therefore stays open
                ' across calls only when MFA already matches B4ConnMfa.
                If Trim(B4ConnMfa) <> MFA Then
                    Rs8.Close()
                    RsOp8 = "N"
                    Conn8.Close()
                    RecordBgn = "Y"
                End If
            Else
                If RecordBgn = "Y" Then
                    RecordBgn = "N"
                End If
                ' The LOCAL/AZURE path closes only Rs8; TempConn stays open, managed outside this
                ' routine.
                If Trim(B4ConnMfa) <> MFA Then                     '與上一筆FACTORY不同就關閉資料庫,重新選工廠
                    Rs8.Close()
                    RsOp8 = "N"
                    RecordBgn = "Y"
                End If
            End If
        End If     '三個主要欄位有才處理SKU

    End Sub

End Module
