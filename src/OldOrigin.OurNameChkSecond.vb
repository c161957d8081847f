' Fills the six OUR* company-detail strings from a password-protected Jet database, keyed by the
' code typed in Text5(0), and then runs the print or Excel routine chosen by ExpTableStru.PRTFORM.
' The "SO" and "CMBSO" forms read FCTYLIST.MDB by an index seek on CODE. Every other form reads
' CSTMLIST.MDB with a SELECT on SNME. A blank code or a missing record clears all six strings, and
' each found-record path sets all six, so no value carries over from an earlier call.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic


Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form
    '20090106
    Public Sub OurNameChkSecond()
        '=================================================
        ' CONFIRM OUR CO. DETAIL & PRINT & EXCEL OUTPUT
        '================================================= 
        If Trim(Text5(0).Text) <> "" Then
            If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
                ExpTableStru.AdoFaList()
                Mdb8 = OFctyDir & "FCTYLIST.MDB;"
                SqlString8 = "FCTYLIST"
                Conn8 = CreateObject("ADODB.Connection")
                Rs8 = CreateObject("ADODB.Recordset")

                ' Mdb8 already ends in ";", so the string reads "Data Source=...FCTYLIST.MDB;Jet
                ' OLEDB:Database Password=...".
                Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' The value 2 is a server-side cursor, which the Index and Seek calls below rely
                ' on.
                Rs8.CursorLocation = 2
                Rs8.Index = "CODE"
                ' The arguments 1, 3 and 512 open a keyset cursor with optimistic locking and
                ' direct table access, which lets the recordset use the CODE index.
                Rs8.Open(SqlString8, Conn8, 1, 3, 512)
                RsOp8 = "Y"
                Rs8.Requery()
                Rs8.Index = "CODE"
                ' Seek finds the record whose CODE matches the trimmed text. When no record
                ' matches, the recordset is left at EOF.
                Rs8.Seek((Trim(Text5(0).Text)))
                If Rs8.EOF = True Then
                    OURCO = ""
                    OURADD1 = ""
                    OURADD2 = ""
                    OURTEL = ""
                    OURFAX = ""
                    OUREMAIL = ""
                Else
                    OURADD2 = ""
                    If Trim(FieldText(Rs8.Fields("NAME").Value)) <> "" Then
                        OURCO = Trim(FieldText(Rs8.Fields("NAME").Value))
                    Else
                        OURCO = ""
                    End If
                    If Trim(FieldText(Rs8.Fields("ADD1").Value)) <> "" Then
                        ' ADD2 is joined with no separator and only when ADD1 is non-blank, so "12
                        ' MAIN ST" and "CITY" give "12 MAIN STCITY".
                        OURADD1 = Trim(FieldText(Rs8.Fields("ADD1").Value)) & Trim(FieldText(Rs8.Fields("ADD2").Value))
                    Else
                        OURADD1 = ""
                    End If
                    If Trim(FieldText(Rs8.Fields("TEL1").Value)) <> "" Then
                        OURTEL = "TEL: " & Trim(FieldText(Rs8.Fields("TEL1").Value))
                    Else
                        OURTEL = ""
                    End If
                    If Trim(FieldText(Rs8.Fields("FAX1").Value)) <> "" Then
                        OURFAX = "FAX: " & Trim(FieldText(Rs8.Fields("FAX1").Value))
                    Else
                        OURFAX = ""
                    End If
                    If Trim(FieldText(Rs8.Fields("EMAIL1").Value)) <> "" Then
                        OUREMAIL = "E-MAIL: " & Trim(FieldText(Rs8.Fields("EMAIL1").Value))
                    Else
                        OUREMAIL = ""
                    End If
                End If
                Rs8.Close()
                Conn8.Close()
                ' RsOp8 is "Y" only while Rs8 is open.
                RsOp8 = "N"

            Else
                ExpTableStru.AdoCstmList()
                Mdb9 = OCstmDir & "CSTMLIST.MDB;"
                Conn9 = CreateObject("ADODB.Connection")
                Rs9 = CreateObject("ADODB.Recordset")
                Try
                Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & "Jet OLEDB:Database Password=" & PSWD & ";")
                Rs9.CursorLocation = 2
                Rs9.ActiveConnection = Conn9
                ' Doubling apostrophes keeps the name inside the SQL literal, so O'BRIEN becomes
                ' 'O''BRIEN'. This query uses the untrimmed text, while the blank check above
                ' trims it.
                Rs9.Source = "SELECT * FROM CSTMLIST WHERE SNME = '" & Replace(Text5(0).Text, "'", "''") & "' ORDER BY SNME "
                Rs9.Open()
                If Not Rs9.EOF Then
                    If Trim(Rs9.Fields("NAMEA").Value) <> "" Then
                        ' A blank NAMEB still adds the space, so "ACME" gives "ACME ".
                        OURCO = Trim(Rs9.Fields("NAMEA").Value) & " " & Trim(Rs9.Fields("NAMEB").Value)
                    Else
                        OURCO = ""
                    End If
                    ' The address line is built when either part is non-blank, so a blank ADDA
                    ' with ADDB "CITY" gives " CITY".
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
                Finally
                    ' Close is called only on objects that are not in the closed state (0), so a
                    ' failed Open raises no second error. Without a Catch, the original exception
                    ' still reaches the caller, and no output routine runs.
                    If Rs9.State <> 0 Then Rs9.Close()
                    If Conn9.State <> 0 Then Conn9.Close()
                End Try

            End If
        Else
            OURCO = ""
            OURADD1 = ""
            OURADD2 = ""
            OURTEL = ""
            OURFAX = ""
            OUREMAIL = ""
        End If

        If ExpTableStru.PRTFORM = "ORIGEN" Then
        End If
        If ExpTableStru.PRTFORM = "ORIGEB" Then
        End If
        ' FSTPRT is set to "Y" for ORIGEC, JALRINEX, SO and CMBSO, but not for XLSCBC.
        If ExpTableStru.PRTFORM = "ORIGEC" Then
            FSTPRT = "Y"
        End If
        If ExpTableStru.PRTFORM = "JALRINEX" Then
            FSTPRT = "Y"
            Call JalrinexInvP()
        End If
        If ExpTableStru.PRTFORM = "XLSCBC" Then
            ExcelJalrinexInvP()
        End If
        ' These are the same two forms that took the FCTYLIST lookup above, so SoDataPtoEXCEL
        ' receives factory details rather than customer details.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
            FSTPRT = "Y"
            SoDataPtoEXCEL()
        End If
End Sub

    ''' <summary>
    ''' Turns a missing or DBNull field value into "" so that Trim and the comparisons in the
    ''' FCTYLIST path get text.
    ''' </summary>
    Private Function FieldText(ByVal Value As Object) As String
        If Value Is Nothing OrElse IsDBNull(Value) Then Return ""
        Return CStr(Value)
    End Function

End Class
