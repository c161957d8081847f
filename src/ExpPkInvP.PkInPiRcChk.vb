' Loads the current batch row from Rs2 into the packing and invoice entry form, then hands off to
' the quantity check and print step that suits the chosen print form. BatchFIleChoose runs first
' and can cancel the whole run through ExpTableStru.DontDoNow. Null columns in the Rs2 row are
' overwritten with empty strings or zeros. Header values are copied into ExpTableStru and
' form-level variables. Numbered Text8xx boxes are filled by building control names from loop
' indexes, and PRTFORM picks one of two layouts. Rs1 is then opened, and FALST and PRTFORM decide
' between PkInvChkAll and the OpenRs4, PkInvChkQty and PkInvPrtKind sequence.
Imports ADODB

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form
    Public Sub PkInPiRcChk()
        Dim IntI As Integer

        ' When DontDoNow is "Y" after the batch choice, the open recordsets are closed and the
        ' form is closed. The flag is cleared so the next entry is not cancelled too, and control
        ' goes back to EXPALL.
        Call BatchFIleChoose()
        If ExpTableStru.DontDoNow = "Y" Then
            Call CloseRsConn()
            ExpTableStru.DontDoNow = ""
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If

        ' With no current Rs2 row, nothing below runs, so the form is neither filled nor routed to
        ' any check or print step.
        If Not Rs2.EOF Then
            ' Walks every column of the current row. The Trim and comparison calls further down
            ' rely on this loop to find a string or number instead of DBNull.
            For IntI = 0 To (Rs2.Fields.Count - 1)
                If IsDBNull(Rs2.Fields(IntI).Value) Then
                    ' ADO type 202 is adVarWChar, so null text columns become "" and every other
                    ' null column is set to 0.
                    If Rs2.Fields(IntI).Type = 202 Then
                        Rs2.Fields(IntI).Value = ""
                    Else
                        Rs2.Fields(IntI).Value = 0
                    End If
                    ' Update runs after each replaced field, so the stored record itself is
                    ' changed, not only the copy shown on screen.
                    Rs2.Update()
                End If
            Next IntI

            ' All four PI-number holders start out equal to the current ExpTableStru.PINO.
            Cmb1stPino = ExpTableStru.PINO

            ExpTableStru.OPINO = ExpTableStru.PINO
            OPINO2 = ExpTableStru.PINO
            PPINO = ExpTableStru.PINO
            ' Customer title and country are trimmed. The rate, profit, freight and similar
            ' figures are copied unchanged for later steps that read ExpTableStru.
            ExpTableStru.MCSTM = Trim(Rs2.Fields("TLE").Value)
            ExpTableStru.MCNTY = Trim(Rs2.Fields("COUNTRY").Value)
            ExpTableStru.MRATE = Rs2.Fields("RATE").Value
            ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value
            ExpTableStru.MPFT = Rs2.Fields("QPFT").Value
            ExpTableStru.MDCI = Rs2.Fields("AM").Value
            ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
            ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value
            ExpTableStru.MDLR = Rs2.Fields("QDLR").Value
            If IsDBNull(Rs2.Fields("ACODR")) Then
                ExpTableStru.MACODR = ""
            Else
                ExpTableStru.MACODR = Rs2.Fields("ACODR").Value
            End If
            If IsDBNull(Rs2.Fields("OTRODR")) Then
                MOTODR = ""
            Else
                MOTODR = Rs2.Fields("OTRODR").Value
            End If
            ' A blank SHMK falls back by Version: "CN" gives FRTCAC "2" and any other version
            ' gives "1". A non-blank SHMK is used as it stands.
            If Trim(Rs2.Fields("SHMK").Value) = "" Then
                If Version = "CN" Then
                    ExpTableStru.FRTCAC = "2"
                Else
                    ExpTableStru.FRTCAC = "1"
                End If
            Else
                ExpTableStru.FRTCAC = Rs2.Fields("SHMK").Value
            End If

            ' Format(IntI + 1, "##") yields "1" to "10", so the loop reads SHMK1..SHMK10 and
            ' SDMK1..SDMK10. For example, IntI = 0 puts SHMK1 into Text80 and SDMK1 into Text810,
            ' and IntI = 9 puts SHMK10 into Text89 and SDMK10 into Text819.
            For IntI = 0 To 9
                ExpTableStru.SHMRK = "SHMK" + Format(IntI + 1, "##")
                ExpTableStru.SDMRK = "SDMK" + Format(IntI + 1, "##")
                If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK)) And Trim(Rs2.Fields(ExpTableStru.SHMRK).Value) <> "" Then
                    Me.Controls("Text8" & IntI).Text = Rs2.Fields(ExpTableStru.SHMRK).Value
                Else
                    Me.Controls("Text8" & IntI).Text = ""
                End If
                If Not IsDBNull(Rs2.Fields(ExpTableStru.SDMRK)) And Trim(Rs2.Fields(ExpTableStru.SDMRK).Value) <> "" Then
                    ' The addition runs before the string join, so "Text8" & IntI + 10 with IntI =
                    ' 3 names Text813, not Text8310.
                    Me.Controls("Text8" & IntI + 10).Text = Rs2.Fields(ExpTableStru.SDMRK).Value
                Else
                    Me.Controls("Text8" & IntI + 10).Text = ""
                End If
            Next IntI
            ' The ten main mark lines Text80..Text89 allow 30 characters, and the ten side mark
            ' lines Text810..Text819 allow 20.
            Text80.MaxLength = 30
            Text81.MaxLength = 30
            Text82.MaxLength = 30
            Text83.MaxLength = 30
            Text84.MaxLength = 30
            Text85.MaxLength = 30
            Text86.MaxLength = 30
            Text87.MaxLength = 30
            Text88.MaxLength = 30
            Text89.MaxLength = 30
            Text810.MaxLength = 20
            Text811.MaxLength = 20
            Text812.MaxLength = 20
            Text813.MaxLength = 20
            Text814.MaxLength = 20
            Text815.MaxLength = 20
            Text816.MaxLength = 20
            Text817.MaxLength = 20
            Text818.MaxLength = 20
            Text819.MaxLength = 20
            ' DESA..DESF go into Text820, Text821 and Text8102..Text8105, and each value is then
            ' copied into Text70..Text75. That copy is taken once here, so later edits to one box
            ' do not change its partner.
            If Not IsDBNull(Rs2.Fields("DESA").Value) And Trim(Rs2.Fields("DESA").Value) <> "" Then
                Text820.Text = Rs2.Fields("DESA").Value
            Else
                Text820.Text = ""
            End If
            Text820.MaxLength = 80
            Text70.Text = Text820.Text
            If Not IsDBNull(Rs2.Fields("DESB").Value) And Trim(Rs2.Fields("DESB").Value) <> "" Then
                Text821.Text = Rs2.Fields("DESB").Value
            Else
                Text821.Text = ""
            End If
            Text821.MaxLength = 80
            Text71.Text = Text821.Text
            If Not IsDBNull(Rs2.Fields("DESC").Value) And Trim(Rs2.Fields("DESC").Value) <> "" Then
                Text8102.Text = Rs2.Fields("DESC").Value
            Else
                Text8102.Text = ""
            End If
            Text8102.MaxLength = 80
            Text72.Text = Text8102.Text
            If Not IsDBNull(Rs2.Fields("DESD").Value) And Trim(Rs2.Fields("DESD").Value) <> "" Then
                Text8103.Text = Rs2.Fields("DESD").Value
            Else
                Text8103.Text = ""
            End If
            Text8103.MaxLength = 80
            Text73.Text = Text8103.Text
            If Not IsDBNull(Rs2.Fields("DESE").Value) And Trim(Rs2.Fields("DESE").Value) <> "" Then
                Text8104.Text = Rs2.Fields("DESE").Value
            Else
                Text8104.Text = ""
            End If
            Text8104.MaxLength = 80
            Text74.Text = Text8104.Text
            If Not IsDBNull(Rs2.Fields("DESF").Value) And Trim(Rs2.Fields("DESF").Value) <> "" Then
                Text8105.Text = Rs2.Fields("DESF").Value
            Else
                Text8105.Text = ""
            End If
            Text8105.MaxLength = 80
            Text75.Text = Text8105.Text
            ' The proforma, quotation and price-list forms (print, mail and Excel variants) plus
            ' MEXICOPI use a terms layout. Here Text822..Text828 hold INDT and TERM1..TERM6, and
            ' the customer block sits in Text829..Text831 and Text8101. The other forms use the
            ' shipping layout in the Else branch.
            If (ExpTableStru.PRTFORM = "PIPRT") Or (ExpTableStru.PRTFORM = "PIMAIL") Or (ExpTableStru.PRTFORM = "PIEXCEL") Or (ExpTableStru.PRTFORM = "QTPRT") Or (ExpTableStru.PRTFORM = "QTMAIL") Or (ExpTableStru.PRTFORM = "QTEXCEL") Or (ExpTableStru.PRTFORM = "PRCPRT") Or (ExpTableStru.PRTFORM = "PRCMAIL") Or (ExpTableStru.PRTFORM = "PRCEXCEL") Or (ExpTableStru.PRTFORM = "MEXICOPI") Then
                ' Labels 10 to 14 are retitled for the terms layout as delivery period, payment
                ' terms, packing method and two remark lines.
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
                Text822.MaxLength = 30
                ' Blank TERM1, TERM2 and TERM3 get standard English wording the user can edit.
                ' Blank TERM4 to TERM6 stay empty.
                If Trim(Rs2.Fields("TERM1").Value) <> "" Then
                    Text823.Text = Rs2.Fields("TERM1").Value
                Else
                    Text823.Text = "WITHIN   DAYS AFTER RECEIPT OF YOUR L/C."
                End If
                Text823.MaxLength = 80
                If Trim(Rs2.Fields("TERM2").Value) <> "" Then
                    Text824.Text = Rs2.Fields("TERM2").Value
                Else
                    Text824.Text = "BY IRREVOCABLE L/C AT SIGHT IN OUR FAVOR."
                End If
                Text824.MaxLength = 80
                If Trim(Rs2.Fields("TERM3").Value) <> "" Then
                    Text825.Text = Rs2.Fields("TERM3").Value
                Else
                    Text825.Text = "BY STANDARD EXPORTING PACKING."
                End If
                Text825.MaxLength = 80
                If Trim(Rs2.Fields("TERM4").Value) <> "" Then
                    Text826.Text = Rs2.Fields("TERM4").Value
                Else
                    Text826.Text = ""
                End If
                Text826.MaxLength = 80
                If Trim(Rs2.Fields("TERM5").Value) <> "" Then
                    Text827.Text = Rs2.Fields("TERM5").Value
                Else
                    Text827.Text = ""
                End If
                Text827.MaxLength = 80
                If Trim(Rs2.Fields("TERM6").Value) <> "" Then
                    Text828.Text = Rs2.Fields("TERM6").Value
                Else
                    Text828.Text = ""
                End If
                Text828.MaxLength = 80
                ' Each customer line prefers its L/C-specific column and falls back to the plain
                ' customer column. For example, a blank LCCSTM with CUSTOMER "ABC" shows "ABC" in
                ' Text829, and both blank gives "".
                If Not IsDBNull(Rs2.Fields("LCCSTM")) And Trim(Rs2.Fields("LCCSTM").Value) <> "" Then
                    Text829.Text = Rs2.Fields("LCCSTM").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CUSTOMER")) And Trim(Rs2.Fields("CUSTOMER").Value) <> "" Then
                        Text829.Text = Rs2.Fields("CUSTOMER").Value
                    Else
                        Text829.Text = ""
                    End If
                End If
                Text829.MaxLength = 60
                If Not IsDBNull(Rs2.Fields("LCADA")) And Trim(Rs2.Fields("LCADA").Value) <> "" Then
                    Text830.Text = Rs2.Fields("LCADA").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDRESS")) And Trim(Rs2.Fields("ADDRESS").Value) <> "" Then
                        Text830.Text = Rs2.Fields("ADDRESS").Value
                    Else
                        Text830.Text = ""
                    End If
                End If
                Text830.MaxLength = 60
                If Not IsDBNull(Rs2.Fields("LCADB")) And Trim(Rs2.Fields("LCADB").Value) <> "" Then
                    Text831.Text = Rs2.Fields("LCADB").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CITY")) And Trim(Rs2.Fields("CITY").Value) <> "" Then
                        Text831.Text = Rs2.Fields("CITY").Value
                    Else
                        Text831.Text = ""
                    End If
                End If
                Text831.MaxLength = 60
                If Not IsDBNull(Rs2.Fields("LCADC")) And Trim(Rs2.Fields("LCADC").Value) <> "" Then
                    Text8101.Text = Rs2.Fields("LCADC").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDR2")) And Trim(Rs2.Fields("ADDR2").Value) <> "" Then
                        Text8101.Text = Rs2.Fields("ADDR2").Value
                    Else
                        Text8101.Text = ""
                    End If
                End If
                Text8101.MaxLength = 60
                ' Text832 is not used by this layout and is cleared so no value is left in it.
                Text832.Text = ""
                Text832.MaxLength = 60
            Else
                ' In the shipping layout the same controls change meaning. Text823 is the shipment
                ' date (14 characters), Text824 the vessel, Text825 the shipping port and Text826
                ' the destination. The customer block moves to Text827..Text829 and Text8101.
                If Not IsDBNull(Rs2.Fields("INDT")) And Trim(Rs2.Fields("INDT").Value) <> "" Then
                    Text822.Text = Rs2.Fields("INDT").Value
                Else
                    Text822.Text = ""
                End If
                Text822.MaxLength = 30
                If Not IsDBNull(Rs2.Fields("SHDT")) And Trim(Rs2.Fields("SHDT").Value) <> "" Then
                    Text823.Text = Rs2.Fields("SHDT").Value
                Else
                    Text823.Text = ""
                End If
                Text823.MaxLength = 14
                If Not IsDBNull(Rs2.Fields("VESSEL")) And Trim(Rs2.Fields("VESSEL").Value) <> "" Then
                    Text824.Text = Rs2.Fields("VESSEL").Value
                Else
                    Text824.Text = ""
                End If
                Text824.MaxLength = 50
                If Not IsDBNull(Rs2.Fields("SHPRT")) And Trim(Rs2.Fields("SHPRT").Value) <> "" Then
                    Text825.Text = Rs2.Fields("SHPRT").Value
                Else
                    Text825.Text = ""
                End If
                Text825.MaxLength = 30
                If Not IsDBNull(Rs2.Fields("DESTN")) And Trim(Rs2.Fields("DESTN").Value) <> "" Then
                    Text826.Text = Rs2.Fields("DESTN").Value
                Else
                    Text826.Text = ""
                End If
                Text826.MaxLength = 50
                If Not IsDBNull(Rs2.Fields("LCCSTM")) And Trim(Rs2.Fields("LCCSTM").Value) <> "" Then
                    Text827.Text = Rs2.Fields("LCCSTM").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CUSTOMER")) And Trim(Rs2.Fields("CUSTOMER").Value) <> "" Then
                        Text827.Text = Rs2.Fields("CUSTOMER").Value
                    Else
                        Text827.Text = ""
                    End If
                End If
                Text827.MaxLength = 60
                If Not IsDBNull(Rs2.Fields("LCADA")) And Trim(Rs2.Fields("LCADA").Value) <> "" Then
                    Text828.Text = Rs2.Fields("LCADA").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDRESS")) And Trim(Rs2.Fields("ADDRESS").Value) <> "" Then
                        Text828.Text = Rs2.Fields("ADDRESS").Value
                    Else
                        Text828.Text = ""
                    End If
                End If
                Text828.MaxLength = 60
                If Not IsDBNull(Rs2.Fields("LCADB")) And Trim(Rs2.Fields("LCADB").Value) <> "" Then
                    Text829.Text = Rs2.Fields("LCADB").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CITY")) And Trim(Rs2.Fields("CITY").Value) <> "" Then
                        Text829.Text = Rs2.Fields("CITY").Value
                    Else
                        Text829.Text = ""
                    End If
                End If
                Text829.MaxLength = 60
                If Not IsDBNull(Rs2.Fields("LCADC")) And Trim(Rs2.Fields("LCADC").Value) <> "" Then
                    Text8101.Text = Rs2.Fields("LCADC").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDR2")) And Trim(Rs2.Fields("ADDR2").Value) <> "" Then
                        Text8101.Text = Rs2.Fields("ADDR2").Value
                    Else
                        Text8101.Text = ""
                    End If
                End If
                Text8101.MaxLength = 60
                ' A blank LIDMK fills the three L/C lines with labelled prefixes for the user to
                ' complete. Otherwise they show the stored L/C number, opening date and bank. In
                ' this layout Text830..Text832 hold L/C text, while in the terms layout Text830
                ' and Text831 hold address lines.
                If IsDBNull(Rs2.Fields("LIDMK")) Or Trim(Rs2.Fields("LIDMK").Value) = "" Then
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
                Text830.MaxLength = 55
                Text831.MaxLength = 51
                Text832.MaxLength = 55
            End If

            ' IntI - 22 maps the loop onto OLN11..OLN50. For example, IntI = 33 fills Text833 from
            ' OLN11 and IntI = 72 fills Text872 from OLN50, giving forty 80-character lines.
            For IntI = 33 To 72
                ExpTableStru.SHMRK = "OLN" + Format(IntI - 22, "##")
                If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK)) And Trim(Rs2.Fields(ExpTableStru.SHMRK).Value) <> "" Then
                    Me.Controls("Text8" & IntI).Text = Rs2.Fields(ExpTableStru.SHMRK).Value
                Else
                    Me.Controls("Text8" & IntI).Text = ""
                End If
            Next IntI
            Text833.MaxLength = 80
            Text834.MaxLength = 80
            Text835.MaxLength = 80
            Text836.MaxLength = 80
            Text837.MaxLength = 80
            Text838.MaxLength = 80
            Text839.MaxLength = 80
            Text840.MaxLength = 80
            Text841.MaxLength = 80
            Text842.MaxLength = 80
            Text843.MaxLength = 80
            Text844.MaxLength = 80
            Text845.MaxLength = 80
            Text846.MaxLength = 80
            Text847.MaxLength = 80
            Text848.MaxLength = 80
            Text849.MaxLength = 80
            Text850.MaxLength = 80
            Text851.MaxLength = 80
            Text852.MaxLength = 80
            Text853.MaxLength = 80
            Text854.MaxLength = 80
            Text855.MaxLength = 80
            Text856.MaxLength = 80
            Text857.MaxLength = 80
            Text858.MaxLength = 80
            Text859.MaxLength = 80
            Text860.MaxLength = 80
            Text861.MaxLength = 80
            Text862.MaxLength = 80
            Text863.MaxLength = 80
            Text864.MaxLength = 80
            Text865.MaxLength = 80
            Text866.MaxLength = 80
            Text867.MaxLength = 80
            Text868.MaxLength = 80
            Text869.MaxLength = 80
            Text870.MaxLength = 80
            Text871.MaxLength = 80
            Text872.MaxLength = 80
            ' "Label3" & IntI for 0 to 20 hides Label30 through Label320.
            For IntI = 0 To 20
                Me.Controls("Label3" & IntI).Visible = False
            Next IntI
            ' This list is the terms-layout forms plus the invoice forms and several regional
            ' invoice formats. Only these forms load terms, price term, currency wording and the
            ' two six-entry lists. For any other form, Text873 to Text8100 keep whatever they
            ' already held.
            If (ExpTableStru.PRTFORM = "INPRNT") Or (ExpTableStru.PRTFORM = "AUSTRALIAINV") Or (ExpTableStru.PRTFORM = "INMAIL") Or (ExpTableStru.PRTFORM = "INEXCEL") Or (ExpTableStru.PRTFORM = "PIPRT") Or (ExpTableStru.PRTFORM = "PIMAIL") Or (ExpTableStru.PRTFORM = "PIEXCEL") Or (ExpTableStru.PRTFORM = "QTPRT") Or (ExpTableStru.PRTFORM = "QTMAIL") Or (ExpTableStru.PRTFORM = "QTEXCEL") Or (ExpTableStru.PRTFORM = "PRCPRT") Or (ExpTableStru.PRTFORM = "PRCMAIL") Or (ExpTableStru.PRTFORM = "PRCEXCEL") Or (ExpTableStru.PRTFORM = "PIFBND") Or (ExpTableStru.PRTFORM = "HKSINV") Or (ExpTableStru.PRTFORM = "SASOINV") Or (ExpTableStru.PRTFORM = "NTURMK") Or (ExpTableStru.PRTFORM = "RTMEXICO") Or (ExpTableStru.PRTFORM = "MEXICOPI") Then
                If Not IsDBNull(Rs2.Fields("TERMS")) And Trim(Rs2.Fields("TERMS").Value) <> "" Then
                    Text873.Text = Rs2.Fields("TERMS").Value
                Else
                    Text873.Text = ""
                End If
                Text873.MaxLength = 30
                If Not IsDBNull(Rs2.Fields("PTERM")) And Trim(Rs2.Fields("PTERM").Value) <> "" Then
                    Text874.Text = Rs2.Fields("PTERM").Value
                Else
                    Text874.Text = ""
                End If
                Text874.MaxLength = 30
                If Not IsDBNull(Rs2.Fields("UDLR")) And Trim(Rs2.Fields("UDLR").Value) <> "" Then
                    Text875.Text = Rs2.Fields("UDLR").Value
                Else
                    ' When UDLR is blank, the currency wording defaults to "U. S. DOLLARS ".
                    Text875.Text = "U. S. DOLLARS "
                End If
                Text875.MaxLength = 18
                If Not IsDBNull(Rs2.Fields("LSTRM")) And Trim(Rs2.Fields("LSTRM").Value) <> "" Then
                    Text876.Text = Rs2.Fields("LSTRM").Value
                Else
                    Text876.Text = ""
                End If
                Text876.MaxLength = 62
                ' Each entry takes two boxes, the description at 2*IntI - 1 + 76 and the amount at
                ' 2*IntI + 76. For example, IntI = 1 uses Text877 and Text878, and IntI = 6 uses
                ' Text887 and Text888.
                For IntI = 1 To 6
                    ExpTableStru.SHMRK = "OTPI" + Format(IntI, "##")
                    ExpTableStru.SDMRK = "OTPIA" + Format(IntI, "##")
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK)) And Trim(Rs2.Fields(ExpTableStru.SHMRK).Value) <> "" Then
                        Me.Controls("Text8" & 2 * IntI - 1 + 76).Text = Rs2.Fields(ExpTableStru.SHMRK).Value
                    Else
                        Me.Controls("Text8" & 2 * IntI - 1 + 76).Text = ""
                    End If
                    ' An amount that is null or 0 is shown as 0. Assigning the number 0 to Text
                    ' converts it to "0".
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SDMRK)) And Rs2.Fields(ExpTableStru.SDMRK).Value <> 0 Then
                        Me.Controls("Text8" & 2 * IntI + 76).Text = Rs2.Fields(ExpTableStru.SDMRK).Value
                    Else
                        Me.Controls("Text8" & 2 * IntI + 76).Text = 0
                    End If
                Next IntI
                ' The same pairing shifted to base 88: IntI = 1 uses Text889 and Text890, and IntI
                ' = 6 uses Text899 and Text8100.
                For IntI = 1 To 6
                    ExpTableStru.SHMRK = "OTDI" + Format(IntI, "##")
                    ExpTableStru.SDMRK = "OTDIA" + Format(IntI, "##")
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK)) And Trim(Rs2.Fields(ExpTableStru.SHMRK).Value) <> "" Then
                        Me.Controls("Text8" & 2 * IntI - 1 + 88).Text = Rs2.Fields(ExpTableStru.SHMRK).Value
                    Else
                        Me.Controls("Text8" & 2 * IntI - 1 + 88).Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SDMRK)) And Rs2.Fields(ExpTableStru.SDMRK).Value <> 0 Then
                        Me.Controls("Text8" & 2 * IntI + 88).Text = Rs2.Fields(ExpTableStru.SDMRK).Value
                    Else
                        Me.Controls("Text8" & 2 * IntI + 88).Text = 0
                    End If
                Next IntI
            End If
            ' For CaseType "RT", the TERMS and PTERM recorded for this PI number in PIRECORD
            ' replace the values just shown and are saved back into Rs2.
            If CaseType = "RT" Then
                ' Outside LOCAL and AZURE, a separate password-protected Jet connection is opened
                ' to PIRECORD.MDB in OperDir. In those two modes, CheckDbConnecting supplies the
                ' shared TempConn.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Mdb9 = OperDir & "PIRECORD.MDB;"
                    Conn9 = New ADODB.Connection
                    Rs9 = New ADODB.Recordset
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs9.CursorLocation = CursorLocationEnum.adUseServer
                    SqlString9 = "PIRECORD"
                    Rs9.Index = "PINUMBER"
                    ' Seek only works on a table opened directly with a server-side cursor and a
                    ' named index. That is why the table is opened with adCmdTableDirect and
                    ' adUseServer and the PINUMBER index is set.
                    Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    ' RsOp9 is "Y" while Rs9 is open and is set back to "N" once it is closed.
                    RsOp9 = "Y"
                Else
                    TempMdb = OperDir & "PIRECORD.MDB"
                    TempsqlStr = "PIRECORD"
                    Call CheckDbConnecting()
                    Rs9 = New ADODB.Recordset
                    Rs9.CursorLocation = CursorLocationEnum.adUseServer
                    Rs9.Index = "PINUMBER"
                    Rs9.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp9 = "Y"
                End If
                ' If no PIRECORD row matches PINO, Rs9 is at EOF and the two boxes keep their
                ' current text. That text is still written back to Rs2 below.
                Rs9.Seek(ExpTableStru.PINO, SeekEnum.adSeekFirstEQ)
                If Not Rs9.EOF Then
                    If Not IsDBNull(Rs9.Fields("TERMS")) And Trim(Rs9.Fields("TERMS").Value) <> "" Then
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
                Rs9.Close()
                ' Only the connection opened here is closed. The shared TempConn is left open for
                ' other users of CheckDbConnecting.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn9.Close()
                End If
                RsOp9 = "N"
                ' Both values are trimmed before being stored. The Update makes the RT terms part
                ' of the Rs2 record.
                Rs2.Fields("TERMS").Value = Trim(Text873.Text)
                Rs2.Fields("PTERM").Value = Trim(Text874.Text)
                Rs2.Update()
            End If

            ' The window caption acts as a progress note while Rs1 is being opened.
            Me.Text = " *********  系統開啟檔案 [1] ************"
            Call OpenRs1()
            ' A batch with no Rs1 row, or whose only Rs1 row has Q = 0, is treated as empty. In the
            ' CMB flow the form just closes without reopening EXPALL. Otherwise Cmd0Trn is set to
            ' "2" and EXPALL is shown again.
            If Rs1.RecordCount = 0 OrElse (Rs1.RecordCount = 1 AndAlso Rs1.Fields("Q").Value = 0) Then
                Call CloseRsConn()
                MsgBox("此批裝箱單沒有任何資料 !!!!!!!")
                Me.Close()
                ' In the CMB flow nothing more happens after the form closes. Any other flow sets
                ' Cmd0Trn to "2" and returns to EXPALL.
                If ExpTableStru.PIQT = "CMB" Then
                Else
                    ExpTableStru.Cmd0Trn = "2"
                    EXPALL.Show()
                End If
                Exit Sub
            End If

            ' All forms other than ADVFA go through the quantity-check path. ADVFA skips the
            ' checks and goes straight to PkInvPrtKind when Rs1 has rows.
            If ExpTableStru.PRTFORM <> "ADVFA" Then
                ' When FALST is "Y", PkInvChkAll handles the whole batch in place of the per-form
                ' steps below.
                If ExpTableStru.FALST = "Y" Then
                    Call PkInvChkAll()
                Else
                    ' For these forms, MTN is set to "Y" and Rs4 is opened before the quantity
                    ' check runs, so PkInvChkQty can use both.
                    If (ExpTableStru.PRTFORM = "PRCADJ") Or (ExpTableStru.PRTFORM = "INPRNT") Or (ExpTableStru.PRTFORM = "INMAIL") Or (ExpTableStru.PRTFORM = "INEXCEL") Or (ExpTableStru.PRTFORM = "PIPRT") Or (ExpTableStru.PRTFORM = "PIMAIL") Or (ExpTableStru.PRTFORM = "PIEXCEL") Or (ExpTableStru.PRTFORM = "QTPRT") Or (ExpTableStru.PRTFORM = "QTMAIL") Or (ExpTableStru.PRTFORM = "QTEXCEL") Or (ExpTableStru.PRTFORM = "PRCPRT") Or (ExpTableStru.PRTFORM = "PRCMAIL") Or (ExpTableStru.PRTFORM = "PRCEXCEL") Or (ExpTableStru.PRTFORM = "PIFBND") Or (ExpTableStru.PRTFORM = "HKSINV") Or (ExpTableStru.PRTFORM = "SASOINV") Or (ExpTableStru.PRTFORM = "NTURMK") Or (ExpTableStru.PRTFORM = "RTMEXICO") Or (ExpTableStru.PRTFORM = "MEXICOPI") Then
                        ExpTableStru.MTN = "Y"
                        Me.Text = " *********  系統開啟檔案 [4] ************"
                        Call OpenRs4()
                    End If
                    Call PkInvChkQty()
                    ' PIPFT and PRCADJ stop after the quantity check. Every other form goes on to
                    ' PkInvPrtKind.
                    If ExpTableStru.PRTFORM = "PIPFT" Then
                    Else
                        If ExpTableStru.PRTFORM = "PRCADJ" Then
                        Else
                            Call PkInvPrtKind()
                        End If
                    End If
                End If
            Else '----NEW FORMAT------
                ' When Rs1 has no rows, a message says the batch shipped nothing, the form closes,
                ' and the same CMB and EXPALL handling as above applies.
                If Rs1.RecordCount > 0 Then
                    Call PkInvPrtKind()
                Else
                    MsgBox("此批沒有出任何貨 !!!!")
                    Me.Close()
                    If ExpTableStru.PIQT = "CMB" Then
                    Else
                        ExpTableStru.Cmd0Trn = "2"
                        EXPALL.Show()
                    End If
                End If
            End If

        End If
    End Sub
End Class
