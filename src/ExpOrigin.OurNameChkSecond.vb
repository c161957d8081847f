Imports VB = Microsoft.VisualBasic
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the shared OURCO, OURADD1, OURADD2, OURTEL, OURFAX and OUREMAIL values from the code
    ''' typed in Text5(0), then hands off to the routine chosen by PRTFORM. For SO and CMBSO the
    ''' code is looked up in FCTYLIST; every other form looks it up by SNME in CSTMLIST.
    ''' </summary>
    Sub OurNameChkSecond()

        ' A blank or space-only entry opens no database and clears all six values.
        If Trim(Text5(0).Text) <> "" Then
            If PRTFORM = "SO" Or PRTFORM = "CMBSO" Then
                AdoFaList()
                'OLEDB-Open
                Mdb8 = OFctyDir + "FCTYLIST.MDB;"
                SqlString8 = "FCTYLIST" 'Sql資料庫查詢指令

                Conn8 = VB.CreateObject("ADODB.Connection")
                Rs8 = VB.CreateObject("ADODB.Recordset")
                '開啟連線
                Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' Seek needs a server-side cursor, a table opened with adCmdTableDirect and a
                ' named Index. Changing any of these three settings stops the lookup from working.
                Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs8.Index = "CODE"
                Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)

                ' RsOp8 is "Y" only while Rs8 is open and goes back to "N" after both Rs8 and
                ' Conn8 are closed.
                RsOp8 = "Y"

                Rs8.Requery()
                Rs8.Index = "CODE"
                ' Finds the first row whose CODE index value exactly equals the trimmed entry.
                ' When no row matches, the recordset is left at EOF.
                Rs8.Seek(Trim(Text5(0).Text), ADODB.SeekEnum.adSeekFirstEQ)

                If Rs8.EOF = False Then

                    If Trim(Rs8.Fields("NAME").Value) <> "" Then
                        OURCO = Trim(Rs8.Fields("NAME").Value)
                    Else
                        OURCO = ""
                    End If
                    ' ADD2 is joined straight onto ADD1 with no separator, and it is dropped when
                    ' ADD1 is blank. OURADD2 is not set on this path, so it keeps whatever it held
                    ' before.
                    If Trim(Rs8.Fields("ADD1").Value) <> "" Then
                        OURADD1 = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
                    Else
                        OURADD1 = ""
                    End If
                    If Trim(Rs8.Fields("TEL1").Value) <> "" Then
                        ' Each contact value gets a label prefix, so a TEL1 of " 123 " becomes
                        ' "TEL: 123". A blank field gives an empty string with no label.
                        OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value)
                    Else
                        OURTEL = ""
                    End If
                    If Trim(Rs8.Fields("FAX1").Value) <> "" Then
                        OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value)
                    Else
                        OURFAX = ""
                    End If
                    If Trim(Rs8.Fields("EMAIL1").Value) <> "" Then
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

                AdoCstmList()
                'OLEDB-Open
                Mdb9 = OCstmDir + "CSTMLIST.MDB;"

                Conn9 = VB.CreateObject("ADODB.Connection")
                Rs9 = VB.CreateObject("ADODB.Recordset")
                '開啟連線
                Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' A client-side cursor is used so that RecordCount below gives a real count. When
                ' several rows match, only the first one is read.
                Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseClient

                Rs9.ActiveConnection = Conn9
                ' Single quotes are doubled so that O'Neil becomes 'O''Neil'. Unlike the FCTYLIST
                ' path, this text is not trimmed, so stray spaces make the match fail.
                Rs9.Source = "SELECT * FROM CSTMLIST WHERE SNME = '" & Replace(Text5(0).Text, "'", "''") & "' ORDER BY SNME "
                Rs9.Open()

                If Rs9.RecordCount > 0 Then
                    If Trim(Rs9.Fields("NAMEA").Value) <> "" Then
                        ' NAMEB is dropped whenever NAMEA is blank.
                        OURCO = Trim(Rs9.Fields("NAMEA").Value) & " " & Trim(Rs9.Fields("NAMEB").Value)
                    Else
                        OURCO = ""
                    End If
                    ' The two parts are joined with one space when either is non-blank, so an
                    ' empty ADDA with ADDB "X" gives " X".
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

                Else
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                End If
                Rs9.Close()

                Conn9.Close()

            End If

        Else
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
        End If


        ' ORIGEN and ORIGEB run no print routine here; for them the only effect is the lookup
        ' above.
        If PRTFORM = "ORIGEN" Then

        End If

        If PRTFORM = "ORIGEB" Then

        End If

        If PRTFORM = "ORIGEC" Then
            ' FSTPRT is set to "Y" before ORIGEC, JALRINEX, SO and CMBSO. XLSCBC, ORIGEN and ORIGEB
            ' leave it as it was.
            FSTPRT = "Y"
        End If

        If PRTFORM = "JALRINEX" Then
            FSTPRT = "Y"
            ' JALRINEX raises FSTPRT before JalrinexInvP runs.
            JalrinexInvP()
        End If
        If PRTFORM = "XLSCBC" Then

            ExcelJalrinexInvP()

        End If

        ' This is the same test as the FCTYLIST branch, so the Excel export always sees
        ' factory-list values.
        If PRTFORM = "SO" Or PRTFORM = "CMBSO" Then

            FSTPRT = "Y"
            SoDataPtoEXCEL()
        End If

    End Sub

End Class
