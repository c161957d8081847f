' Steps a page number back and forth with two buttons, loads a company name, address and contact
' header from the CSTMLIST table, and sends the form on to the Excel export routine chosen by
' ExpTableStru.PRTFORM. OTEXPN is a text page number from "1" to "4". Every change to it is
' followed at once by a call to PkInRcdChk, so that routine always sees the new value. OurNameChk
' fills the header fields OURCO, OURADD1, OURADD2, OURTEL, OURFAX, OUREMAIL and MUNINBR. Because
' they are form-level fields, any code in this form that runs later reads whatever OurNameChk left
' in them. The click handlers for the Text80 to Text8100 boxes each store their own number in T1.
Option Explicit On

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are declared As Object but hold only strings here. OTEXPN is compared with the text
    ''' values "1" to "4". Until it holds one of them, neither step button changes anything. The
    ''' header fields are either a labelled value or "", and are never left partly built.
    ''' </summary>
    Dim OTEXPN, OURCO, OURADD1, OURADD2, OURTEL, OURFAX, OUREMAIL As Object
    ''' <summary>
    ''' MUNINBR is either "TAX ID:" followed by the UNINBR value, or "" when there is no match or
    ''' the field is null.
    ''' </summary>
    Dim MUNINBR As String

    ''' <summary>
    ''' Moves OTEXPN forward one step and reloads through PkInRcdChk. The six packing forms tested
    ''' below stop at "3", and all other forms stop at "4". For example, with PRTFORM "PKEXCEL" and
    ''' OTEXPN "3" a click does nothing. With "INEXCEL" the same click moves OTEXPN to "4".
    ''' </summary>
    Private Sub CmdAray1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdAray1.Click
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            If OTEXPN = "1" Then
                OTEXPN = "2"
                PkInRcdChk()
            ElseIf OTEXPN = "2" Then
                OTEXPN = "3"
                PkInRcdChk()
            End If
            ' This exit is required. Without it, the second chain would test the value just
            ' changed. Starting from "1", OTEXPN would then jump to "3" in one click and
            ' PkInRcdChk would run twice.
            Exit Sub
        End If

        ' Forms other than the six packing forms allow a fourth step.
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
    End Sub

    ''' <summary>
    ''' Moves OTEXPN back one step, never below "1", and reloads through PkInRcdChk. For the packing
    ''' forms only "2" and "3" are handled. If OTEXPN was left at "4" by another form, these forms
    ''' cannot step back from it.
    ''' </summary>
    Private Sub CmdAray2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdAray2.Click
        If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "HKSPK" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
            If OTEXPN = "2" Then
                OTEXPN = "1"
                PkInRcdChk()
            ElseIf OTEXPN = "3" Then
                OTEXPN = "2"
                PkInRcdChk()
            End If
            ' As in CmdAray1_Click, this exit stops a second step in the same click. Without it,
            ' "3" would become "2" and then "1".
            Exit Sub
        End If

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
    End Sub

    ''' <summary>
    ''' Builds the header from the CSTMLIST record whose SNME key equals Text50's text, then runs
    ''' the Excel export for the current PRTFORM. If Text50 is blank after trimming, every header
    ''' field, and also SignJpgName, is set to "" instead. With PRTFORM "ADVFA" and a non-blank
    ''' Text50, no lookup runs and the header fields keep whatever values an earlier call left.
    ''' </summary>
    Sub OurNameChk()
        'TOP NAME , ADDRESS
        If Trim(Text50.Text) <> "" Then
            If ExpTableStru.PRTFORM <> "ADVFA" Then
                ' There are two connection paths. For a GoVer other than LOCAL or AZURE, this code
                ' opens its own Jet 4.0 connection to the password-protected file. For LOCAL or
                ' AZURE it reuses TempConn, so CheckDbConnecting must leave TempConn open before
                ' Rs9.Open uses it.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    ExpTableStru.AdoCstmList()
                    ' The trailing semicolon in Mdb9 ends the Data Source entry once it is joined
                    ' into the connection string. The result reads "Data
                    ' Source=<dir>CSTMLIST.MDB;Jet OLEDB:Database Password=...". Without it, the
                    ' password part would become part of the file path.
                    Mdb9 = OCstmDir & "CSTMLIST.MDB;"
                    SqlString9 = "CSTMLIST"
                    Conn9 = New ADODB.Connection
                    Rs9 = New ADODB.Recordset
                    Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    ' ADO supports Index and Seek only on a server-side cursor over a table opened
                    ' with adCmdTableDirect. For that reason, both paths use this cursor location
                    ' and command type.
                    Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs9.Index = "SNME"
                    Rs9.Open(SqlString9, Conn9, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    ' RsOp9 is "Y" while Rs9 is open. It is reset to "N" once Rs9 is closed below.
                    RsOp9 = "Y"
                Else
                    TempMdb = OCstmDir & "CSTMLIST.MDB"
                    TempsqlStr = "CSTMLIST"
                    CheckDbConnecting()
                    Rs9 = New ADODB.Recordset
                    Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    Rs9.Index = "SNME"
                    Rs9.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                    RsOp9 = "Y"
                End If
                Rs9.Index = "SNME"
                ' The seek moves to the first record with this SNME key. The blank test above
                ' trims the text, but the key used here is untrimmed, so any spaces around the
                ' text in Text50 become part of the search.
                Rs9.Seek(Text50.Text, ADODB.SeekEnum.adSeekFirstEQ)
                ' EOF after the seek means no record matched. In that case every header field is
                ' cleared instead of building it from the record.
                If Not Rs9.EOF Then
                    ' The company line is built only when NAMEA is non-blank, so a record with
                    ' only NAMEB gives "". If NAMEA is "ABC" and NAMEB is blank, the result is
                    ' "ABC " with a trailing space.
                    If Trim(Rs9.Fields("NAMEA").Value) <> "" Then
                        OURCO = Trim(Rs9.Fields("NAMEA").Value) & " " & Trim(Rs9.Fields("NAMEB").Value)
                    Else
                        OURCO = ""
                    End If
                    ' Each address line joins two fields and is kept if either half is non-blank.
                    ' For example, ADDA blank and ADDB "X" give " X", with a leading space.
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
                    ' The phone, fax and e-mail lines carry their label only when a value exists,
                    ' so an empty line never shows a bare "TEL: ".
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

                    ' Only UNINBR is tested for DBNull, and it is not trimmed. The value follows
                    ' "TAX ID:" with no space, and an empty value still gives the bare label "TAX
                    ' ID:".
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
                'TURKEY MARK
                If ExpTableStru.PRTFORM = "NTURMK" Then
                    ' Requery reloads the recordset before the second seek, so the search starts
                    ' from fresh data rather than from the position of the first seek.
                    Rs9.Requery(ADODB.ExecuteOptionEnum.adOptionUnspecified)
                    Rs9.Index = "SNME"
                    Rs9.Seek(ExpTableStru.MCSTM, ADODB.SeekEnum.adSeekFirstEQ)
                    If Not Rs9.EOF Then
                        OURCO = Trim(Rs9.Fields("OTNAMEA").Value) & " " & Trim(Rs9.Fields("OTNAMEB").Value)
                        Dim m As Integer
                        ' The loop maps m from 33 to 62 onto the fields OTMK01 to OTMK30 and the
                        ' boxes Text833 to Text862. Format with "##" adds no leading zero, so m
                        ' below 42 needs the explicit "0". For example, m=33 gives "OTMK01" and
                        ' m=42 gives "OTMK10". ExpTableStru.SHMRK serves as the field-name holder
                        ' and is left as "OTMK30" when the loop ends.
                        For m = 33 To 62
                            If m < 42 Then
                                ExpTableStru.SHMRK = "OTMK0" & Format(m - 32, "##")
                            Else
                                ExpTableStru.SHMRK = "OTMK" & Format(m - 32, "##")
                            End If
                            ' A null or blank mark clears its box. This keeps marks from an
                            ' earlier customer from staying on screen.
                            If Not IsDBNull(Rs9.Fields(ExpTableStru.SHMRK).Value) AndAlso Trim(Rs9.Fields(ExpTableStru.SHMRK).Value) <> "" Then
                                ' The string indexer of Me.Controls searches only the form's own
                                ' collection, so each Text8 box must be a direct child of the form
                                ' for this lookup to find it.
                                Me.Controls("Text8" & m).Text = Rs9.Fields(ExpTableStru.SHMRK).Value
                            Else
                                Me.Controls("Text8" & m).Text = ""
                            End If
                        Next
                    End If
                End If
                ' Rs9 is always closed here. Only the connection this method opened itself is
                ' closed; the shared TempConn is left open.
                Rs9.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn9.Close()
                End If
                RsOp9 = "N"
            End If
        Else
            ' Blank Text50 clears the header and also SignJpgName, which the lookup branch never
            ' sets.
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
            SignJpgName = ""
            MUNINBR = ""
        End If

        'EXCEL PART
        If (ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "QTPRT" Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "PRCMAIL") Then
        End If
        If (ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL") Then
        End If
        ' The form lists in the calls below do not overlap, so at most one export runs. It runs
        ' even when the lookup was skipped, and then uses the blank or earlier header values.
        If (ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "PRCEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "SASOINV" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI") Then
            ExcelInvP()
        End If

        If (ExpTableStru.PRTFORM = "PKEXCEL" Or ExpTableStru.PRTFORM = "SASOPK" Or ExpTableStru.PRTFORM = "MEXICOPK") Then
            ExcelPkP()
        End If

        If ExpTableStru.PRTFORM = "ADVFA" Then
        End If

        ' HKSPK is also one of the six packing forms limited to three steps by the step buttons,
        ' and it has its own export routine.
        If ExpTableStru.PRTFORM = "HKSPK" Then
            ExcelPkPHks()
        End If

        If ExpTableStru.PRTFORM = "HKSINV" Then
            ExcelInvPHks()
        End If
    End Sub

#Region "          CUSIP"
    ''' <summary>
    ''' Each TextN click handler sets T1 to the number that follows "Text8" in its name. Text80 sets
    ''' 0, and Text8100 sets 100. The next click on any of these boxes replaces the value.
    ''' </summary>
    Private Sub Text80_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text80.Click
        T1 = 0
    End Sub
    Private Sub Text81_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text81.Click
        T1 = 1
    End Sub
    Private Sub Text82_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text82.Click
        T1 = 2
    End Sub
    Private Sub Text83_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text83.Click
        T1 = 3
    End Sub
    Private Sub Text84_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text84.Click
        T1 = 4
    End Sub
    Private Sub Text85_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text85.Click
        T1 = 5
    End Sub
    Private Sub Text86_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text86.Click
        T1 = 6
    End Sub
    Private Sub Text87_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text87.Click
        T1 = 7
    End Sub
    Private Sub Text88_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text88.Click
        T1 = 8
    End Sub
    Private Sub Text89_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text89.Click
        T1 = 9
    End Sub
    ''' <summary>
    ''' The number is the whole suffix after "Text8". Text810 sets 10 and is a separate box from
    ''' Text81, which sets 1.
    ''' </summary>
    Private Sub Text810_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text810.Click
        T1 = 10
    End Sub
    Private Sub Text811_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text811.Click
        T1 = 11
    End Sub
    Private Sub Text812_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text812.Click
        T1 = 12
    End Sub
    Private Sub Text813_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text813.Click
        T1 = 13
    End Sub
    Private Sub Text814_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text814.Click
        T1 = 14
    End Sub
    Private Sub Text815_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text815.Click
        T1 = 15
    End Sub
    Private Sub Text816_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text816.Click
        T1 = 16
    End Sub
    Private Sub Text817_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text817.Click
        T1 = 17
    End Sub
    Private Sub Text818_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text818.Click
        T1 = 18
    End Sub
    Private Sub Text819_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text819.Click
        T1 = 19
    End Sub
    Private Sub Text820_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text820.Click
        T1 = 20
    End Sub
    Private Sub Text821_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text821.Click
        T1 = 21
    End Sub
    Private Sub Text822_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text822.Click
        T1 = 22
    End Sub
    Private Sub Text823_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text823.Click
        T1 = 23
    End Sub
    Private Sub Text824_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text824.Click
        T1 = 24
    End Sub
    Private Sub Text825_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text825.Click
        T1 = 25
    End Sub
    Private Sub Text826_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text826.Click
        T1 = 26
    End Sub
    Private Sub Text827_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text827.Click
        T1 = 27
    End Sub
    Private Sub Text828_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text828.Click
        T1 = 28
    End Sub
    Private Sub Text829_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text829.Click
        T1 = 29
    End Sub
    Private Sub Text830_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text830.Click
        T1 = 30
    End Sub
    Private Sub Text831_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text831.Click
        T1 = 31
    End Sub
    Private Sub Text832_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text832.Click
        T1 = 32
    End Sub
    ''' <summary>
    ''' The boxes Text833 to Text862 are also the ones OurNameChk fills from OTMK01 to OTMK30 for
    ''' NTURMK. For them, T1 minus 32 gives the mark number; Text833 gives 1.
    ''' </summary>
    Private Sub Text833_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text833.Click
        T1 = 33
    End Sub
    Private Sub Text834_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text834.Click
        T1 = 34
    End Sub
    Private Sub Text835_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text835.Click
        T1 = 35
    End Sub
    Private Sub Text836_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text836.Click
        T1 = 36
    End Sub
    Private Sub Text837_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text837.Click
        T1 = 37
    End Sub
    Private Sub Text838_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text838.Click
        T1 = 38
    End Sub
    Private Sub Text839_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text839.Click
        T1 = 39
    End Sub
    Private Sub Text840_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text840.Click
        T1 = 40
    End Sub
    Private Sub Text841_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text841.Click
        T1 = 41
    End Sub
    Private Sub Text842_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text842.Click
        T1 = 42
    End Sub
    Private Sub Text843_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text843.Click
        T1 = 43
    End Sub
    Private Sub Text844_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text844.Click
        T1 = 44
    End Sub
    Private Sub Text845_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text845.Click
        T1 = 45
    End Sub
    Private Sub Text846_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text846.Click
        T1 = 46
    End Sub
    Private Sub Text847_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text847.Click
        T1 = 47
    End Sub
    Private Sub Text848_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text848.Click
        T1 = 48
    End Sub
    Private Sub Text849_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text849.Click
        T1 = 49
    End Sub
    Private Sub Text850_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text850.Click
        T1 = 50
    End Sub

    Private Sub Text851_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text851.Click
        T1 = 51
    End Sub

    Private Sub Text852_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text852.Click
        T1 = 52
    End Sub

    Private Sub Text853_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text853.Click
        T1 = 53
    End Sub

    Private Sub Text854_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text854.Click
        T1 = 54
    End Sub

    Private Sub Text855_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text855.Click
        T1 = 55
    End Sub

    Private Sub Text856_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text856.Click
        T1 = 56
    End Sub

    Private Sub Text857_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text857.Click
        T1 = 57
    End Sub

    Private Sub Text858_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text858.Click
        T1 = 58
    End Sub

    Private Sub Text859_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text859.Click
        T1 = 59
    End Sub

    Private Sub Text860_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text860.Click
        T1 = 60
    End Sub

    Private Sub Text861_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text861.Click
        T1 = 61
    End Sub

    ''' <summary>
    ''' Text862 is the last box filled with a mark. Clicks on Text863 and above set T1 from 63 to
    ''' 100, which match no mark field.
    ''' </summary>
    Private Sub Text862_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text862.Click
        T1 = 62
    End Sub

    Private Sub Text863_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text863.Click
        T1 = 63
    End Sub

    Private Sub Text864_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text864.Click
        T1 = 64
    End Sub

    Private Sub Text865_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text865.Click
        T1 = 65
    End Sub

    Private Sub Text866_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text866.Click
        T1 = 66
    End Sub

    Private Sub Text867_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text867.Click
        T1 = 67
    End Sub

    Private Sub Text868_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text868.Click
        T1 = 68
    End Sub

    Private Sub Text869_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text869.Click
        T1 = 69
    End Sub

    Private Sub Text870_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text870.Click
        T1 = 70
    End Sub

    Private Sub Text871_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text871.Click
        T1 = 71
    End Sub

    Private Sub Text872_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text872.Click
        T1 = 72
    End Sub

    Private Sub Text873_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text873.Click
        T1 = 73
    End Sub

    Private Sub Text874_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text874.Click
        T1 = 74
    End Sub

    Private Sub Text875_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text875.Click
        T1 = 75
    End Sub

    Private Sub Text876_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text876.Click
        T1 = 76
    End Sub

    Private Sub Text877_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text877.Click
        T1 = 77
    End Sub

    Private Sub Text878_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text878.Click
        T1 = 78
    End Sub

    Private Sub Text879_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text879.Click
        T1 = 79
    End Sub

    Private Sub Text880_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text880.Click
        T1 = 80
    End Sub

    Private Sub Text881_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text881.Click
        T1 = 81
    End Sub

    Private Sub Text882_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text882.Click
        T1 = 82
    End Sub

    Private Sub Text883_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text883.Click
        T1 = 83
    End Sub

    Private Sub Text884_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text884.Click
        T1 = 84
    End Sub

    Private Sub Text885_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text885.Click
        T1 = 85
    End Sub

    Private Sub Text886_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text886.Click
        T1 = 86
    End Sub

    Private Sub Text887_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text887.Click
        T1 = 87
    End Sub

    Private Sub Text888_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text888.Click
        T1 = 88
    End Sub

    Private Sub Text889_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text889.Click
        T1 = 89
    End Sub

    Private Sub Text890_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text890.Click
        T1 = 90
    End Sub

    Private Sub Text891_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text891.Click
        T1 = 91
    End Sub

    Private Sub Text892_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text892.Click
        T1 = 92
    End Sub

    Private Sub Text893_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text893.Click
        T1 = 93
    End Sub

    Private Sub Text894_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text894.Click
        T1 = 94
    End Sub

    Private Sub Text895_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text895.Click
        T1 = 95
    End Sub

    Private Sub Text896_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text896.Click
        T1 = 96
    End Sub

    Private Sub Text897_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text897.Click
        T1 = 97
    End Sub

    Private Sub Text898_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text898.Click
        T1 = 98
    End Sub
    Private Sub Text899_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text899.Click
        T1 = 99
    End Sub
    ''' <summary>
    ''' Text8100 gives the largest value, so T1 set by these handlers stays in the range 0 to 100.
    ''' </summary>
    Private Sub Text8100_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text8100.Click
        T1 = 100
    End Sub
#End Region

End Class
