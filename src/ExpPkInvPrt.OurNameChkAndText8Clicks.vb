' Fills the company header block (name, two address lines, phone, fax, e-mail, tax ID) used on
' printed export documents, then runs the print routine that matches ExpTableStru.PRTFORM.
' OurNameChk looks up the text in Text50 in the CSTMLIST table and writes the results into the
' form-level OUR* fields and MUNINBR before any print routine is called, so those fields must be
' filled first. Two buttons move OTEXPN up or down one step and rerun PkInRcdChk after every
' change. A bank of Text8 click handlers records the number of the last clicked box in T1.
' OpenRs29 opens a second recordset on the same table and leaves it open.
Imports ADODB
Partial Public Class ExpPkInvPrt
    Inherits Form
    ''' <summary>
    ''' Late-bound Object fields. OTEXPN holds one of the strings "1" to "4" in this code, and the
    ''' OUR* fields hold ready-to-print header text or an empty string.
    ''' </summary>
    Dim OTEXPN, OURCO, OURADD1, OURADD2, OURTEL, OURFAX, OUREMAIL As Object
    ''' <summary>
    ''' Either empty or "TAX ID:" followed directly by the raw UNINBR value, with no space after the
    ''' colon.
    ''' </summary>
    Private MUNINBR As String
    ''' <summary>
    ''' Moves OTEXPN up one step and calls PkInRcdChk only when the value actually changes. The
    ''' upper limit is "3" for the PKPRNT, WTPRNT and MEXICOPK forms and "4" for every other form.
    ''' For example, with PRTFORM "PKPRNT" and OTEXPN "3", no branch matches, so the value stays "3"
    ''' and PkInRcdChk is not called.
    ''' </summary>
    Private Sub CmdAray1_Click(sender As Object, e As EventArgs) Handles CmdAray1.Click
        ' Or evaluates all three comparisons; the two branches differ only in whether the step
        ' from "3" to "4" is allowed.
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            If OTEXPN = "1" Then
                OTEXPN = "2"
                PkInRcdChk()
            ElseIf OTEXPN = "2" Then
                OTEXPN = "3"
                PkInRcdChk()
            End If
        Else
            If OTEXPN = "1" Then
                OTEXPN = "2"
                PkInRcdChk()
            ElseIf OTEXPN = "2" Then
                OTEXPN = "3"
                PkInRcdChk()
            ElseIf OTEXPN = "3" Then
                OTEXPN = "4"
                PkInRcdChk()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirror of CmdAray1 that steps OTEXPN down, stopping at "1". For the three packing forms only
    ''' "2" and "3" move down, so a value of "4" is left as it is and PkInRcdChk is not run.
    ''' </summary>
    Private Sub CmdAray2_Click(sender As Object, e As EventArgs) Handles CmdAray2.Click
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            If OTEXPN = "2" Then
                OTEXPN = "1"
                PkInRcdChk()
            ElseIf OTEXPN = "3" Then
                OTEXPN = "2"
                PkInRcdChk()
            End If
        Else
            If OTEXPN = "2" Then
                OTEXPN = "1"
                PkInRcdChk()
            ElseIf OTEXPN = "3" Then
                OTEXPN = "2"
                PkInRcdChk()
            ElseIf OTEXPN = "4" Then
                OTEXPN = "3"
                PkInRcdChk()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Resolves the header text from Text50 and then picks a print routine. If Text50 is blank, all
    ''' header fields are cleared, and the dispatch at the end still runs with those empty values.
    ''' For ADVFA, no lookup is made and the fields keep whatever they held before.
    ''' </summary>
    Sub OurNameChk()
        If Trim(Text50.Text) <> "" Then
            If ExpTableStru.PRTFORM <> "ADVFA" Then
                ' Outside LOCAL and AZURE, the table is opened on a private Jet connection (Conn9)
                ' that this method closes. In LOCAL or AZURE it goes through CheckDbConnecting and
                ' TempConn, which are not closed here.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    ExpTableStru.AdoCstmList()
                    ' Mdb9 ends with ";", and that separator is what splits Data Source from the
                    ' Jet password setting when the connection string is joined.
                    Mdb9 = OCstmDir + "CSTMLIST.MDB;"
                    SqlString9 = "CSTMLIST"
                    Conn9 = New Connection
                    Rs9 = New Recordset
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & (Mdb9) & "Jet OLEDB:Database Password=" & PSWD & ";")
                    ' The table is opened directly by name with the SNME index set, which the Seek
                    ' calls below depend on.
                    Rs9.CursorLocation = CursorLocationEnum.adUseClient
                    Rs9.Index = "SNME"
                    Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    ' RsOp9 marks the recordset as open; it is set back to "N" after the close
                    ' below.
                    RsOp9 = "Y"
                Else
                    TempMdb = OCstmDir + "CSTMLIST.MDB"
                    TempsqlStr = "CSTMLIST"
                    CheckDbConnecting()
                    Rs9 = New Recordset
                    Rs9.CursorLocation = CursorLocationEnum.adUseClient
                    Rs9.Index = "SNME"
                    Rs9.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp9 = "Y"
                End If
                ' The index is set again on the opened recordset before seeking, in both
                ' connection branches.
                Rs9.Index = "SNME"
                ' adSeekAfterEQ lands on the first key equal to Text50, or on the next higher key
                ' if there is no exact match. For example, if Text50 is "ABC" and only "ABD"
                ' exists, the ABD row fills the header. EOF is reached only when no key sorts at
                ' or after the text.
                Rs9.Seek(Text50.Text, SeekEnum.adSeekAfterEQ)
                If Rs9.EOF = False Then
                    ' NAMEB is used only when NAMEA is not blank, so a row with a blank NAMEA
                    ' gives an empty company name even if NAMEB has text.
                    If Trim(Rs9.Fields("NAMEA").Value) <> "" Then
                        OURCO = Trim(Rs9.Fields("NAMEA").Value) + " " + Trim(Rs9.Fields("NAMEB").Value)
                    Else
                        OURCO = ""
                    End If
                    ' The two address columns are joined with a space if either one has text. If
                    ' only ADDB is filled, the result starts with a space, for example " X".
                    If Trim(Rs9.Fields("ADDA").Value) <> "" Or Trim(Rs9.Fields("ADDB").Value) <> "" Then
                        OURADD1 = Trim(Rs9.Fields("ADDA").Value) + " " + Trim(Rs9.Fields("ADDB").Value)
                    Else
                        OURADD1 = ""
                    End If
                    If Trim(Rs9.Fields("ADDC").Value) <> "" Or Trim(Rs9.Fields("ADDD").Value) <> "" Then
                        OURADD2 = Trim(Rs9.Fields("ADDC").Value) + " " + Trim(Rs9.Fields("ADDD").Value)
                    Else
                        OURADD2 = ""
                    End If
                    ' Each contact line gets its label only when the column is not blank, so an
                    ' empty column prints nothing rather than a bare label.
                    If Trim(Rs9.Fields("TEL1").Value) <> "" Then
                        OURTEL = "TEL: " + Trim(Rs9.Fields("TEL1").Value)
                    Else
                        OURTEL = ""
                    End If
                    If Trim(Rs9.Fields("FAX1").Value) <> "" Then
                        OURFAX = "FAX: " + Trim(Rs9.Fields("FAX1").Value)
                    Else
                        OURFAX = ""
                    End If
                    If Trim(Rs9.Fields("EMAIL1").Value) <> "" Then
                        OUREMAIL = "E-MAIL: " + Trim(Rs9.Fields("EMAIL1").Value)
                    Else
                        OUREMAIL = ""
                    End If
                    ' UNINBR is the only column checked for DBNull here; the other columns are
                    ' passed straight to Trim.
                    If IsDBNull(Rs9.Fields("UNINBR").Value) Then
                        MUNINBR = ""
                    Else
                        MUNINBR = "TAX ID:" & Rs9.Fields("UNINBR").Value
                    End If
                Else
                    ' With no matching row, every header field is cleared so that values from an
                    ' earlier lookup do not carry onto this document.
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                    MUNINBR = ""
                End If
                ' The NTURMK form does a second lookup, this time by ExpTableStru.MCSTM. It
                ' overwrites OURCO with the OTNAME columns and loads the OTMK columns into boxes
                ' Text833 to Text862.
                If ExpTableStru.PRTFORM = "NTURMK" Then
                    ' Requery re-reads the table after the first seek, and the index is set again
                    ' before seeking by exact key.
                    Rs9.Requery()
                    Rs9.Index = "SNME"
                    Rs9.Seek(ExpTableStru.MCSTM, SeekEnum.adSeekFirstEQ)
                    ' If MCSTM is not found, OURCO keeps the value from the Text50 lookup and the
                    ' Text8 boxes are left unchanged.
                    If Rs9.EOF = False Then
                        OURCO = Trim(Rs9.Fields("OTNAMEA").Value) + " " + Trim(Rs9.Fields("OTNAMEB").Value)
                        For I As Integer = 33 To 62
                            If I < 42 Then
                                ExpTableStru.SHMRK = "OTMK0" & Format(I - 32, "##")
                            Else
                                ExpTableStru.SHMRK = "OTMK" & Format(I - 32, "##")
                            End If
                            ' SHMRK on ExpTableStru is reused here as a holder for the field name.
                            ' AndAlso makes sure Trim is only reached for values that are not
                            ' DBNull.
                            If IsDBNull(Rs9.Fields(ExpTableStru.SHMRK).Value) = False AndAlso Trim(Rs9.Fields(ExpTableStru.SHMRK).Value) <> "" Then
                                ' The box is found by name through the form's Controls collection,
                                ' so Text833 to Text862 must be direct children of the form for
                                ' the string lookup to find them.
                                Controls("Text8" & I).Text = Rs9.Fields(ExpTableStru.SHMRK).Value
                            Else
                                Controls("Text8" & I).Text = ""
                            End If
                        Next
                    End If
                End If
                ' The recordset is closed in both branches. Conn9 is closed only in the branch
                ' that opened it, and TempConn is left open.
                Rs9.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn9.Close()
                RsOp9 = "N"

            End If
        Else
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
            MUNINBR = ""
        End If

        ' Print dispatch. More than one PRTFORM can never match, so at most one routine runs. A
        ' PRTFORM value not listed here prints nothing.
        If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
            InvP()
        End If
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            PkP()
        End If
        ' For ADVFA nothing is dispatched here.
        If ExpTableStru.PRTFORM = "ADVFA" Then
        End If

        ' The comparison uses the spelling "ORINGIN" exactly, so PRTFORM must hold that same
        ' string to reach OriP.
        If ExpTableStru.PRTFORM = "ORINGIN" Then
            OriP()
        End If
    End Sub
    ''' <summary>
    ''' Each TextN click handler sets T1 to the number that follows "Text8" in the box's name, from
    ''' 0 to 110, so T1 always names the last clicked box.
    ''' </summary>
    Private Sub Text80_Click(sender As Object, e As EventArgs) Handles Text80.Click
        T1 = 0
    End Sub

    Private Sub Text81_Click(sender As Object, e As EventArgs) Handles Text81.Click
        T1 = 1
    End Sub

    Private Sub Text82_Click(sender As Object, e As EventArgs) Handles Text82.Click
        T1 = 2
    End Sub

    Private Sub Text83_Click(sender As Object, e As EventArgs) Handles Text83.Click
        T1 = 3
    End Sub

    Private Sub Text84_Click(sender As Object, e As EventArgs) Handles Text84.Click
        T1 = 4
    End Sub

    Private Sub Text85_Click(sender As Object, e As EventArgs) Handles Text85.Click
        T1 = 5
    End Sub

    Private Sub Text86_Click(sender As Object, e As EventArgs) Handles Text86.Click
        T1 = 6
    End Sub

    Private Sub Text87_Click(sender As Object, e As EventArgs) Handles Text87.Click
        T1 = 7
    End Sub

    Private Sub Text88_Click(sender As Object, e As EventArgs) Handles Text88.Click
        T1 = 8
    End Sub

    Private Sub Text89_Click(sender As Object, e As EventArgs) Handles Text89.Click
        T1 = 9
    End Sub

    Private Sub Text810_Click(sender As Object, e As EventArgs) Handles Text810.Click
        T1 = 10
    End Sub

    Private Sub Text811_Click(sender As Object, e As EventArgs) Handles Text811.Click
        T1 = 11
    End Sub

    Private Sub Text812_Click(sender As Object, e As EventArgs) Handles Text812.Click
        T1 = 12
    End Sub

    Private Sub Text813_Click(sender As Object, e As EventArgs) Handles Text813.Click
        T1 = 13
    End Sub

    Private Sub Text814_Click(sender As Object, e As EventArgs) Handles Text814.Click
        T1 = 14
    End Sub

    Private Sub Text815_Click(sender As Object, e As EventArgs) Handles Text815.Click
        T1 = 15
    End Sub

    Private Sub Text816_Click(sender As Object, e As EventArgs) Handles Text816.Click
        T1 = 16
    End Sub

    Private Sub Text817_Click(sender As Object, e As EventArgs) Handles Text817.Click
        T1 = 17
    End Sub

    Private Sub Text818_Click(sender As Object, e As EventArgs) Handles Text818.Click
        T1 = 18
    End Sub

    Private Sub Text819_Click(sender As Object, e As EventArgs) Handles Text819.Click
        T1 = 19
    End Sub

    Private Sub Text820_Click(sender As Object, e As EventArgs) Handles Text820.Click
        T1 = 20
    End Sub

    Private Sub Text821_Click(sender As Object, e As EventArgs) Handles Text821.Click
        T1 = 21
    End Sub

    Private Sub Text822_Click(sender As Object, e As EventArgs) Handles Text822.Click
        T1 = 22
    End Sub

    Private Sub Text823_Click(sender As Object, e As EventArgs) Handles Text823.Click
        T1 = 23
    End Sub

    Private Sub Text824_Click(sender As Object, e As EventArgs) Handles Text824.Click
        T1 = 24
    End Sub

    Private Sub Text825_Click(sender As Object, e As EventArgs) Handles Text825.Click
        T1 = 25
    End Sub

    Private Sub Text826_Click(sender As Object, e As EventArgs) Handles Text826.Click
        T1 = 26
    End Sub

    Private Sub Text827_Click(sender As Object, e As EventArgs) Handles Text827.Click
        T1 = 27
    End Sub

    Private Sub Text828_Click(sender As Object, e As EventArgs) Handles Text828.Click
        T1 = 28
    End Sub

    Private Sub Text829_Click(sender As Object, e As EventArgs) Handles Text829.Click
        T1 = 29
    End Sub

    Private Sub Text830_Click(sender As Object, e As EventArgs) Handles Text830.Click
        T1 = 30
    End Sub

    Private Sub Text831_Click(sender As Object, e As EventArgs) Handles Text831.Click
        T1 = 31
    End Sub

    Private Sub Text832_Click(sender As Object, e As EventArgs) Handles Text832.Click
        T1 = 32
    End Sub

    ''' <summary>
    ''' Boxes Text833 to Text862 are the ones OurNameChk fills from OTMK01 to OTMK30 for the NTURMK
    ''' form. Their handlers set T1 in the same way as the rest.
    ''' </summary>
    Private Sub Text833_Click(sender As Object, e As EventArgs) Handles Text833.Click
        T1 = 33
    End Sub

    Private Sub Text834_Click(sender As Object, e As EventArgs) Handles Text834.Click
        T1 = 34
    End Sub

    Private Sub Text835_Click(sender As Object, e As EventArgs) Handles Text835.Click
        T1 = 35
    End Sub

    Private Sub Text836_Click(sender As Object, e As EventArgs) Handles Text836.Click
        T1 = 36
    End Sub

    Private Sub Text837_Click(sender As Object, e As EventArgs) Handles Text837.Click
        T1 = 37
    End Sub

    Private Sub Text838_Click(sender As Object, e As EventArgs) Handles Text838.Click
        T1 = 38
    End Sub

    Private Sub Text839_Click(sender As Object, e As EventArgs) Handles Text839.Click
        T1 = 39
    End Sub

    Private Sub Text840_Click(sender As Object, e As EventArgs) Handles Text840.Click
        T1 = 40
    End Sub

    Private Sub Text841_Click(sender As Object, e As EventArgs) Handles Text841.Click
        T1 = 41
    End Sub

    Private Sub Text842_Click(sender As Object, e As EventArgs) Handles Text842.Click
        T1 = 42
    End Sub

    Private Sub Text843_Click(sender As Object, e As EventArgs) Handles Text843.Click
        T1 = 43
    End Sub

    Private Sub Text844_Click(sender As Object, e As EventArgs) Handles Text844.Click
        T1 = 44
    End Sub

    Private Sub Text845_Click(sender As Object, e As EventArgs) Handles Text845.Click
        T1 = 45
    End Sub

    Private Sub Text846_Click(sender As Object, e As EventArgs) Handles Text846.Click
        T1 = 46
    End Sub

    Private Sub Text847_Click(sender As Object, e As EventArgs) Handles Text847.Click
        T1 = 47
    End Sub

    Private Sub Text848_Click(sender As Object, e As EventArgs) Handles Text848.Click
        T1 = 48
    End Sub

    Private Sub Text849_Click(sender As Object, e As EventArgs) Handles Text849.Click
        T1 = 49
    End Sub

    Private Sub Text850_Click(sender As Object, e As EventArgs) Handles Text850.Click
        T1 = 50
    End Sub

    Private Sub Text851_Click(sender As Object, e As EventArgs) Handles Text851.Click
        T1 = 51
    End Sub

    Private Sub Text852_Click(sender As Object, e As EventArgs) Handles Text852.Click
        T1 = 52
    End Sub

    Private Sub Text853_Click(sender As Object, e As EventArgs) Handles Text853.Click
        T1 = 53
    End Sub

    Private Sub Text854_Click(sender As Object, e As EventArgs) Handles Text854.Click
        T1 = 54
    End Sub

    Private Sub Text855_Click(sender As Object, e As EventArgs) Handles Text855.Click
        T1 = 55
    End Sub

    Private Sub Text856_Click(sender As Object, e As EventArgs) Handles Text856.Click
        T1 = 56
    End Sub

    Private Sub Text857_Click(sender As Object, e As EventArgs) Handles Text857.Click
        T1 = 57
    End Sub

    Private Sub Text858_Click(sender As Object, e As EventArgs) Handles Text858.Click
        T1 = 58
    End Sub

    Private Sub Text859_Click(sender As Object, e As EventArgs) Handles Text859.Click
        T1 = 59
    End Sub

    Private Sub Text860_Click(sender As Object, e As EventArgs) Handles Text860.Click
        T1 = 60
    End Sub

    Private Sub Text861_Click(sender As Object, e As EventArgs) Handles Text861.Click
        T1 = 61
    End Sub

    Private Sub Text862_Click(sender As Object, e As EventArgs) Handles Text862.Click
        T1 = 62
    End Sub

    Private Sub Text863_Click(sender As Object, e As EventArgs) Handles Text863.Click
        T1 = 63
    End Sub

    Private Sub Text864_Click(sender As Object, e As EventArgs) Handles Text864.Click
        T1 = 64
    End Sub

    Private Sub Text865_Click(sender As Object, e As EventArgs) Handles Text865.Click
        T1 = 65
    End Sub

    Private Sub Text866_Click(sender As Object, e As EventArgs) Handles Text866.Click
        T1 = 66
    End Sub

    Private Sub Text867_Click(sender As Object, e As EventArgs) Handles Text867.Click
        T1 = 67
    End Sub

    Private Sub Text868_Click(sender As Object, e As EventArgs) Handles Text868.Click
        T1 = 68
    End Sub

    Private Sub Text869_Click(sender As Object, e As EventArgs) Handles Text869.Click
        T1 = 69
    End Sub

    Private Sub Text870_Click(sender As Object, e As EventArgs) Handles Text870.Click
        T1 = 70
    End Sub

    Private Sub Text871_Click(sender As Object, e As EventArgs) Handles Text871.Click
        T1 = 71
    End Sub

    Private Sub Text872_Click(sender As Object, e As EventArgs) Handles Text872.Click
        T1 = 72
    End Sub

    Private Sub Text873_Click(sender As Object, e As EventArgs) Handles Text873.Click
        T1 = 73
    End Sub

    Private Sub Text874_Click(sender As Object, e As EventArgs) Handles Text874.Click
        T1 = 74
    End Sub

    Private Sub Text875_Click(sender As Object, e As EventArgs) Handles Text875.Click
        T1 = 75
    End Sub

    Private Sub Text876_Click(sender As Object, e As EventArgs) Handles Text876.Click
        T1 = 76
    End Sub

    Private Sub Text877_Click(sender As Object, e As EventArgs) Handles Text877.Click
        T1 = 77
    End Sub

    Private Sub Text878_Click(sender As Object, e As EventArgs) Handles Text878.Click
        T1 = 78
    End Sub

    Private Sub Text879_Click(sender As Object, e As EventArgs) Handles Text879.Click
        T1 = 79
    End Sub

    Private Sub Text880_Click(sender As Object, e As EventArgs) Handles Text880.Click
        T1 = 80
    End Sub

    Private Sub Text881_Click(sender As Object, e As EventArgs) Handles Text881.Click
        T1 = 81
    End Sub

    Private Sub Text882_Click(sender As Object, e As EventArgs) Handles Text882.Click
        T1 = 82
    End Sub

    Private Sub Text883_Click(sender As Object, e As EventArgs) Handles Text883.Click
        T1 = 83
    End Sub

    Private Sub Text884_Click(sender As Object, e As EventArgs) Handles Text884.Click
        T1 = 84
    End Sub

    Private Sub Text885_Click(sender As Object, e As EventArgs) Handles Text885.Click
        T1 = 85
    End Sub

    Private Sub Text886_Click(sender As Object, e As EventArgs) Handles Text886.Click
        T1 = 86
    End Sub

    Private Sub Text887_Click(sender As Object, e As EventArgs) Handles Text887.Click
        T1 = 87
    End Sub

    Private Sub Text888_Click(sender As Object, e As EventArgs) Handles Text888.Click
        T1 = 88
    End Sub

    Private Sub Text889_Click(sender As Object, e As EventArgs) Handles Text889.Click
        T1 = 89
    End Sub

    Private Sub Text890_Click(sender As Object, e As EventArgs) Handles Text890.Click
        T1 = 90
    End Sub

    Private Sub Text891_Click(sender As Object, e As EventArgs) Handles Text891.Click
        T1 = 91
    End Sub

    Private Sub Text892_Click(sender As Object, e As EventArgs) Handles Text892.Click
        T1 = 92
    End Sub

    Private Sub Text893_Click(sender As Object, e As EventArgs) Handles Text893.Click
        T1 = 93
    End Sub

    Private Sub Text894_Click(sender As Object, e As EventArgs) Handles Text894.Click
        T1 = 94
    End Sub

    Private Sub Text895_Click(sender As Object, e As EventArgs) Handles Text895.Click
        T1 = 95
    End Sub

    Private Sub Text896_Click(sender As Object, e As EventArgs) Handles Text896.Click
        T1 = 96
    End Sub

    Private Sub Text897_Click(sender As Object, e As EventArgs) Handles Text897.Click
        T1 = 97
    End Sub

    Private Sub Text898_Click(sender As Object, e As EventArgs) Handles Text898.Click
        T1 = 98
    End Sub

    Private Sub Text899_Click(sender As Object, e As EventArgs) Handles Text899.Click
        T1 = 99
    End Sub

    ''' <summary>
    ''' From here on, the names carry three-digit suffixes such as Text8100, and T1 takes the full
    ''' suffix value.
    ''' </summary>
    Private Sub Text8100_Click(sender As Object, e As EventArgs) Handles Text8100.Click
        T1 = 100
    End Sub

    Private Sub Text8101_Click(sender As Object, e As EventArgs) Handles Text8101.Click
        T1 = 101
    End Sub

    Private Sub Text8102_Click(sender As Object, e As EventArgs) Handles Text8102.Click
        T1 = 102
    End Sub

    Private Sub Text8103_Click(sender As Object, e As EventArgs) Handles Text8103.Click
        T1 = 103
    End Sub

    Private Sub Text8104_Click(sender As Object, e As EventArgs) Handles Text8104.Click
        T1 = 104
    End Sub

    Private Sub Text8105_Click(sender As Object, e As EventArgs) Handles Text8105.Click
        T1 = 105
    End Sub

    Private Sub Text8106_Click(sender As Object, e As EventArgs) Handles Text8106.Click
        T1 = 106
    End Sub

    Private Sub Text8107_Click(sender As Object, e As EventArgs) Handles Text8107.Click
        T1 = 107
    End Sub

    Private Sub Text8108_Click(sender As Object, e As EventArgs) Handles Text8108.Click
        T1 = 108
    End Sub

    Private Sub Text8109_Click(sender As Object, e As EventArgs) Handles Text8109.Click
        T1 = 109
    End Sub

    ''' <summary>
    ''' The last handler, so 110 is the highest value T1 gets from these clicks.
    ''' </summary>
    Private Sub Text8110_Click(sender As Object, e As EventArgs) Handles Text8110.Click
        T1 = 110
    End Sub
    ''' <summary>
    ''' Opens CSTMLIST on its own Jet connection, with the SNME index set before Open, whatever the
    ''' GoVer setting. Nothing here closes Conn29 or Rs29, and RsOp29 = "Y" records that they are
    ''' still open.
    ''' </summary>
    Sub OpenRs29()
        ExpTableStru.AdoCstmList()
        ' As with Mdb9, the trailing ";" separates Data Source from the password setting in the
        ' connection string.
        Mdb29 = OCstmDir + "CSTMLIST.MDB;"
        Conn29 = New Connection
        Rs29 = New Recordset
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & (Mdb29) & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs29.CursorLocation = CursorLocationEnum.adUseClient
        Rs29.Index = "SNME"
        SqlString29 = "CSTMLIST"
        Rs29.Open(SqlString29, Conn29, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp29 = "Y"
    End Sub
End Class
