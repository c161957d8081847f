' Loads the current header record of Rs2 onto this form, then opens the detail data and hands
' control to the check and print routines. BatchFIleChoose runs first and must leave Rs2
' positioned on the record. Every DBNull field in that record is then replaced, and the
' replacement is saved, before any field is read. The header values are copied into module-level
' variables and into numbered text boxes, and PRTFORM decides what those boxes mean. If CaseType
' is "RT", TERMS and PTERM are taken from a separate PIRECORD table and written back to Rs2. Rs1
' is then opened, and PRTFORM and FALST choose between PkInvChkAll, PkInvChkQty and PkInvPrtKind.
Imports EXPSPEC.ExpTableStru
Imports EXPMTHSP.ExpModule1
Imports EXPMTHSP.BlackMdl01
Imports EXPMTHSP.ProSinMdl01


Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; all input and output goes through shared variables
    ''' such as Rs2, Rs1, PINO, PRTFORM, CaseType and the form's controls.
    ''' </summary>
    Sub PkInPiRcChk()
        Dim IBB As Integer
        Dim IB As Integer
        ' BatchFIleChoose reports a cancel by setting DontDoNow to "Y". In that case connections
        ' are closed, the flag is cleared so the next run is not cancelled too, this form closes
        ' and EXPALL is shown again.
        BatchFIleChoose()
        If DontDoNow = "Y" Then
            CloseRsConn()
            DontDoNow = ""
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If
        ' When Rs2 has no current record, none of the steps below run, and no message is shown.
        If Not Rs2.EOF Then
            ' Replaces each DBNull with "" for adVarWChar fields and 0 for every other type, then
            ' saves it. The later Trim and comparison calls depend on this. The change is written
            ' to the database, not only to memory.
            For IBB = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(IBB).Value) Then
                    If Rs2.Fields(IBB).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs2.Fields(IBB).Value = ""
                    Else
                        Rs2.Fields(IBB).Value = 0
                    End If
                    Rs2.Update()
                End If
            Next
            ' All four variables get the same PINO value.
            Cmb1stPino = PINO
            OPINO = PINO
            OPINO2 = PINO
            PPINO = PINO
            ' Customer and country are trimmed, while the rate and cost figures are copied exactly
            ' as stored.
            MCSTM = Trim(Rs2.Fields("TLE").Value)
            MCNTY = Trim(Rs2.Fields("COUNTRY").Value)
            MRATE = Rs2.Fields("RATE").Value
            MQRAT = Rs2.Fields("QRAT").Value
            MPFT = Rs2.Fields("QPFT").Value
            MDCI = Rs2.Fields("AM").Value
            MCAC = Rs2.Fields("QCAC").Value
            MFRT = Rs2.Fields("FREIGHT").Value
            MDLR = Rs2.Fields("QDLR").Value
            ' ACODR and OTRODR fall back to "" here; the other header values rely on the DBNull
            ' replacement above.
            If IsDBNull(Rs2.Fields("ACODR")) Then
                MACODR = ""
            Else
                MACODR = Rs2.Fields("ACODR").Value
            End If
            If IsDBNull(Rs2.Fields("OTRODR")) Then
                MOTODR = ""
            Else
                MOTODR = Rs2.Fields("OTRODR").Value
            End If
            ' A blank SHMK gives FRTCAC the default "2" when Version is "CN" and "1" otherwise. A
            ' non-blank SHMK is used untrimmed.
            If Trim(Rs2.Fields("SHMK").Value) = "" Then
                If Version = "CN" Then
                    FRTCAC = "2"
                Else
                    FRTCAC = "1"
                End If
            Else
                FRTCAC = Rs2.Fields("SHMK").Value
            End If
            ' Format(IB + 1, "##") gives "1" through "10", so the pairs SHMK1..SHMK10 and
            ' SDMK1..SDMK10 are read. Because + binds tighter than &, the targets are
            ' Text80..Text89 and Text810..Text819. For example, IB = 3 puts SHMK4 into Text83 and
            ' SDMK4 into Text813.
            For IB = 0 To 9
                SHMRK = "SHMK" + Format(IB + 1, "##")
                SDMRK = "SDMK" + Format(IB + 1, "##")
                If Not IsDBNull(Rs2.Fields(SHMRK)) And Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                    Controls("Text8" & IB).Text = Rs2.Fields(SHMRK).Value
                Else
                    Controls("Text8" & IB).Text = ""
                End If
                If Not IsDBNull(Rs2.Fields(SDMRK)) And Trim(Rs2.Fields(SDMRK).Value) <> "" Then
                    Controls("Text8" & IB + 10).Text = Rs2.Fields(SDMRK).Value
                Else
                    Controls("Text8" & IB + 10).Text = ""
                End If
            Next
            ' Description lines DESA and DESB go to Text820 and Text821, and a blank value clears
            ' the box.
            If Not IsDBNull(Rs2.Fields("DESA")) And Trim(Rs2.Fields("DESA").Value) <> "" Then
                Text820.Text = Rs2.Fields("DESA").Value
            Else
                Text820.Text = ""
            End If
            If Not IsDBNull(Rs2.Fields("DESB")) And Trim(Rs2.Fields("DESB").Value) <> "" Then
                Text821.Text = Rs2.Fields("DESB").Value
            Else
                Text821.Text = ""
            End If
            If Not IsDBNull(Rs2.Fields("DESA").Value) And Trim(Rs2.Fields("DESA").Value) <> "" Then
                Text820.Text = Rs2.Fields("DESA").Value
            Else
                Text820.Text = ""
            End If
            ' Text70..Text75 copy the six description boxes Text820, Text821 and
            ' Text8102..Text8105, so each copy must come after its source box is filled.
            Text70.Text = Text820.Text
            If Not IsDBNull(Rs2.Fields("DESB").Value) And Trim(Rs2.Fields("DESB").Value) <> "" Then
                Text821.Text = Rs2.Fields("DESB").Value
            Else
                Text821.Text = ""
            End If
            Text71.Text = Text821.Text
            If Not IsDBNull(Rs2.Fields("DESC").Value) And Trim(Rs2.Fields("DESC").Value) <> "" Then
                Text8102.Text = Rs2.Fields("DESC").Value
            Else
                Text8102.Text = ""
            End If
            Text72.Text = Text8102.Text
            If Not IsDBNull(Rs2.Fields("DESD").Value) And Trim(Rs2.Fields("DESD").Value) <> "" Then
                Text8103.Text = Rs2.Fields("DESD").Value
            Else
                Text8103.Text = ""
            End If
            Text73.Text = Text8103.Text
            If Not IsDBNull(Rs2.Fields("DESE").Value) And Trim(Rs2.Fields("DESE").Value) <> "" Then
                Text8104.Text = Rs2.Fields("DESE").Value
            Else
                Text8104.Text = ""
            End If
            Text74.Text = Text8104.Text
            If Not IsDBNull(Rs2.Fields("DESF").Value) And Trim(Rs2.Fields("DESF").Value) <> "" Then
                Text8105.Text = Rs2.Fields("DESF").Value
            Else
                Text8105.Text = ""
            End If
            Text75.Text = Text8105.Text

            ' For the PI, QT and PRC print, mail and Excel forms and MEXICOPI, boxes
            ' Text822..Text828 hold INDT and TERM1..TERM6. The LC address boxes then follow, and
            ' Label10..Label14 get captions to match.
            If PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or
                PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or
                PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or
                PRTFORM = "MEXICOPI" Then
                Label10.Text = "交貨期間:"
                Label11.Text = "付款條件:"
                Label12.Text = "包裝方式:"
                Label13.Text = "附註 1 行:"
                Label14.Text = "附註 2 行:"
                ' Every branch below fills Text822 from INDT first, so that box means the same
                ' thing for all PRTFORM values.
                If Not IsDBNull(Rs2.Fields("INDT")) And Trim(Rs2.Fields("INDT").Value) <> "" Then  '   INDT 1欄位 INCO TERMS
                    Text822.Text = Rs2.Fields("INDT").Value
                Else
                    Text822.Text = ""
                End If
                ' TERM1..TERM6 are read without a DBNull check; this relies on the DBNull
                ' replacement at the top.
                If Trim(Rs2.Fields("TERM1").Value) <> "" Then
                    Text823.Text = Rs2.Fields("TERM1").Value
                Else
                    ' TERM1..TERM3 fall back to fixed English default wording when blank, while
                    ' TERM4..TERM6 fall back to empty.
                    Text823.Text = "WITHIN   DAYS AFTER RECEIPT OF YOUR L/C."
                End If
                If Trim(Rs2.Fields("TERM2").Value) <> "" Then
                    Text824.Text = Rs2.Fields("TERM2").Value
                Else
                    Text824.Text = "BY IRREVOCABLE L/C AT SIGHT IN OUR FAVOR."
                End If
                If Trim(Rs2.Fields("TERM3").Value) <> "" Then
                    Text825.Text = Rs2.Fields("TERM3").Value
                Else
                    Text825.Text = "BY STANDARD EXPORTING PACKING."
                End If
                If Trim(Rs2.Fields("TERM4").Value) <> "" Then
                    Text826.Text = Rs2.Fields("TERM4").Value
                Else
                    Text826.Text = ""
                End If
                If Trim(Rs2.Fields("TERM5").Value) <> "" Then
                    Text827.Text = Rs2.Fields("TERM5").Value
                Else
                    Text827.Text = ""
                End If
                If Trim(Rs2.Fields("TERM6").Value) <> "" Then
                    Text828.Text = Rs2.Fields("TERM6").Value
                Else
                    Text828.Text = ""
                End If
                ' Each LC field takes priority over the customer's own record, in order LCCSTM,
                ' CUSTOMER, then "". Address lines follow the same order: LCADA or ADDRESS, LCADB
                ' or CITY, LCADC or ADDR2.
                If Not IsDBNull(Rs2.Fields("LCCSTM")) And Trim(Rs2.Fields("LCCSTM").Value) <> "" Then
                    Text829.Text = Rs2.Fields("LCCSTM").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CUSTOMER")) And Trim(Rs2.Fields("CUSTOMER").Value) <> "" Then
                        Text829.Text = Rs2.Fields("CUSTOMER").Value
                    Else
                        Text829.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADA")) And Trim(Rs2.Fields("LCADA").Value) <> "" Then
                    Text830.Text = Rs2.Fields("LCADA").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDRESS")) And Trim(Rs2.Fields("ADDRESS").Value) <> "" Then
                        Text830.Text = Rs2.Fields("ADDRESS").Value
                    Else
                        Text830.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADB")) And Trim(Rs2.Fields("LCADB").Value) <> "" Then
                    Text831.Text = Rs2.Fields("LCADB").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CITY")) And Trim(Rs2.Fields("CITY").Value) <> "" Then
                        Text831.Text = Rs2.Fields("CITY").Value
                    Else
                        Text831.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADC")) And Trim(Rs2.Fields("LCADC").Value) <> "" Then
                    Text8101.Text = Rs2.Fields("LCADC").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDR2")) And Trim(Rs2.Fields("ADDR2").Value) <> "" Then
                        Text8101.Text = Rs2.Fields("ADDR2").Value
                    Else
                        Text8101.Text = ""
                    End If
                End If
                ' Text832 has no use in this layout, so it is cleared to avoid showing text from
                ' an earlier record.
                Text832.Text = ""
            Else
                ' For all other forms the same boxes carry shipping data. Text823..Text826 hold
                ' SHDT, VESSEL, SHPRT and DESTN, and the LC/customer fallback moves to
                ' Text827..Text829 and Text8101.
                If Not IsDBNull(Rs2.Fields("INDT")) And Trim(Rs2.Fields("INDT").Value) <> "" Then  '   INDT 1欄位 INCO TERMS
                    Text822.Text = Rs2.Fields("INDT").Value
                Else
                    Text822.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("SHDT")) And Trim(Rs2.Fields("SHDT").Value) <> "" Then
                    Text823.Text = Rs2.Fields("SHDT").Value
                Else
                    Text823.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("VESSEL")) And Trim(Rs2.Fields("VESSEL").Value) <> "" Then
                    Text824.Text = Rs2.Fields("VESSEL").Value
                Else
                    Text824.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("SHPRT")) And Trim(Rs2.Fields("SHPRT").Value) <> "" Then
                    Text825.Text = Rs2.Fields("SHPRT").Value
                Else
                    Text825.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("DESTN")) And Trim(Rs2.Fields("DESTN").Value) <> "" Then
                    Text826.Text = Rs2.Fields("DESTN").Value
                Else
                    Text826.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("LCCSTM")) And Trim(Rs2.Fields("LCCSTM").Value) <> "" Then
                    Text827.Text = Rs2.Fields("LCCSTM").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CUSTOMER")) And Trim(Rs2.Fields("CUSTOMER").Value) <> "" Then
                        Text827.Text = Rs2.Fields("CUSTOMER").Value
                    Else
                        Text827.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADA")) And Trim(Rs2.Fields("LCADA").Value) <> "" Then
                    Text828.Text = Rs2.Fields("LCADA").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDRESS")) And Trim(Rs2.Fields("ADDRESS").Value) <> "" Then
                        Text828.Text = Rs2.Fields("ADDRESS").Value
                    Else
                        Text828.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADB")) And Trim(Rs2.Fields("LCADB").Value) <> "" Then
                    Text829.Text = Rs2.Fields("LCADB").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CITY")) And Trim(Rs2.Fields("CITY").Value) <> "" Then
                        Text829.Text = Rs2.Fields("CITY").Value
                    Else
                        Text829.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADC")) And Trim(Rs2.Fields("LCADC").Value) <> "" Then
                    Text8101.Text = Rs2.Fields("LCADC").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDR2")) And Trim(Rs2.Fields("ADDR2").Value) <> "" Then
                        Text8101.Text = Rs2.Fields("ADDR2").Value
                    Else
                        Text8101.Text = ""
                    End If
                End If
                ' A blank LIDMK puts fixed prefix texts into Text830..Text832 for the user to
                ' complete. Otherwise the stored LCID, LCOPDT and LCBK values fill those boxes.
                If IsDBNull(Rs2.Fields("LIDMK")) Or Trim(Rs2.Fields("LIDMK").Value) = "" Then    '三角貿易
                    Text830.Text = "DRAWN UNDER L/C NO. "
                    Text831.Text = "DATED "
                    Text832.Text = "ISSUED BY "
                Else
                    If Not IsDBNull(Rs2.Fields("LCID")) And Trim(Rs2.Fields("LCID").Value) <> "" Then
                        Text830.Text = Rs2.Fields("LCID").Value
                    Else
                        Text830.Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields("LCOPDT")) And Trim(Rs2.Fields("LCOPDT").Value) <> "" Then
                        Text831.Text = Rs2.Fields("LCOPDT").Value
                    Else
                        Text831.Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields("LCBK")) And Trim(Rs2.Fields("LCBK").Value) <> "" Then
                        Text832.Text = Rs2.Fields("LCBK").Value
                    Else
                        Text832.Text = ""
                    End If
                End If
            End If

            ' IB runs from 33 to 72, and Format(IB - 22, "##") gives OLN11..OLN50, which go to
            ' Text833..Text872. For example, IB = 33 reads OLN11 into Text833 and IB = 72 reads
            ' OLN50 into Text872.
            For IB = 33 To 72
                SHMRK = "OLN" + Format(IB - 22, "##")
                If Not IsDBNull(Rs2.Fields(SHMRK)) And Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                    Controls("Text8" & IB).Text = Rs2.Fields(SHMRK).Value
                Else
                    Controls("Text8" & IB).Text = ""
                End If
            Next

            ' "Label3" & IB names Label30..Label39 and then Label310..Label320, so 21 labels are
            ' hidden.
            For IB = 0 To 20
                Controls("Label3" & IB).Visible = False
            Next

            ' This list adds the invoice forms to the PI, QT and PRC forms. These forms fill
            ' Text873..Text876 and the two amount tables below.
            If PRTFORM = "INPRNT" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or
                PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or
                PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or
                PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or
                PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SASOINV" Or
                PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
                If Not IsDBNull(Rs2.Fields("TERMS")) And Trim(Rs2.Fields("TERMS").Value) <> "" Then  '   TERMS 欄位 BY,VIA,(序號)
                    Text873.Text = Rs2.Fields("TERMS").Value
                Else
                    Text873.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("PTERM")) And Trim(Rs2.Fields("PTERM").Value) <> "" Then
                    Text874.Text = Rs2.Fields("PTERM").Value
                Else
                    Text874.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("UDLR")) And Trim(Rs2.Fields("UDLR").Value) <> "" Then
                    Text875.Text = Rs2.Fields("UDLR").Value
                Else
                    ' A blank UDLR is shown as the fixed currency wording instead of empty.
                    Text875.Text = "U. S. DOLLARS "
                End If
                If Not IsDBNull(Rs2.Fields("LSTRM")) And Trim(Rs2.Fields("LSTRM").Value) <> "" Then
                    Text876.Text = Rs2.Fields("LSTRM").Value
                Else
                    Text876.Text = ""
                End If
                ' OTPI texts go to the odd boxes and OTPIA amounts to the even boxes. For IB = 2,
                ' the values are 2*2-1+76 = 79 and 2*2+76 = 80, so the targets are Text879 and
                ' Text880; over IB = 1..6 this covers Text877..Text888. A zero or null amount is
                ' shown as 0.
                For IB = 1 To 6
                    SHMRK = "OTPI" + Format(IB, "##")
                    SDMRK = "OTPIA" + Format(IB, "##")
                    If Not IsDBNull(Rs2.Fields(SHMRK)) And Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                        Controls("Text8" & IB * 2 - 1 + 76).Text = Rs2.Fields(SHMRK).Value
                    Else
                        Controls("Text8" & IB * 2 - 1 + 76).Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields(SDMRK)) And Rs2.Fields(SDMRK).Value <> 0 Then
                        Controls("Text8" & IB * 2 + 76).Text = Rs2.Fields(SDMRK).Value
                    Else
                        Controls("Text8" & IB * 2 + 76).Text = 0
                    End If
                Next
                ' Same pattern with offset 88 for OTDI/OTDIA. IB = 1 gives Text889 and Text890,
                ' and IB = 6 gives Text8099 and Text81100.
                For IB = 1 To 6
                    SHMRK = "OTDI" + Format(IB, "##")
                    SDMRK = "OTDIA" + Format(IB, "##")
                    If Not IsDBNull(Rs2.Fields(SHMRK)) And Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                        Controls("Text8" & IB * 2 - 1 + 88).Text = Rs2.Fields(SHMRK).Value
                    Else
                        Controls("Text8" & IB * 2 - 1 + 88).Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields(SDMRK)) And Rs2.Fields(SDMRK).Value <> 0 Then
                        Controls("Text8" & IB * 2 + 88).Text = Rs2.Fields(SDMRK).Value
                    Else
                        Controls("Text8" & IB * 2 + 88).Text = 0
                    End If
                Next
            End If

            ' For CaseType "RT", TERMS and PTERM in the PIRECORD table override the Rs2 values
            ' that were just shown, when PIRECORD has a row for PINO.
            If CaseType = "RT" Then
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    ' Except for the LOCAL and AZURE settings, a separate password-protected Jet
                    ' connection to PIRECORD.MDB in OperDir is opened just for this lookup.
                    Mdb9 = OperDir + "PIRECORD.MDB;"
                    Conn9 = New ADODB.Connection
                    Rs9 = New ADODB.Recordset
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb9 + "Jet OLEDB:Database Password=" + PSWD + ";")
                    ' Server-side cursor (2), keyset cursor (1), optimistic locking (3) and
                    ' adCmdTableDirect with an Index set are the ADO conditions Recordset.Seek
                    ' needs.
                    Rs9.CursorLocation = 2
                    SqlString9 = "PIRECORD"
                    Rs9.Index = "PINUMBER"
                    Rs9.Open(SqlString9, Conn9, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp9 = "Y"
                Else
                    ' For LOCAL and AZURE, TempMdb and TempsqlStr are set before
                    ' CheckDbConnecting, and the TempConn it leaves is used for the table open.
                    TempMdb = OperDir + "PIRECORD.MDB"
                    TempsqlStr = "PIRECORD"
                    CheckDbConnecting()
                    Rs9 = New ADODB.Recordset
                    Rs9.CursorLocation = 2
                    Rs9.Index = "PINUMBER"
                    Rs9.Open(TempsqlStr, TempConn, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp9 = "Y"
                End If
                ' A seek with no match on the PINUMBER index leaves Rs9 at EOF, so the Rs2 values
                ' stay in Text873 and Text874.
                Rs9.Seek(PINO, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs9.EOF Then

                    If Not IsDBNull(Rs9.Fields("TERMS")) And Trim(Rs9.Fields("TERMS").Value) <> "" Then  '   TERMS 欄位 BY,VIA,(序號)
                        Text873.Text = Rs9.Fields("TERMS").Value
                    Else
                        Text873.Text = ""
                    End If
                    If Not IsDBNull(Rs9.Fields("PTERM")) And Trim(Rs9.Fields("PTERM").Value) <> "" Then
                        Text874.Text = Rs9.Fields("PTERM").Value
                    Else
                        Text874.Text = ""
                    End If
                End If
                ' Only Conn9 is closed here; TempConn from the other path is left open. RsOp9 goes
                ' back to "N" once Rs9 is closed.
                Rs9.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn9.Close()
                End If
                RsOp9 = "N"

                ' The trimmed box values are saved into Rs2 whether they came from PIRECORD or
                ' from Rs2 itself, so Rs2 ends up with the looked-up terms.
                Rs2.Fields("TERMS").Value = Trim(Text873.Text)
                Rs2.Fields("PTERM").Value = Trim(Text874.Text)
                Rs2.Update()
            End If

            '_________________________________________  Rs2 end

            Text = " *********  系統開啟檔案 [1] ************"
            ' OpenRs1 loads the detail rows for the batch. A single row whose Q is 0 counts as an
            ' empty batch: connections are closed, the user is told, and the form closes.
            OpenRs1()
            If Rs1.RecordCount = 1 AndAlso Rs1.Fields("Q").Value = 0 Then
                CloseRsConn()
                MsgBox("此批裝箱單沒有任何資料 !!!!!!!")
                Me.Close()
                ' When PIQT is "CMB", no other screen is shown. Otherwise Cmd0Trn is set to "2"
                ' before EXPALL is shown again.
                If PIQT = "CMB" Then
                Else
                    Cmd0Trn = "2"
                    EXPALL.Show()
                End If
                Exit Sub
            End If

            ' ADVFA only needs Rs1 to have rows before printing. All other forms go through a
            ' check step first: PkInvChkAll when FALST is "Y", otherwise PkInvChkQty.
            If PRTFORM <> "ADVFA" Then
                If FALST = "Y" Then
                    PkInvChkAll()
                Else
                    If PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "INMAIL" Or
                        PRTFORM = "INEXCEL" Or
                        PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or
                        PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or
                        PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or
                        PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SASOINV" Or
                        PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
                        ' For these forms MTN is set to "Y" and Rs4 is opened before PkInvChkQty,
                        ' so that check runs with both values ready.
                        MTN = "Y"
                        Text = " *********  系統開啟檔案 [4] ************"
                        OpenRs4()
                    End If
                    PkInvChkQty()
                    ' PIPFT and PRCADJ stop after the quantity check and never reach PkInvPrtKind.
                    If PRTFORM = "PIPFT" Then
                        Exit Sub
                    End If
                    If PRTFORM = "PRCADJ" Then
                        Exit Sub
                    End If
                    PkInvPrtKind()
                End If
            Else
                ' Under ADVFA, an Rs1 with no rows shows a message and closes the form. It then
                ' returns to EXPALL in the same way as the empty-batch case above.
                If Rs1.RecordCount > 0 Then
                    PkInvPrtKind()
                Else
                    MsgBox("此批沒有出任何貨 !!!!")
                    Me.Close()
                    If PIQT = "CMB" Then
                    Else
                        Cmd0Trn = "2"
                        EXPALL.Show()
                    End If
                    Exit Sub
                End If

            End If
        End If
    End Sub

End Class
