' Fills the form's numbered Text8xx text boxes from the current row of Rs2, then hands off to a
' printing routine chosen by ExpTableStru.PRTFORM. BatchFIleChoose runs first. The SO, CMBSO, INSU
' and CMBINSU forms get their own box layouts, call SoInsPrtKind and return without touching Rs1.
' Every other form, when Rs2 has a row, loads shipping marks and description lines, and for some
' forms also terms and extra lines, then opens Rs1 through OpenRs1. An empty batch sends control
' back to ExpPkStm2; otherwise the PkInvChk* checks and PkInvPrtKind run. State is shared with
' those calls through ExpTableStru, the OPINO, OPINO2, PPINO and Cmb1stPino copies of PINO, and
' the control texts written here, so each later step sees the boxes as this routine left them.
Partial Public Class OldOrigin
    Inherits Form


#Region "PkInPiRcChk"
    ''' <summary>
    ''' Everything below reads Rs2 and ExpTableStru.PRTFORM as they stand after BatchFIleChoose
    ''' returns. The routine returns nothing; its results are the box texts, the ExpTableStru fields
    ''' and the PINO copies it assigns, plus whichever check or print routine it calls at the end.
    ''' </summary>
    Public Sub PkInPiRcChk()
        BatchFIleChoose()
        ' The four SO and insurance forms take a separate path that ends in SoInsPrtKind and the
        ' Exit Sub below. Unlike the general path, this one does not test Rs2.EOF and does not
        ' assign Cmb1stPino.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBSO" Or ExpTableStru.PRTFORM = "CMBINSU" Then


            ' Covers SO and CMBSO. The same TLE, COUNTRY, rate and amount fields as on the other
            ' paths go into ExpTableStru, then the boxes are filled in the SO layout. PRTFORM
            ' holds a single value, so at most one of this block and the INSU block below runs.
            If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
                OPINO = ExpTableStru.PINO
                OPINO2 = ExpTableStru.PINO
                PPINO = ExpTableStru.PINO
                ' CStr on a DBNull value throws InvalidCastException, so TLE and COUNTRY must be
                ' non-null here. The numeric fields that follow are assigned without conversion.
                ExpTableStru.MCSTM = Trim(CStr(Rs2.Fields("TLE").Value))
                ExpTableStru.MCNTY = Trim(CStr(Rs2.Fields("COUNTRY").Value))
                ExpTableStru.MRATE = Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value
                ExpTableStru.MPFT = Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = Rs2.Fields("AM").Value
                ' NewDci takes a copy of the AM amount; in this method only the SO forms set it.
                NewDci = ExpTableStru.MDCI
                ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value
                ExpTableStru.MDLR = Rs2.Fields("QDLR").Value
                ' A null ACODR is stored as an empty string in MACODR, which Text830 shows further
                ' down.
                If Not IsDBNull(Rs2.Fields("ACODR").Value) Then
                    ExpTableStru.MACODR = CStr(Rs2.Fields("ACODR").Value)
                Else
                    ExpTableStru.MACODR = ""
                End If
                ' The consignee name uses LCCSTM when it is non-empty, otherwise CUSTOMER,
                ' otherwise blank. AndAlso keeps the <> comparison from running on a DBNull value.
                ' The two address lines below follow the same L/C-first order: LCADA then ADDRESS,
                ' and LCADB then CITY.
                If Not IsDBNull(Rs2.Fields("LCCSTM").Value) AndAlso Rs2.Fields("LCCSTM").Value <> "" Then
                    Text8100.Text = Rs2.Fields("LCCSTM").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CUSTOMER").Value) AndAlso Rs2.Fields("CUSTOMER").Value <> "" Then
                        Text8100.Text = Rs2.Fields("CUSTOMER").Value
                    Else
                        Text8100.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADA").Value) AndAlso Rs2.Fields("LCADA").Value <> "" Then
                    Text8101.Text = Rs2.Fields("LCADA").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDRESS").Value) AndAlso Rs2.Fields("ADDRESS").Value <> "" Then
                        Text8101.Text = Rs2.Fields("ADDRESS").Value
                    Else
                        Text8101.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADB").Value) AndAlso Rs2.Fields("LCADB").Value <> "" Then
                    Text8102.Text = Rs2.Fields("LCADB").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CITY").Value) AndAlso Rs2.Fields("CITY").Value <> "" Then
                        Text8102.Text = Rs2.Fields("CITY").Value
                    Else
                        Text8102.Text = ""
                    End If
                End If
                ' Text83 through Text85 are always blanked for SO, whatever the record holds.
                Text83.Text = ""
                Text84.Text = ""
                Text85.Text = ""
                ' The test compares the trimmed COUNTRY value. An exact match on MEXICO fills the
                ' indexed Text8 entries 6–11 with fixed contact lines. Every other country blanks
                ' the named boxes Text86–Text811 instead.
                If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                    Text8(6).Text = ""
                    Text8(7).Text = "TEL:0000-0000-0001 FAX:0000-0000-0002 ATTN:John Doe"
                    Text8(8).Text = "JDOE@CONSIGNEE.EXAMPLE"
                    Text8(9).Text = "SAME AS CONSIGNEE"
                    Text8(10).Text = "."
                    Text8(11).Text = "*TEL:02-00000001 FAX:02-00000002 TAX ID:00000000"
                Else
                    Text86.Text = ""
                    Text87.Text = ""
                    Text88.Text = ""
                    Text89.Text = ""
                    Text810.Text = ""
                    Text811.Text = ""
                End If
                Text812.Text = ""
                Text813.Text = ""
                ' VESSEL through DESB are only checked for null here, so an empty string passes
                ' straight into its box.
                If Not IsDBNull(Rs2.Fields("VESSEL").Value) Then
                    Text814.Text = Rs2.Fields("VESSEL").Value
                Else
                    Text814.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("SHPRT").Value) Then
                    Text815.Text = Rs2.Fields("SHPRT").Value
                Else
                    Text815.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("DESTN").Value) Then
                    Text816.Text = Rs2.Fields("DESTN").Value
                Else
                    Text816.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("TRSPT").Value) Then
                    Text817.Text = Rs2.Fields("TRSPT").Value
                Else
                    Text817.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("DESA").Value) Then
                    Text818.Text = Rs2.Fields("DESA").Value
                Else
                    Text818.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("DESB").Value) Then
                    Text819.Text = Rs2.Fields("DESB").Value
                Else
                    Text819.Text = ""
                End If
                Text820.Text = ""
                Text821.Text = ""
                If Not IsDBNull(Rs2.Fields("LCNO").Value) Then
                    Text822.Text = Rs2.Fields("LCNO").Value
                Else
                    Text822.Text = ""
                End If
                ' Text823, Text825 and Text827 start at "0", while the boxes next to them start
                ' blank.
                Text823.Text = CStr(0)
                Text824.Text = ""
                Text825.Text = CStr(0)
                Text826.Text = ""
                Text827.Text = CStr(0)
                Text828.Text = ""

                Text829.Text = ""
                Text830.Text = ExpTableStru.MACODR
                Text831.Text = ""

                ' Shipping marks SHMK1..SHMK10 go to Text832..Text841. The "##" format adds no
                ' leading zero, so dm = 0 builds "SHMK1" and "Text832", and dm = 9 builds "SHMK10"
                ' and "Text841". A mark made only of spaces counts as empty.
                For dm As Integer = 0 To 9
                    ExpTableStru.SHMRK = "SHMK" & Format(dm + 1, "##")
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK).Value) AndAlso Not Trim(Rs2.Fields(ExpTableStru.SHMRK).Value) = "" Then
                        ' Me.Controls(name) finds a box by its Name among the form's direct
                        ' children only. These boxes must therefore sit directly on the form and
                        ' keep these exact names, or the lookup finds nothing.
                        Me.Controls("Text8" & CStr(dm + 32)).Text = CStr(Rs2.Fields(ExpTableStru.SHMRK).Value)
                    Else
                        Me.Controls("Text8" & CStr(dm + 32)).Text = ""
                    End If
                Next
                ' Description lines OLN11..OLN35 map one-to-one to Text842..Text866, each box
                ' number being the field number plus 31. OLN36 and later are not read in the SO
                ' layout.
                If Not IsDBNull(Rs2.Fields("OLN11").Value) Then
                    Text842.Text = Rs2.Fields("OLN11").Value
                Else
                    Text842.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN12").Value) Then
                    Text843.Text = Rs2.Fields("OLN12").Value
                Else
                    Text843.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN13").Value) Then
                    Text844.Text = Rs2.Fields("OLN13").Value
                Else
                    Text844.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN14").Value) Then
                    Text845.Text = Rs2.Fields("OLN14").Value
                Else
                    Text845.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN15").Value) Then
                    Text846.Text = Rs2.Fields("OLN15").Value
                Else
                    Text846.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN16").Value) Then
                    Text847.Text = Rs2.Fields("OLN16").Value
                Else
                    Text847.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN17").Value) Then
                    Text848.Text = Rs2.Fields("OLN17").Value
                Else
                    Text848.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN18").Value) Then
                    Text849.Text = Rs2.Fields("OLN18").Value
                Else
                    Text849.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN19").Value) Then
                    Text850.Text = Rs2.Fields("OLN19").Value
                Else
                    Text850.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN20").Value) Then
                    Text851.Text = Rs2.Fields("OLN20").Value
                Else
                    Text851.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN21").Value) Then
                    Text852.Text = Rs2.Fields("OLN21").Value
                Else
                    Text852.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN22").Value) Then
                    Text853.Text = Rs2.Fields("OLN22").Value
                Else
                    Text853.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN23").Value) Then
                    Text854.Text = Rs2.Fields("OLN23").Value
                Else
                    Text854.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN24").Value) Then
                    Text855.Text = Rs2.Fields("OLN24").Value
                Else
                    Text855.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN25").Value) Then
                    Text856.Text = Rs2.Fields("OLN25").Value
                Else
                    Text856.Text = ""
                End If

                If Not IsDBNull(Rs2.Fields("OLN26").Value) Then
                    Text857.Text = Rs2.Fields("OLN26").Value
                Else
                    Text857.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN27").Value) Then
                    Text858.Text = Rs2.Fields("OLN27").Value
                Else
                    Text858.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN28").Value) Then
                    Text859.Text = Rs2.Fields("OLN28").Value
                Else
                    Text859.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN29").Value) Then
                    Text860.Text = Rs2.Fields("OLN29").Value
                Else
                    Text860.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN30").Value) Then
                    Text861.Text = Rs2.Fields("OLN30").Value
                Else
                    Text861.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN31").Value) Then
                    Text862.Text = Rs2.Fields("OLN31").Value
                Else
                    Text862.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN32").Value) Then
                    Text863.Text = Rs2.Fields("OLN32").Value
                Else
                    Text863.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN33").Value) Then
                    Text864.Text = Rs2.Fields("OLN33").Value
                Else
                    Text864.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN34").Value) Then
                    Text865.Text = Rs2.Fields("OLN34").Value
                Else
                    Text865.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("OLN35").Value) Then
                    Text866.Text = Rs2.Fields("OLN35").Value
                Else
                    Text866.Text = ""
                End If
                ' SoInsPrtKind is called only after every SO box above has been set.
                SoInsPrtKind()

            End If

            ' Covers INSU and CMBINSU. These forms reuse the same ExpTableStru fields but a
            ' different box layout: voyage data in Text85–Text811, fixed premium text, and the
            ' ports repeated further down. NewDci is not updated on this path.
            If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
                OPINO = ExpTableStru.PINO
                OPINO2 = ExpTableStru.PINO
                PPINO = ExpTableStru.PINO
                ExpTableStru.MCSTM = Trim(CStr(Rs2.Fields("TLE").Value))
                ExpTableStru.MCNTY = Trim(CStr(Rs2.Fields("COUNTRY").Value))
                ExpTableStru.MRATE = Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value
                ExpTableStru.MPFT = Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = Rs2.Fields("AM").Value
                ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value
                ExpTableStru.MDLR = Rs2.Fields("QDLR").Value
                ' This single-line If stores a null ACODR as an empty MACODR.
                If Not IsDBNull(Rs2.Fields("ACODR").Value) Then ExpTableStru.MACODR = CStr(Rs2.Fields("ACODR").Value) Else ExpTableStru.MACODR = ""
                Text80.Text = ""
                Text81.Text = ""
                Text82.Text = ""
                Text83.Text = ""
                Text84.Text = ""
                ' These checks also treat an empty string as missing, but both outcomes put the
                ' same text in the box.
                If Not IsDBNull(Rs2.Fields("VESSEL").Value) AndAlso Rs2.Fields("VESSEL").Value <> "" Then
                    Text85.Text = Rs2.Fields("VESSEL").Value
                Else
                    Text85.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("SHPRT").Value) AndAlso Rs2.Fields("SHPRT").Value <> "" Then
                    Text86.Text = Rs2.Fields("SHPRT").Value
                Else
                    Text86.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("DESTN").Value) AndAlso Rs2.Fields("DESTN").Value <> "" Then
                    Text87.Text = Rs2.Fields("DESTN").Value
                Else
                    Text87.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("TRSPT").Value) AndAlso Rs2.Fields("TRSPT").Value <> "" Then
                    Text88.Text = Rs2.Fields("TRSPT").Value
                Else
                    Text88.Text = ""
                End If
                ' The fallback is MACODR, which was just taken from this same ACODR field. Either
                ' way the box ends up holding ACODR's text or an empty string.
                If Not IsDBNull(Rs2.Fields("ACODR").Value) AndAlso Rs2.Fields("ACODR").Value <> "" Then
                    Text89.Text = Rs2.Fields("ACODR").Value
                Else
                    Text89.Text = ExpTableStru.MACODR
                End If
                If Not IsDBNull(Rs2.Fields("SHDT").Value) AndAlso Rs2.Fields("SHDT").Value <> "" Then
                    Text810.Text = Rs2.Fields("SHDT").Value
                Else
                    Text810.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("LCNO").Value) AndAlso Rs2.Fields("LCNO").Value <> "" Then
                    Text811.Text = Rs2.Fields("LCNO").Value
                Else
                    Text811.Text = ""
                End If
                ' Text813 and Text817 are not assigned on this path, so they keep whatever text
                ' they already had.
                Text812.Text = ""
                ' Text814 gets the fixed text "10" and Text815 the premium label, regardless of
                ' the record.
                Text814.Text = CStr(10)
                Text815.Text = "PREMIUM PAID USD"
                Text816.Text = ""
                If Not IsDBNull(Rs2.Fields("DESA").Value) AndAlso Rs2.Fields("DESA").Value <> "" Then
                    Text818.Text = Rs2.Fields("DESA").Value
                Else
                    Text818.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("DESB").Value) AndAlso Rs2.Fields("DESB").Value <> "" Then
                    Text819.Text = Rs2.Fields("DESB").Value
                Else
                    Text819.Text = ""
                End If
                Text820.Text = ""
                Text821.Text = ""
                ' Text822 always gets a fixed address string rather than a record field.
                Text822.Text = "某縣某鄉某路1號"
                Text823.Text = ""
                ' SHPRT and DESTN each appear twice in this layout: Text86 and Text824 get the
                ' same port, and Text87 and Text827 the same destination.
                If Not IsDBNull(Rs2.Fields("SHPRT").Value) AndAlso Rs2.Fields("SHPRT").Value <> "" Then
                    Text824.Text = Rs2.Fields("SHPRT").Value
                Else
                    Text824.Text = ""
                End If
                Text825.Text = ""
                Text826.Text = ""

                If Not IsDBNull(Rs2.Fields("DESTN").Value) AndAlso Rs2.Fields("DESTN").Value <> "" Then
                    Text827.Text = Rs2.Fields("DESTN").Value
                Else
                    Text827.Text = ""
                End If
                ' Text828 through Text843 are cleared. Boxes from Text844 on are not touched by
                ' the insurance path.
                Text828.Text = ""
                Text829.Text = ""
                Text830.Text = ""
                Text831.Text = ""


                Text832.Text = ""
                Text832.Text = ""
                Text833.Text = ""
                Text834.Text = ""
                Text835.Text = ""
                Text836.Text = ""
                Text837.Text = ""
                Text838.Text = ""
                Text839.Text = ""
                Text840.Text = ""
                Text841.Text = ""
                Text842.Text = ""
                Text843.Text = ""


                ' SoInsPrtKind is reached only after all insurance boxes have been set.
                SoInsPrtKind()

            End If
            ' Returning here skips the general path, so for these four forms Rs1 is never opened
            ' and no PkInv* routine runs.
            Exit Sub
        End If

        ' This is the general path for every other PRTFORM. When Rs2 has no current row, nothing
        ' happens at all: no message, no caption change and no form switch.
        If Not Rs2.EOF Then

            ' Cmb1stPino, OPINO, OPINO2 and PPINO are all set to the current PINO before any check
            ' or print routine runs.
            Cmb1stPino = ExpTableStru.PINO
            OPINO = ExpTableStru.PINO
            OPINO2 = ExpTableStru.PINO
            PPINO = ExpTableStru.PINO

            ' This is the same header copy as on the SO and INSU paths. TLE and COUNTRY must again
            ' be non-null for CStr to succeed.
            ExpTableStru.MCSTM = Trim(CStr(Rs2.Fields("TLE").Value))
            ExpTableStru.MCNTY = Trim(CStr(Rs2.Fields("COUNTRY").Value))
            ExpTableStru.MRATE = Rs2.Fields("RATE").Value
            ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value
            ExpTableStru.MPFT = Rs2.Fields("QPFT").Value
            ExpTableStru.MDCI = Rs2.Fields("AM").Value
            ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
            ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value
            ExpTableStru.MDLR = Rs2.Fields("QDLR").Value
            If Not IsDBNull(Rs2.Fields("ACODR").Value) Then ExpTableStru.MACODR = CStr(Rs2.Fields("ACODR").Value) Else ExpTableStru.MACODR = ""

            ' Ten rows of shipping and side marks: SHMK(n) fills Text8(n-1) and SDMK(n) fills
            ' Text8(n+9). For fc = 0 that is SHMK1 to Text80 and SDMK1 to Text810; for fc = 9 it
            ' is SHMK10 to Text89 and SDMK10 to Text819. Marks made only of spaces are stored as
            ' blank.
            For fc As Integer = 0 To 9
                ExpTableStru.SHMRK = "SHMK" & Format(fc + 1, "##")
                ExpTableStru.SDMRK = "SDMK" & Format(fc + 1, "##")
                If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK).Value) AndAlso Not Trim(Rs2.Fields(ExpTableStru.SHMRK).Value) = "" Then
                    Me.Controls("Text8" & CStr(fc)).Text = CStr(Rs2.Fields(ExpTableStru.SHMRK).Value)
                Else
                    Me.Controls("Text8" & CStr(fc)).Text = ""
                End If


                If Not IsDBNull(Rs2.Fields(ExpTableStru.SDMRK).Value) AndAlso Not Trim(Rs2.Fields(ExpTableStru.SDMRK).Value) = "" Then
                    Me.Controls("Text8" & CStr(fc + 10)).Text = CStr(Rs2.Fields(ExpTableStru.SDMRK).Value)
                Else
                    Me.Controls("Text8" & CStr(fc + 10)).Text = ""
                End If

            Next
            ' DESA, DESB and INDT fill Text820–Text822 for every form on the general path, before
            ' the layout split below.
            If Not IsDBNull(Rs2.Fields("DESA").Value) Then
                Text820.Text = Rs2.Fields("DESA").Value
            Else
                Text820.Text = ""
            End If
            If Not IsDBNull(Rs2.Fields("DESB").Value) Then
                Text821.Text = Rs2.Fields("DESB").Value
            Else
                Text821.Text = ""
            End If
            If Not IsDBNull(Rs2.Fields("INDT").Value) Then
                Text822.Text = Rs2.Fields("INDT").Value
            Else
                Text822.Text = ""
            End If

            ' JALRINEX and XLSCBC lay out L/C number, packages, ports, consignee and bank terms in
            ' Text823..Text832. All other forms use those fields for shipping date, B/L number,
            ' vessel, ports and consignee instead.
            If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Then
                If Not IsDBNull(Rs2.Fields("LCNO").Value) Then
                    Text823.Text = CStr(Rs2.Fields("LCNO").Value)
                Else
                    Text823.Text = ""
                End If
                ' A null PKNOS falls back to TTPKG joined with " CARTON". For example, if TTPKG
                ' holds 25, the box reads "25 CARTON".
                If Not IsDBNull(Rs2.Fields("PKNOS").Value) Then
                    Text824.Text = CStr(Rs2.Fields("PKNOS").Value)
                Else
                    Text824.Text = TTPKG & " CARTON"
                End If
                If Not IsDBNull(Rs2.Fields("SHPRT").Value) Then
                    Text825.Text = Rs2.Fields("SHPRT").Value
                Else
                    Text825.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("DESTN").Value) Then
                    Text826.Text = Rs2.Fields("DESTN").Value
                Else
                    Text826.Text = ""
                End If
                ' The consignee name and address use the same L/C-first fallback as the SO layout
                ' and land in Text827–Text829.
                If Not IsDBNull(Rs2.Fields("LCCSTM").Value) AndAlso Rs2.Fields("LCCSTM").Value <> "" Then
                    Text827.Text = Rs2.Fields("LCCSTM").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CUSTOMER").Value) AndAlso Rs2.Fields("CUSTOMER").Value <> "" Then
                        Text827.Text = Rs2.Fields("CUSTOMER").Value
                    Else
                        Text827.Text = ""
                    End If
                End If


                If Not IsDBNull(Rs2.Fields("LCADA").Value) AndAlso Rs2.Fields("LCADA").Value <> "" Then
                    Text828.Text = Rs2.Fields("LCADA").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDRESS").Value) AndAlso Rs2.Fields("ADDRESS").Value <> "" Then
                        Text828.Text = Rs2.Fields("ADDRESS").Value
                    Else
                        Text828.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADB").Value) AndAlso Rs2.Fields("LCADB").Value <> "" Then
                    Text829.Text = Rs2.Fields("LCADB").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CITY").Value) AndAlso Rs2.Fields("CITY").Value <> "" Then
                        Text829.Text = Rs2.Fields("CITY").Value
                    Else
                        Text829.Text = ""
                    End If
                End If

                ' Bank terms BCTRM, BCTM1 and BCTM2 fill Text830–Text832. This layout does not
                ' write Text833–Text836, so those keep their earlier text.
                If Not IsDBNull(Rs2.Fields("BCTRM").Value) Then
                    Text830.Text = Rs2.Fields("BCTRM").Value
                Else
                    Text830.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("BCTM1").Value) Then
                    Text831.Text = Rs2.Fields("BCTM1").Value
                Else
                    Text831.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("BCTM2").Value) Then
                    Text832.Text = Rs2.Fields("BCTM2").Value
                Else
                    Text832.Text = ""
                End If

            Else
                ' Only SHDT and BLNBR are passed through CStr here; the other fields in this
                ' layout are assigned as they come.
                If Not IsDBNull(Rs2.Fields("SHDT").Value) Then
                    Text823.Text = CStr(Rs2.Fields("SHDT").Value)
                Else
                    Text823.Text = ""

                End If
                If Not IsDBNull(Rs2.Fields("BLNBR").Value) Then
                    Text824.Text = CStr(Rs2.Fields("BLNBR").Value)
                Else
                    Text824.Text = ""
                End If

                If Not IsDBNull(Rs2.Fields("VESSEL").Value) Then
                    Text825.Text = Rs2.Fields("VESSEL").Value
                Else
                    Text825.Text = ""
                End If
                ' Same default as the JALRINEX layout: a null PKGS1 becomes TTPKG followed by "
                ' CARTON".
                If Not IsDBNull(Rs2.Fields("PKGS1").Value) Then
                    Text826.Text = CStr(Rs2.Fields("PKGS1").Value)
                Else
                    Text826.Text = TTPKG & " CARTON"
                End If

                ' SHPRT goes to Text827, TRSPT to Text828 and DESTN to Text829. Text830 is then
                ' blanked, and the consignee block starts at Text831.
                If Not IsDBNull(Rs2.Fields("SHPRT").Value) Then
                    Text827.Text = Rs2.Fields("SHPRT").Value
                Else
                    Text827.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("TRSPT").Value) Then
                    Text828.Text = Rs2.Fields("TRSPT").Value
                Else
                    Text828.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("DESTN").Value) Then
                    Text829.Text = Rs2.Fields("DESTN").Value
                Else
                    Text829.Text = ""
                End If
                Text830.Text = ""
                ' The consignee name and two address lines use the L/C-first fallback, shifted
                ' here to Text831–Text833.
                If Not IsDBNull(Rs2.Fields("LCCSTM").Value) AndAlso Rs2.Fields("LCCSTM").Value <> "" Then
                    Text831.Text = Rs2.Fields("LCCSTM").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CUSTOMER").Value) AndAlso Rs2.Fields("CUSTOMER").Value <> "" Then
                        Text831.Text = Rs2.Fields("CUSTOMER").Value
                    Else
                        Text831.Text = ""
                    End If
                End If


                If Not IsDBNull(Rs2.Fields("LCADA").Value) AndAlso Rs2.Fields("LCADA").Value <> "" Then
                    Text832.Text = Rs2.Fields("LCADA").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDRESS").Value) AndAlso Rs2.Fields("ADDRESS").Value <> "" Then
                        Text832.Text = Rs2.Fields("ADDRESS").Value
                    Else
                        Text832.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADB").Value) AndAlso Rs2.Fields("LCADB").Value <> "" Then
                    Text833.Text = Rs2.Fields("LCADB").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CITY").Value) AndAlso Rs2.Fields("CITY").Value <> "" Then
                        Text833.Text = Rs2.Fields("CITY").Value
                    Else
                        Text833.Text = ""
                    End If
                End If
                ' When LIDMK is null or blank, the three L/C reference boxes get fixed caption
                ' prefixes. Otherwise the stored LCID, LCOPDT and LCBK values replace them, each
                ' blank when null. So a record with LIDMK set but LCID null shows an empty
                ' Text834.
                If IsDBNull(Rs2.Fields("LIDMK").Value) OrElse Trim(CStr(Rs2.Fields("LIDMK").Value)) = "" Then
                    Text834.Text = "DRAWN UNDER L/C NO. "
                    Text835.Text = "DATED "
                    Text836.Text = "ISSUED BY "
                Else
                    If Not IsDBNull(Rs2.Fields("LCID").Value) Then
                        Text834.Text = Rs2.Fields("LCID").Value
                    Else
                        Text834.Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields("LCOPDT").Value) Then
                        Text835.Text = Rs2.Fields("LCOPDT").Value
                    Else
                        Text835.Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields("LCBK").Value) Then
                        Text836.Text = Rs2.Fields("LCBK").Value
                    Else
                        Text836.Text = ""
                    End If
                End If
            End If
            ' Forty description lines OLN11..OLN50 go to Text837..Text876, with field number = gn
            ' - 26. So gn = 37 reads OLN11 into Text837, and gn = 76 reads OLN50 into Text876.
            ' Null lines are blanked and empty strings pass through.
            For gn As Integer = 37 To 76
                ExpTableStru.SHMRK = "OLN" & Format(gn - 26, "##")
                If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK).Value) Then
                    Me.Controls("Text8" & CStr(gn)).Text = CStr(Rs2.Fields(ExpTableStru.SHMRK).Value)
                Else
                    Me.Controls("Text8" & CStr(gn)).Text = ""
                End If
            Next

            ' Terms and extra lines are filled only for JALRINEX, XLSCBC, ORIGEN, ORIGEB and
            ' ORIGEC. For every other form, Text877 onward keep whatever text they held before.
            If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Or ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then

                If Not IsDBNull(Rs2.Fields("TERMS").Value) Then
                    Text877.Text = CStr(Rs2.Fields("TERMS").Value)
                Else
                    Text877.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("PTERM").Value) Then
                    Text878.Text = CStr(Rs2.Fields("PTERM").Value)
                Else
                    Text878.Text = ""
                End If
                ' A null UDLR defaults to a fixed currency phrase ending in a space, rather than
                ' to blank.
                If Not IsDBNull(Rs2.Fields("UDLR").Value) Then
                    Text879.Text = CStr(Rs2.Fields("UDLR").Value)
                Else
                    Text879.Text = "U. S. DOLLARS "
                End If
                If Not IsDBNull(Rs2.Fields("LSTRM").Value) Then
                    Text880.Text = Rs2.Fields("LSTRM").Value
                Else
                    Text880.Text = ""
                End If
                ' OTPI(n) and OTPIA(n) fill alternating boxes from Text881, at indexes 2n - 1 + 80
                ' and 2n + 80. For gu = 1 that is OTPI1 to Text881 and OTPIA1 to Text882; for gu =
                ' 6 it is OTPI6 to Text891 and OTPIA6 to Text892.
                For gu As Integer = 1 To 6
                    ExpTableStru.SHMRK = "OTPI" & Format(gu, "##")
                    ExpTableStru.SDMRK = "OTPIA" & Format(gu, "##")
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK).Value) Then
                        Me.Controls("Text8" & CStr(2 * gu - 1 + 80)).Text = CStr(Rs2.Fields(ExpTableStru.SHMRK).Value)
                    Else
                        Me.Controls("Text8" & CStr(2 * gu - 1 + 80)).Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SDMRK).Value) Then
                        Me.Controls("Text8" & CStr(2 * gu + 80)).Text = CStr(Rs2.Fields(ExpTableStru.SDMRK).Value)
                    Else
                        Me.Controls("Text8" & CStr(2 * gu + 80)).Text = ""
                    End If
                Next
                ' OTDI and OTDIA use the same pairing, starting at Text893. For gx = 6 the index
                ' is 2*6-1+92 = 103, so the names become "Text8103" and "Text8104"; boxes with
                ' those three-digit suffixes must exist on the form.
                For gx As Integer = 1 To 6
                    ExpTableStru.SHMRK = "OTDI" & Format(gx, "##")
                    ExpTableStru.SDMRK = "OTDIA" & Format(gx, "##")
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK).Value) Then
                        Me.Controls("Text8" & CStr(2 * gx - 1 + 92)).Text = CStr(Rs2.Fields(ExpTableStru.SHMRK).Value)
                    Else
                        Me.Controls("Text8" & CStr(2 * gx - 1 + 92)).Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SDMRK).Value) Then
                        Me.Controls("Text8" & CStr(2 * gx + 92)).Text = CStr(Rs2.Fields(ExpTableStru.SDMRK).Value)
                    Else
                        Me.Controls("Text8" & CStr(2 * gx + 92)).Text = ""
                    End If
                Next
            End If
            ' The window caption changes to a status text before each recordset is opened, here
            ' and again before OpenRs4.
            Me.Text = " *********  系統開啟檔案 [1] ************"
            Call OpenRs1()
            ' A batch counts as empty when Rs1 holds exactly one record whose Q is 0. VB's And
            ' evaluates both sides, so Q is read even when RecordCount is not 1. On an empty batch
            ' the form hides, closes and shows ExpPkStm2, first setting Cmd0Trn to "2" unless PIQT
            ' is CMB.
            If Rs1.RecordCount = 1 And Rs1.Fields("Q").Value = 0 Then
                MsgBox("此批裝箱單沒有任何資料 !!!!!!!")
                Me.Visible = False
                Me.Close()
                If ExpTableStru.PIQT = "CMB" Then
                    ExpPkStm2.Show()
                Else
                    ExpTableStru.Cmd0Trn = "2"
                    ExpPkStm2.Show()
                End If
                ' Exit Sub makes sure no check or print routine runs after the form has been
                ' closed.
                Exit Sub
            Else
                ' ADVFA skips the quantity checks and prints directly whenever Rs1 has records.
                ' Every other form goes through either PkInvChkAll or PkInvChkQty.
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    ' When FALST is "Y", only PkInvChkAll runs from here: no OpenRs4, no
                    ' PkInvChkQty and no PkInvPrtKind.
                    If ExpTableStru.FALST = "Y" Then
                        Call PkInvChkAll()
                    Else
                        ' These seven forms set MTN to "Y" and open Rs4 before PkInvChkQty runs.
                        ' ORIGEB and ORIGEC got terms above but are not in this list, so Rs4 is
                        ' not opened for them.
                        If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Or ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "QTPRT" Or ExpTableStru.PRTFORM = "PRCADJ" Then
                            ExpTableStru.MTN = "Y"
                            Me.Text = " *********  系統開啟檔案 [4] ************"
                            Call OpenRs4()
                        End If
                        Call PkInvChkQty()
                        ' PIPFT and PRCADJ stop after PkInvChkQty without calling PkInvPrtKind;
                        ' every other form in this branch prints through PkInvPrtKind. PRCADJ
                        ' still opens Rs4 first, while PIPFT does not.
                        If ExpTableStru.PRTFORM = "PIPFT" Then
                        Else
                            If ExpTableStru.PRTFORM = "PRCADJ" Then
                            Else
                                Call PkInvPrtKind()
                            End If
                        End If
                    End If
                Else
                    ' For ADVFA, an Rs1 with no records shows a different message and returns to
                    ' ExpPkStm2 in the same way as the empty-batch case above, including the
                    ' Cmd0Trn rule for non-CMB batches.
                    If Rs1.RecordCount > 0 Then
                        Call PkInvPrtKind()
                    Else
                        MsgBox("此批沒有出任何貨 !!!!")
                        Me.Visible = False
                        Me.Close()
                        If ExpTableStru.PIQT = "CMB" Then
                            ExpPkStm2.Show()
                        Else
                            ExpTableStru.Cmd0Trn = "2"
                            ExpPkStm2.Show()
                        End If
                    End If
                End If
            End If
        End If
    End Sub
#End Region

End Class
