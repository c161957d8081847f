' Copies field values from the current row of the recordset Rs1 into the matching record of a
' password-protected Jet database file, using one of two modes chosen by PIQT. In "INVEDIT" mode
' the file name comes from the row's PINO and the lookup key from SRCN, and a long fixed list of
' columns is copied. In "SASOMARK" mode the file name comes from PIODNB and the key from RCN, and
' only SASONBR and UPBRANCH are copied. Both modes reuse the shared Conn11, Rs11, Mdb11,
' SqlString11 and RsOp11, and open and close the file within the same call. The grid DGd1 is
' focused and refreshed afterwards in every case.
Imports ADODB
Imports PELNEREX.ProClxMdlA
Imports PELNEREX.ProGnlMdl
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProSinMdl02
Imports PELNEREX.SysAdmModule


Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

#Region "Rs1SaveItem	(●)"
    ''' <summary>
    ''' Rs1 must be positioned on a row, and OPIDIR and PSWD must already hold the folder prefix and
    ''' password; if PIQT matches neither mode, only the grid focus and refresh run.
    ''' </summary>
    Public Sub Rs1SaveItem()

        '//							<Rs1SaveItem>

        If PIQT = "INVEDIT" Then
            'Open File							
            CMPI = Trim(Rs1.Fields("PINO").Value)
            ' CMPI is trimmed because it becomes part of a file name, while MPIN keeps the raw
            ' field value because it is compared against the index key; for example PINO "A12  "
            ' gives OPIDIR & "A12" & ".MDB;".
            MPIN = Rs1.Fields("SRCN").Value
            ' The trailing semicolon ends the Data Source part of the connection string built
            ' below, so "Jet OLEDB:Database Password=" starts a new keyword instead of running
            ' into the path.
            Mdb11 = OPIDIR & CMPI & ".MDB;"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb11 + "Jet OLEDB:Database Password=" + PSWD + ";")
            ' Seek on an ADO recordset needs a server-side cursor, an Index and a table opened
            ' with adCmdTableDirect, so these settings and the Open options must stay together.
            Rs11.CursorLocation = CursorLocationEnum.adUseServer
            Rs11.Index = "ITMREC"
            Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ' RsOp11 is "Y" while Rs11 and Conn11 are open and is set back to "N" once both are
            ' closed.
            RsOp11 = "Y"
            'Find Data							
            Rs11.Seek(MPIN, SeekEnum.adSeekFirstEQ)
            ' adSeekFirstEQ moves to the first record whose ITMREC key equals MPIN; if there is
            ' none, EOF is True, nothing is written and the file is just closed.
            If Rs11.EOF = False Then
                ' Each Rs1 column is compared by name against the list below, so only columns
                ' present in Rs1 are copied, in whatever order Rs1 holds them; every listed name
                ' must also exist in TABLE1, because the target field is looked up by the same
                ' name.
                For i = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(i).Name = "CODENBR" Then
                        ' The checks are separate Ifs rather than ElseIf, so every name is tested
                        ' for every column even after a match; the result is the same because the
                        ' names are distinct.
                        Rs11.Fields("CODENBR").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "CBCNBR" Then
                        Rs11.Fields("CBCNBR").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "PINBR" Then
                        Rs11.Fields("PINBR").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "FCTYNBR" Then
                        Rs11.Fields("FCTYNBR").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "UNIT" Then
                        Rs11.Fields("UNIT").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "BRAND" Then
                        Rs11.Fields("BRAND").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "MODELA" Then
                        Rs11.Fields("MODELA").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "YEA" Then
                        Rs11.Fields("YEA").Value = Rs1.Fields(i).Value
                    End If
                    ' The same one-to-one copy repeats for each numbered column group up to index
                    ' 10; adding a column means adding another matching If here.
                    If Rs1.Fields(i).Name = "DES1" Then
                        Rs11.Fields("DES1").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DES2" Then
                        Rs11.Fields("DES2").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DES3" Then
                        Rs11.Fields("DES3").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DES4" Then
                        Rs11.Fields("DES4").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DES5" Then
                        Rs11.Fields("DES5").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DES6" Then
                        Rs11.Fields("DES6").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DES7" Then
                        Rs11.Fields("DES7").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DES8" Then
                        Rs11.Fields("DES8").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DES9" Then
                        Rs11.Fields("DES9").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DES10" Then
                        Rs11.Fields("DES10").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESP1" Then
                        Rs11.Fields("DESP1").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESP2" Then
                        Rs11.Fields("DESP2").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESP3" Then
                        Rs11.Fields("DESP3").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESP4" Then
                        Rs11.Fields("DESP4").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESP5" Then
                        Rs11.Fields("DESP5").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESP6" Then
                        Rs11.Fields("DESP6").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESP7" Then
                        Rs11.Fields("DESP7").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESP8" Then
                        Rs11.Fields("DESP8").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESP9" Then
                        Rs11.Fields("DESP9").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESP10" Then
                        Rs11.Fields("DESP10").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESE1" Then
                        Rs11.Fields("DESE1").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESE2" Then
                        Rs11.Fields("DESE2").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESE3" Then
                        Rs11.Fields("DESE3").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESE4" Then
                        Rs11.Fields("DESE4").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESE5" Then
                        Rs11.Fields("DESE5").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESE6" Then
                        Rs11.Fields("DESE6").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESE7" Then
                        Rs11.Fields("DESE7").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESE8" Then
                        Rs11.Fields("DESE8").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESE9" Then
                        Rs11.Fields("DESE9").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESE10" Then
                        Rs11.Fields("DESE10").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESC1" Then
                        Rs11.Fields("DESC1").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESC2" Then
                        Rs11.Fields("DESC2").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESC3" Then
                        Rs11.Fields("DESC3").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESC4" Then
                        Rs11.Fields("DESC4").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESC5" Then
                        Rs11.Fields("DESC5").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESC6" Then
                        Rs11.Fields("DESC6").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESC7" Then
                        Rs11.Fields("DESC7").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESC8" Then
                        Rs11.Fields("DESC8").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESC9" Then
                        Rs11.Fields("DESC9").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "DESC10" Then
                        Rs11.Fields("DESC10").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "ORCN" Then
                        Rs11.Fields("ORCN").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "OTL1" Then
                        Rs11.Fields("OTL1").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "OTL2" Then
                        Rs11.Fields("OTL2").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "UPUDR" Then
                        Rs11.Fields("UPUDR").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "UPCBC" Then
                        Rs11.Fields("UPCBC").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "UPINV" Then
                        Rs11.Fields("UPINV").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "BRCN" Then
                        Rs11.Fields("BRCN").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "BTL1" Then
                        Rs11.Fields("BTL1").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "BTL2" Then
                        Rs11.Fields("BTL2").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "CODEMDL" Then
                        Rs11.Fields("CODEMDL").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "CUNIT" Then
                        Rs11.Fields("CUNIT").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "CCDE" Then
                        Rs11.Fields("CCDE").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "SASONBR" Then
                        ' SASONBR is copied in this mode too, so both modes write it; the SASOMARK
                        ' branch below writes only it and UPBRANCH.
                        Rs11.Fields("SASONBR").Value = Rs1.Fields(i).Value
                    End If

                Next i
                ' Update runs once, after all fields are set, so the whole row is written in one
                ' step; with optimistic locking the record is locked only during this call.
                Rs11.Update()
            End If
            ' The recordset is closed before its connection, and both are created anew on each
            ' call, so no open file handle remains between calls.
            Rs11.Close()
            Conn11.Close()
            RsOp11 = "N"
        End If
        ' Same open, seek and update sequence as the INVEDIT branch, but the file name and key
        ' come from other Rs1 columns (PIODNB and RCN), while the same TABLE1 and ITMREC index are
        ' used.
        If PIQT = "SASOMARK" Then
            'Open File							
            CMPI = Trim(Rs1.Fields("PIODNB").Value)
            ' As above, the file part is trimmed but the key is used exactly as stored in Rs1.
            MPIN = Rs1.Fields("RCN").Value
            Mdb11 = OPIDIR & CMPI & ".MDB;"
            SqlString11 = "TABLE1"
            Conn11 = New ADODB.Connection
            Rs11 = New ADODB.Recordset
            Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb11 + "Jet OLEDB:Database Password=" + PSWD + ";")
            Rs11.CursorLocation = CursorLocationEnum.adUseServer
            Rs11.Index = "ITMREC"
            Rs11.Open(SqlString11, Conn11, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp11 = "Y"
            'Find Data							
            Rs11.Seek(MPIN, SeekEnum.adSeekFirstEQ)
            ' A missing key leaves EOF True, so the record is skipped without error and the file
            ' is still closed below.
            If Rs11.EOF = False Then
                ' Only two columns are mapped here; if Rs1 lacks one of them, that field in TABLE1
                ' keeps its old value.
                For i = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(i).Name = "SASONBR" Then
                        Rs11.Fields("SASONBR").Value = Rs1.Fields(i).Value
                    End If
                    If Rs1.Fields(i).Name = "UPBRANCH" Then
                        Rs11.Fields("UPBRANCH").Value = Rs1.Fields(i).Value
                    End If
                Next i
                ' Writes the one or two copied values back in a single Update.
                Rs11.Update()
            End If
            Rs11.Close()
            Conn11.Close()
            ' Reset the flag so code reading RsOp11 sees the file as closed.
            RsOp11 = "N"
        End If
        ' Runs after either branch, or neither, so control returns to the grid and it repaints
        ' with the current data.
        DGd1.Focus()
        DGd1.Refresh()
        '//							</Rs1SaveItem>
    End Sub
#End Region

End Class
