' Moves OTEXPN up and down within a range chosen by PRTFORM, and reruns PkInRcdChk after each
' change. OurNameChk fills the six OUR* strings from one of two password-protected Jet databases,
' looked up by the trimmed text of Text50, and then calls the print routine that matches PRTFORM.
' The long row of Text8N click handlers stores the index of the box last clicked in T1. These
' routines share form-level state: PRTFORM and OTEXPN drive the branches, FSTPRT is set just
' before some print routines, and the OUR* strings are filled before any print routine is called.
Imports ADODB

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps OTEXPN up by one within its print group's range. The range is "1" to "4" for JALRINEX,
    ''' XLSCBC, the ORIGE forms, SO and CMBSO, and "1" to "2" for INSU and CMBINSU. At the top of
    ''' the range the click does nothing and PkInRcdChk is not called.
    ''' </summary>
    Private Sub CmdAray1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAray1.Click
        '搬入 (ctg,no of cpy)
        If PRTFORM = "JALRINEX" _
        Or PRTFORM = "XLSCBC" _
        Or PRTFORM = "ORIGEN" _
        Or PRTFORM = "ORIGEB" _
        Or PRTFORM = "ORIGEC" Then
            ' Any value other than "1", "2" or "3" falls into the empty Else. That includes "4",
            ' an empty string, or a padded value such as " 1", because the comparisons are exact
            ' string matches.
            If OTEXPN = "1" Then
                OTEXPN = "2"
                PkInRcdChk()
            ElseIf OTEXPN = "2" Then
                OTEXPN = "3"
                PkInRcdChk()
            ElseIf OTEXPN = "3" Then
                OTEXPN = "4"
                PkInRcdChk()
            Else
            End If
        End If
        ' This is a separate If, not an ElseIf. It works because the three groups share no PRTFORM
        ' value, so at most one block matches a click. If the groups ever overlapped, the second
        ' block would see the value the first block had just changed and step it again.
        If PRTFORM = "SO" _
        Or PRTFORM = "CMBSO" Then
            If OTEXPN = "1" Then
                OTEXPN = "2"
                PkInRcdChk()
            ElseIf OTEXPN = "2" Then
                OTEXPN = "3"
                PkInRcdChk()
            ElseIf OTEXPN = "3" Then
                OTEXPN = "4"
                PkInRcdChk()
            Else
            End If
        End If
        ' This group only moves "1" to "2". A "3" or "4" left over from another group stays as it
        ' is, and PkInRcdChk is not called.
        If PRTFORM = "INSU" _
        Or PRTFORM = "CMBINSU" Then
            If OTEXPN = "1" Then
                OTEXPN = "2"
                PkInRcdChk()
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors CmdAray1_Click, but steps OTEXPN down by one with "1" as the floor. PkInRcdChk runs
    ''' only when the value actually changes. For example, with PRTFORM "SO" and OTEXPN "4", three
    ''' clicks give "3", "2" and "1", each followed by one PkInRcdChk call, and a fourth click does
    ''' nothing.
    ''' </summary>
    Private Sub CmdAray2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAray2.Click
        '搬出　(ctg, no of cpy)
        If PRTFORM = "JALRINEX" _
        Or PRTFORM = "XLSCBC" _
        Or PRTFORM = "ORIGEN" _
        Or PRTFORM = "ORIGEB" _
        Or PRTFORM = "ORIGEC" Then
            ' Same ladder as the upward handler, reversed. "1", or any value outside "2" to "4",
            ' is left untouched.
            If OTEXPN = "2" Then
                OTEXPN = "1"
                PkInRcdChk()
            ElseIf OTEXPN = "3" Then
                OTEXPN = "2"
                PkInRcdChk()
            ElseIf OTEXPN = "4" Then
                OTEXPN = "3"
                PkInRcdChk()
            Else
            End If
        End If
        ' Has the same range as the first group, so the two blocks behave identically. They are
        ' only kept apart by their PRTFORM names.
        If PRTFORM = "SO" _
        Or PRTFORM = "CMBSO" Then
            If OTEXPN = "2" Then
                OTEXPN = "1"
                PkInRcdChk()
            ElseIf OTEXPN = "3" Then
                OTEXPN = "2"
                PkInRcdChk()
            ElseIf OTEXPN = "4" Then
                OTEXPN = "3"
                PkInRcdChk()
            Else
            End If
        End If
        ' Only "2" can step down here. With PRTFORM "INSU" and OTEXPN "3", neither button changes
        ' the value, because both handlers go to their empty Else.
        If PRTFORM = "INSU" _
        Or PRTFORM = "CMBINSU" Then
            If OTEXPN = "2" Then
                OTEXPN = "1"
                PkInRcdChk()
            Else
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills OURCO, OURADD1, OURADD2, OURTEL, OURFAX and OUREMAIL, then calls the print routine for
    ''' PRTFORM. The print dispatch below runs whether the lookup found a record, found none, or was
    ''' skipped because Text50 was blank.
    ''' </summary>
    Public Sub OurNameChk()
        '***More Reliable
        If Not Trim(Text50.Text) = "" Then
            ' SO and CMBSO look the key up in the FCTYLIST table through its CODE index. Every
            ' other PRTFORM uses the CSTMLIST table through its SNME index, and the two tables map
            ' different fields to the same OUR* strings.
            If PRTFORM = "SO" _
            Or PRTFORM = "CMBSO" Then
                AdoFaList()
                ' The trailing ";" in Mdb8 ends the Data Source value. Without it, the file path
                ' would run straight into "Jet OLEDB:Database Password=" in the connection string.
                Mdb8 = OFctyDir & "FCTYLIST.MDB;"
                SqlString8 = "FCTYLIST"
                ' New Connection and Recordset objects are created on every call. They replace
                ' whatever Conn8 and Rs8 held before.
                Conn8 = New Connection
                Rs8 = New Recordset
                Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' Seek works only on a server-side cursor over a table opened with
                ' adCmdTableDirect and an Index set. That is why the cursor location, index and
                ' command type are set together here.
                Rs8.CursorLocation = CursorLocationEnum.adUseServer
                Rs8.Index = "CODE"
                Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                ' RsOp8 is "Y" while Rs8 and Conn8 are open, and goes back to "N" once both are
                ' closed below.
                RsOp8 = "Y"
                Rs8.Requery()
                ' The index is assigned again after Requery, just before Seek runs against CODE.
                Rs8.Index = "CODE"
                ' adSeekFirstEQ moves to the first record whose CODE equals the trimmed Text50
                ' text. If there is no match, EOF is True and the Else branch clears all six
                ' strings.
                Rs8.Seek(Trim(Text50.Text), SeekEnum.adSeekFirstEQ)
                If Rs8.EOF = False Then
                    If Not Trim(Rs8.Fields("NAME").Value) = "" Then
                        OURCO = Trim(Rs8.Fields("NAME").Value)
                    Else
                        OURCO = ""
                    End If
                    If Not Trim(Rs8.Fields("ADD1").Value) = "" Then
                        ' ADD1 and ADD2 are joined with no separator, and only when ADD1 is not
                        ' blank. So ADD1 "" with ADD2 "X" gives "", while ADD1 "A" with ADD2 "B"
                        ' gives "AB".
                        OURADD1 = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                    Else
                        OURADD1 = ""
                    End If
                    ' FCTYLIST fills only one address line, so OURADD2 is always empty on this
                    ' path.
                    OURADD2 = ""
                    If Not Trim(Rs8.Fields("TEL1").Value) = "" Then
                        ' Each contact value is trimmed and given a label. TEL1 " 123 " becomes
                        ' "TEL: 123", and a blank field gives "" rather than a bare "TEL: ".
                        OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
                    Else
                        OURTEL = ""
                    End If
                    If Not Trim(Rs8.Fields("FAX1").Value) = "" Then
                        OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
                    Else
                        OURFAX = ""
                    End If
                    If Not Trim(Rs8.Fields("EMAIL1").Value) = "" Then
                        OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value)
                    Else
                        OUREMAIL = ""
                    End If
                Else
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                End If
                Rs8.Close()
                Conn8.Close()
                RsOp8 = "N"
            Else
                ' The CSTMLIST lookup is wrapped in Try/Finally. This closes the recordset and
                ' connection even when Open or Seek throws partway.
                AdoCstmList()
                Mdb9 = OCstmDir & "CSTMLIST.MDB;"
                SqlString9 = "CSTMLIST"
                Conn9 = New Connection
                Rs9 = New Recordset
                Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Try
                ' Here Index is set before CursorLocation and Open, the reverse of the FCTYLIST
                ' order. It is set again after Requery, before Seek.
                Rs9.Index = "SNME"
                Rs9.CursorLocation = CursorLocationEnum.adUseServer
                Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                Rs9.Requery()
                Rs9.Index = "SNME"
                ' The same trimmed Text50 text is used as the key, this time matched against the
                ' SNME index.
                Rs9.Seek(Trim(Text50.Text), SeekEnum.adSeekFirstEQ)
                If Rs9.EOF = False Then
                    If Not Trim(Rs9.Fields("NAMEA").Value) = "" Then
                        ' NAMEA and NAMEB are joined with one space whenever NAMEA is not blank.
                        ' NAMEA "ABC" with NAMEB "" gives "ABC " with a trailing space, and a
                        ' blank NAMEA gives "" even if NAMEB is set.
                        OURCO = Trim(Rs9.Fields("NAMEA").Value) & " " & Trim(Rs9.Fields("NAMEB").Value)
                    Else
                        OURCO = ""
                    End If
                    ' Unlike the FCTYLIST path, either part being non-blank is enough. ADDA ""
                    ' with ADDB "X" gives " X" with a leading space, and only both blank gives "".
                    If Not Trim(Rs9.Fields("ADDA").Value) = "" Or Not Trim(Rs9.Fields("ADDB").Value) = "" Then
                        OURADD1 = Trim(Rs9.Fields("ADDA").Value) & " " & Trim(Rs9.Fields("ADDB").Value)
                    Else
                        OURADD1 = ""
                    End If
                    ' OURADD2 follows the same rule as OURADD1, using ADDC and ADDD.
                    If Not Trim(Rs9.Fields("ADDC").Value) = "" Or Not Trim(Rs9.Fields("ADDD").Value) = "" Then
                        OURADD2 = Trim(Rs9.Fields("ADDC").Value) & " " & Trim(Rs9.Fields("ADDD").Value)
                    Else
                        OURADD2 = ""
                    End If
                    If Not Trim(Rs9.Fields("TEL1").Value) = "" Then
                        OURTEL = "TEL: " & Trim(Rs9.Fields("TEL1").Value)
                    Else
                        OURTEL = ""
                    End If
                    If Not Trim(Rs9.Fields("FAX1").Value) = "" Then
                        OURFAX = "FAX: " & Trim(Rs9.Fields("FAX1").Value)
                    Else
                        OURFAX = ""
                    End If
                    If Not Trim(Rs9.Fields("EMAIL1").Value) = "" Then
                        OUREMAIL = "E-MAIL: " & Trim(Rs9.Fields("EMAIL1").Value)
                    Else
                        OUREMAIL = ""
                    End If
                Else
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                End If
                Finally
                    ' Open may have thrown before the recordset opened, so it is closed only if
                    ' its State shows it open. The connection was opened before the Try, so it is
                    ' always closed here.
                    If Rs9.State <> ObjectStateEnum.adStateClosed Then Rs9.Close()
                    Conn9.Close()
                End Try
            End If
        Else
            ' A blank or all-space Text50 skips both databases and clears the six strings. The
            ' print dispatch below still runs.
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
        End If
        'Original Print (PHOTO +GRAPHIC)
        If PRTFORM = "ORIGEN" Then
        End If
        If PRTFORM = "ORIGEB" Then
        End If
        ' ORIGEN and ORIGEB call nothing here. ORIGEC only sets FSTPRT to "Y", and no print
        ' routine is called from this method for it.
        If PRTFORM = "ORIGEC" Then
            FSTPRT = "Y"
        End If

        '+++JALRINEX/XLSCBC   
        If PRTFORM = "JALRINEX" Then
            ' FSTPRT is set before the call, so JalrinexInvP runs with it already "Y".
            FSTPRT = "Y"
            JalrinexInvP()
        End If
        ' XLSCBC calls ExcelJalrinexInvP without touching FSTPRT, so that routine sees whatever
        ' value FSTPRT already had.
        If PRTFORM = "XLSCBC" Then
            '+++JALRINEX/XCLSBC   
            ExcelJalrinexInvP()

        End If

        ' SO and CMBSO follow the JALRINEX pattern: FSTPRT is set to "Y" and then SoDataP runs,
        ' with the FCTYLIST values already in the OUR* strings. INSU and CMBINSU reach no print
        ' routine from here.
        If PRTFORM = "SO" _
        Or PRTFORM = "CMBSO" Then
            FSTPRT = "Y"
            SoDataP()
        End If

    End Sub

    ''' <summary>
    ''' Each Text8N box stores its index N in T1 when clicked: Text80 gives 0, up through Text8109
    ''' giving 109. T1 is overwritten on each click, so it always holds the last box clicked.
    ''' </summary>
    Private Sub Text80_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text80.Click
        T1 = 0
    End Sub

    Private Sub Text81_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text81.Click
        T1 = 1
    End Sub

    Private Sub Text82_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text82.Click
        T1 = 2
    End Sub

    Private Sub Text83_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text83.Click
        T1 = 3
    End Sub

    Private Sub Text84_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text84.Click
        T1 = 4
    End Sub

    Private Sub Text85_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text85.Click
        T1 = 5
    End Sub

    Private Sub Text86_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text86.Click
        T1 = 6
    End Sub

    Private Sub Text87_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text87.Click
        T1 = 7
    End Sub

    Private Sub Text88_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text88.Click
        T1 = 8
    End Sub

    Private Sub Text89_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text89.Click
        T1 = 9
    End Sub

    ''' <summary>
    ''' Read the index as the digits after "Text8". Text810 is index 10, not box 1 of some tenth
    ''' group, and it comes right after Text89.
    ''' </summary>
    Private Sub Text810_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text810.Click
        T1 = 10
    End Sub
    Private Sub Text811_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text811.Click
        T1 = 11
    End Sub

    Private Sub Text812_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text812.Click
        T1 = 12
    End Sub

    Private Sub Text813_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text813.Click
        T1 = 13
    End Sub

    Private Sub Text814_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text814.Click
        T1 = 14
    End Sub

    Private Sub Text815_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text815.Click
        T1 = 15
    End Sub

    Private Sub Text816_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text816.Click
        T1 = 16
    End Sub

    Private Sub Text817_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text817.Click
        T1 = 17
    End Sub

    Private Sub Text818_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text818.Click
        T1 = 18
    End Sub

    Private Sub Text819_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text819.Click
        T1 = 19
    End Sub

    Private Sub Text820_CLICK(ByVal sender As Object, ByVal e As EventArgs) Handles Text820.Click
        T1 = 20
    End Sub

    ''' <summary>
    ''' From here the handler names end in "_Click" instead of "_CLICK". VB names are not
    ''' case-sensitive, and it is the Handles clause that ties each handler to its control.
    ''' </summary>
    Private Sub Text821_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text821.Click
        T1 = 21
    End Sub

    Private Sub Text822_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text822.Click
        T1 = 22
    End Sub

    Private Sub Text823_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text823.Click
        T1 = 23
    End Sub

    Private Sub Text824_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text824.Click
        T1 = 24
    End Sub

    Private Sub Text825_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text825.Click
        T1 = 25
    End Sub

    Private Sub Text826_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text826.Click
        T1 = 26
    End Sub

    Private Sub Text827_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text827.Click
        T1 = 27
    End Sub

    Private Sub Text828_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text828.Click
        T1 = 28
    End Sub

    Private Sub Text829_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text829.Click
        T1 = 29
    End Sub

    Private Sub Text830_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text830.Click
        T1 = 30
    End Sub

    Private Sub Text831_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text831.Click
        T1 = 31
    End Sub

    Private Sub Text832_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text832.Click
        T1 = 32
    End Sub

    Private Sub Text833_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text833.Click
        T1 = 33
    End Sub

    Private Sub Text834_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text834.Click
        T1 = 34
    End Sub

    Private Sub Text835_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text835.Click
        T1 = 35
    End Sub

    Private Sub Text836_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text836.Click
        T1 = 36
    End Sub

    Private Sub Text837_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text837.Click
        T1 = 37
    End Sub

    Private Sub Text838_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text838.Click
        T1 = 38
    End Sub

    Private Sub Text839_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text839.Click
        T1 = 39
    End Sub

    Private Sub Text840_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text840.Click
        T1 = 40
    End Sub

    Private Sub Text841_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text841.Click
        T1 = 41
    End Sub

    Private Sub Text842_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text842.Click
        T1 = 42
    End Sub

    Private Sub Text843_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text843.Click
        T1 = 43
    End Sub

    Private Sub Text844_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text844.Click
        T1 = 44
    End Sub

    Private Sub Text845_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text845.Click
        T1 = 45
    End Sub

    Private Sub Text846_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text846.Click
        T1 = 46
    End Sub

    Private Sub Text847_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text847.Click
        T1 = 47
    End Sub

    Private Sub Text848_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text848.Click
        T1 = 48
    End Sub

    Private Sub Text849_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text849.Click
        T1 = 49
    End Sub

    ''' <summary>
    ''' Text850 sets T1 to 50. It is a different control from the Text50 box whose text OurNameChk
    ''' uses as its lookup key.
    ''' </summary>
    Private Sub Text850_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text850.Click
        T1 = 50
    End Sub

    Private Sub Text851_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text851.Click
        T1 = 51
    End Sub

    Private Sub Text852_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text852.Click
        T1 = 52
    End Sub

    Private Sub Text853_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text853.Click
        T1 = 53
    End Sub

    Private Sub Text854_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text854.Click
        T1 = 54
    End Sub

    Private Sub Text855_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text855.Click
        T1 = 55
    End Sub

    Private Sub Text856_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text856.Click
        T1 = 56
    End Sub

    Private Sub Text857_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text857.Click
        T1 = 57
    End Sub

    Private Sub Text858_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text858.Click
        T1 = 58
    End Sub

    Private Sub Text859_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text859.Click
        T1 = 59
    End Sub

    Private Sub Text860_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text860.Click
        T1 = 60
    End Sub

    Private Sub Text861_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text861.Click
        T1 = 61
    End Sub

    Private Sub Text862_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text862.Click
        T1 = 62
    End Sub

    Private Sub Text863_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text863.Click
        T1 = 63
    End Sub

    Private Sub Text864_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text864.Click
        T1 = 64
    End Sub

    Private Sub Text865_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text865.Click
        T1 = 65
    End Sub

    Private Sub Text866_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text866.Click
        T1 = 66
    End Sub

    Private Sub Text867_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text867.Click
        T1 = 67
    End Sub

    Private Sub Text868_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text868.Click
        T1 = 68
    End Sub

    Private Sub Text869_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text869.Click
        T1 = 69
    End Sub

    Private Sub Text870_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text870.Click
        T1 = 70
    End Sub

    Private Sub Text871_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text871.Click
        T1 = 71
    End Sub

    Private Sub Text872_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text872.Click
        T1 = 72
    End Sub

    Private Sub Text873_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text873.Click
        T1 = 73
    End Sub

    Private Sub Text874_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text874.Click
        T1 = 74
    End Sub

    Private Sub Text875_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text875.Click
        T1 = 75
    End Sub

    Private Sub Text876_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text876.Click
        T1 = 76
    End Sub

    Private Sub Text877_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text877.Click
        T1 = 77
    End Sub

    Private Sub Text878_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text878.Click
        T1 = 78
    End Sub

    Private Sub Text879_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text879.Click
        T1 = 79
    End Sub

    Private Sub Text880_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text880.Click
        T1 = 80
    End Sub

    Private Sub Text881_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text881.Click
        T1 = 81
    End Sub

    Private Sub Text882_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text882.Click
        T1 = 82
    End Sub

    Private Sub Text883_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text883.Click
        T1 = 83
    End Sub

    Private Sub Text884_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text884.Click
        T1 = 84
    End Sub

    Private Sub Text885_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text885.Click
        T1 = 85
    End Sub

    Private Sub Text886_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text886.Click
        T1 = 86
    End Sub

    Private Sub Text887_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text887.Click
        T1 = 87
    End Sub

    Private Sub Text888_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text888.Click
        T1 = 88
    End Sub

    Private Sub Text889_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text889.Click
        T1 = 89
    End Sub

    Private Sub Text890_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text890.Click
        T1 = 90
    End Sub

    Private Sub Text891_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text891.Click
        T1 = 91
    End Sub

    Private Sub Text892_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text892.Click
        T1 = 92
    End Sub

    Private Sub Text893_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text893.Click
        T1 = 93
    End Sub

    Private Sub Text894_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text894.Click
        T1 = 94
    End Sub

    Private Sub Text895_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text895.Click
        T1 = 95
    End Sub

    Private Sub Text896_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text896.Click
        T1 = 96
    End Sub

    Private Sub Text897_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text897.Click
        T1 = 97
    End Sub

    Private Sub Text898_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text898.Click
        T1 = 98
    End Sub

    Private Sub Text899_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text899.Click
        T1 = 99
    End Sub

    ''' <summary>
    ''' Three-digit indexes start here. Text8100 is 100, which is easy to mistake for Text810, which
    ''' is 10.
    ''' </summary>
    Private Sub Text8100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8100.Click
        T1 = 100
    End Sub

    Private Sub Text8101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8101.Click
        T1 = 101
    End Sub

    Private Sub Text8102_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8102.Click
        T1 = 102
    End Sub

    Private Sub Text8103_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8103.Click
        T1 = 103
    End Sub

    Private Sub Text8104_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8104.Click
        T1 = 104
    End Sub

    Private Sub Text8105_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8105.Click
        T1 = 105
    End Sub

    Private Sub Text8106_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8106.Click
        T1 = 106
    End Sub

    Private Sub Text8107_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8107.Click
        T1 = 107
    End Sub

    Private Sub Text8108_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8108.Click
        T1 = 108
    End Sub

    ''' <summary>
    ''' Text8109 sets the largest value, so these handlers only ever leave T1 between 0 and 109.
    ''' </summary>
    Private Sub Text8109_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8109.Click
        T1 = 109
    End Sub

End Class
