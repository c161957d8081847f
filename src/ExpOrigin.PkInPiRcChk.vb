' Fills the ExpOrigin form's Text8 controls from the current record of Rs2 and copies header
' values into ExpTableStru, then hands off to a print routine chosen by ExpTableStru.PRTFORM. The
' SO, CMBSO, INSU and CMBINSU forms each take one of two fixed layouts and end in SoInsPrtKind.
' Every other form, when Rs2 is not at EOF, fills marks, descriptions, shipping, L/C and term
' fields, then opens Rs1. It then either runs the quantity checks and prints through PkInvPrtKind,
' or closes this form and shows ExpPkStm2. OPINO, OPINO2, PPINO and the M-prefixed ExpTableStru
' members are shared state written here before those routines are called. Each branch gives the
' same control names its own meaning, so Text86 or Text822 holds different data depending on
' PRTFORM.
Partial Public Class ExpOrigin
    Inherits Form

    ''' <summary>
    ''' Works in three stages: choose the batch, fill the controls for the layout that PRTFORM
    ''' selects, then hand off to a print or check routine. Nothing is returned; all results are
    ''' left in form controls, in ExpTableStru and in the form-level PI number fields.
    ''' </summary>
    Public Sub PkInPiRcChk()
        ' Runs before any read of PRTFORM or Rs2, so whatever state it leaves in them is what
        ' every branch below sees.
        BatchFIleChoose()
        ' Only these four forms take the fixed SO/INSU layouts. Every other value of PRTFORM goes
        ' to the Else branch further down, including an empty one.
        If ExpTableStru.PRTFORM = "SO" Or
           ExpTableStru.PRTFORM = "INSU" Or
           ExpTableStru.PRTFORM = "CMBSO" Or
           ExpTableStru.PRTFORM = "CMBINSU" Then
            ' SO and CMBSO share one layout. The INSU block below is a separate If, but PRTFORM
            ' cannot equal both sets of values, so at most one of the two blocks runs and
            ' SoInsPrtKind is called once.
            If ExpTableStru.PRTFORM = "SO" Or
               ExpTableStru.PRTFORM = "CMBSO" Then
                ' All three PI number copies start equal to PINO. The INSU and general branches
                ' set them the same way, so they match after any path that fills the form.
                OPINO = ExpTableStru.PINO
                OPINO2 = ExpTableStru.PINO
                PPINO = ExpTableStru.PINO
                ' Header values are copied into ExpTableStru before any control is filled. TLE and
                ' COUNTRY are trimmed, so MCNTY is compared without surrounding spaces in the
                ' MEXICO test below. The rate, profit, amount and freight columns are copied as
                ' stored.
                ExpTableStru.MCSTM = Trim(Rs2.Fields("TLE").Value)
                ExpTableStru.MCNTY = Trim(Rs2.Fields("COUNTRY").Value)
                ExpTableStru.MRATE = Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value
                ExpTableStru.MPFT = Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = Rs2.Fields("AM").Value
                ' NewDci keeps the AM value. Only this SO branch sets it, so on the INSU path it
                ' keeps whatever value it had before.
                NewDci = ExpTableStru.MDCI
                ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value
                ExpTableStru.MDLR = Rs2.Fields("QDLR").Value
                ' ACODR is the only header column here with a null check. A null becomes an empty
                ' MACODR, which later shows in Text830.
                If Not IsDBNull(Rs2.Fields("ACODR").Value) Then
                    ExpTableStru.MACODR = Rs2.Fields("ACODR").Value
                Else
                    ExpTableStru.MACODR = ""
                End If
                ' Caps the four consignee lines at 60 characters. MaxLength limits only what a
                ' user types, so text set from code below is shown in full even when longer.
                Text8100.MaxLength = 60
                Text8101.MaxLength = 60
                Text8102.MaxLength = 60
                Text8103.MaxLength = 60
                ' The consignee name falls back in order: LCCSTM, then CUSTOMER, then empty. For
                ' example, an empty LCCSTM and a non-empty CUSTOMER give the CUSTOMER text. The
                ' next two lines follow the same pattern, LCADA then ADDRESS, and LCADB then CITY.
                If Not IsDBNull(Rs2.Fields("LCCSTM").Value) And
                   Rs2.Fields("LCCSTM").Value <> "" Then
                    Text8100.Text = Rs2.Fields("LCCSTM").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CUSTOMER").Value) And
                       Rs2.Fields("CUSTOMER").Value <> "" Then
                        Text8100.Text = Rs2.Fields("CUSTOMER").Value
                    Else
                        Text8100.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADA").Value) And
                   Rs2.Fields("LCADA").Value <> "" Then
                    Text8101.Text = Rs2.Fields("LCADA").Value
                Else
                    If Not IsDBNull(Rs2.Fields("ADDRESS").Value) And
                       Rs2.Fields("ADDRESS").Value <> "" Then
                        Text8101.Text = Rs2.Fields("ADDRESS").Value
                    Else
                        Text8101.Text = ""
                    End If
                End If
                If Not IsDBNull(Rs2.Fields("LCADB").Value) And
                   Rs2.Fields("LCADB").Value <> "" Then
                    Text8102.Text = Rs2.Fields("LCADB").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CITY").Value) And
                       Rs2.Fields("CITY").Value <> "" Then
                        Text8102.Text = Rs2.Fields("CITY").Value
                    Else
                        Text8102.Text = ""
                    End If
                End If
                ' Text8103 takes only LCADC. When LCADC is null or empty it is cleared whatever
                ' CITY holds, so CITY can appear at most once, in Text8102.
                If Not IsDBNull(Rs2.Fields("LCADC").Value) And
                   Rs2.Fields("LCADC").Value <> "" Then
                    Text8103.Text = Rs2.Fields("LCADC").Value
                Else
                    If Not IsDBNull(Rs2.Fields("CITY").Value) And
                       Rs2.Fields("CITY").Value <> "" Then
                        Text8103.Text = ""
                    Else
                        Text8103.Text = ""
                    End If
                End If
                ' These controls are cleared every time, so no text left from an earlier fill
                ' shows in this layout.
                Text83.Text = ""
                Text84.Text = ""
                Text85.Text = ""
                ' Only a trimmed COUNTRY equal to MEXICO gets the fixed contact lines in Text87 to
                ' Text811. For every other country they are cleared, so lines shown for an earlier
                ' record do not carry over.
                If Trim(ExpTableStru.MCNTY) = "MEXICO" Then
                    Text86.Text = ""
                    Text87.Text = "TEL:555-0100 FAX:555-0101 ATTN:Sample Contact"
                    Text88.Text = "CONTACT@CUSTOMER.EXAMPLE"
                    Text89.Text = "SAME AS CONSIGNEE"
                    Text810.Text = "."
                    Text811.Text = "*TEL:02-5550100 FAX:02-5550101 TAX ID:00000000"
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
                ' In the SO layout, a null shipping column clears its control. Otherwise the value
                ' is shown as stored, including an empty string.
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
                ' The integer 0 becomes the text "0" on assignment, so Text823, Text825 and
                ' Text827 show 0 rather than staying blank.
                Text823.Text = 0
                Text824.Text = ""
                Text825.Text = 0
                Text826.Text = ""
                Text827.Text = 0
                Text828.Text = ""
                Text829.Text = ""
                ' Shows MACODR as set above, so a null ACODR appears here as an empty box.
                Text830.Text = ExpTableStru.MACODR
                Text831.Text = ""
                ' Loads shipping marks SHMK1 to SHMK10 into Text832 to Text841. Format with "##"
                ' adds no leading zero: K = 0 reads "SHMK1" into Text832, and K = 9 reads "SHMK10"
                ' into Text841. A mark that is null or only spaces clears its control.
                For K As Integer = 0 To 9
                    ExpTableStru.SHMRK = "SHMK" + Format(K + 1, "##")
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK).Value) And
                    Trim(Rs2.Fields(ExpTableStru.SHMRK).Value) <> "" Then
                        ' Controls(name) looks up the name among the form's direct children. Each
                        ' of Text832 to Text841 must therefore sit directly on the form for this
                        ' lookup to return it.
                        Controls("Text8" + (K + 32).ToString).Text = Rs2.Fields(ExpTableStru.SHMRK).Value
                    Else
                        Controls("Text8" + (K + 32).ToString).Text = ""
                    End If
                Next K
                ' OLN11 to OLN35 map one to one onto Text842 to Text866, an offset of 31 in the
                ' number: OLN11 goes to Text842 and OLN35 to Text866. A null clears the control;
                ' an empty string is shown as is.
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
                ' Called only after every control in this layout has its final text.
                SoInsPrtKind()
            End If
            ' INSU and CMBINSU reuse many control names from the SO layout with other meanings.
            ' For example, Text86 holds the ship port here but a contact line there, and Text830
            ' is cleared here instead of showing MACODR.
            If ExpTableStru.PRTFORM = "INSU" Or
               ExpTableStru.PRTFORM = "CMBINSU" Then
                ' Same header copy as the SO branch except NewDci, which this path leaves
                ' untouched.
                OPINO = ExpTableStru.PINO
                OPINO2 = ExpTableStru.PINO
                PPINO = ExpTableStru.PINO
                ExpTableStru.MCSTM = Trim(Rs2.Fields("TLE").Value)
                ExpTableStru.MCNTY = Trim(Rs2.Fields("COUNTRY").Value)
                ExpTableStru.MRATE = Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value
                ExpTableStru.MPFT = Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = Rs2.Fields("AM").Value
                ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value
                ExpTableStru.MDLR = Rs2.Fields("QDLR").Value
                If Not IsDBNull(Rs2.Fields("ACODR").Value) Then
                    ExpTableStru.MACODR = Rs2.Fields("ACODR").Value
                Else
                    ExpTableStru.MACODR = ""
                End If
                ' Unlike the SO branch, most fields here need the column to be both non-null and
                ' non-empty. An empty column clears its control.
                Text80.Text = ""
                Text81.Text = ""
                Text82.Text = ""
                Text83.Text = ""
                Text84.Text = ""
                If Not IsDBNull(Rs2.Fields("VESSEL").Value) And
                   Rs2.Fields("VESSEL").Value <> "" Then
                    Text85.Text = Rs2.Fields("VESSEL").Value
                Else
                    Text85.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("SHPRT").Value) And
                   Rs2.Fields("SHPRT").Value <> "" Then
                    Text86.Text = Rs2.Fields("SHPRT").Value
                Else
                    Text86.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("DESTN").Value) And
                   Rs2.Fields("DESTN").Value <> "" Then
                    Text87.Text = Rs2.Fields("DESTN").Value
                Else
                    Text87.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("TRSPT").Value) And
                   Rs2.Fields("TRSPT").Value <> "" Then
                    Text88.Text = Rs2.Fields("TRSPT").Value
                Else
                    Text88.Text = ""
                End If
                ' Falls back to MACODR, but MACODR came from this same column. A null or empty
                ' ACODR therefore gives an empty Text89 either way.
                If Not IsDBNull(Rs2.Fields("ACODR").Value) And
                   Rs2.Fields("ACODR").Value <> "" Then
                    Text89.Text = Rs2.Fields("ACODR").Value
                Else
                    Text89.Text = ExpTableStru.MACODR
                End If
                If Not IsDBNull(Rs2.Fields("SHDT").Value) And
                   Rs2.Fields("SHDT").Value <> "" Then
                    Text810.Text = Rs2.Fields("SHDT").Value
                Else
                    Text810.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("LCNO").Value) And
                   Rs2.Fields("LCNO").Value <> "" Then
                    Text811.Text = Rs2.Fields("LCNO").Value
                Else
                    Text811.Text = ""
                End If
                Text812.Text = ""
                ' Text814 and Text815 get fixed values, not Rs2 columns. The integer 10 shows as
                ' the text "10".
                Text814.Text = 10
                Text815.Text = "PREMIUM PAID USD"
                Text816.Text = ""
                If Not IsDBNull(Rs2.Fields("DESA").Value) And
                   Rs2.Fields("DESA").Value <> "" Then
                    Text818.Text = Rs2.Fields("DESA").Value
                Else
                    Text818.Text = ""
                End If
                If Not IsDBNull(Rs2.Fields("DESB").Value) And
                   Rs2.Fields("DESB").Value <> "" Then
                    Text819.Text = Rs2.Fields("DESB").Value
                Else
                    Text819.Text = ""
                End If
                Text820.Text = ""
                Text821.Text = ""
                ' Fixed text, not read from Rs2, so it is the same for every record.
                Text822.Text = "範例市範例路1號"
                Text823.Text = ""
                ' SHPRT and DESTN each appear twice in this layout: first in Text86 and Text87,
                ' and again in Text824 and Text827.
                If Not IsDBNull(Rs2.Fields("SHPRT").Value) And
                   Rs2.Fields("SHPRT").Value <> "" Then
                    Text824.Text = Rs2.Fields("SHPRT").Value
                Else
                    Text824.Text = ""
                End If
                Text825.Text = ""
                Text826.Text = ""
                If Not IsDBNull(Rs2.Fields("DESTN").Value) And
                   Rs2.Fields("DESTN").Value <> "" Then
                    Text827.Text = Rs2.Fields("DESTN").Value
                Else
                    Text827.Text = ""
                End If
                Text828.Text = ""
                Text829.Text = ""
                ' Clears the rest of the layout up to Text843 before printing.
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
                ' Same hand-off as the SO branch. The controls and ExpTableStru fields this layout
                ' did not set keep their earlier values.
                SoInsPrtKind()
            End If
        Else
            ' All other forms run only when Rs2 has a current record. At EOF the method ends
            ' without filling anything, opening Rs1 or showing another form.
            If Not Rs2.EOF Then
                ' Cmb1stPino is set only on this path, alongside the three PI copies shared with
                ' the SO and INSU branches.
                Cmb1stPino = ExpTableStru.PINO
                OPINO = ExpTableStru.PINO
                OPINO2 = ExpTableStru.PINO
                PPINO = ExpTableStru.PINO
                ExpTableStru.MCSTM = Trim(Rs2.Fields("TLE").Value)
                ExpTableStru.MCNTY = Trim(Rs2.Fields("COUNTRY").Value)
                ExpTableStru.MRATE = Rs2.Fields("RATE").Value
                ExpTableStru.MQRAT = Rs2.Fields("QRAT").Value
                ExpTableStru.MPFT = Rs2.Fields("QPFT").Value
                ExpTableStru.MDCI = Rs2.Fields("AM").Value
                ExpTableStru.MCAC = Rs2.Fields("QCAC").Value
                ExpTableStru.MFRT = Rs2.Fields("FREIGHT").Value
                ExpTableStru.MDLR = Rs2.Fields("QDLR").Value
                If Not IsDBNull(Rs2.Fields("ACODR").Value) Then
                    ExpTableStru.MACODR = Rs2.Fields("ACODR").Value
                Else
                    ExpTableStru.MACODR = ""
                End If
                ' Marks are filled in pairs for each K: SHMK(K+1) goes to Text8K and SDMK(K+1) to
                ' Text8(K+10). K = 0 fills Text80 and Text810; K = 9 reads SHMK10 and SDMK10 into
                ' Text89 and Text819. A null or blank mark clears its control.
                For K As Integer = 0 To 9
                    ExpTableStru.SHMRK = "SHMK" + Format(K + 1, "##")
                    ExpTableStru.SDMRK = "SDMK" + Format(K + 1, "##")
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK).Value) And
                    Trim(Rs2.Fields(ExpTableStru.SHMRK).Value) <> "" Then
                        ' Here the control name is "Text8" plus K itself, so these marks use
                        ' Text80 to Text89, not the Text832 range the SO branch uses.
                        Controls("Text8" + K.ToString).Text = Rs2.Fields(ExpTableStru.SHMRK).Value
                    Else
                        Controls("Text8" + K.ToString).Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SDMRK).Value) And
                    Trim(Rs2.Fields(ExpTableStru.SDMRK).Value) <> "" Then
                        Controls("Text8" + CStr(K + 10)).Text = Rs2.Fields(ExpTableStru.SDMRK).Value
                    Else
                        Controls("Text8" + CStr(K + 10)).Text = ""
                    End If
                Next K
                ' DESA, DESB and INDT fill Text820 to Text822 for every form in this branch,
                ' before the form-specific block below. Each is cleared when null.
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
                ' JALRINEX and XLSCBC use Text823 to Text832 for the L/C number, packages, ports,
                ' consignee and bank terms. All other forms use Text823 to Text836 for the
                ' shipping date, B/L, vessel, consignee and the L/C clause.
                If ExpTableStru.PRTFORM = "JALRINEX" Or
                   ExpTableStru.PRTFORM = "XLSCBC" Then
                    ' In this layout, each null column clears its control, except PKNOS, which has
                    ' a computed fallback.
                    If Not IsDBNull(Rs2.Fields("LCNO").Value) Then
                        Text823.Text = Rs2.Fields("LCNO").Value
                    Else
                        Text823.Text = ""
                    End If
                    ' A null PKNOS falls back to the package total. With TTPKG of 25 the box shows
                    ' "25 CARTON".
                    If Not IsDBNull(Rs2.Fields("PKNOS").Value) Then
                        Text824.Text = Rs2.Fields("PKNOS").Value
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
                    ' The consignee name and two address lines use the same LCCSTM/CUSTOMER,
                    ' LCADA/ADDRESS and LCADB/CITY fallbacks as the SO layout, with no third
                    ' address line.
                    If Not IsDBNull(Rs2.Fields("LCCSTM").Value) And
                       Rs2.Fields("LCCSTM").Value <> "" Then
                        Text827.Text = Rs2.Fields("LCCSTM").Value
                    Else
                        If Not IsDBNull(Rs2.Fields("CUSTOMER").Value) And
                           Rs2.Fields("CUSTOMER").Value <> "" Then
                            Text827.Text = Rs2.Fields("CUSTOMER").Value
                        Else
                            Text827.Text = ""
                        End If
                    End If
                    If Not IsDBNull(Rs2.Fields("LCADA").Value) And
                       Rs2.Fields("LCADA").Value <> "" Then
                        Text828.Text = Rs2.Fields("LCADA").Value
                    Else
                        If Not IsDBNull(Rs2.Fields("ADDRESS").Value) And
                           Rs2.Fields("ADDRESS").Value <> "" Then
                            Text828.Text = Rs2.Fields("ADDRESS").Value
                        Else
                            Text828.Text = ""
                        End If
                    End If
                    If Not IsDBNull(Rs2.Fields("LCADB").Value) And
                       Rs2.Fields("LCADB").Value <> "" Then
                        Text829.Text = Rs2.Fields("LCADB").Value
                    Else
                        If Not IsDBNull(Rs2.Fields("CITY").Value) And
                           Rs2.Fields("CITY").Value <> "" Then
                            Text829.Text = Rs2.Fields("CITY").Value
                        Else
                            Text829.Text = ""
                        End If
                    End If
                    ' BCTRM, BCTM1 and BCTM2 fill Text830 to Text832, the slots the other layout
                    ' uses for its blank line and the consignee.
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
                    ' Shipping date, B/L number, vessel and package count come first. A null PKGS1
                    ' falls back to TTPKG & " CARTON", the same as PKNOS above.
                    If Not IsDBNull(Rs2.Fields("SHDT").Value) Then
                        Text823.Text = Rs2.Fields("SHDT").Value
                    Else
                        Text823.Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields("BLNBR").Value) Then
                        Text824.Text = Rs2.Fields("BLNBR").Value
                    Else
                        Text824.Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields("VESSEL").Value) Then
                        Text825.Text = Rs2.Fields("VESSEL").Value
                    Else
                        Text825.Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields("PKGS1").Value) Then
                        Text826.Text = Rs2.Fields("PKGS1").Value
                    Else
                        Text826.Text = TTPKG & " CARTON"
                    End If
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
                    ' Text830 is always cleared in this layout; the consignee starts at Text831
                    ' and its two address lines end at Text833.
                    Text830.Text = ""
                    If Not IsDBNull(Rs2.Fields("LCCSTM").Value) And
                      Rs2.Fields("LCCSTM").Value <> "" Then
                        Text831.Text = Rs2.Fields("LCCSTM").Value
                    Else
                        If Not IsDBNull(Rs2.Fields("CUSTOMER").Value) And
                           Rs2.Fields("CUSTOMER").Value <> "" Then
                            Text831.Text = Rs2.Fields("CUSTOMER").Value
                        Else
                            Text831.Text = ""
                        End If
                    End If
                    If Not IsDBNull(Rs2.Fields("LCADA").Value) And
                       Rs2.Fields("LCADA").Value <> "" Then
                        Text832.Text = Rs2.Fields("LCADA").Value
                    Else
                        If Not IsDBNull(Rs2.Fields("ADDRESS").Value) And
                           Rs2.Fields("ADDRESS").Value <> "" Then
                            Text832.Text = Rs2.Fields("ADDRESS").Value
                        Else
                            Text832.Text = ""
                        End If
                    End If
                    If Not IsDBNull(Rs2.Fields("LCADB").Value) And
                       Rs2.Fields("LCADB").Value <> "" Then
                        Text833.Text = Rs2.Fields("LCADB").Value
                    Else
                        If Not IsDBNull(Rs2.Fields("CITY").Value) And
                           Rs2.Fields("CITY").Value <> "" Then
                            Text833.Text = Rs2.Fields("CITY").Value
                        Else
                            Text833.Text = ""
                        End If
                    End If
                    ' When LIDMK is null or blank, Text834 to Text836 get bare label prefixes.
                    ' Otherwise they take LCID, LCOPDT and LCBK, each cleared when null, so a
                    ' non-blank LIDMK with a null LCBK leaves Text836 empty.
                    If IsDBNull(Rs2.Fields("LIDMK").Value) Or
                       Trim(Rs2.Fields("LIDMK").Value) = "" Then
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
                ' Loads OLN11 to OLN50 into Text837 to Text876. The column number is K minus 26,
                ' so K = 37 reads OLN11 and K = 76 reads OLN50. A null clears the control.
                For K As Integer = 37 To 76
                    ExpTableStru.SHMRK = "OLN" + Format(K - 26, "##")
                    If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK).Value) Then
                        Controls("Text8" + K.ToString).Text = Rs2.Fields(ExpTableStru.SHMRK).Value
                    Else
                        Controls("Text8" + K.ToString).Text = ""
                    End If
                Next K
                ' The terms and the OTPI/OTDI pairs are filled only for these five forms. For any
                ' other form, Text877 onward keep whatever text they already held.
                If ExpTableStru.PRTFORM = "JALRINEX" Or
                   ExpTableStru.PRTFORM = "XLSCBC" Or
                   ExpTableStru.PRTFORM = "ORIGEN" Or
                   ExpTableStru.PRTFORM = "ORIGEB" Or
                   ExpTableStru.PRTFORM = "ORIGEC" Then
                    If Not IsDBNull(Rs2.Fields("TERMS").Value) Then
                        Text877.Text = Rs2.Fields("TERMS").Value
                    Else
                        Text877.Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields("PTERM").Value) Then
                        Text878.Text = Rs2.Fields("PTERM").Value
                    Else
                        Text878.Text = ""
                    End If
                    ' A null UDLR shows the fixed currency words instead of a blank; the other
                    ' three term fields are cleared when null.
                    If Not IsDBNull(Rs2.Fields("UDLR").Value) Then
                        Text879.Text = Rs2.Fields("UDLR").Value
                    Else
                        Text879.Text = "U. S. DOLLARS "
                    End If
                    If Not IsDBNull(Rs2.Fields("LSTRM").Value) Then
                        Text880.Text = Rs2.Fields("LSTRM").Value
                    Else
                        Text880.Text = ""
                    End If
                    ' OTPIk and OTPIAk fill adjacent controls: OTPI goes to the odd number 79 + 2k
                    ' and OTPIA to the even number 80 + 2k. K = 1 fills Text881 and Text882; K = 6
                    ' fills Text891 and Text892.
                    For K As Integer = 1 To 6
                        ExpTableStru.SHMRK = "OTPI" + Format(K, "##")
                        ExpTableStru.SDMRK = "OTPIA" + Format(K, "##")
                        If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK).Value) Then
                            Controls("Text8" + CStr(2 * K - 1 + 80)).Text = Rs2.Fields(ExpTableStru.SHMRK).Value
                        Else
                            Controls("Text8" + CStr(2 * K - 1 + 80)).Text = ""
                        End If
                        If Not IsDBNull(Rs2.Fields(ExpTableStru.SDMRK).Value) Then
                            Controls("Text8" + CStr(2 * K + 80)).Text = Rs2.Fields(ExpTableStru.SDMRK).Value
                        Else
                            Controls("Text8" + CStr(2 * K + 80)).Text = ""
                        End If
                    Next K
                    ' Uses the same pairing starting from 92: OTDI goes to 91 + 2k and OTDIA to 92
                    ' + 2k. K = 1 fills Text893 and Text894, and K = 6 fills Text8103 and
                    ' Text8104. "Text8" plus "103" is Text8103, the same name the SO layout uses
                    ' for its fourth consignee line.
                    For K As Integer = 1 To 6
                        ExpTableStru.SHMRK = "OTDI" + Format(K, "##")
                        ExpTableStru.SDMRK = "OTDIA" + Format(K, "##")
                        If Not IsDBNull(Rs2.Fields(ExpTableStru.SHMRK).Value) Then
                            Controls("Text8" + CStr(2 * K - 1 + 92)).Text = Rs2.Fields(ExpTableStru.SHMRK).Value
                        Else
                            Controls("Text8" + CStr(2 * K - 1 + 92)).Text = ""
                        End If
                        If Not IsDBNull(Rs2.Fields(ExpTableStru.SDMRK).Value) Then
                            Controls("Text8" + CStr(2 * K + 92)).Text = Rs2.Fields(ExpTableStru.SDMRK).Value
                        Else
                            Controls("Text8" + CStr(2 * K + 92)).Text = ""
                        End If
                    Next K
                End If
                ' This caption marks the Rs1 open step; the caption ending in [4] further down
                ' marks the Rs4 open.
                Me.Text = " *********  系統開啟檔案 [1] ************"
                ' Rs1 must be open before its RecordCount and Q are read in the empty test below.
                OpenRs1()
                ' A batch with no lines, or whose only line has Q = 0, counts as empty, the same as
                ' nothing shipped. This test needs Rs1 to report a real count. ADO returns -1 when
                ' the cursor cannot tell, and then neither this test nor the "> 0" test below holds.
                If Rs1.RecordCount = 0 OrElse (Rs1.RecordCount = 1 AndAlso
                Rs1.Fields("Q").Value = 0) Then
                    ' After the message, the form is hidden and closed. Close does not end this
                    ' method, so the ExpPkStm2 lines below still run and nothing after this If
                    ' executes for this batch.
                    MsgBox("此批裝箱單沒有任何資料 !!!!!!!")
                    Me.Visible = False
                    Me.Close()
                    ' For a CMB batch, ExpPkStm2 is shown as is. Otherwise Cmd0Trn is set to "2"
                    ' first, so the value is already in place when the form is shown.
                    If ExpTableStru.PIQT = "CMB" Then
                        ExpPkStm2.Show()
                    Else
                        ExpTableStru.Cmd0Trn = "2"
                        ExpPkStm2.Show()
                    End If
                Else
                    ' ADVFA skips the quantity checks and goes straight to printing; all other
                    ' forms run a check routine first.
                    If ExpTableStru.PRTFORM <> "ADVFA" Then
                        ' FALST = "Y" runs PkInvChkAll only. There is no Rs4 open, no PkInvChkQty
                        ' and no PkInvPrtKind call from here on that path.
                        If ExpTableStru.FALST = "Y" Then
                            PkInvChkAll()
                        Else
                            ' These seven forms need Rs4: MTN is set to "Y" and Rs4 is opened
                            ' before PkInvChkQty runs. Other forms reach PkInvChkQty without
                            ' opening Rs4 here.
                            If ExpTableStru.PRTFORM = "JALRINEX" Or
                               ExpTableStru.PRTFORM = "XLSCBC" Or
                               ExpTableStru.PRTFORM = "INPRNT" Or
                               ExpTableStru.PRTFORM = "ORIGEN" Or
                               ExpTableStru.PRTFORM = "PIPRT" Or
                               ExpTableStru.PRTFORM = "QTPRT" Or
                               ExpTableStru.PRTFORM = "PRCADJ" Then
                                ExpTableStru.MTN = "Y"
                                Me.Text = " *********  系統開啟檔案 [4] ************"
                                OpenRs4()
                            End If
                            PkInvChkQty()
                            ' PIPFT and PRCADJ stop after PkInvChkQty; every other form then
                            ' prints through PkInvPrtKind. PRCADJ is also in the Rs4 list above,
                            ' so it opens Rs4 and checks quantities but does not print from here.
                            If ExpTableStru.PRTFORM = "PIPFT" Then
                            Else
                                If ExpTableStru.PRTFORM = "PRCADJ" Then
                                Else
                                    PkInvPrtKind()
                                End If
                            End If
                        End If
                    Else
                        ' ADVFA prints with no quantity check. The Else repeats the close-and-show
                        ' path of the empty test above, with its own message and the same Cmd0Trn
                        ' rule.
                        If Rs1.RecordCount > 0 Then
                            PkInvPrtKind()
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
        End If
    End Sub
End Class
