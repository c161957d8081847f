' Loads the current batch record from Rs2 into this form's text boxes, then passes control to the
' checking and printing routines chosen by PRTFORM and FALST. BatchFIleChoose runs first and can
' cancel everything. Otherwise null fields of the Rs2 row are filled in and saved, header figures
' are copied into shared variables, and the shipping marks, description lines, terms or shipping
' details and the OLN lines are shown, with a layout that depends on PRTFORM. For CaseType "RT"
' the terms come from the PIRECORD table and are written back to Rs2. OpenRs1 then loads the batch
' detail, and an empty batch closes the form before any check or print routine is called.
Imports ADODB
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    Sub PkInPiRcChk()
        ' BatchFIleChoose reports cancellation through DontDoNow. On "Y" the recordsets and
        ' connections are closed, the flag is cleared so the next run is not also aborted, and
        ' control returns to the EXPALL form.
        BatchFIleChoose()
        If DontDoNow = "Y" Then
            CloseRsConn()
            DontDoNow = ""
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If
        ' Everything below runs only when Rs2 is positioned on a record. At end of file the method
        ' returns without touching the form.
        If Rs2.EOF = False Then
            Dim I As Integer
            ' Every null field of the current row is replaced and saved at once: ADO type 202
            ' (adVarWChar) becomes an empty string and every other type becomes 0. Because of this
            ' pass, later Trim calls such as those on TERM1 to TERM6 do not meet a DBNull, and the
            ' stored record itself is changed.
            For I = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(I).Value) Then
                    If Rs2.Fields(I).Type = 202 Then
                        Rs2.Fields(I).Value = "" : Else : Rs2.Fields(I).Value = 0
                    End If : Rs2.Update()
                End If
            Next I
            ' The batch number PINO is copied into several shared variables. The rates, profit,
            ' freight and dealer figures below are kept as raw field values for the routines
            ' called at the end.
            Cmb1stPINO = PINO : OPINO = PINO : OPINO2 = PINO
            PPINO = PINO : MCSTM = Trim(Rs2.Fields("TLE").Value)
            MCNTY = Trim(Rs2.Fields("COUNTRY").Value)
            MRATE = Rs2.Fields("RATE").Value : MQRAT = Rs2.Fields("QRAT").Value
            MPFT = Rs2.Fields("QPFT").Value : MDCI = Rs2.Fields("AM").Value
            MCAC = Rs2.Fields("QCAC").Value : MFRT = Rs2.Fields("FREIGHT").Value
            MDLR = Rs2.Fields("QDLR").Value
            If IsDBNull(Rs2.Fields("ACODR")) Then
                MACODR = "" : Else : MACODR = Rs2.Fields("ACODR").Value
            End If
            If IsDBNull(Rs2.Fields("OTRODR")) Then
                MOTODR = "" : Else : MOTODR = Rs2.Fields("OTRODR").Value
            End If

            ' A blank SHMK gives FRTCAC "2" when Version is "CN" and "1" otherwise. A non-blank
            ' SHMK is used exactly as stored.
            If Trim(Rs2.Fields("SHMK").Value) = "" Then
                If Version = "CN" Then
                    FRTCAC = "2"
                Else
                    FRTCAC = "1"
                End If
            Else
                FRTCAC = Rs2.Fields("SHMK").Value
            End If
            For I = 0 To 9
                ' Format(I + 1, "##") drops leading zeros, so the loop reads SHMK1 to SHMK10 and
                ' SDMK1 to SDMK10. "Text8" & I + 10 adds before concatenating, so I = 0 fills
                ' Text80 and Text810, and I = 9 fills Text89 and Text819.
                SHMRK = "SHMK" + Format(I + 1, "##") : SDMRK = "SDMK" + Format(I + 1, "##")
                If IsDBNull(Rs2.Fields(SHMRK)) = False And Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                    Me.Controls("Text8" & I).Text = Rs2.Fields(SHMRK).Value
                Else : Me.Controls("Text8" & I).Text = ""
                End If
                If IsDBNull(Rs2.Fields(SDMRK)) = False And Trim(Rs2.Fields(SDMRK).Value) <> "" Then
                    Me.Controls("Text8" & I + 10).Text = Rs2.Fields(SDMRK).Value
                Else : Me.Controls("Text8" & I + 10).Text = ""
                End If
            Next I
            ' The limits are set after the text has been loaded. A TextBox MaxLength only
            ' restricts what the user types and does not cut text already assigned, so a longer
            ' stored mark still shows in full.
            Text80.MaxLength = 30 : Text81.MaxLength = 30 : Text82.MaxLength = 30 : Text83.MaxLength = 30 : Text84.MaxLength = 30 : Text85.MaxLength = 30
            Text86.MaxLength = 30 : Text87.MaxLength = 30 : Text88.MaxLength = 30 : Text89.MaxLength = 30 : Text810.MaxLength = 20 : Text811.MaxLength = 20
            Text812.MaxLength = 20 : Text813.MaxLength = 20 : Text814.MaxLength = 20 : Text815.MaxLength = 20 : Text816.MaxLength = 20 : Text817.MaxLength = 20
            Text818.MaxLength = 20 : Text819.MaxLength = 20
            ' DESA to DESF fill Text820, Text821 and Text8102 to Text8105, each capped at 80
            ' characters. Each value is also mirrored into Text70 to Text75 in the same order.
            If IsDBNull(Rs2.Fields("DESA").Value) = False And Trim(Rs2.Fields("DESA").Value) <> "" Then
                Text820.Text = Rs2.Fields("DESA").Value : Else : Text820.Text = ""
            End If : Text820.MaxLength = 80 : Text70.Text = Text820.Text
            If IsDBNull(Rs2.Fields("DESB").Value) = False And Trim(Rs2.Fields("DESB").Value) <> "" Then
                Text821.Text = Rs2.Fields("DESB").Value : Else : Text821.Text = ""
            End If : Text821.MaxLength = 80 : Text71.Text = Text821.Text
            If IsDBNull(Rs2.Fields("DESC").Value) = False And Trim(Rs2.Fields("DESC").Value) <> "" Then
                Text8102.Text = Rs2.Fields("DESC").Value : Else : Text8102.Text = ""
            End If : Text8102.MaxLength = 80 : Text72.Text = Text8102.Text
            If IsDBNull(Rs2.Fields("DESD").Value) = False And Trim(Rs2.Fields("DESD").Value) <> "" Then
                Text8103.Text = Rs2.Fields("DESD").Value : Else : Text8103.Text = ""
            End If : Text8103.MaxLength = 80 : Text73.Text = Text8103.Text
            If IsDBNull(Rs2.Fields("DESE").Value) = False And Trim(Rs2.Fields("DESE").Value) <> "" Then
                Text8104.Text = Rs2.Fields("DESE").Value : Else : Text8104.Text = ""
            End If : Text8104.MaxLength = 80 : Text74.Text = Text8104.Text
            If IsDBNull(Rs2.Fields("DESF").Value) = False And Trim(Rs2.Fields("DESF").Value) <> "" Then
                Text8105.Text = Rs2.Fields("DESF").Value : Else : Text8105.Text = ""
            End If : Text8105.MaxLength = 80 : Text75.Text = Text8105.Text
            If PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "MEXICOPI" Then
                Label10.Text = "交貨期間:" : Label11.Text = "付款條件:" : Label12.Text = "包裝方式:" : Label13.Text = "附註 1 行:" : Label14.Text = "附註 2 行:"
                If IsDBNull(Rs2.Fields("INDT")) = False And Trim(Rs2.Fields("INDT").Value) <> "" Then
                    Text822.Text = Rs2.Fields("INDT").Value : Else : Text822.Text = ""
                End If : Text822.MaxLength = 30
                ' A blank TERM1, TERM2 or TERM3 gets a fixed English default wording, while a
                ' blank TERM4 to TERM6 stays empty.
                If Trim(Rs2.Fields("TERM1").Value) <> "" Then
                    Text823.Text = Rs2.Fields("TERM1").Value : Else : Text823.Text = "WITHIN   DAYS AFTER RECEIPT OF YOUR L/C."
                End If : Text823.MaxLength = 80
                If Trim(Rs2.Fields("TERM2").Value) <> "" Then
                    Text824.Text = Rs2.Fields("TERM2").Value : Else : Text824.Text = "BY IRREVOCABLE L/C AT SIGHT IN OUR FAVOR."
                End If : Text824.MaxLength = 80
                If Trim(Rs2.Fields("TERM3").Value) <> "" Then
                    Text825.Text = Rs2.Fields("TERM3").Value : Else : Text825.Text = "BY STANDARD EXPORTING PACKING."
                End If : Text825.MaxLength = 80
                If Trim(Rs2.Fields("TERM4").Value) <> "" Then
                    Text826.Text = Rs2.Fields("TERM4").Value : Else : Text826.Text = ""
                End If : Text826.MaxLength = 80
                If Trim(Rs2.Fields("TERM5").Value) <> "" Then
                    Text827.Text = Rs2.Fields("TERM5").Value : Else : Text827.Text = ""
                End If : Text827.MaxLength = 80
                If Trim(Rs2.Fields("TERM6").Value) <> "" Then
                    Text828.Text = Rs2.Fields("TERM6").Value : Else : Text828.Text = ""
                End If : Text828.MaxLength = 80
                ' The customer name prefers LCCSTM and falls back to CUSTOMER. The three address
                ' lines follow the same pattern: LCADA then ADDRESS, LCADB then CITY, LCADC then
                ' ADDR2. Text832 is cleared because this layout has no L/C line.
                If IsDBNull(Rs2.Fields("LCCSTM")) = False And Trim(Rs2.Fields("LCCSTM").Value) <> "" Then
                    Text829.Text = Rs2.Fields("LCCSTM").Value
                Else : If IsDBNull(Rs2.Fields("CUSTOMER")) = False And Trim(Rs2.Fields("CUSTOMER").Value) <> "" Then
                        Text829.Text = Rs2.Fields("CUSTOMER").Value : Else : Text829.Text = ""
                    End If
                End If : Text829.MaxLength = 60
                If IsDBNull(Rs2.Fields("LCADA")) = False And Trim(Rs2.Fields("LCADA").Value) <> "" Then
                    Text830.Text = Rs2.Fields("LCADA").Value
                Else : If IsDBNull(Rs2.Fields("ADDRESS")) = False And Trim(Rs2.Fields("ADDRESS").Value) <> "" Then
                        Text830.Text = Rs2.Fields("ADDRESS").Value : Else : Text830.Text = ""
                    End If
                End If : Text830.MaxLength = 60
                If IsDBNull(Rs2.Fields("LCADB")) = False And Trim(Rs2.Fields("LCADB").Value) <> "" Then
                    Text831.Text = Rs2.Fields("LCADB").Value
                Else : If IsDBNull(Rs2.Fields("CITY")) = False And Trim(Rs2.Fields("CITY").Value) <> "" Then
                        Text831.Text = Rs2.Fields("CITY").Value : Else : Text831.Text = ""
                    End If
                End If : Text831.MaxLength = 60
                If IsDBNull(Rs2.Fields("LCADC")) = False And Trim(Rs2.Fields("LCADC").Value) <> "" Then
                    Text8101.Text = Rs2.Fields("LCADC").Value
                Else : If IsDBNull(Rs2.Fields("ADDR2")) = False And Trim(Rs2.Fields("ADDR2").Value) <> "" Then
                        Text8101.Text = Rs2.Fields("ADDR2").Value : Else : Text8101.Text = ""
                    End If
                End If : Text8101.MaxLength = 60
                Text832.Text = "" : Text832.MaxLength = 60
            Else
                ' The shipping layout puts INDT, SHDT, VESSEL, SHPRT and DESTN in Text822 to
                ' Text826. The customer and address block therefore moves to Text827, Text828,
                ' Text829 and Text8101, with the same fallbacks as the proforma layout.
                If IsDBNull(Rs2.Fields("INDT")) = False And Trim(Rs2.Fields("INDT").Value) <> "" Then
                    Text822.Text = Rs2.Fields("INDT").Value : Else : Text822.Text = ""
                End If : Text822.MaxLength = 30
                If IsDBNull(Rs2.Fields("SHDT")) = False And Trim(Rs2.Fields("SHDT").Value) <> "" Then
                    Text823.Text = Rs2.Fields("SHDT").Value : Else : Text823.Text = ""
                End If : Text823.MaxLength = 14
                If IsDBNull(Rs2.Fields("VESSEL")) = False And Trim(Rs2.Fields("VESSEL").Value) <> "" Then
                    Text824.Text = Rs2.Fields("VESSEL").Value : Else : Text824.Text = ""
                End If : Text824.MaxLength = 50
                If IsDBNull(Rs2.Fields("SHPRT")) = False And Trim(Rs2.Fields("SHPRT").Value) <> "" Then
                    Text825.Text = Rs2.Fields("SHPRT").Value : Else : Text825.Text = ""
                End If : Text825.MaxLength = 30
                If IsDBNull(Rs2.Fields("DESTN")) = False And Trim(Rs2.Fields("DESTN").Value) <> "" Then
                    Text826.Text = Rs2.Fields("DESTN").Value : Else : Text826.Text = ""
                End If : Text826.MaxLength = 50
                If IsDBNull(Rs2.Fields("LCCSTM")) = False And Trim(Rs2.Fields("LCCSTM").Value) <> "" Then
                    Text827.Text = Rs2.Fields("LCCSTM").Value
                Else : If IsDBNull(Rs2.Fields("CUSTOMER")) = False And Trim(Rs2.Fields("CUSTOMER").Value) <> "" Then
                        Text827.Text = Rs2.Fields("CUSTOMER").Value : Else : Text827.Text = ""
                    End If
                End If : Text827.MaxLength = 60
                If IsDBNull(Rs2.Fields("LCADA")) = False And Trim(Rs2.Fields("LCADA").Value) <> "" Then
                    Text828.Text = Rs2.Fields("LCADA").Value
                Else : If IsDBNull(Rs2.Fields("ADDRESS")) = False And Trim(Rs2.Fields("ADDRESS").Value) <> "" Then
                        Text828.Text = Rs2.Fields("ADDRESS").Value : Else : Text828.Text = ""
                    End If
                End If : Text828.MaxLength = 60
                If IsDBNull(Rs2.Fields("LCADB")) = False And Trim(Rs2.Fields("LCADB").Value) <> "" Then
                    Text829.Text = Rs2.Fields("LCADB").Value
                Else : If IsDBNull(Rs2.Fields("CITY")) = False And Trim(Rs2.Fields("CITY").Value) <> "" Then
                        Text829.Text = Rs2.Fields("CITY").Value : Else : Text829.Text = ""
                    End If
                End If : Text829.MaxLength = 60
                If IsDBNull(Rs2.Fields("LCADC")) = False And Trim(Rs2.Fields("LCADC").Value) <> "" Then
                    Text8101.Text = Rs2.Fields("LCADC").Value
                Else : If IsDBNull(Rs2.Fields("ADDR2")) = False And Trim(Rs2.Fields("ADDR2").Value) <> "" Then
                        Text8101.Text = Rs2.Fields("ADDR2").Value : Else : Text8101.Text = ""
                    End If
                End If : Text8101.MaxLength = 60
                ' A blank LIDMK puts the fixed L/C caption text into Text830 to Text832. Otherwise
                ' those boxes show the L/C number, opening date and issuing bank from LCID, LCOPDT
                ' and LCBK.
                If IsDBNull(Rs2.Fields("LIDMK")) Or Trim(Rs2.Fields("LIDMK").Value) = "" Then              'L/C INFOMATION LABEL
                    Text830.Text = "DRAWN UNDER L/C NO. " : Text831.Text = "DATED " : Text832.Text = "ISSUED BY "  'TEXT OF LABEL
                Else
                    If IsDBNull(Rs2.Fields("LCID")) = False And Trim(Rs2.Fields("LCID").Value) <> "" Then
                        Text830.Text = Rs2.Fields("LCID").Value : Else : Text830.Text = ""
                    End If
                    If IsDBNull(Rs2.Fields("LCOPDT")) = False And Trim(Rs2.Fields("LCOPDT").Value) <> "" Then
                        Text831.Text = Rs2.Fields("LCOPDT").Value : Else : Text831.Text = ""
                    End If
                    If IsDBNull(Rs2.Fields("LCBK")) = False And Trim(Rs2.Fields("LCBK").Value) <> "" Then
                        Text832.Text = Rs2.Fields("LCBK").Value : Else : Text832.Text = ""
                    End If
                End If : Text830.MaxLength = 55 : Text831.MaxLength = 51 : Text832.MaxLength = 55
            End If
            ' Format(I - 22, "##") maps I = 33 to OLN11 and I = 72 to OLN50. Forty lines fill
            ' Text833 to Text872, and each is limited to 80 typed characters.
            For I = 33 To 72
                SHMRK = "OLN" + Format(I - 22, "##")
                If IsDBNull(Rs2.Fields(SHMRK)) = False And Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                    Me.Controls("Text8" & I).Text = Rs2.Fields(SHMRK).Value
                Else : Me.Controls("Text8" & I).Text = ""
                End If
            Next I
            Text833.MaxLength = 80 : Text834.MaxLength = 80 : Text835.MaxLength = 80 : Text836.MaxLength = 80 : Text837.MaxLength = 80
            Text838.MaxLength = 80 : Text839.MaxLength = 80 : Text840.MaxLength = 80 : Text841.MaxLength = 80 : Text842.MaxLength = 80
            Text843.MaxLength = 80 : Text844.MaxLength = 80 : Text845.MaxLength = 80 : Text846.MaxLength = 80 : Text847.MaxLength = 80
            Text848.MaxLength = 80 : Text849.MaxLength = 80 : Text850.MaxLength = 80 : Text851.MaxLength = 80 : Text852.MaxLength = 80
            Text853.MaxLength = 80 : Text854.MaxLength = 80 : Text855.MaxLength = 80 : Text856.MaxLength = 80 : Text857.MaxLength = 80
            Text858.MaxLength = 80 : Text859.MaxLength = 80 : Text860.MaxLength = 80 : Text861.MaxLength = 80 : Text862.MaxLength = 80
            Text863.MaxLength = 80 : Text864.MaxLength = 80 : Text865.MaxLength = 80 : Text866.MaxLength = 80 : Text867.MaxLength = 80
            Text868.MaxLength = 80 : Text869.MaxLength = 80 : Text870.MaxLength = 80 : Text871.MaxLength = 80 : Text872.MaxLength = 80
            ' Label30 to Label320 (21 labels) are hidden for every form before printing starts.
            For I = 0 To 20
                Me.Controls("Label3" & I).Visible = False
            Next I
            ' Only these forms load the terms block: TERMS, PTERM, UDLR (default "U. S. DOLLARS ")
            ' and LSTRM go into Text873 to Text876. This is followed by six extra-charge and six
            ' deduction pairs.
            If PRTFORM = "INPRNT" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SKINVSP" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
                If IsDBNull(Rs2.Fields("TERMS")) = False And Trim(Rs2.Fields("TERMS").Value) <> "" Then
                    Text873.Text = Rs2.Fields("TERMS").Value : Else : Text873.Text = ""
                End If : Text873.MaxLength = 30
                If IsDBNull(Rs2.Fields("PTERM")) = False And Trim(Rs2.Fields("PTERM").Value) <> "" Then
                    Text874.Text = Rs2.Fields("PTERM").Value : Else : Text874.Text = ""
                End If : Text874.MaxLength = 30
                If IsDBNull(Rs2.Fields("UDLR")) = False And Trim(Rs2.Fields("UDLR").Value) <> "" Then
                    Text875.Text = Rs2.Fields("UDLR").Value : Else : Text875.Text = "U. S. DOLLARS "
                End If : Text875.MaxLength = 18
                If IsDBNull(Rs2.Fields("LSTRM")) = False And Trim(Rs2.Fields("LSTRM").Value) <> "" Then
                    Text876.Text = Rs2.Fields("LSTRM").Value : Else : Text876.Text = ""
                End If : Text876.MaxLength = 62
                Dim J As Integer
                For J = 1 To 6
                    SHMRK = "OTPI" + Format(J, "##") : SDMRK = "OTPIA" + Format(J, "##")
                    If IsDBNull(Rs2.Fields(SHMRK)) = False And Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                        ' Each OTPI pair takes two consecutive boxes: J = 1 fills Text877 (text)
                        ' and Text878 (amount), and J = 6 fills Text887 and Text888. A null or
                        ' zero amount shows as 0.
                        Me.Controls("Text8" & 2 * J - 1 + 76).Text = Rs2.Fields(SHMRK).Value
                    Else : Me.Controls("Text8" & 2 * J - 1 + 76).Text = ""
                    End If
                    If IsDBNull(Rs2.Fields(SDMRK)) = False And Rs2.Fields(SDMRK).Value <> 0 Then
                        Me.Controls("Text8" & 2 * J + 76).Text = Rs2.Fields(SDMRK).Value
                    Else : Me.Controls("Text8" & 2 * J + 76).Text = 0
                    End If
                Next J
                For J = 1 To 6
                    SHMRK = "OTDI" + Format(J, "##") : SDMRK = "OTDIA" + Format(J, "##")
                    If IsDBNull(Rs2.Fields(SHMRK)) = False And Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                        ' The OTDI pairs continue the numbering at 88: J = 1 fills Text889 and
                        ' Text890, and J = 6 fills Text899 and Text8100.
                        Me.Controls("Text8" & 2 * J - 1 + 88).Text = Rs2.Fields(SHMRK).Value
                    Else : Me.Controls("Text8" & 2 * J - 1 + 88).Text = ""
                    End If
                    If IsDBNull(Rs2.Fields(SDMRK)) = False And Rs2.Fields(SDMRK).Value <> 0 Then
                        Me.Controls("Text8" & 2 * J + 88).Text = Rs2.Fields(SDMRK).Value
                    Else : Me.Controls("Text8" & 2 * J + 88).Text = 0
                    End If
                Next J
            End If
            ' For CaseType "RT", TERMS and PTERM are looked up in PIRECORD by PINO. If no record
            ' is found, Text873 and Text874 keep whatever they already held, and that text is then
            ' trimmed and saved into Rs2 either way.
            If CaseType = "RT" Then
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    ' Outside the LOCAL and AZURE modes a private Jet connection with the database
                    ' password is opened and closed here. In those two modes the recordset is
                    ' opened on TempConn after CheckDbConnecting, and that connection is left
                    ' open.
                    Mdb9 = OperDir + "PIRECORD.MDB;" : Conn9 = New Connection() : Rs9 = New Recordset()
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb9 + "Jet OLEDB:Database Password=" + PSWD + ";")
                    ' Seek needs a server-side cursor, a table opened with adCmdTableDirect and an
                    ' Index set before Open. Lock type 3 is optimistic locking. RsOp9 stays "Y"
                    ' while Rs9 is open and returns to "N" once it is closed.
                    Rs9.CursorLocation = CursorLocationEnum.adUseServer
                    SqlString9 = "PIRECORD" : Rs9.Index = "PINUMBER"
                    Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, 3, CommandTypeEnum.adCmdTableDirect) : RsOp9 = "Y"
                Else
                    TempMdb = OperDir + "PIRECORD.MDB" : TempsqlStr = "PIRECORD" : CheckDbConnecting()
                    Rs9 = New Recordset() : Rs9.CursorLocation = CursorLocationEnum.adUseServer
                    Rs9.Index = "PINUMBER" : Rs9.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, 3, CommandTypeEnum.adCmdTableDirect) : RsOp9 = "Y"
                End If
                Rs9.Seek(PINO)
                If Rs9.EOF = False Then
                    If IsDBNull(Rs9.Fields("TERMS")) = False And Trim(Rs9.Fields("TERMS").Value) <> "" Then
                        Text873.Text = Rs9.Fields("TERMS").Value
                    Else : Text873.Text = ""
                    End If : If IsDBNull(Rs9.Fields("PTERM")) = False And Trim(Rs9.Fields("PTERM").Value) <> "" Then
                        Text874.Text = Rs9.Fields("PTERM").Value
                    Else : Text874.Text = ""
                    End If
                End If : Rs9.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn9.Close()
                RsOp9 = "N"
                Rs2.Fields("TERMS").Value = Trim(Text873.Text) : Rs2.Fields("PTERM").Value = Trim(Text874.Text) : Rs2.Update()
            End If
            ' The form caption shows a "system opening file [1]" status while OpenRs1 loads the
            ' batch detail that every check below reads.
            Text = " *********  系統開啟檔案 [1] ************" : OpenRs1()
            ' A batch is treated as empty when Rs1 holds no record, or one whose Q is 0. When PIQT is
            ' "CMB", the form only closes and EXPALL is not reopened.
            If Rs1.RecordCount = 0 OrElse (Rs1.RecordCount = 1 AndAlso Rs1.Fields("Q").Value = 0) Then
                ' Connections are closed before the "this packing batch has no data" message
                ' appears and the form closes.
                CloseRsConn()
                MsgBox("此批裝箱單沒有任何資料 !!!!!!!") : Me.Close()
                If PIQT = "CMB" Then
                Else : Cmd0Trn = "2" : EXPALL.Show()
                End If : Exit Sub
            End If
            ' ADVFA skips the quantity checks entirely. When FALST is "Y", PkInvChkAll replaces
            ' the whole chain. Otherwise the listed forms set MTN to "Y" and open Rs4 before
            ' PkInvChkQty, and PkInvPrtKind then runs unless the form is PIPFT or PRCADJ. For
            ' example, PRCADJ opens Rs4 and checks quantities but does not print, while PIPFT only
            ' checks quantities.
            If PRTFORM <> "ADVFA" Then
                If FALST = "Y" Then
                    PkInvChkAll()
                Else
                    If PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "HKSINV" Or PRTFORM = "SKINVSP" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
                        MTN = "Y" : Text = " *********  系統開啟檔案 [4] ************" : OpenRs4()
                    End If : PkInvChkQty()
                    If PRTFORM = "PIPFT" Then
                    Else
                        If PRTFORM = "PRCADJ" Then
                        Else : PkInvPrtKind()
                        End If
                    End If
                End If
            Else
                ' For ADVFA a non-empty Rs1 goes straight to PkInvPrtKind. Otherwise a "no goods
                ' shipped in this batch" message closes the form, and EXPALL is reopened with
                ' Cmd0Trn "2" unless PIQT is "CMB".
                If Rs1.RecordCount > 0 Then : PkInvPrtKind()
                Else
                    MsgBox("此批沒有出任何貨 !!!!") : Me.Close()
                    If PIQT = "CMB" Then
                    Else : Cmd0Trn = "2" : EXPALL.Show()
                    End If : Exit Sub
                End If
            End If
        End If
    End Sub
End Class
