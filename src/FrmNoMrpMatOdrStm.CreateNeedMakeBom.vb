' Rebuilds the bill file for item NeedBomNbr from the bill file named by Bom0StepNbr. Both are Jet
' databases in ProdDir's MAKEBOM folder, and each has a PARTSLIST table. Every source row that
' holds NeedBomNbr at one of its first five levels is copied into the new file, shifted up so that
' NeedBomNbr becomes the top item and only the levels below it are kept. Afterwards the Rs4
' material record for NeedBomNbr is marked with step "S" if its step is blank.
' DoDeleStepBomRepeatItem runs at the end whichever branch was taken.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrStm
    Inherits Form

    Public Sub CreateNeedMakeBom()
        ' When the item is the top bill itself, or its source file is missing, nothing is copied
        ' and control falls straight through to DoDeleStepBomRepeatItem.
        If Bom0StepNbr = NeedBomNbr Then
        ElseIf Trim(Dir$(ProdDir & "MAKEBOM\" & Bom0StepNbr & ".MDB")) = "" Then '延時轉入
        Else
            If Trim(Dir$(ProdDir & "MAKEBOM\" & NeedBomNbr & ".MDB")) <> "" Then '已存在就先砍掉
                Kill(ProdDir & "MAKEBOM\" & NeedBomNbr & ".MDB")
            End If
            ' TemMakeBomParts receives the file name through the shared TemBomFile field, so that
            ' field must be set before the call, after the old file has been removed.
            TemBomFile = NeedBomNbr
            TemMakeBomParts()
            ' The trailing semicolon ends the Data Source part, which lets the password setting be
            ' appended directly in the connection string.
            Mdb29 = ProdDir & "MAKEBOM\" & NeedBomNbr & ".MDB;"
            SqlString29 = "PARTSLIST"
            Conn29 = New Connection
            Rs29 = New Recordset
            Conn29.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs29.CursorLocation = CursorLocationEnum.adUseServer
            Rs29.Index = "PNO"
            ' The table is opened directly on the PNO index with a keyset cursor and optimistic
            ' locking, so rows can be added and then edited in place.
            Rs29.Open(SqlString29, Conn29, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' RsOp29 records that this recordset is open and is set back to "N" once it is closed.
            RsOp29 = "Y"

            Mdb5 = ProdDir & "MAKEBOM\" & Bom0StepNbr & ".MDB;"
            SqlString5 = "PARTSLIST"
            Conn5 = New Connection
            Rs5 = New Recordset
            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs5.CursorLocation = CursorLocationEnum.adUseServer
            Rs5.Index = "PNO"
            Rs5.Open(SqlString5, Conn5, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp5 = "Y"

            ' The source is requeried, re-indexed and rewound so the walk covers every row in PNO
            ' order.
            Rs5.Requery()
            Rs5.Index = "PNO"
            Rs5.MoveFirst()
            Do While Rs5.EOF = False
                ' Level-1 match, traced: source GMAKENBR=A, MAKENBR01=X (the needed item),
                ' MAKENBR02=B, MAKENBR03=C gives GMAKENBR=X, MAKENBR01=B, MAKENBR02=C, UPR01=A,
                ' UPR02=X, UPR03=B. Each AQR value moves with its item.
                If Trim(Rs5.Fields("MAKENBR01").Value) = Trim(NeedBomNbr) Then
                    ' Every field of the new row is first filled with "" for text fields or 0 for
                    ' all others and then saved. This leaves no column Null before the real values
                    ' are written.
                    Rs29.AddNew()
                    Dim CntA As Integer
                    For CntA = 0 To Rs29.Fields.Count - 1
                        If Rs29.Fields(CntA).Type = DataTypeEnum.adVarWChar Then
                            Rs29.Fields(CntA).Value = ""
                        Else
                            Rs29.Fields(CntA).Value = 0
                        End If
                    Next
                    Rs29.Update()
                    ' PNO is read after the blank row is saved, so a table that held 3 rows
                    ' numbers this one 4. The second Update stores the copied values into that
                    ' same row.
                    Rs29.Fields("PNO").Value = Rs29.RecordCount
                    Rs29.Fields("GMAKENBR").Value = Rs5.Fields("MAKENBR01").Value
                    Rs29.Fields("MAKENBR01").Value = Rs5.Fields("MAKENBR02").Value
                    Rs29.Fields("AQR01").Value = Rs5.Fields("AQR02").Value
                    Rs29.Fields("UPR01").Value = Rs5.Fields("GMAKENBR").Value
                    Rs29.Fields("MAKENBR02").Value = Rs5.Fields("MAKENBR03").Value
                    Rs29.Fields("AQR02").Value = Rs5.Fields("AQR03").Value
                    Rs29.Fields("UPR02").Value = Rs5.Fields("MAKENBR01").Value
                    Rs29.Fields("MAKENBR03").Value = Rs5.Fields("MAKENBR04").Value
                    Rs29.Fields("AQR03").Value = Rs5.Fields("AQR04").Value
                    Rs29.Fields("UPR03").Value = Rs5.Fields("MAKENBR02").Value
                    Rs29.Fields("MAKENBR04").Value = Rs5.Fields("MAKENBR05").Value
                    Rs29.Fields("AQR04").Value = Rs5.Fields("AQR05").Value
                    Rs29.Fields("UPR04").Value = Rs5.Fields("MAKENBR03").Value
                    Rs29.Fields("MAKENBR05").Value = Rs5.Fields("MAKENBR06").Value
                    Rs29.Fields("AQR05").Value = Rs5.Fields("AQR06").Value
                    Rs29.Fields("UPR05").Value = Rs5.Fields("MAKENBR04").Value
                    Rs29.Update()
                End If
                ' Level-2 match: each source level moves up two, and one fewer level is carried. A
                ' single source row can match at several levels and then yields one new row per
                ' match.
                If Trim(Rs5.Fields("MAKENBR02").Value) = Trim(NeedBomNbr) Then
                    Rs29.AddNew()
                    Dim CntA As Integer
                    For CntA = 0 To Rs29.Fields.Count - 1
                        If Rs29.Fields(CntA).Type = DataTypeEnum.adVarWChar Then
                            Rs29.Fields(CntA).Value = ""
                        Else
                            Rs29.Fields(CntA).Value = 0
                        End If
                    Next
                    Rs29.Update()
                    Rs29.Fields("PNO").Value = Rs29.RecordCount
                    Rs29.Fields("GMAKENBR").Value = Rs5.Fields("MAKENBR02").Value
                    Rs29.Fields("MAKENBR01").Value = Rs5.Fields("MAKENBR03").Value
                    Rs29.Fields("AQR01").Value = Rs5.Fields("AQR03").Value
                    Rs29.Fields("UPR01").Value = Rs5.Fields("MAKENBR01").Value
                    Rs29.Fields("MAKENBR02").Value = Rs5.Fields("MAKENBR04").Value
                    Rs29.Fields("AQR02").Value = Rs5.Fields("AQR04").Value
                    Rs29.Fields("UPR02").Value = Rs5.Fields("MAKENBR02").Value
                    Rs29.Fields("MAKENBR03").Value = Rs5.Fields("MAKENBR05").Value
                    Rs29.Fields("AQR03").Value = Rs5.Fields("AQR05").Value
                    Rs29.Fields("UPR03").Value = Rs5.Fields("MAKENBR03").Value
                    Rs29.Fields("MAKENBR04").Value = Rs5.Fields("MAKENBR06").Value
                    Rs29.Fields("AQR04").Value = Rs5.Fields("AQR06").Value
                    Rs29.Fields("UPR04").Value = Rs5.Fields("MAKENBR04").Value
                    Rs29.Update()
                End If
                ' Level-3 match: the source moves up three levels, keeping only MAKENBR04 to
                ' MAKENBR06 as the new levels 1 to 3.
                If Trim(Rs5.Fields("MAKENBR03").Value) = Trim(NeedBomNbr) Then
                    Rs29.AddNew()
                    Dim CntA As Integer
                    For CntA = 0 To Rs29.Fields.Count - 1
                        If Rs29.Fields(CntA).Type = DataTypeEnum.adVarWChar Then
                            Rs29.Fields(CntA).Value = ""
                        Else
                            Rs29.Fields(CntA).Value = 0
                        End If
                    Next
                    Rs29.Update()
                    Rs29.Fields("PNO").Value = Rs29.RecordCount
                    Rs29.Fields("GMAKENBR").Value = Rs5.Fields("MAKENBR03").Value
                    Rs29.Fields("MAKENBR01").Value = Rs5.Fields("MAKENBR04").Value
                    Rs29.Fields("AQR01").Value = Rs5.Fields("AQR04").Value
                    Rs29.Fields("UPR01").Value = Rs5.Fields("MAKENBR02").Value
                    Rs29.Fields("MAKENBR02").Value = Rs5.Fields("MAKENBR05").Value
                    Rs29.Fields("AQR02").Value = Rs5.Fields("AQR05").Value
                    Rs29.Fields("UPR02").Value = Rs5.Fields("MAKENBR03").Value
                    Rs29.Fields("MAKENBR03").Value = Rs5.Fields("MAKENBR06").Value
                    Rs29.Fields("AQR03").Value = Rs5.Fields("AQR06").Value
                    Rs29.Fields("UPR03").Value = Rs5.Fields("MAKENBR04").Value
                    Rs29.Update()
                End If
                ' Level-4 match: only source levels 5 and 6 remain below the item.
                If Trim(Rs5.Fields("MAKENBR04").Value) = Trim(NeedBomNbr) Then
                    Rs29.AddNew()
                    Dim CntA As Integer
                    For CntA = 0 To Rs29.Fields.Count - 1
                        If Rs29.Fields(CntA).Type = DataTypeEnum.adVarWChar Then
                            Rs29.Fields(CntA).Value = ""
                        Else
                            Rs29.Fields(CntA).Value = 0
                        End If
                    Next
                    Rs29.Update()
                    Rs29.Fields("PNO").Value = Rs29.RecordCount
                    Rs29.Fields("GMAKENBR").Value = Rs5.Fields("MAKENBR04").Value
                    Rs29.Fields("MAKENBR01").Value = Rs5.Fields("MAKENBR05").Value
                    Rs29.Fields("AQR01").Value = Rs5.Fields("AQR05").Value
                    Rs29.Fields("UPR01").Value = Rs5.Fields("MAKENBR03").Value
                    Rs29.Fields("MAKENBR02").Value = Rs5.Fields("MAKENBR06").Value
                    Rs29.Fields("AQR02").Value = Rs5.Fields("AQR06").Value
                    Rs29.Fields("UPR02").Value = Rs5.Fields("MAKENBR04").Value
                    Rs29.Update()
                End If
                ' Level-5 match: only source level 6 remains. A match at MAKENBR06 is not checked,
                ' since no level lies below it to copy.
                If Trim(Rs5.Fields("MAKENBR05").Value) = Trim(NeedBomNbr) Then
                    Rs29.AddNew()
                    Dim CntA As Integer
                    For CntA = 0 To Rs29.Fields.Count - 1
                        If Rs29.Fields(CntA).Type = DataTypeEnum.adVarWChar Then
                            Rs29.Fields(CntA).Value = ""
                        Else
                            Rs29.Fields(CntA).Value = 0
                        End If
                    Next
                    Rs29.Update()
                    Rs29.Fields("PNO").Value = Rs29.RecordCount
                    Rs29.Fields("GMAKENBR").Value = Rs5.Fields("MAKENBR05").Value
                    Rs29.Fields("MAKENBR01").Value = Rs5.Fields("MAKENBR06").Value
                    Rs29.Fields("AQR01").Value = Rs5.Fields("AQR06").Value
                    Rs29.Fields("UPR01").Value = Rs5.Fields("MAKENBR04").Value
                    Rs29.Update()
                End If
                Rs5.MoveNext()
            Loop
            ' Both bill files are closed, and their flags reset, before the material table is
            ' touched.
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
            Rs29.Close()
            Conn29.Close()
            RsOp29 = "N"
            ' Rs4 is opened elsewhere. It is requeried so the seek sees current data, and an EOF
            ' after Seek on the MATNBR index means the item has no material record.
            Rs4.Requery()
            Rs4.Index = "MATNBR"
            Rs4.Seek(NeedBomNbr)
            If Rs4.EOF = False Then
                ' Only a blank step is set to "S". A step that is already filled in is left as it
                ' is.
                If Trim(Rs4.Fields("MSTEP1").Value) = "" Then
                    Rs4.Fields("MSTEP1").Value = "S"
                    Rs4.Update()
                End If
            End If
        End If
        ' This runs on all three branches, including when no copy was made.
        DoDeleStepBomRepeatItem()
    End Sub


End Class
