' Handles page stepping, company-header lookup and the selection of numbered text boxes on this
' form. The two arrow buttons move the page value in OTEXPN between 1 and a top of 3 or 4,
' depending on PRTFORM, and rerun PkInRcdChk after each move. OurNameChk looks up the code in
' Text50 in the CSTMLIST table and fills the OUR* and MUNINBR header fields. For NTURMK it also
' loads marks into Text833 to Text862. It then closes the recordset and only after that calls the
' Excel builder chosen by PRTFORM. Clicking any box from Text80 to Text8100 records that box's
' number in T1.
Imports System.Math
Imports EXCEL = Microsoft.Office.Interop.Excel 'INCASE OF DIDN'T ADD REFERENCE ABOUT MICROSOFT EXCEL 14.0 OBJECT LIBRARY IN COM TAB AND PROJECT TAB
Imports Microsoft.Office.Core
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Held as Object, but the handlers below only compare it with, and set it to, the strings "1"
    ''' to "4". They move it one step at a time and never past those bounds.
    ''' </summary>
    Dim OTEXPN As Object                   '總頁數
    ''' <summary>
    ''' OURCO, OURADD1, OURADD2, OURTEL, OURFAX and OUREMAIL hold the header lines built by
    ''' OurNameChk. Each is either an empty string or a finished line with its label, e.g. "TEL: "
    ''' plus the trimmed TEL1 value.
    ''' </summary>
    Dim OURCO As Object
    Dim OURADD1 As Object
    Dim OURADD2 As Object
    Dim OURTEL As Object
    Dim OURFAX As Object
    Dim OUREMAIL As Object
    ''' <summary>
    ''' Tax-number line: "TAX ID:" plus the untrimmed UNINBR with no space between them. It is empty
    ''' when UNINBR is null or no record matched.
    ''' </summary>
    Dim MUNINBR As String

    ''' <summary>
    ''' Steps the page value up by one. For the six forms named below the top is 3; for every other
    ''' PRTFORM it is 4. At the top, or on any value outside the chain, nothing changes and
    ''' PkInRcdChk is not called. Example: PKEXCEL with OTEXPN "2" becomes "3", and a second click
    ''' leaves it at "3".
    ''' </summary>
    Private Sub CmdAray1_Click(sender As System.Object, e As System.EventArgs) Handles CmdAray1.Click
        If PRTFORM = "PKPRNT" Or PRTFORM = "PKMAIL" Or PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "SASOPK" Or PRTFORM = "MEXICOPK" Then
            If OTEXPN = "1" Then
                OTEXPN = "2" : PkInRcdChk()   '總頁數初始   
            ElseIf OTEXPN = "2" Then
                OTEXPN = "3" : PkInRcdChk()
            End If
        Else
            ' Same chain as above, with one more step, from 3 to 4.
            If OTEXPN = "1" Then
                OTEXPN = "2" : PkInRcdChk()   '總頁數初始
            ElseIf OTEXPN = "2" Then
                OTEXPN = "3" : PkInRcdChk()
            ElseIf OTEXPN = "3" Then
                OTEXPN = "4" : PkInRcdChk()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of CmdAray1, stepping down to a floor of 1 and calling PkInRcdChk only when the value
    ''' actually moves. In the first branch a value of "4" is matched by neither button, so it stays
    ''' put.
    ''' </summary>
    Private Sub CmdAray2_Click(sender As System.Object, e As System.EventArgs) Handles CmdAray2.Click
        If PRTFORM = "PKPRNT" Or PRTFORM = "PKMAIL" Or PRTFORM = "PKEXCEL" Or PRTFORM = "HKSPK" Or PRTFORM = "SASOPK" Or PRTFORM = "MEXICOPK" Then
            If OTEXPN = "2" Then
                OTEXPN = "1" : PkInRcdChk()   '總頁數初始
            ElseIf OTEXPN = "3" Then
                OTEXPN = "2" : PkInRcdChk()
            End If
        Else
            If OTEXPN = "2" Then
                OTEXPN = "1" : PkInRcdChk()   '總頁數初始
            ElseIf OTEXPN = "3" Then
                OTEXPN = "2" : PkInRcdChk()
            ElseIf OTEXPN = "4" Then
                OTEXPN = "3" : PkInRcdChk()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the header fields from the customer-list row whose SNME key equals Text50, then hands
    ''' off to the Excel builder for PRTFORM. A blank Text50 clears all header fields. PRTFORM
    ''' "ADVFA" skips the lookup and leaves the fields as they were. In both cases the Excel
    ''' dispatch at the end still runs.
    ''' </summary>
    Public Sub OurNameChk()
        If Trim(Text50.Text) <> "" Then
            If PRTFORM <> "ADVFA" Then
                ' There are two ways to reach CSTMLIST. Outside LOCAL and AZURE, this method opens
                ' its own Jet connection Conn9 with PSWD after AdoCstmList. For LOCAL and AZURE it
                ' reuses TempConn prepared by CheckDbConnecting. Which path ran decides whether
                ' Conn9 is closed at the end.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    AdoCstmList()
                    ' Mdb9 ends in a semicolon so the password clause can follow it directly in
                    ' the connection string built below.
                    Mdb9 = OCstmDir & "CSTMLIST.MDB;"
                    SqlString9 = "CSTMLIST"
                    Conn9 = New ADODB.Connection
                    Rs9 = New ADODB.Recordset
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    ' The arguments are a server-side cursor (2), a keyset cursor (1), optimistic
                    ' locking (3) and a table-direct open (512). Index and Seek need the table
                    ' opened directly, which is why the table name is passed rather than a SQL
                    ' query.
                    Rs9.CursorLocation = 2
                    Rs9.Index = "SNME"
                    Rs9.Open(SqlString9, Conn9, 1, 3, 512)     'adCmdTableDirect = 512     '不可用adCmdText
                    ' RsOp9 is "Y" while Rs9 is open and is set back to "N" after Rs9 is closed
                    ' below.
                    RsOp9 = "Y"
                Else
                    TempMdb = OCstmDir & "CSTMLIST.MDB"
                    TempsqlStr = "CSTMLIST"
                    CheckDbConnecting()
                    Rs9 = New ADODB.Recordset
                    Rs9.CursorLocation = 2
                    Rs9.Index = "SNME"
                    Rs9.Open(TempsqlStr, TempConn, 1, 3, 512)     'adCmdTableDirect = 512     '不可用adCmdText
                    RsOp9 = "Y"
                End If
                Rs9.Index = "SNME"
                ' Option 1 is adSeekFirstEQ: it finds the first row whose SNME equals Text50
                ' exactly as typed, without trimming. With no match the recordset sits at EOF, and
                ' the Else branch blanks every header field.
                Rs9.Seek(Text50.Text, 1)
                If Not Rs9.EOF Then
                    ' The company line is built only when NAMEA has text; NAMEB alone does not
                    ' produce one. Example: NAMEA "ABC" and NAMEB "LTD" give "ABC LTD".
                    If Trim(Rs9.Fields("NAMEA").Value) <> "" Then
                        OURCO = Trim(Rs9.Fields("NAMEA").Value) & " " & Trim(Rs9.Fields("NAMEB").Value)
                    Else
                        OURCO = ""
                    End If
                    ' Each address line needs text in at least one of its two halves. The halves
                    ' are trimmed separately and joined with one space, so ADDA "NO. 5" with a
                    ' blank ADDB gives "NO. 5 ", with a trailing space.
                    If Trim(Rs9.Fields("ADDA").Value) <> "" Or Trim(Rs9.Fields("ADDB").Value) <> "" Then
                        OURADD1 = Trim(Rs9.Fields("ADDA").Value) & " " & Trim(Rs9.Fields("ADDB").Value)
                    Else
                        OURADD1 = ""
                    End If
                    If Trim(Rs9.Fields("ADDC").Value) <> "" Or Trim(Rs9.Fields("ADDD").Value) <> "" Then
                        OURADD2 = Trim(Rs9.Fields("ADDC").Value) & " " & Trim(Rs9.Fields("ADDD").Value)
                    Else
                        OURADD2 = ""
                    End If
                    ' The phone, fax and e-mail lines each get a fixed label in front of the
                    ' trimmed value, or stay empty when the field is blank.
                    If Trim(Rs9.Fields("TEL1").Value) <> "" Then
                        OURTEL = "TEL: " & Trim(Rs9.Fields("TEL1").Value)
                    Else
                        OURTEL = ""
                    End If
                    If Trim(Rs9.Fields("FAX1").Value) <> "" Then
                        OURFAX = "FAX: " & Trim(Rs9.Fields("FAX1").Value)
                    Else
                        OURFAX = ""
                    End If
                    If Trim(Rs9.Fields("EMAIL1").Value) <> "" Then
                        OUREMAIL = "E-MAIL: " & Trim(Rs9.Fields("EMAIL1").Value)
                    Else
                        OUREMAIL = ""
                    End If
                    ' Only a null UNINBR counts as missing here. An empty stored value still
                    ' yields the bare label "TAX ID:".
                    If IsDBNull(Rs9.Fields("UNINBR").Value) Then
                        MUNINBR = ""
                    Else
                        MUNINBR = "TAX ID:" & Rs9.Fields("UNINBR").Value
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
                ' For NTURMK the same table is searched again, this time by MCSTM instead of
                ' Text50. The recordset is requeried and its index set again before the second
                ' seek. A match overwrites OURCO with OTNAMEA and OTNAMEB and loads 30 mark fields
                ' into text boxes. No match leaves OURCO from the first lookup and leaves the
                ' boxes untouched.
                If PRTFORM = "NTURMK" Then
                    Rs9.Requery()
                    Rs9.Index = "SNME"
                    Rs9.Seek(MCSTM, 1)
                    If Not Rs9.EOF Then
                        OURCO = Trim(Rs9.Fields("OTNAMEA").Value) & " " & Trim(Rs9.Fields("OTNAMEB").Value)
                        For I As Integer = 33 To 33 + 29
                            If I < 42 Then
                                SHMRK = "OTMK0" & Format(I - 32, "##")
                            Else
                                SHMRK = "OTMK" & Format(I - 32, "##")
                            End If
                            ' AndAlso keeps Trim from seeing a null mark. A null or blank mark
                            ' clears its box, so text left from an earlier customer does not stay.
                            If Not IsDBNull(Rs9.Fields(SHMRK).Value) AndAlso Trim(Rs9.Fields(SHMRK).Value) <> "" Then
                                ' Controls looked up by key searches only the form's direct
                                ' children, so each box from Text833 to Text862 must sit directly
                                ' on the form.
                                Me.Controls("Text8" & I).Text = Rs9.Fields(SHMRK).Value
                            Else
                                Me.Controls("Text8" & I).Text = ""
                            End If
                        Next
                    End If
                End If
                ' Rs9 is closed on both paths, but Conn9 only on the path that opened it; TempConn
                ' is left open.
                Rs9.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn9.Close()
                End If
                RsOp9 = "N"
            End If
        Else
            ' With a blank Text50, every header field is emptied, and so is SignJpgName, which the
            ' not-found branch above leaves as it was.
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
            SignJpgName = ""
            MUNINBR = ""
        End If

        ' The Excel builders run after the header fields and, for NTURMK, the mark boxes are
        ' settled. They run even when the lookup was skipped. PRTFORM picks at most one builder,
        ' because the four lists below share no value.
        If PRTFORM = "INEXCEL" Or PRTFORM = "PIEXCEL" Or PRTFORM = "QTEXCEL" Or PRTFORM = "PRCEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "SASOINV" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPI" Then
            ExcelInvP()   '出口Invoice EXCEL格式
        End If

        If PRTFORM = "PKEXCEL" Or PRTFORM = "SASOPK" Or PRTFORM = "MEXICOPK" Then
            ExcelPkP()    '出口Packing List EXCEL格式
        End If

        If PRTFORM = "HKSPK" Then
            ExcelPkPHks()
        End If
        If PRTFORM = "HKSINV" Then
            ExcelInvPHks()
        End If
    End Sub

    ''' <summary>
    ''' Each box click stores the number after "Text8" in T1, so Text80 gives 0 and Text8100 gives
    ''' 100. These handlers do nothing but that assignment.
    ''' </summary>
    Private Sub Text80_Click(sender As Object, e As System.EventArgs) Handles Text80.Click
        T1 = 0
    End Sub

    Private Sub Text81_Click(sender As Object, e As System.EventArgs) Handles Text81.Click
        T1 = 1
    End Sub

    Private Sub Text82_Click(sender As Object, e As System.EventArgs) Handles Text82.Click
        T1 = 2
    End Sub

    Private Sub Text83_Click(sender As Object, e As System.EventArgs) Handles Text83.Click
        T1 = 3
    End Sub

    Private Sub Text84_Click(sender As Object, e As System.EventArgs) Handles Text84.Click
        T1 = 4
    End Sub

    Private Sub Text85_Click(sender As Object, e As System.EventArgs) Handles Text85.Click
        T1 = 5
    End Sub

    Private Sub Text86_Click(sender As Object, e As System.EventArgs) Handles Text86.Click
        T1 = 6
    End Sub

    Private Sub Text87_Click(sender As Object, e As System.EventArgs) Handles Text87.Click
        T1 = 7
    End Sub

    Private Sub Text88_Click(sender As Object, e As System.EventArgs) Handles Text88.Click
        T1 = 8
    End Sub

    Private Sub Text89_Click(sender As Object, e As System.EventArgs) Handles Text89.Click
        T1 = 9
    End Sub
    Private Sub Text810_Click(sender As Object, e As System.EventArgs) Handles Text810.Click
        T1 = 10
    End Sub

    Private Sub Text811_Click(sender As Object, e As System.EventArgs) Handles Text811.Click
        T1 = 11
    End Sub

    Private Sub Text812_Click(sender As Object, e As System.EventArgs) Handles Text812.Click
        T1 = 12
    End Sub

    Private Sub Text813_Click(sender As Object, e As System.EventArgs) Handles Text813.Click
        T1 = 13
    End Sub

    Private Sub Text814_Click(sender As Object, e As System.EventArgs) Handles Text814.Click
        T1 = 14
    End Sub

    Private Sub Text815_Click(sender As Object, e As System.EventArgs) Handles Text815.Click
        T1 = 15
    End Sub

    Private Sub Text816_Click(sender As Object, e As System.EventArgs) Handles Text816.Click
        T1 = 16
    End Sub

    Private Sub Text817_Click(sender As Object, e As System.EventArgs) Handles Text817.Click
        T1 = 17
    End Sub

    Private Sub Text818_Click(sender As Object, e As System.EventArgs) Handles Text818.Click
        T1 = 18
    End Sub

    Private Sub Text819_Click(sender As Object, e As System.EventArgs) Handles Text819.Click
        T1 = 19
    End Sub
    Private Sub Text820_Click(sender As Object, e As System.EventArgs) Handles Text820.Click
        T1 = 20
    End Sub

    Private Sub Text821_Click(sender As Object, e As System.EventArgs) Handles Text821.Click
        T1 = 21
    End Sub

    Private Sub Text822_Click(sender As Object, e As System.EventArgs) Handles Text822.Click
        T1 = 22
    End Sub

    Private Sub Text823_Click(sender As Object, e As System.EventArgs) Handles Text823.Click
        T1 = 23
    End Sub

    Private Sub Text824_Click(sender As Object, e As System.EventArgs) Handles Text824.Click
        T1 = 24
    End Sub

    Private Sub Text825_Click(sender As Object, e As System.EventArgs) Handles Text825.Click
        T1 = 25
    End Sub

    Private Sub Text826_Click(sender As Object, e As System.EventArgs) Handles Text826.Click
        T1 = 26
    End Sub

    Private Sub Text827_Click(sender As Object, e As System.EventArgs) Handles Text827.Click
        T1 = 27
    End Sub

    Private Sub Text828_Click(sender As Object, e As System.EventArgs) Handles Text828.Click
        T1 = 28
    End Sub

    Private Sub Text829_Click(sender As Object, e As System.EventArgs) Handles Text829.Click
        T1 = 29
    End Sub
    Private Sub Text830_Click(sender As Object, e As System.EventArgs) Handles Text830.Click
        T1 = 30
    End Sub

    Private Sub Text831_Click(sender As Object, e As System.EventArgs) Handles Text831.Click
        T1 = 31
    End Sub

    Private Sub Text832_Click(sender As Object, e As System.EventArgs) Handles Text832.Click
        T1 = 32
    End Sub

    ''' <summary>
    ''' Text833 is the first box OurNameChk fills with marks for NTURMK. T1 = 33 here lines up with
    ''' loop index I = 33 and field OTMK01.
    ''' </summary>
    Private Sub Text833_Click(sender As Object, e As System.EventArgs) Handles Text833.Click
        T1 = 33
    End Sub

    Private Sub Text834_Click(sender As Object, e As System.EventArgs) Handles Text834.Click
        T1 = 34
    End Sub

    Private Sub Text835_Click(sender As Object, e As System.EventArgs) Handles Text835.Click
        T1 = 35
    End Sub

    Private Sub Text836_Click(sender As Object, e As System.EventArgs) Handles Text836.Click
        T1 = 36
    End Sub

    Private Sub Text837_Click(sender As Object, e As System.EventArgs) Handles Text837.Click
        T1 = 37
    End Sub

    Private Sub Text838_Click(sender As Object, e As System.EventArgs) Handles Text838.Click
        T1 = 38
    End Sub

    Private Sub Text839_Click(sender As Object, e As System.EventArgs) Handles Text839.Click
        T1 = 39
    End Sub
    Private Sub Text840_Click(sender As Object, e As System.EventArgs) Handles Text840.Click
        T1 = 40
    End Sub

    Private Sub Text841_Click(sender As Object, e As System.EventArgs) Handles Text841.Click
        T1 = 41
    End Sub

    Private Sub Text842_Click(sender As Object, e As System.EventArgs) Handles Text842.Click
        T1 = 42
    End Sub

    Private Sub Text843_Click(sender As Object, e As System.EventArgs) Handles Text843.Click
        T1 = 43
    End Sub

    Private Sub Text844_Click(sender As Object, e As System.EventArgs) Handles Text844.Click
        T1 = 44
    End Sub

    Private Sub Text845_Click(sender As Object, e As System.EventArgs) Handles Text845.Click
        T1 = 45
    End Sub

    Private Sub Text846_Click(sender As Object, e As System.EventArgs) Handles Text846.Click
        T1 = 46
    End Sub

    Private Sub Text847_Click(sender As Object, e As System.EventArgs) Handles Text847.Click
        T1 = 47
    End Sub

    Private Sub Text848_Click(sender As Object, e As System.EventArgs) Handles Text848.Click
        T1 = 48
    End Sub

    Private Sub Text849_Click(sender As Object, e As System.EventArgs) Handles Text849.Click
        T1 = 49
    End Sub
    Private Sub Text850_Click(sender As Object, e As System.EventArgs) Handles Text850.Click
        T1 = 50
    End Sub

    Private Sub Text851_Click(sender As Object, e As System.EventArgs) Handles Text851.Click
        T1 = 51
    End Sub

    Private Sub Text852_Click(sender As Object, e As System.EventArgs) Handles Text852.Click
        T1 = 52
    End Sub

    Private Sub Text853_Click(sender As Object, e As System.EventArgs) Handles Text853.Click
        T1 = 53
    End Sub

    Private Sub Text854_Click(sender As Object, e As System.EventArgs) Handles Text854.Click
        T1 = 54
    End Sub

    Private Sub Text855_Click(sender As Object, e As System.EventArgs) Handles Text855.Click
        T1 = 55
    End Sub

    Private Sub Text856_Click(sender As Object, e As System.EventArgs) Handles Text856.Click
        T1 = 56
    End Sub

    Private Sub Text857_Click(sender As Object, e As System.EventArgs) Handles Text857.Click
        T1 = 57
    End Sub

    Private Sub Text858_Click(sender As Object, e As System.EventArgs) Handles Text858.Click
        T1 = 58
    End Sub

    Private Sub Text859_Click(sender As Object, e As System.EventArgs) Handles Text859.Click
        T1 = 59
    End Sub
    Private Sub Text860_Click(sender As Object, e As System.EventArgs) Handles Text860.Click
        T1 = 60
    End Sub

    Private Sub Text861_Click(sender As Object, e As System.EventArgs) Handles Text861.Click
        T1 = 61
    End Sub

    Private Sub Text862_Click(sender As Object, e As System.EventArgs) Handles Text862.Click
        ' Text862 is the last mark box, matching I = 62 and OTMK30. The mark loop never writes to
        ' boxes from Text863 onward.
        T1 = 62
    End Sub

    Private Sub Text863_Click(sender As Object, e As System.EventArgs) Handles Text863.Click
        T1 = 63
    End Sub

    Private Sub Text864_Click(sender As Object, e As System.EventArgs) Handles Text864.Click
        T1 = 64
    End Sub

    Private Sub Text865_Click(sender As Object, e As System.EventArgs) Handles Text865.Click
        T1 = 65
    End Sub

    Private Sub Text866_Click(sender As Object, e As System.EventArgs) Handles Text866.Click
        T1 = 66
    End Sub

    Private Sub Text867_Click(sender As Object, e As System.EventArgs) Handles Text867.Click
        T1 = 67
    End Sub

    Private Sub Text868_Click(sender As Object, e As System.EventArgs) Handles Text868.Click
        T1 = 68
    End Sub

    Private Sub Text869_Click(sender As Object, e As System.EventArgs) Handles Text869.Click
        T1 = 69
    End Sub
    Private Sub Text870_Click(sender As Object, e As System.EventArgs) Handles Text870.Click
        T1 = 70
    End Sub

    Private Sub Text871_Click(sender As Object, e As System.EventArgs) Handles Text871.Click
        T1 = 71
    End Sub

    Private Sub Text872_Click(sender As Object, e As System.EventArgs) Handles Text872.Click
        T1 = 72
    End Sub

    Private Sub Text873_Click(sender As Object, e As System.EventArgs) Handles Text873.Click
        T1 = 73
    End Sub

    Private Sub Text874_Click(sender As Object, e As System.EventArgs) Handles Text874.Click
        T1 = 74
    End Sub

    Private Sub Text875_Click(sender As Object, e As System.EventArgs) Handles Text875.Click
        T1 = 75
    End Sub

    Private Sub Text876_Click(sender As Object, e As System.EventArgs) Handles Text876.Click
        T1 = 76
    End Sub

    Private Sub Text877_Click(sender As Object, e As System.EventArgs) Handles Text877.Click
        T1 = 77
    End Sub

    Private Sub Text878_Click(sender As Object, e As System.EventArgs) Handles Text878.Click
        T1 = 78
    End Sub

    Private Sub Text879_Click(sender As Object, e As System.EventArgs) Handles Text879.Click
        T1 = 79
    End Sub
    Private Sub Text880_Click(sender As Object, e As System.EventArgs) Handles Text880.Click
        T1 = 80
    End Sub

    Private Sub Text881_Click(sender As Object, e As System.EventArgs) Handles Text881.Click
        T1 = 81
    End Sub

    Private Sub Text882_Click(sender As Object, e As System.EventArgs) Handles Text882.Click
        T1 = 82
    End Sub

    Private Sub Text883_Click(sender As Object, e As System.EventArgs) Handles Text883.Click
        T1 = 83
    End Sub

    Private Sub Text884_Click(sender As Object, e As System.EventArgs) Handles Text884.Click
        T1 = 84
    End Sub

    Private Sub Text885_Click(sender As Object, e As System.EventArgs) Handles Text885.Click
        T1 = 85
    End Sub

    Private Sub Text886_Click(sender As Object, e As System.EventArgs) Handles Text886.Click
        T1 = 86
    End Sub

    Private Sub Text887_Click(sender As Object, e As System.EventArgs) Handles Text887.Click
        T1 = 87
    End Sub

    Private Sub Text888_Click(sender As Object, e As System.EventArgs) Handles Text888.Click
        T1 = 88
    End Sub

    Private Sub Text889_Click(sender As Object, e As System.EventArgs) Handles Text889.Click
        T1 = 89
    End Sub
    Private Sub Text890_Click(sender As Object, e As System.EventArgs) Handles Text890.Click
        T1 = 90
    End Sub

    Private Sub Text891_Click(sender As Object, e As System.EventArgs) Handles Text891.Click
        T1 = 91
    End Sub

    Private Sub Text892_Click(sender As Object, e As System.EventArgs) Handles Text892.Click
        T1 = 92
    End Sub

    Private Sub Text893_Click(sender As Object, e As System.EventArgs) Handles Text893.Click
        T1 = 93
    End Sub

    Private Sub Text894_Click(sender As Object, e As System.EventArgs) Handles Text894.Click
        T1 = 94
    End Sub

    Private Sub Text895_Click(sender As Object, e As System.EventArgs) Handles Text895.Click
        T1 = 95
    End Sub

    Private Sub Text896_Click(sender As Object, e As System.EventArgs) Handles Text896.Click
        T1 = 96
    End Sub

    Private Sub Text897_Click(sender As Object, e As System.EventArgs) Handles Text897.Click
        T1 = 97
    End Sub

    Private Sub Text898_Click(sender As Object, e As System.EventArgs) Handles Text898.Click
        T1 = 98
    End Sub

    Private Sub Text899_Click(sender As Object, e As System.EventArgs) Handles Text899.Click
        T1 = 99
    End Sub
    ''' <summary>
    ''' Text8100 is the highest box and gives T1 its top value of 100. The handlers from Text80 to
    ''' here cover 101 boxes in all.
    ''' </summary>
    Private Sub Text8100_Click(sender As Object, e As System.EventArgs) Handles Text8100.Click
        T1 = 100
    End Sub

End Class
