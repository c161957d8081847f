' Finds where a typed number first appears in the order-status table, and fills company header
' fields from a customer list database, both through ADO Seek on indexed tables. OdStatuMNBRSeek
' tries five indexes in turn on the shared RsOdst recordset and stops once HaveFind becomes "Y".
' It stores the matching row's IndexField value in StatuPageBeginItem, and some branches also
' store ITMREC in StatuBeginRecNo. OurNameChk opens its own connection, looks up the code typed in
' Text5(0), copies formatted contact fields into ExpTableStru, and closes the connection before
' returning.
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller must set HaveFind to "N" first, because stages two to five run only while it is
    ''' "N" and nothing here resets it. Each stage accepts either an exact key or the first key in
    ''' index order that starts with MNBR.
    ''' </summary>
    Public Sub OdStatuMNBRSeek()
        ' Requery re-reads the table and resets the cursor before the index is switched; Seek
        ' searches whichever index is named in Index at that moment.
        RsOdst.Requery()
        RsOdst.Index = "NBRDATE"
        RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekFirstEQ)
        If Not RsOdst.EOF Then
            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
            HaveFind = "Y"
        Else
            ' With no exact key, adSeekBeforeEQ lands on the last key below MNBR, and MoveNext
            ' steps to the first key above it, the only row that could start with MNBR. For
            ' example, MNBR "A12" with keys "A11" and "A123" lands on "A11", moves to "A123", and
            ' Mid("A123",1,3) = "A12" matches.
            RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
            If Not RsOdst.EOF Then
                RsOdst.MoveNext()
                If Not RsOdst.EOF Then
                    ' Prefix test: only the first Len(MNBR) characters of NBR are compared, so
                    ' longer keys that begin with the typed text still count as found.
                    If Mid(RsOdst.Fields("NBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = Trim(ExpTableStru.MNBR) Then
                        StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                        HaveFind = "Y"
                    End If
                End If
            Else
                ' Reached when no key sorts before MNBR; seeks the first key at or after it and
                ' tests that row.
                RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                If Not RsOdst.EOF Then
                    If Not RsOdst.BOF Then
                        If Mid(RsOdst.Fields("NBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                End If
            End If
        End If
        ' The second stage runs the same three-step search on the OURNBR field through the
        ' OURNBRDATE index.
        If HaveFind = "N" Then
            RsOdst.Requery()
            RsOdst.Index = "OURNBRDATE"
            RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekFirstEQ)
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("OURNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            ' This branch also records the row's ITMREC value alongside the page
                            ' start item.
                            StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsOdst.EOF Then
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("OURNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' The third stage searches FCTYNBR through FCTYNBRCSTM; an exact match here also records
        ' ITMREC.
        If HaveFind = "N" Then
            RsOdst.Requery()
            RsOdst.Index = "FCTYNBRCSTM"
            RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekFirstEQ)
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                HaveFind = "Y"
            Else
                RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("FCTYNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsOdst.EOF Then
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("FCTYNBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' The fourth stage searches the OURNB2 field through the OURNB2DATE index.
        If HaveFind = "N" Then
            RsOdst.Requery()
            RsOdst.Index = "OURNB2DATE"
            RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekFirstEQ)
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("OURNB2").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsOdst.EOF Then
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("OURNB2").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                HaveFind = "Y"
                            End If
                        Else
                        End If
                    Else
                    End If
                End If
            End If
        End If
        ' The last stage searches PINBR; if it also fails, HaveFind stays "N" and
        ' StatuPageBeginItem keeps whatever value it held before the call.
        If HaveFind = "N" Then
            RsOdst.Requery()
            RsOdst.Index = "PINBRCSTM"
            RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekFirstEQ)
            If Not RsOdst.EOF Then
                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                HaveFind = "Y"
            Else
                RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekBeforeEQ)
                If Not RsOdst.EOF Then
                    RsOdst.MoveNext()
                    If Not RsOdst.EOF Then
                        If Mid(RsOdst.Fields("PINBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                            StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                            HaveFind = "Y"
                        End If
                    End If
                Else
                    RsOdst.Seek(Trim(ExpTableStru.MNBR), SeekEnum.adSeekAfterEQ)
                    If Not RsOdst.EOF Then
                        If Not RsOdst.BOF Then
                            If Mid(RsOdst.Fields("PINBR").Value, 1, Len(Trim(ExpTableStru.MNBR))) = ExpTableStru.MNBR Then
                                StatuPageBeginItem = RsOdst.Fields(IndexField).Value
                                StatuBeginRecNo = RsOdst.Fields("ITMREC").Value
                                HaveFind = "Y"
                            End If
                        Else
                        End If
                    Else
                    End If
                End If
            End If
        End If
    End Sub
    Public Sub OurNameChk()
        Call AdoLcstmList()
        'Open Ocx.LcstmList Database
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        ' The trailing semicolon in Mdb8 ends the Data Source part, so the password attribute
        ' appended after it is parsed as a separate setting.
        Mdb8 = LcstmDir & "LCSTMLST.MDB;"
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & " Jet OLEDB:Database Password=" & PSWD & ";")
        SqlString8 = "LCSTMLST"
        ' Index is set before Open; together with the server-side cursor and adCmdTableDirect,
        ' this lets Seek use the CODE index directly.
        Rs8.Index = "CODE"
        Rs8.CursorLocation = CursorLocationEnum.adUseServer
        Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp8 = "Y"

        ' This is an exact lookup on CODE using the text in Text5(0) as typed, without trimming.
        Rs8.Seek(Text5(0).Text, SeekEnum.adSeekFirstEQ)
        If Not Rs8.EOF Then
            ' Appending "" turns a Null field into an empty string, so Trim and the comparison
            ' never receive Null.
            If Trim(Rs8.Fields("NAME").Value & "") <> "" Then
                ExpTableStru.OURCO = Trim(Rs8.Fields("NAME").Value & "")
            Else
                ExpTableStru.OURCO = ""
            End If
            If Trim(Rs8.Fields("ADD1").Value & "") <> "" Then
                ' ADD2 is joined to ADD1 without a separator, and only when ADD1 is non-empty;
                ' OURADD2 is left unchanged on this path.
                ExpTableStru.OURADD1 = Trim(Rs8.Fields("ADD1").Value & "") & Trim(Rs8.Fields("ADD2").Value & "")
            Else
                ExpTableStru.OURADD1 = ""
            End If

            If Trim(Rs8.Fields("TEL1").Value & "") <> "" Then
                ' For example, TEL1 "  555 1234 " becomes "TEL: 555 1234"; a blank TEL1 leaves
                ' OURTEL empty rather than holding a bare label.
                ExpTableStru.OURTEL = "TEL: " & Trim(Rs8.Fields("TEL1").Value & "")
            Else
                ExpTableStru.OURTEL = ""

            End If
            If Trim(Rs8.Fields("FAX1").Value & "") <> "" Then
                ExpTableStru.OURFAX = "FAX: " & Trim(Rs8.Fields("FAX1").Value & "")
            Else
                ExpTableStru.OURFAX = ""
            End If
            If Trim(Rs8.Fields("EMAIL1").Value & "") <> "" Then
                ExpTableStru.OUREMAIL = "E-MAIL: " & Trim(Rs8.Fields("EMAIL1").Value & "")
            Else
                ExpTableStru.OUREMAIL = ""
            End If
        Else
            ' When the code is unknown, every header field, OURADD2 included, is cleared so values
            ' from an earlier lookup do not carry over.
            ExpTableStru.OURCO = ""
            ExpTableStru.OURADD1 = ""
            ExpTableStru.OURADD2 = ""
            ExpTableStru.OURTEL = ""
            ExpTableStru.OURFAX = ""
            ExpTableStru.OUREMAIL = ""
        End If


        ' The recordset is closed before its connection; both are created and opened afresh on
        ' each call.
        Rs8.Close()
        Conn8.Close()
    End Sub
End Class
