' Fills this print-setup form from the current Rs2 record and then hands control to the checking
' and printing routines. BatchFIleChoose positions Rs2, null fields are filled and written back,
' header values go into shared M* variables, and the numbered Text8xx boxes are loaded, with
' PRTFORM choosing which fields and defaults go into Text822 to Text832 and whether the terms and
' charge boxes are filled. For CaseType "RT", terms from the PIRECORD table replace the shown ones
' and are saved to Rs2. OpenRs1 then loads Rs1; an empty result closes the form, otherwise
' PkInvChkAll, or PkInvChkQty and PkInvPrtKind, run as PRTFORM and FALST decide.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    Sub PkInPiRcChk()
        '***********************************************
        ' 自批號檔讀入有關資料
        '***********************************************
        '讀入裝箱單資料---->顯示在畫面上
        '***********************************************
        '# RS2 - PKPl
        BatchFIleChoose()
        Dim I As Integer
        ' Everything below runs only when BatchFIleChoose leaves Rs2 on a record; at EOF the form
        ' gets no data and no routine after this is called.
        If Not Rs2.EOF Then         '############
            If I <= 20 Then
                Controls("Label3" & I).Visible = False
                Controls("Text3" & I).Visible = False
            End If
            ' Each null field of the current record gets a blank or zero value and the record is
            ' written back at once, so the stored record no longer holds nulls in those fields.
            For I = 0 To Rs2.Fields.Count - 1
                If IsDBNull(Rs2.Fields(I).Value) Then
                    ' 202 is ADO's adVarWChar, a Unicode string field; every other type, numeric
                    ' or not, is given 0.
                    If Rs2.Fields(I).Type = 202 Then ' Field Is String
                        Rs2.Fields(I).Value = ""   ' Assign ZLS
                    Else
                        Rs2.Fields(I).Value = 0
                    End If
                    Rs2.Update()
                End If
            Next
            '---------------------------判斷第一筆Record主檔號PiNo----------------------------------------------------------
            Cmb1stPino = PINO
            OPINO = PINO
            OPINO2 = PINO
            PPINO = PINO
            ' Header values are cached in shared M* variables here, after the null fill above, so
            ' numeric ones read 0 rather than DBNull when the field was empty.
            MCSTM = Trim(Rs2.Fields("TLE").Value)
            MCNTY = Trim(Rs2.Fields("COUNTRY").Value)
            MRATE = Rs2.Fields("RATE").Value
            MQRAT = Rs2.Fields("QRAT").Value
            MPFT = Rs2.Fields("QPFT").Value
            MDCI = Rs2.Fields("AM").Value
            MCAC = Rs2.Fields("QCAC").Value
            MFRT = Rs2.Fields("FREIGHT").Value
            MDLR = Rs2.Fields("QDLR").Value
            ' ACODR and OTRODR are checked for null again because they may hold types the fill
            ' loop set to 0; a null becomes an empty string.
            If IsDBNull(Rs2.Fields("ACODR").Value) Then
                MACODR = ""
            Else
                MACODR = Rs2.Fields("ACODR").Value
            End If
            If IsDBNull(Rs2.Fields("OTRODR").Value) Then
                MOTODR = ""
            Else
                MOTODR = Rs2.Fields("OTRODR").Value
            End If
            ' A blank SHMK gives the code "2" when Version is "CN" and "1" otherwise; any other
            ' value is used as it stands.
            If Trim(Rs2.Fields("SHMK").Value) = "" Then
                If Version = "CN" Then FRTCAC = "2" Else FRTCAC = "1"
            Else
                FRTCAC = Rs2.Fields("SHMK").Value
            End If
            ' Format(I + 1, "##") yields "1" to "10" with no leading zero, so the fields are SHMK1
            ' to SHMK10 and SDMK1 to SDMK10.
            For I = 0 To 9
                SHMRK = "SHMK" & Format(I + 1, "##")
                SDMRK = "SDMK" & Format(I + 1, "##")
                If Not IsDBNull(Rs2.Fields(SHMRK)) And Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                    Controls("Text8" & I).Text = Rs2.Fields(SHMRK).Value
                Else
                    Controls("Text8" & I).Text = ""
                End If
                If Not IsDBNull(Rs2.Fields(SDMRK)) And Trim(Rs2.Fields(SDMRK).Value) <> "" Then
                    ' The + binds before &, so for I = 0 the name is "Text8" & 10, that is
                    ' Text810; the SDMK values fill Text810 to Text819 while SHMK fills Text80 to
                    ' Text89.
                    Controls("Text8" & I + 10).Text = Rs2.Fields(SDMRK).Value
                Else
                    Controls("Text8" & I + 10).Text = ""
                End If
            Next I
            ' DESA and DESB go to Text820 and Text821 for every PRTFORM.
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
            ' For the PI, quotation and price-list forms the boxes Text822 to Text828 mean
            ' delivery period, payment terms, packing and two note lines, so the labels are
            ' renamed to match.
            If PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
                Label10.Text = "交貨期間:"
                Label11.Text = "付款條件:"
                Label12.Text = "包裝方式:"
                Label13.Text = "附註 1 行:"
                Label14.Text = "附註 2 行:"
                If Not IsDBNull(Rs2.Fields("INDT")) And Trim(Rs2.Fields("INDT").Value) <> "" Then
                    Text822.Text = Rs2.Fields("INDT").Value
                Else
                    Text822.Text = ""
                End If
                ' Blank TERM1 to TERM3 get fixed English default sentences; blank TERM4 to TERM6
                ' stay empty.
                If Trim(Rs2.Fields("TERM1").Value) <> "" Then
                    Text823.Text = Rs2.Fields("TERM1").Value
                Else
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
                ' The L/C name and address lines win; when one is blank its plain customer field
                ' is used instead, e.g. blank LCADA with a filled ADDRESS shows ADDRESS in
                ' Text830.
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
                ' Text832 is used only by the L/C issuer line of the other layout, so it is
                ' cleared here.
                Text832.Text = ""
            Else
                ' All other forms use Text822 to Text826 for shipping data (INDT, SHDT, VESSEL,
                ' SHPRT, DESTN) and move the name and address one box up, to Text827 to Text829
                ' and Text8101.
                If Not IsDBNull(Rs2.Fields("INDT")) And Trim(Rs2.Fields("INDT").Value) <> "" Then
                    Text822.Text = Rs2.Fields("INDT").Value
                Else
                    Text822.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("SHDT").Value) And Trim(Rs2.Fields("SHDT").Value) <> "" Then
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
                '   Text830 L/C NO : Text831 Dated : Text832 Issued by
                If IsDBNull(Rs2.Fields("LIDMK")) Or Trim(Rs2.Fields("LIDMK").Value) = "" Then
                    ' With LIDMK blank the three L/C boxes get label prefixes only; with LIDMK set
                    ' they hold the stored L/C number, date and bank, blank where those are empty.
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
            ' Text833 to Text872 take OLN11 to OLN50, since Format(I - 22, "##") turns I = 33 into
            ' "11" and I = 72 into "50".
            For I = 33 To 72
                SHMRK = "OLN" & Format(I - 22, "##")
                ' A stored value of exactly "TextBox1" is treated as blank and clears the box.
                If Not IsDBNull(Rs2.Fields(SHMRK)) And Trim(Rs2.Fields(SHMRK).Value) <> "" And Trim(Rs2.Fields(SHMRK).Value) <> "TextBox1" Then
                    Controls("Text8" & I).Text = Rs2.Fields(SHMRK).Value
                Else
                    Controls("Text8" & I).Text = ""
                End If
            Next
            ' This list is wider than the one above: it adds the invoice forms and a few others,
            ' which get the terms and extra charge lines but keep the shipping layout.
            If PRTFORM = "ORINGIN" Or PRTFORM = "NCMINV" Or PRTFORM = "INPRNT" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
                If Not IsDBNull(Rs2.Fields("TERMS").Value) And Trim(Rs2.Fields("TERMS").Value) <> "" Then
                    Text873.Text = Rs2.Fields("TERMS").Value
                Else
                    Text873.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("PTERM").Value) And Trim(Rs2.Fields("PTERM").Value) <> "" Then
                    Text874.Text = Rs2.Fields("PTERM").Value
                Else
                    Text874.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("UDLR").Value) And Trim(Rs2.Fields("UDLR").Value) <> "" Then
                    Text875.Text = Rs2.Fields("UDLR").Value
                Else
                    ' A blank currency line defaults to "U. S. DOLLARS " with its trailing space.
                    Text875.Text = "U. S. DOLLARS "
                End If
                If Not IsDBNull(Rs2.Fields("LSTRM").Value) And Trim(Rs2.Fields("LSTRM").Value) <> "" Then
                    Text876.Text = Rs2.Fields("LSTRM").Value
                Else
                    Text876.Text = ""
                End If

                ' Each of the six charge lines takes two boxes: the text in the odd box 2*I-1+76
                ' and the amount in the even box 2*I+76, so I = 1 gives Text877 and Text878 and I
                ' = 6 gives Text887 and Text888.
                For I = 1 To 6
                    SHMRK = "OTPI" & Format(I, "##")
                    SDMRK = "OTPIA" & Format(I, "##")
                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) And Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                        Controls("Text8" & 2 * I - 1 + 76).Text = Rs2.Fields(SHMRK).Value
                    Else
                        Controls("Text8" & 2 * I - 1 + 76).Text = ""
                    End If
                    ' Amounts are compared with 0 rather than "", so a null or zero amount shows
                    ' the text "0".
                    If Not IsDBNull(Rs2.Fields(SDMRK).Value) And Rs2.Fields(SDMRK).Value <> 0 Then
                        Controls("Text8" & 2 * I + 76).Text = Rs2.Fields(SDMRK).Value
                    Else
                        Controls("Text8" & 2 * I + 76).Text = 0
                    End If
                Next I
                ' The OTDI lines follow the same pairing from 88: I = 1 gives Text889 and Text890,
                ' I = 6 gives Text899 and Text8100, just below Text8101 used for the address.
                For I = 1 To 6
                    SHMRK = "OTDI" & Format(I, "##")
                    SDMRK = "OTDIA" & Format(I, "##")
                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) And Trim(Rs2.Fields(SHMRK).Value) <> "" Then
                        Controls("Text8" & 2 * I - 1 + 88).Text = Rs2.Fields(SHMRK).Value
                    Else
                        Controls("Text8" & 2 * I - 1 + 88).Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields(SDMRK).Value) And Rs2.Fields(SDMRK).Value <> 0 Then
                        Controls("Text8" & 2 * I + 88).Text = Rs2.Fields(SDMRK).Value
                    Else
                        Controls("Text8" & 2 * I + 88).Text = 0
                    End If
                Next I
            End If
            If CaseType = "RT" Then
                ' Outside the LOCAL and AZURE modes the routine opens and owns its own connection
                ' to PIRECORD.MDB; in those modes it reuses TempConn after CheckDbConnecting and
                ' does not close it.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Mdb9 = OperDir & "PIRECORD.MDB;"
                    Conn9 = New ADODB.Connection
                    Rs9 = New ADODB.Recordset
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    ' Seek needs a server-side cursor, a table opened with adCmdTableDirect and an
                    ' Index set before Open; PINUMBER is the index searched.
                    Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    SqlString9 = "PIRECORD"
                    Rs9.Index = "PINUMBER"
                    Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    ' RsOp9 marks Rs9 as open and is set back to "N" once it is closed below.
                    RsOp9 = "Y"
                Else
                    TempMdb = OperDir & "PIRECORD.MDB"
                    TempsqlStr = "PIRECORD"
                    CheckDbConnecting()

                    Rs9 = New ADODB.Recordset
                    Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs9.Index = "PINUMBER"
                    Rs9.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp9 = "Y"

                End If
                ' The key used is ExpTableStru.PINO, not the PINO read above.
                Rs9.Seek(ExpTableStru.PINO, ADODB.SeekEnum.adSeekFirstEQ)
                ' When a PIRECORD row is found its TERMS and PTERM replace what the batch record
                ' showed, blank values included; when none is found the boxes keep their earlier
                ' text.
                If Not Rs9.EOF Then
                    If Not IsDBNull(Rs9.Fields("TERMS").Value) And Trim(Rs9.Fields("TERMS").Value) <> "" Then
                        Text873.Text = Rs9.Fields("TERMS").Value
                    Else
                        Text873.Text = ""
                    End If
                    If Not IsDBNull(Rs9.Fields("PTERM").Value) And Trim(Rs9.Fields("PTERM").Value) <> "" Then
                        Text874.Text = Rs9.Fields("PTERM").Value
                    Else
                        Text874.Text = ""
                    End If
                End If
                Rs9.Close()
                ' Only the connection opened in this routine is closed, matching the ownership
                ' split above.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn9.Close()
                RsOp9 = "N"
                ' Whatever the two boxes now hold, found or not, is written back into the batch
                ' record so later reads of Rs2 see the same terms.
                Rs2.Fields("TERMS").Value = Trim(Text873.Text)
                Rs2.Fields("PTERM").Value = Trim(Text874.Text)
                Rs2.Update()

            End If
            ' The form caption is used as a status line while the detail file opens.
            Text = " *********  系統開啟檔案 [1] ************"
            Call OpenRs1()
            ' A batch holding no record, or one record with Q = 0, counts as empty. The form closes,
            ' and unless PIQT is "CMB" control returns to EXPALL with Cmd0Trn = "2".
            If Rs1.RecordCount = 0 OrElse (Rs1.RecordCount = 1 AndAlso Rs1.Fields("Q").Value = 0) Then
                ' The message says the batch holds no data.
                MsgBox("此批裝箱單沒有任何資料 !!!!!!!", MsgBoxStyle.OkOnly)
                Me.Close()
                ' For PIQT "CMB" nothing more happens after the close; control does not return to
                ' EXPALL.
                If PIQT = "CMB" Then
                Else
                    Cmd0Trn = "2"
                    EXPALL.Show()
                End If
            Else
                ' ADVFA skips the quantity checks and only prints, below.
                If PRTFORM <> "ADVFA" Then
                    ' FALST "Y" hands everything to PkInvChkAll; none of the other steps in this
                    ' branch run.
                    If FALST = "Y" Then
                        PkInvChkAll()
                    Else
                        ' For these forms MTN is set to "Y" and Rs4 is opened before PkInvChkQty,
                        ' so the check can read it.
                        If PRTFORM = "NCMINV" Or PRTFORM = "PRCADJ" Or PRTFORM = "INPRNT" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "PIPRT" Or PRTFORM = "PIMAIL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTPRT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCPRT" Or PRTFORM = "PRCMAIL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
                            MTN = "Y"
                            Text = " *********  系統開啟檔案 [4] ************"
                            Call OpenRs4()
                        End If
                        ' PkInvChkQty runs for every non-ADVFA form here, but PIPFT and PRCADJ
                        ' stop after it without calling PkInvPrtKind.
                        Call PkInvChkQty()
                        If PRTFORM = "PIPFT" Then
                        ElseIf PRTFORM = "PRCADJ" Then
                        Else
                            Call PkInvPrtKind()
                        End If
                    End If
                Else
                    ' With records present ADVFA prints directly; otherwise it shows a no-shipment
                    ' message and leaves the same way as an empty batch.
                    If Rs1.RecordCount > 0 Then
                        PkInvPrtKind()
                    Else
                        MsgBox("此批沒有出任何貨 !!!!", MsgBoxStyle.OkOnly)
                        ' The form is hidden before it closes, and as above EXPALL is shown with
                        ' Cmd0Trn = "2" unless PIQT is "CMB".
                        Me.Visible = False
                        Me.Close()
                        If PIQT = "CMB" Then
                        Else
                            Cmd0Trn = "2"
                            EXPALL.Show()
                        End If
                    End If

                End If
            End If


        End If '###########
    End Sub

End Class
