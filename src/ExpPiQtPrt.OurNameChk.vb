' Looks up a company's name, address, phone, fax and e-mail lines for a quotation or invoice print
' run, and steps a page value back and forth for the preview. The two button handlers move OTEXPN
' between "1" and "4" and re-run PiQtRcdChk after each change. OurNameChk looks up the Text50 code
' in one of two lookup tables, chosen by ExpTableStru.PRTFORM. It fills the shared OUR* values and
' SignJpgName, closes the recordset, and then hands off to Pip or PiMeaGwToExcel for some print
' forms. CallSignFile opens the signature table and leaves it open, with RsOp29 set to "Y".
Option Strict Off
Option Explicit On
Imports ADODB
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a type, so under Option Strict Off it is an Object. OurNameChk fills it
    ''' with the second address line, or "" when there is none.
    ''' </summary>
    Private OURADD2
    ''' <summary>
    ''' Moves OTEXPN forward by one step and re-runs PiQtRcdChk. For example, "2" becomes "3". At
    ''' "4", or at any value outside "1" to "3", nothing changes and PiQtRcdChk is not called.
    ''' </summary>
    Private Sub CmdAray1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAray1.Click
        If OTEXPN = "1" Then
            OTEXPN = "2"
            Call PiQtRcdChk()
        ElseIf OTEXPN = "2" Then
            OTEXPN = "3"
            Call PiQtRcdChk()
        ElseIf OTEXPN = "3" Then
            OTEXPN = "4"
            Call PiQtRcdChk()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of CmdAray1_Click that moves OTEXPN back by one step. At "1", or at any unlisted
    ''' value, the click does nothing.
    ''' </summary>
    Private Sub CmdAray2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAray2.Click
        If OTEXPN = "2" Then
            OTEXPN = "1"
            Call PiQtRcdChk()
        ElseIf OTEXPN = "3" Then
            OTEXPN = "2"
            Call PiQtRcdChk()
        ElseIf OTEXPN = "4" Then
            OTEXPN = "3"
            Call PiQtRcdChk()
        End If
    End Sub

    ''' <summary>
    ''' When Text50 is blank after trimming, nothing is looked up and the OUR* values keep whatever
    ''' they held before.
    ''' </summary>
    Sub OurNameChk()
        If Trim(Text50.Text) <> "" Then
            ' These nine forms read the CSTMLIST table keyed by index SNME. Every other form reads
            ' FCTYLIST keyed by CODE.
            If ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIMAIL" Or ExpTableStru.PRTFORM = "QTPRNT" Or ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "PIMEAGW" Then
                ' Outside LOCAL and AZURE, the routine opens its own Conn12 to the
                ' password-protected Jet file and closes it again at the end.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    AdoCstmList()
                    Mdb12 = OCstmDir & "CSTMLIST.MDB;"
                    SqlString12 = "CSTMLIST"
                    Conn12 = New ADODB.ConnectionClass
                    Rs12 = New ADODB.RecordsetClass
                    Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs12.CursorLocation = CursorLocationEnum.adUseServer
                    Rs12.Open(SqlString12, Conn12, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                Else
                    TempMdb = OCstmDir & "CSTMLIST.MDB"
                    TempsqlStr = "CSTMLIST"
                    ' Dir returns "" when the file does not exist, so AdoCstmList is only called
                    ' to create it in that case. After that, the shared TempConn from
                    ' CheckDbConnecting is used.
                    If Trim(Dir(TempMdb)) = "" Then
                        Call AdoCstmList()
                    End If
                    Call CheckDbConnecting()
                    Rs12 = New ADODB.RecordsetClass
                    Rs12.CursorLocation = CursorLocationEnum.adUseServer
                    Rs12.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                End If
                ' Requery picks up rows saved since the table was last read. Seek relies on the
                ' Index set next, which needs the server cursor and the adCmdTableDirect open used
                ' above.
                Rs12.Requery()
                Rs12.Index = "SNME"
                Rs12.Seek(Text50.Text, SeekEnum.adSeekFirstEQ)
                ' EOF after the Seek means no row matched the code, and every output value is then
                ' cleared.
                If Not Rs12.EOF Then
                    ' NAMEB is appended only when NAMEA is not blank. For example, NAMEA "ABC"
                    ' with a blank NAMEB gives "ABC " with a trailing space.
                    If Trim(Rs12.Fields("NAMEA").Value) <> "" Then
                        OURCO = Trim(Rs12.Fields("NAMEA").Value) & " " & Trim(Rs12.Fields("NAMEB").Value)
                    Else
                        OURCO = ""
                    End If
                    ' A pair is joined when either half is filled. ADDA blank with ADDB "X" gives
                    ' " X".
                    If Trim(Rs12.Fields("ADDA").Value) <> "" Or Trim(Rs12.Fields("ADDB").Value) <> "" Then
                        OURADD1 = Trim(Rs12.Fields("ADDA").Value) & " " & Trim(Rs12.Fields("ADDB").Value)
                    Else
                        OURADD1 = ""
                    End If
                    If Trim(Rs12.Fields("ADDC").Value) <> "" Or Trim(Rs12.Fields("ADDD").Value) <> "" Then
                        OURADD2 = Trim(Rs12.Fields("ADDC").Value) & " " & Trim(Rs12.Fields("ADDD").Value)
                    Else
                        OURADD2 = ""
                    End If
                    ' The TEL, FAX and E-MAIL labels are only added when a value exists, so a
                    ' missing number leaves an empty string, not a bare label.
                    If Trim(Rs12.Fields("TEL1").Value) <> "" Then
                        OURTEL = "TEL: " & Trim(Rs12.Fields("TEL1").Value)
                    Else
                        OURTEL = ""
                    End If
                    If Trim(Rs12.Fields("FAX1").Value) <> "" Then
                        OURFAX = "FAX: " & Trim(Rs12.Fields("FAX1").Value)
                    Else
                        OURFAX = ""
                    End If
                    If Trim(Rs12.Fields("EMAIL1").Value) <> "" Then
                        OUREMAIL = "E-MAIL: " & Trim(Rs12.Fields("EMAIL1").Value)
                    Else
                        OUREMAIL = ""
                    End If
                    ' Only the customer branch reads a signature image name. The factory branch
                    ' below always clears it.
                    If Trim(Rs12.Fields("OPERCCEL").Value) <> "" Then
                        SignJpgName = Trim(Rs12.Fields("OPERCCEL").Value)
                    Else
                        SignJpgName = ""
                    End If
                Else
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                    SignJpgName = ""
                End If
                ' In LOCAL and AZURE modes only the recordset is closed, and the shared TempConn
                ' stays open for other lookups. RsOp12 "N" records that Rs12 is closed.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Rs12.Close()
                    Conn12.Close()
                    RsOp12 = "N"
                Else
                    Rs12.Close()
                    RsOp12 = "N"
                End If
                If ExpTableStru.PRTFORM = "PICPIEXCEL" Or ExpTableStru.PRTFORM = "PICQTEXCEL" Then

                ElseIf ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "QTPRNT" Then
                    Call Pip()
                ElseIf ExpTableStru.PRTFORM = "PIMEAGW" Then
                    Call PiMeaGwToExcel()
                End If
            Else
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    AdoFaList()
                    Mdb12 = OFctyDir & "FCTYLIST.MDB;"
                    SqlString12 = "FCTYLIST"
                    Conn12 = New ADODB.ConnectionClass
                    Rs12 = New ADODB.RecordsetClass
                    Conn12.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb12 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs12.CursorLocation = CursorLocationEnum.adUseServer
                    Rs12.Open(SqlString12, Conn12, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                Else
                    TempMdb = OFctyDir & "FCTYLIST.MDB"
                    TempsqlStr = "FCTYLIST"
                    If Trim(Dir(TempMdb)) = "" Then
                        Call AdoFaList()
                    End If
                    Call CheckDbConnecting()
                    Rs12 = New ADODB.RecordsetClass
                    Rs12.CursorLocation = CursorLocationEnum.adUseServer
                    Rs12.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                End If
                Rs12.Requery()
                ' FCTYLIST is searched by the CODE index. Its name and address fields are used
                ' singly rather than joined in pairs.
                Rs12.Index = "CODE"
                Rs12.Seek(Text50.Text, SeekEnum.adSeekFirstEQ)
                If Not Rs12.EOF Then
                    If Trim(Rs12.Fields("NAME").Value) <> "" Then
                        OURCO = Trim(Rs12.Fields("NAME").Value)
                    Else
                        OURCO = ""
                    End If
                    If Trim(Rs12.Fields("ADD1").Value) <> "" Then
                        OURADD1 = Trim(Rs12.Fields("ADD1").Value)
                    Else
                        OURADD1 = ""
                    End If
                    If Trim(Rs12.Fields("ADD2").Value) <> "" Then
                        OURADD2 = Trim(Rs12.Fields("ADD2").Value)
                    Else
                        OURADD2 = ""
                    End If
                    If Trim(Rs12.Fields("TEL1").Value) <> "" Then
                        OURTEL = "TEL: " & Trim(Rs12.Fields("TEL1").Value)
                    Else
                        OURTEL = ""
                    End If
                    If Trim(Rs12.Fields("FAX1").Value) <> "" Then
                        OURFAX = "FAX: " & Trim(Rs12.Fields("FAX1").Value)
                    Else
                        OURFAX = ""
                    End If
                    If Trim(Rs12.Fields("EMAIL1").Value) <> "" Then
                        OUREMAIL = "E-MAIL: " & Trim(Rs12.Fields("EMAIL1").Value)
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
                ' The same close rule as the customer branch: Conn12 is closed only when it was
                ' opened here.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Rs12.Close()
                    Conn12.Close()
                    RsOp12 = "N"
                Else
                    Rs12.Close()
                    RsOp12 = "N"
                End If
                ' Cleared after the lookup whether or not a row was found, so no earlier customer
                ' signature carries over.
                SignJpgName = ""
                If ExpTableStru.PRTFORM = "PICPI" Or ExpTableStru.PRTFORM = "PICQT" Then

                ElseIf ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "QTPRNT" Then
                    Call Pip()
                ElseIf ExpTableStru.PRTFORM = "PIMEAGW" Then
                    Call PiMeaGwToExcel()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' SignPictureFile runs first, then the signature table is opened for keyed access by PICNAME.
    ''' </summary>
    Sub CallSignFile()
        SignPictureFile()
        Mdb29 = "C:\TOPEXP\SIGNFILE.MDB;"
        SqlString29 = "TABLE1"
        Conn29 = New ADODB.ConnectionClass
        Rs29 = New ADODB.RecordsetClass
        Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs29.CursorLocation = CursorLocationEnum.adUseServer
        ' The index is assigned before Open, unlike OurNameChk, which sets it after opening.
        Rs29.Index = "PICNAME"
        Rs29.Open(SqlString29, Conn29, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' The recordset and connection are left open. RsOp29 "Y" is the flag that marks them as
        ' open.
        RsOp29 = "Y"
    End Sub

End Class
