' Steps a string page counter up and down and fills this form's company, address, contact and
' tax-ID fields from the CSTMLIST table. CmdAray1 and CmdAray2 move OTEXPN one step between "1"
' and an upper bound that depends on PRTFORM, and call PkInRcdChk only after a real change.
' OurNameChk seeks the code in Text50, builds the formatted lines into the fields declared here,
' fills Text833..Text862 for NTURMK, and then passes control to ExcelInvP or SkSpExcelPkP
' according to PRTFORM. The Text8n click handlers only store n in T1.
Imports ADODB
Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These lines are set by OurNameChk. They are left unchanged only when Text50 is non-blank and
    ''' PRTFORM is "ADVFA", so in that case they keep whatever an earlier call put there.
    ''' </summary>
    Dim OURCO As Object
    Dim OURADD1 As Object
    Dim OURADD2 As Object
    Dim OURTEL As Object
    Dim OURFAX As Object
    Dim OUREMAIL As Object
    ''' <summary>
    ''' Filled as "TAX ID:" plus the UNINBR value, or "" when that column is DBNull or no record is
    ''' found.
    ''' </summary>
    Dim MUNINBR As String

    Private Sub CmdAray1_Click(sender As System.Object, e As System.EventArgs) Handles CmdAray1.Click
        ' For these six packing forms OTEXPN stops at "3". The Else branch below allows one more
        ' step, up to "4".
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            ' Only "1" and "2" move up here. At "3", or any other value, the click changes nothing
            ' and PkInRcdChk is not called.
            If OTEXPN = "1" Then
                OTEXPN = "2"
                Call PkInRcdChk()
            Else
                If OTEXPN = "2" Then
                    OTEXPN = "3"
                    Call PkInRcdChk()
                End If
            End If
        Else
            ' This is the same ladder as above with one extra rung, "3" to "4". A click at "4"
            ' does nothing.
            If OTEXPN = "1" Then
                OTEXPN = "2"
                Call PkInRcdChk()
            Else
                If OTEXPN = "2" Then
                    OTEXPN = "3"
                    Call PkInRcdChk()
                Else
                    If OTEXPN = "3" Then
                        OTEXPN = "4"
                        Call PkInRcdChk()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This mirrors CmdAray1_Click and steps OTEXPN down by one. It never goes below "1", and it
    ''' calls PkInRcdChk only when the value changed.
    ''' </summary>
    Private Sub CmdAray2_Click(sender As System.Object, e As System.EventArgs) Handles CmdAray2.Click
        ' For the packing forms only "2" and "3" step down. A value of "4" is left as it is on
        ' this branch.
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            If OTEXPN = "2" Then
                OTEXPN = "1"
                Call PkInRcdChk()
            Else
                If OTEXPN = "3" Then
                    OTEXPN = "2"
                    Call PkInRcdChk()
                End If
            End If
        Else
            ' For all other forms "2", "3" and "4" each step down by one.
            If OTEXPN = "2" Then
                OTEXPN = "1"
                Call PkInRcdChk()
            Else
                If OTEXPN = "3" Then
                    OTEXPN = "2"
                    Call PkInRcdChk()
                Else
                    If OTEXPN = "4" Then
                        OTEXPN = "3"
                        Call PkInRcdChk()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The company code in Text50 selects the record. Each output line is built only from non-blank
    ''' parts, so missing data gives "" instead of a bare label. The closing If blocks send the
    ''' filled fields on to the export routine chosen by PRTFORM.
    ''' </summary>
    Sub OurNameChk()
        ' When Text50 is blank or spaces, everything is cleared in the Else at the end, including
        ' SignJpgName. That is the only path here that touches it.
        If Trim(Text50.Text) <> "" Then
            If ExpTableStru.PRTFORM <> "ADVFA" Then
                ' There are two ways to reach the same table. This branch opens its own Jet
                ' connection in Conn9 and closes it again below. "LOCAL" and "AZURE" use the
                ' shared TempConn instead.
                If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then
                    AdoCstmList()
                    QuareTecMdl01.Mdb9 = QuareTecMdl01.OCstmDir & "CSTMLIST.MDB;"
                    QuareTecMdl01.SqlString9 = "CSTMLIST"
                    QuareTecMdl01.Conn9 = New ADODB.Connection
                    QuareTecMdl01.Rs9 = New ADODB.Recordset
                    ' Mdb9 already ends with ";", so the Data Source part and the password part
                    ' stay separate in the connection string.
                    QuareTecMdl01.Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & QuareTecMdl01.Mdb9 & "Jet OLEDB:Database Password=" & QuareTecMdl01.PSWD & ";")
                    ' A server-side cursor opened with adCmdTableDirect is what lets ADO use the
                    ' Index property and Seek. A plain SQL open would not support the Seek below.
                    QuareTecMdl01.Rs9.CursorLocation = CursorLocationEnum.adUseServer
                    QuareTecMdl01.Rs9.Index = "SNME"
                    QuareTecMdl01.Rs9.Open(QuareTecMdl01.SqlString9, QuareTecMdl01.Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    ' RsOp9 is "Y" while Rs9 is open and goes back to "N" after the close below.
                    QuareTecMdl01.RsOp9 = "Y"
                Else
                    ' TempMdb and TempsqlStr are set before CheckDbConnecting is called, and
                    ' TempConn is used right after it. The call must stay between these two steps.
                    ExpModule1.TempMdb = QuareTecMdl01.OCstmDir & "CSTMLIST.MDB"
                    ExpModule1.TempsqlStr = "CSTMLIST"
                    CheckDbConnecting()
                    QuareTecMdl01.Rs9 = New ADODB.Recordset
                    QuareTecMdl01.Rs9.CursorLocation = CursorLocationEnum.adUseServer
                    QuareTecMdl01.Rs9.Index = "SNME"
                    QuareTecMdl01.Rs9.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    QuareTecMdl01.RsOp9 = "Y"
                End If
                ' The index is set again on both paths just before the Seek, because Seek searches
                ' the current index.
                QuareTecMdl01.Rs9.Index = "SNME"
                ' Seek looks for the first key equal to the text exactly as typed, untrimmed. When
                ' nothing matches, EOF is True.
                QuareTecMdl01.Rs9.Seek(Text50.Text)
                If QuareTecMdl01.Rs9.EOF = False Then
                    ' NAMEB is added only when NAMEA is non-blank. For example, NAMEA "ABC" with
                    ' NAMEB "" gives "ABC " with a trailing space.
                    If Trim(QuareTecMdl01.Rs9.Fields("NAMEA").Value) <> "" Then
                        OURCO = Trim(QuareTecMdl01.Rs9.Fields("NAMEA").Value) & " " & Trim(QuareTecMdl01.Rs9.Fields("NAMEB").Value)
                    Else
                        OURCO = ""
                    End If
                    ' The line is kept if either half has text. For example, ADDA "" with ADDB "X"
                    ' gives " X" with a leading space.
                    If Trim(QuareTecMdl01.Rs9.Fields("ADDA").Value) <> "" Or Trim(QuareTecMdl01.Rs9.Fields("ADDB").Value) <> "" Then
                        OURADD1 = Trim(QuareTecMdl01.Rs9.Fields("ADDA").Value) & " " & Trim(QuareTecMdl01.Rs9.Fields("ADDB").Value)
                    Else
                        OURADD1 = ""
                    End If
                    If Trim(QuareTecMdl01.Rs9.Fields("ADDC").Value) <> "" Or Trim(QuareTecMdl01.Rs9.Fields("ADDD").Value) <> "" Then
                        OURADD2 = Trim(QuareTecMdl01.Rs9.Fields("ADDC").Value) & " " & Trim(QuareTecMdl01.Rs9.Fields("ADDD").Value)
                    Else
                        OURADD2 = ""
                    End If
                    ' Phone, fax and e-mail each get their label only when the trimmed value is
                    ' non-empty.
                    If Trim(QuareTecMdl01.Rs9.Fields("TEL1").Value) <> "" Then
                        OURTEL = "TEL: " & Trim(QuareTecMdl01.Rs9.Fields("TEL1").Value)
                    Else
                        OURTEL = ""
                    End If
                    If Trim(QuareTecMdl01.Rs9.Fields("FAX1").Value) <> "" Then
                        OURFAX = "FAX: " & Trim(QuareTecMdl01.Rs9.Fields("FAX1").Value)
                    Else
                        OURFAX = ""
                    End If
                    If Trim(QuareTecMdl01.Rs9.Fields("EMAIL1").Value) <> "" Then
                        OUREMAIL = "E-MAIL: " & Trim(QuareTecMdl01.Rs9.Fields("EMAIL1").Value)
                    Else
                        OUREMAIL = ""
                    End If
                    ' This column is the only one tested for DBNull. It is not trimmed, and no
                    ' space follows the colon, so 123 becomes "TAX ID:123".
                    If IsDBNull(QuareTecMdl01.Rs9.Fields("UNINBR").Value) = True Then
                        MUNINBR = ""
                    Else
                        MUNINBR = "TAX ID:" & QuareTecMdl01.Rs9.Fields("UNINBR").Value
                    End If
                Else
                    ' When no record matches the code, all seven lines are cleared so that nothing
                    ' is left over from an earlier lookup.
                    OURCO = "" : OURADD1 = "" : OURADD2 = "" : OURTEL = "" : OURFAX = "" : OUREMAIL = ""
                    MUNINBR = ""
                End If
                ' For NTURMK a second record, keyed by MCSTM, replaces OURCO with its
                ' OTNAMEA/OTNAMEB. The address and contact lines from the Text50 record stay as
                ' they are.
                If ExpTableStru.PRTFORM = "NTURMK" Then
                    ' Requery refreshes the open recordset before the second Seek on the same
                    ' index.
                    QuareTecMdl01.Rs9.Requery()
                    QuareTecMdl01.Rs9.Index = "SNME"                      'Seek Customer' s name record.
                    QuareTecMdl01.Rs9.Seek(ExpTableStru.MCSTM)
                    If QuareTecMdl01.Rs9.EOF = False Then
                        OURCO = Trim(QuareTecMdl01.Rs9.Fields("OTNAMEA").Value) & " " & Trim(QuareTecMdl01.Rs9.Fields("OTNAMEB").Value)
                        ' ADDI maps to column names as follows. 33 gives 33-32=1, Format "##"
                        ' gives "1", and the prefix makes "OTMK01". 41 gives "OTMK09". From 42 the
                        ' prefix drops the zero, so 42 gives "OTMK10" and 62 gives "OTMK30". That
                        ' is thirty columns for Text833..Text862.
                        For ADDI = 33 To 62
                            If ADDI < 42 Then
                                ExpTableStru.SHMRK = "OTMK0" & Format(ADDI - 32, "##")
                            Else
                                ExpTableStru.SHMRK = "OTMK" & Format(ADDI - 32, "##")
                            End If
                            ' AndAlso keeps Trim away from DBNull values. A null or blank column
                            ' clears its text box.
                            If IsDBNull(QuareTecMdl01.Rs9.Fields(ExpTableStru.SHMRK).Value) = False AndAlso Trim(QuareTecMdl01.Rs9.Fields(ExpTableStru.SHMRK).Value) <> "" Then
                                ' The box is found by name at form level, for example "Text8" & 33
                                ' gives "Text833". Only direct children of the form are found this
                                ' way.
                                Controls("Text8" & ADDI).Text = QuareTecMdl01.Rs9.Fields(ExpTableStru.SHMRK).Value
                            Else
                                Controls("Text8" & ADDI).Text = ""
                            End If
                        Next
                    Else
                    End If
                End If
                ' Rs9 is closed on both connection paths. Conn9 is closed only when this method
                ' opened it, and TempConn stays open.
                QuareTecMdl01.Rs9.Close()
                If QuareTecMdl01.GoVer <> "LOCAL" And QuareTecMdl01.GoVer <> "AZURE" Then QuareTecMdl01.Conn9.Close()
                QuareTecMdl01.RsOp9 = "N"
            Else

            End If
        Else
            ' The blank-Text50 path resets every line, plus SignJpgName.
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
            QuareTecMdl01.SignJpgName = ""
            MUNINBR = ""
        End If
        If ExpTableStru.PRTFORM = "INPRNT" Or _
                ExpTableStru.PRTFORM = "INMAIL" Or _
                ExpTableStru.PRTFORM = "PIPRT" Or _
                ExpTableStru.PRTFORM = "PIMAIL" Or _
                ExpTableStru.PRTFORM = "QTPRT" Or _
                ExpTableStru.PRTFORM = "QTMAIL" Or _
                ExpTableStru.PRTFORM = "PRCPRT" Or _
                ExpTableStru.PRTFORM = "PRCMAIL" Then

        End If

        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Then

        End If
        ' NTURMK is in this list, so Text833..Text862 are already filled when ExcelInvP runs.
        If ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or _
           ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or _
           ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "SKINVSP" Or _
           ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or _
           ExpTableStru.PRTFORM = "MEXICOPI" Then
            Call ExcelInvP()
        End If
        ' The three Excel packing forms go to SkSpExcelPkP instead.
        If ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "SKPKSP" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            Call SkSpExcelPkP()
        End If
        If ExpTableStru.PRTFORM = "ADVFA" Then

        End If
        If ExpTableStru.PRTFORM = "HKSPK" Then

        End If
        If ExpTableStru.PRTFORM = "HKSINV" Then

        End If
    End Sub

#Region ""
    ''' <summary>
    ''' Each Text8n box stores its own number n in T1 when clicked. Text80 gives 0, and the number
    ''' after "Text8" is the value.
    ''' </summary>
    Private Sub Text80_Click(sender As System.Object, e As System.EventArgs) Handles Text80.Click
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
    ''' <summary>
    ''' The pattern continues with no gaps, so Text820 gives 20.
    ''' </summary>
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
    ''' Text833 to Text862 are also the boxes that OurNameChk fills from OTMK01..OTMK30 for NTURMK.
    ''' Clicking one of them sets T1 in the range 33..62.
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
    ''' <summary>
    ''' Boxes from Text863 on are not touched by OurNameChk. Their handlers only set T1.
    ''' </summary>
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
    ''' Text8100 is the last box and sets T1 to 100. The suffix is a plain number, not a fixed-width
    ''' code: Text81 gives 1 and Text8100 gives 100.
    ''' </summary>
    Private Sub Text8100_Click(sender As Object, e As EventArgs) Handles Text8100.Click
        T1 = 100
    End Sub
#End Region
End Class
