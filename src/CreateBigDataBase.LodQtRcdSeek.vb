' Opens Jet databases through ADODB into the form's shared connection and recordset fields, looks
' up one record by its number, and copies it into shared variables and text boxes. CallPiQtRcdFile
' must run before LodQtRcdSeek, because it opens the Rs2 table that LodQtRcdSeek re-queries,
' seeks, edits and saves. After loading, the value of Para decides what happens next: CallPiQtFile
' is called, a folder is prepared, a warning is shown, or the connection and form are closed for
' printing. ConnFctyTbl opens TABLE1 of a separate database on Conn8/Rs8 in the same way.
Option Strict Off
Option Explicit On

Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.Office.Core
Partial Public Class CreateBigDataBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LodQtRcdSeek does nothing unless this field holds "ODQTRCD".
    ''' </summary>
    Dim TxtR1Show As String
    ''' <summary>
    ''' Para picks the database and table: the OD/PI codes use PIRECORD and the QT codes use
    ''' QTRECORD. If Para matches none of them, Mdb2 and SqlString2 keep whatever values they
    ''' already had, and the open below uses those.
    ''' </summary>
    Public Sub CallPiQtRcdFile()
        If Para = "ODAM" Or Para = "ODAD" Or Para = "PIR" Or Para = "PIPRC" Or Para = "PIPKGS" Then
            'Call Sub to ADODB PIRECORD 
            AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
        End If
        If Para = "QTAM" Or Para = "QTAD" Or Para = "QTR" Or Para = "QTPRC" Then
            'Call Sub to ADODB QTRECORD 
            AdoQtrcFile()
            Mdb2 = OperDir & "QTRECORD.MDB;"
            SqlString2 = "QTRECORD"
        End If
        If Para = "ODPRNT" Or Para = "ODEXCEL" Then
            'Call Sub to ADODB PIRECORD 
            AdoPiRcFile()
            Mdb2 = OperDir & "PIRECORD.MDB;"
            SqlString2 = "PIRECORD"
        End If
        Conn2 = New ADODB.Connection
        Rs2 = New ADODB.Recordset
        With Conn2
            ' Mdb2 already ends in ";", so the Jet password key follows as its own setting.
            .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
        End With
        With Rs2
            ' A server-side keyset cursor opened with adCmdTableDirect gives direct table access,
            ' which the Index and Seek calls in LodQtRcdSeek need. Optimistic locking lets Update
            ' write the row back.
            .CursorLocation = ADODB.CursorLocationEnum.adUseServer
            .Open(SqlString2, Conn2, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        End With
        ' RsOp2 = "Y" marks Rs2 as open.
        RsOp2 = "Y"
    End Sub
    Public Sub LodQtRcdSeek()
        'ODQTRCD
        If TxtR1Show = "ODQTRCD" Then
            ' Requery refreshes the table before the search. Seek then matches TxtNbr0.Text
            ' against the PINUMBER index, and EOF afterwards means no row matched.
            Rs2.Requery()
            Rs2.Index = "PINUMBER"
            Rs2.Seek(TxtNbr0.Text)
            If Rs2.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else
                ' Replaces every DBNull in the current row with a type-suited value: "" for the
                ' Unicode text types and 0 for everything else. A null RATE, for example, becomes
                ' 0. This keeps the variable and Text assignments below from receiving DBNull. The
                ' edits stay pending until Rs2.Update.
                For I As Integer = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(I).Value) = True Then
                        If Rs2.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Or Rs2.Fields(I).Type = ADODB.DataTypeEnum.adWChar Or Rs2.Fields(I).Type = ADODB.DataTypeEnum.adLongVarWChar Then
                            Rs2.Fields(I).Value = ""
                        Else
                            Rs2.Fields(I).Value = 0
                        End If
                    End If
                Next
                PINO = Rs2.Fields("PINUMBER").Value
                MCSODR = Rs2.Fields("CSODR").Value
                MCSTM = Rs2.Fields("TLE").Value
                OCSTM = Rs2.Fields("TLE").Value
                MCNTY = Rs2.Fields("COUNTRY").Value
                OCNTY = Rs2.Fields("COUNTRY").Value
                MQDLR = Rs2.Fields("QDLR").Value
                MRATE = Rs2.Fields("RATE").Value
                MQRAT = Rs2.Fields("QRAT").Value
                MPUMK = Rs2.Fields("PUMRK").Value
                MPTERM = Rs2.Fields("PTERM").Value
                MPFT = Rs2.Fields("QPFT").Value
                FPFT = Rs2.Fields("QPFT").Value
                MDCI = Rs2.Fields("AM").Value
                MCAC = Rs2.Fields("QCAC").Value
                MFRT = Rs2.Fields("FREIGHT").Value
                MINS = Rs2.Fields("INSUR").Value
                ' A blank SHMK defaults to "2" when Version is "CN" and to "1" otherwise, and
                ' FRTCAC always mirrors the stored value.
                If Trim(Rs2.Fields("SHMK").Value) = "" Then
                    If Version = "CN" Then
                        Rs2.Fields("SHMK").Value = "2"
                        FRTCAC = "2"
                    Else
                        Rs2.Fields("SHMK").Value = "1"
                        FRTCAC = "1"
                    End If
                Else
                    FRTCAC = Rs2.Fields("SHMK").Value
                End If
                ' Saves both the null replacements and any SHMK default back to the table.
                Rs2.Update()
                OPINO = Rs2.Fields("PINUMBER").Value
                Text30.Text = Rs2.Fields("PINUMBER").Value
                Text31.Text = Rs2.Fields("TLE").Value
                ' MCSTM and MCNTY are replaced with trimmed copies taken from the text boxes.
                ' OCSTM and OCNTY keep the untrimmed values read earlier.
                MCSTM = Trim(Text31.Text)
                Text32.Text = Rs2.Fields("COUNTRY").Value
                MCNTY = Trim(Text32.Text)
                Text33.Text = Rs2.Fields("DATE").Value
                Text34.Text = Rs2.Fields("TERMS").Value
                Text35.Text = Rs2.Fields("PTERM").Value
                Text36.Text = Rs2.Fields("QDLR").Value
                Text37.Text = Rs2.Fields("RATE").Value
                Text38.Text = Rs2.Fields("QRAT").Value
                Text39.Text = Rs2.Fields("FREIGHT").Value
                Text310.Text = Rs2.Fields("INSUR").Value
                Text311.Text = Rs2.Fields("AM").Value
                Text312.Text = Rs2.Fields("QPFT").Value
                Text313.Text = Rs2.Fields("QCAC").Value
                Text314.Text = Rs2.Fields("MAKER").Value
                Text315.Text = Rs2.Fields("KEYIN").Value
                Text316.Text = Rs2.Fields("CUSTOMER").Value
                Text317.Text = Rs2.Fields("ADDRESS").Value
                Text318.Text = Rs2.Fields("CITY").Value
                Text319.Text = Rs2.Fields("SHMK").Value
                Text320.Text = Rs2.Fields("CSODR").Value
                Text321.Text = Rs2.Fields("SHMK1").Value
                Text322.Text = Rs2.Fields("SHMK2").Value
                Text323.Text = Rs2.Fields("SHMK3").Value
                Text324.Text = Rs2.Fields("SHMK4").Value
                Text325.Text = Rs2.Fields("SHMK5").Value
                Text326.Text = Rs2.Fields("SHMK6").Value
                Text327.Text = Rs2.Fields("SHMK7").Value
                Text328.Text = Rs2.Fields("SHMK8").Value
                Text329.Text = Rs2.Fields("SHMK9").Value
                Text330.Text = Rs2.Fields("SHMK10").Value
                Text331.Text = Rs2.Fields("OTMKA").Value
                MINTGE = Rs2.Fields("OTMKA").Value
                TxtCstm.Text = Trim(Rs2.Fields("TLE").Value)
                TxtCnty.Text = Trim(Rs2.Fields("COUNTRY").Value)
                If Rs2.Fields("ODRDTE").Value <> #1/1/1900# Then
                    MODDT = Rs2.Fields("ODRDTE").Value
                Else
                    MODDT = Rs2.Fields("ODRDTE").Value
                End If
                MDLDT = Rs2.Fields("DELDTE").Value
                If Trim(Text321.Text) = "" Or Trim(Text322.Text) = "" Then
                End If
                ' For PIPKGS, C:\PIPKGS is created when Dir finds no such directory, and the
                ' package number takes the loaded record number.
                If Para = "PIPKGS" Then
                    If Trim(Dir("C:\PIPKGS", vbDirectory)) = "" Then
                        MkDir("C:\PIPKGS")
                    End If
                    PKNO = PINO
                End If
                ' These modes continue straight on to CallPiQtFile with the record's values
                ' already loaded.
                If Para = "ODAM" Or Para = "QTAM" Or Para = "QTPRC" Or Para = "PIPRC" Then
                    CallPiQtFile()
                End If
                If Para = "PIR" Or Para = "QTR" Then
                    If Para = "PIR" Then
                        ' In PIR mode, FF = "NO" shows a warning about the P/I number. Nothing
                        ' else changes here.
                        If FF = "NO" Then
                            MsgBox("此張 P/I 已有出貨記錄了 !!  不能修改 P/I 編號 !!!!")
                        Else
                        End If
                    Else
                    End If
                End If
                ' Print mode releases Rs2 and Conn2, stores the trimmed number, and closes the
                ' form with PRTFORM set.
                If Para = "ODPRNT" Then
                    Rs2.Close()
                    Conn2.Close()
                    PINO = Trim(PINO)
                    PRTFORM = "ODPRNT"
                    Me.Close()
                End If
                ' The Excel mode follows the same path as print mode and also sets PRTFORM to
                ' "ODPRNT".
                If Para = "ODEXCEL" Then
                    Rs2.Close()
                    Conn2.Close()
                    PINO = Trim(PINO)
                    PRTFORM = "ODPRNT"
                    Me.Close()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' The database name comes from OFctyDir plus MFA. TABLE1 is opened with the same cursor
    ''' settings as Rs2, so it also supports seeks and updates. RsOp8 = "Y" marks Rs8 as open.
    ''' </summary>
    Public Sub ConnFctyTbl()
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        Mdb8 = OFctyDir & MFA & ".MDB;"
        With Conn8
            .Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
        End With
        With Rs8
            .CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString8 = "TABLE1"
            .Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        End With
        RsOp8 = "Y"
    End Sub
End Class
