' Rebuilds the non-MRP material order database for the current PINO. First it walks the open Rs1
' table and, for rows typed MAKE, refreshes PH and SFCTY from the Rs4 lookup. It then closes that
' database, renames it to an OLD-prefixed backup, calls AllMatOdrFile with TODES set to NOMRP, and
' reopens the same path as Rs1. Backup rows that have MAMK of Y or LSTEP of N are appended to the
' new TABLE1. They are copied by position when both tables have the same column count and by
' column name otherwise. The backup connection is then closed, while Rs1 and Conn1 stay open for
' DoNomRPMatodrChkMakeStockA, which runs last.
Imports ADODB

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

#Region "資料修正"
    ''' <summary>
    ''' Needs Rs1 and Conn1 already open on the current file, Rs4 open with an index that Seek can
    ''' match against a material number, and MatStkOdrDir, ExpTableStru.PINO and PSWD set. On a
    ''' normal finish RsOp1 is Y and RsOp11 is N, matching which recordset is still open.
    ''' </summary>
    Public Sub DoNoMrpMatodrExtend()
        Rs1.MoveFirst()

        Do Until Rs1.EOF
            ' Only rows whose stored SFCTY, after trimming spaces, is MAKE are refreshed. For them
            ' PH and SFCTY are overwritten with the values Rs4 holds for the same material number,
            ' so a row can stop being MAKE after this pass.
            If Trim(Rs1.Fields("SFCTY").Value) = "MAKE" Then
                MfaBom.MATN = Rs1.Fields("MATNBR").Value
                ' Requery reloads Rs4 before each Seek so the lookup sees its current rows. Seek
                ' positions on the index entry equal to MfaBom.MATN and leaves Rs4 at EOF when
                ' none matches; in that case the Rs1 row keeps its values.
                Rs4.Requery()
                Rs4.Seek(MfaBom.MATN)
                If Rs4.EOF = False Then
                    Rs1.Fields("PH").Value = Rs4.Fields("PH").Value
                    Rs1.Fields("SFCTY").Value = Rs4.Fields("SFCTY").Value
                    Rs1.Update()
                End If
            End If
            Rs1.MoveNext()
        Loop
        ' Both the recordset and the connection are closed before the file is renamed below,
        ' because Jet keeps the .MDB open while they are. RsOp1 records that Rs1 is now closed.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        ' The old backup is deleted first because Rename raises an error when the target name
        ' already exists.
        If Trim(Dir(MatStkOdrDir & "OLD" & ExpTableStru.PINO & ".MDB", vbNormal)) <> "" Then
            Kill(MatStkOdrDir & "OLD" & ExpTableStru.PINO & ".MDB")
        End If
        If Trim(Dir(MatStkOdrDir & ExpTableStru.PINO & ".MDB", vbNormal)) <> "" Then
            ' The backup is named with its full path, so it stays in MatStkOdrDir.
            Rename(MatStkOdrDir & ExpTableStru.PINO & ".MDB", MatStkOdrDir & "OLD" & ExpTableStru.PINO & ".MDB")
        End If
        ' TODES is set before AllMatOdrFile runs. The connection below opens the path that was
        ' just renamed away, so it depends on AllMatOdrFile having placed a database with TABLE1
        ' there.
        ExpTableStru.TODES = "NOMRP"
        AllMatOdrFile()
        Mdb1 = MatStkOdrDir & ExpTableStru.PINO & ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' A server-side cursor with adCmdTableDirect is what lets ADO use the ITMREC index on the
        ' table. The keyset cursor with optimistic locking lets rows be added and updated.
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"

        ' The backup is opened the same way and serves only as the source of the rows to carry
        ' over.
        Mdb11 = MatStkOdrDir & "OLD" & ExpTableStru.PINO & ".MDB;"
        SqlString11 = "TABLE1"
        Conn11 = New ADODB.Connection
        Rs11 = New ADODB.Recordset
        Conn11.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb11 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs11.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs11.Index = "ITMREC"
        Rs11.Open(SqlString11, Conn11, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp11 = "Y"

        ' Comparing the column counts decides below how each row is copied: equal counts are taken
        ' to mean the two TABLE1 layouts line up by position.
        DD1 = Rs1.Fields.Count
        HH1 = Rs11.Fields.Count

        Try
        Rs11.MoveFirst()
        Do Until Rs11.EOF
            ' A backup row is carried over when MAMK equals Y exactly, without trimming, or when
            ' LSTEP equals N after trimming. VB's Or evaluates both sides, so both columns are
            ' read for every row. Rows failing both tests are left out of the new file.
            If Rs11.Fields("MAMK").Value = "Y" Or Trim(Rs11.Fields("LSTEP").Value) = "N" Then
                ' The new row is first given a value in every column and saved, so it exists
                ' before any real data is copied in. Columns of type 202 (adVarWChar) get an empty
                ' string and every other type gets 0.
                Rs1.AddNew()
                For DDS1 As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(DDS1).Type = 202 Then
                        Rs1.Fields(DDS1).Value = ""
                    Else
                        Rs1.Fields(DDS1).Value = 0
                    End If
                Next
                Rs1.Update()
                ' After Update the recordset stays on the new row, so the writes in both branches
                ' change that row rather than adding another. When the counts differ, the defaults
                ' are written again and columns are copied by name. Each listed name must exist in
                ' both tables, and any column in the new table that is not listed keeps its
                ' default.
                If DD1 <> HH1 Then
                    For DDS1 As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(DDS1).Type = 202 Then
                            Rs1.Fields(DDS1).Value = ""
                        Else
                            Rs1.Fields(DDS1).Value = 0
                        End If
                    Next
                    Rs1.Update()
                    Rs1.Fields("MATNBR").Value = Rs11.Fields("MATNBR").Value
                    Rs1.Fields("NBR").Value = Rs11.Fields("NBR").Value
                    Rs1.Fields("OURNBR").Value = Rs11.Fields("OURNBR").Value
                    Rs1.Fields("PINBR").Value = Rs11.Fields("PINBR").Value
                    Rs1.Fields("GMODELNBR").Value = Rs11.Fields("GMODELNBR").Value
                    Rs1.Fields("GMAKENBR").Value = Rs11.Fields("GMAKENBR").Value
                    Rs1.Fields("BRAND").Value = Rs11.Fields("BRAND").Value
                    Rs1.Fields("YEA").Value = Rs11.Fields("YEA").Value
                    Rs1.Fields("DESCODE").Value = Rs11.Fields("DESCODE").Value
                    Rs1.Fields("CODE1TO3").Value = Rs11.Fields("CODE1TO3").Value
                    Rs1.Fields("MATCODE").Value = Rs11.Fields("MATCODE").Value
                    Rs1.Fields("MATNME01").Value = Rs11.Fields("MATNME01").Value
                    Rs1.Fields("MATNME02").Value = Rs11.Fields("MATNME02").Value
                    Rs1.Fields("MATNME03").Value = Rs11.Fields("MATNME03").Value
                    Rs1.Fields("MATNME04").Value = Rs11.Fields("MATNME04").Value
                    Rs1.Fields("MATNME05").Value = Rs11.Fields("MATNME05").Value
                    Rs1.Fields("MATNME06").Value = Rs11.Fields("MATNME06").Value
                    Rs1.Fields("MATNME07").Value = Rs11.Fields("MATNME07").Value
                    Rs1.Fields("MATNME08").Value = Rs11.Fields("MATNME08").Value
                    Rs1.Fields("MATNME09").Value = Rs11.Fields("MATNME09").Value
                    Rs1.Fields("MATNME10").Value = Rs11.Fields("MATNME10").Value
                    Rs1.Fields("MATNME11").Value = Rs11.Fields("MATNME11").Value
                    Rs1.Fields("MATNME12").Value = Rs11.Fields("MATNME12").Value
                    Rs1.Fields("MATNME13").Value = Rs11.Fields("MATNME13").Value
                    Rs1.Fields("MATNME14").Value = Rs11.Fields("MATNME14").Value
                    Rs1.Fields("MATNME15").Value = Rs11.Fields("MATNME15").Value
                    Rs1.Fields("MATNME16").Value = Rs11.Fields("MATNME16").Value
                    Rs1.Fields("MATNME17").Value = Rs11.Fields("MATNME17").Value
                    Rs1.Fields("MATNME18").Value = Rs11.Fields("MATNME18").Value
                    Rs1.Fields("MATNME19").Value = Rs11.Fields("MATNME19").Value
                    Rs1.Fields("MATNME20").Value = Rs11.Fields("MATNME20").Value
                    Rs1.Fields("MATNME21").Value = Rs11.Fields("MATNME21").Value
                    Rs1.Fields("MATNME22").Value = Rs11.Fields("MATNME22").Value
                    Rs1.Fields("MATNME23").Value = Rs11.Fields("MATNME23").Value
                    Rs1.Fields("MATNME24").Value = Rs11.Fields("MATNME24").Value
                    Rs1.Fields("MATNME25").Value = Rs11.Fields("MATNME25").Value
                    Rs1.Fields("MLEN").Value = Rs11.Fields("MLEN").Value
                    Rs1.Fields("MWID").Value = Rs11.Fields("MWID").Value
                    Rs1.Fields("MHIG").Value = Rs11.Fields("MHIG").Value
                    Rs1.Fields("GLEN").Value = Rs11.Fields("GLEN").Value
                    Rs1.Fields("GWID").Value = Rs11.Fields("GWID").Value
                    Rs1.Fields("GHIG").Value = Rs11.Fields("GHIG").Value
                    Rs1.Fields("TLEN").Value = Rs11.Fields("TLEN").Value
                    Rs1.Fields("TWID").Value = Rs11.Fields("TWID").Value
                    Rs1.Fields("THIG").Value = Rs11.Fields("THIG").Value
                    Rs1.Fields("MANW").Value = Rs11.Fields("MANW").Value
                    Rs1.Fields("MAGW").Value = Rs11.Fields("MAGW").Value
                    Rs1.Fields("MACST").Value = Rs11.Fields("MACST").Value
                    Rs1.Fields("NOWCST").Value = Rs11.Fields("NOWCST").Value
                    Rs1.Fields("MODELKIND").Value = Rs11.Fields("MODELKIND").Value
                    Rs1.Fields("MODELSTATUS").Value = Rs11.Fields("MODELSTATUS").Value
                    Rs1.Fields("CMBMODEL").Value = Rs11.Fields("CMBMODEL").Value
                    Rs1.Fields("CMDMODENBR").Value = Rs11.Fields("CMDMODENBR").Value
                    Rs1.Fields("CMBMODESTAT").Value = Rs11.Fields("CMBMODESTAT").Value
                    Rs1.Fields("CACTYPE").Value = Rs11.Fields("CACTYPE").Value
                    Rs1.Fields("PUNIT").Value = Rs11.Fields("PUNIT").Value
                    Rs1.Fields("ATTR").Value = Rs11.Fields("ATTR").Value
                    Rs1.Fields("STEP").Value = Rs11.Fields("STEP").Value
                    Rs1.Fields("LSTEP").Value = Rs11.Fields("LSTEP").Value
                    Rs1.Fields("UPNBR").Value = Rs11.Fields("UPNBR").Value
                    Rs1.Fields("USTEP").Value = Rs11.Fields("USTEP").Value
                    Rs1.Fields("PH").Value = Rs11.Fields("PH").Value
                    Rs1.Fields("AORB").Value = Rs11.Fields("AORB").Value
                    Rs1.Fields("MAMK").Value = Rs11.Fields("MAMK").Value
                    Rs1.Fields("CHKOK").Value = Rs11.Fields("CHKOK").Value
                    Rs1.Fields("CHKOKB").Value = Rs11.Fields("CHKOKB").Value
                    Rs1.Fields("ACQ").Value = Rs11.Fields("ACQ").Value
                    Rs1.Fields("PACQ").Value = Rs11.Fields("PACQ").Value
                    Rs1.Fields("STKQ").Value = Rs11.Fields("STKQ").Value
                    Rs1.Fields("OPSTKQ").Value = Rs11.Fields("OPSTKQ").Value
                    Rs1.Fields("NMRPSTQ").Value = Rs11.Fields("NMRPSTQ").Value
                    Rs1.Fields("AVSTKQ").Value = Rs11.Fields("AVSTKQ").Value
                    Rs1.Fields("AVRESQ").Value = Rs11.Fields("AVRESQ").Value
                    Rs1.Fields("ODRQ").Value = Rs11.Fields("ODRQ").Value
                    Rs1.Fields("BEODRQ").Value = Rs11.Fields("BEODRQ").Value
                    Rs1.Fields("PBODQ").Value = Rs11.Fields("PBODQ").Value
                    Rs1.Fields("BADQ").Value = Rs11.Fields("BADQ").Value
                    Rs1.Fields("LINDTE").Value = Rs11.Fields("LINDTE").Value
                    Rs1.Fields("LSTKQ").Value = Rs11.Fields("LSTKQ").Value
                    Rs1.Fields("HSTKQ").Value = Rs11.Fields("HSTKQ").Value
                    Rs1.Fields("SRESQ").Value = Rs11.Fields("SRESQ").Value
                    Rs1.Fields("LPHQ").Value = Rs11.Fields("LPHQ").Value
                    Rs1.Fields("OUTQ").Value = Rs11.Fields("OUTQ").Value
                    Rs1.Fields("LODTE").Value = Rs11.Fields("LODTE").Value
                    Rs1.Fields("NORTNQ").Value = Rs11.Fields("NORTNQ").Value
                    Rs1.Fields("RTNQ").Value = Rs11.Fields("RTNQ").Value
                    Rs1.Fields("RTNDTE").Value = Rs11.Fields("RTNDTE").Value
                    Rs1.Fields("POSA").Value = Rs11.Fields("POSA").Value
                    Rs1.Fields("POSB").Value = Rs11.Fields("POSB").Value
                    Rs1.Fields("POSC").Value = Rs11.Fields("POSC").Value
                    Rs1.Fields("HSMRK").Value = Rs11.Fields("HSMRK").Value
                    Rs1.Fields("SFTMRK").Value = Rs11.Fields("SFTMRK").Value
                    Rs1.Fields("SCSTDLR").Value = Rs11.Fields("SCSTDLR").Value
                    Rs1.Fields("DLRRATE").Value = Rs11.Fields("DLRRATE").Value
                    Rs1.Fields("SCST").Value = Rs11.Fields("SCST").Value
                    Rs1.Fields("SFCTY").Value = Rs11.Fields("SFCTY").Value
                    Rs1.Fields("INSP").Value = Rs11.Fields("INSP").Value
                    Rs1.Fields("SFN").Value = Rs11.Fields("SFN").Value
                    Rs1.Fields("FROMFA").Value = Rs11.Fields("FROMFA").Value
                    Rs1.Fields("TOFA").Value = Rs11.Fields("TOFA").Value
                    Rs1.Fields("CHO1").Value = Rs11.Fields("CHO1").Value
                    Rs1.Fields("CHO2").Value = Rs11.Fields("CHO2").Value
                    Rs1.Fields("BQ01").Value = Rs11.Fields("BQ01").Value
                    Rs1.Fields("DT01").Value = Rs11.Fields("DT01").Value
                    Rs1.Fields("RTNQ01").Value = Rs11.Fields("RTNQ01").Value
                    Rs1.Fields("BADQ01").Value = Rs11.Fields("BADQ01").Value
                    Rs1.Fields("BQ02").Value = Rs11.Fields("BQ02").Value
                    Rs1.Fields("DT02").Value = Rs11.Fields("DT02").Value
                    Rs1.Fields("RTNQ02").Value = Rs11.Fields("RTNQ02").Value
                    Rs1.Fields("BADQ02").Value = Rs11.Fields("BADQ02").Value
                    Rs1.Fields("BQ03").Value = Rs11.Fields("BQ03").Value
                    Rs1.Fields("DT03").Value = Rs11.Fields("DT03").Value
                    Rs1.Fields("RTNQ03").Value = Rs11.Fields("RTNQ03").Value
                    Rs1.Fields("BADQ03").Value = Rs11.Fields("BADQ03").Value
                    Rs1.Fields("BQ04").Value = Rs11.Fields("BQ04").Value
                    Rs1.Fields("DT04").Value = Rs11.Fields("DT04").Value
                    Rs1.Fields("RTNQ04").Value = Rs11.Fields("RTNQ04").Value
                    Rs1.Fields("BADQ04").Value = Rs11.Fields("BADQ04").Value
                    Rs1.Fields("BQ05").Value = Rs11.Fields("BQ05").Value
                    Rs1.Fields("DT05").Value = Rs11.Fields("DT05").Value
                    Rs1.Fields("RTNQ05").Value = Rs11.Fields("RTNQ05").Value
                    Rs1.Fields("BADQ05").Value = Rs11.Fields("BADQ05").Value
                    Rs1.Fields("PRDQ01").Value = Rs11.Fields("PRDQ01").Value
                    Rs1.Fields("PRDQ02").Value = Rs11.Fields("PRDQ02").Value
                    Rs1.Fields("PRDQ03").Value = Rs11.Fields("PRDQ03").Value
                    Rs1.Fields("PRDQ04").Value = Rs11.Fields("PRDQ04").Value
                    Rs1.Fields("PRDQ05").Value = Rs11.Fields("PRDQ05").Value
                    Rs1.Fields("TEMPCANPRDQ").Value = Rs11.Fields("TEMPCANPRDQ").Value
                    Rs1.Fields("TEMPUSEDQ").Value = Rs11.Fields("TEMPUSEDQ").Value
                    Rs1.Fields("AIROCEAN").Value = Rs11.Fields("AIROCEAN").Value
                    Rs1.Fields("SCHDEL").Value = Rs11.Fields("SCHDEL").Value
                    Rs1.Fields("DELDTE").Value = Rs11.Fields("DELDTE").Value
                    Rs1.Fields("IMPCNTY").Value = Rs11.Fields("IMPCNTY").Value
                    Rs1.Fields("STDPKQ").Value = Rs11.Fields("STDPKQ").Value
                    Rs1.Fields("LOWNBR").Value = Rs11.Fields("LOWNBR").Value
                    Rs1.Fields("MSTEP1").Value = Rs11.Fields("MSTEP1").Value
                    Rs1.Fields("BEODRQ1ST").Value = Rs11.Fields("BEODRQ1ST").Value
                    Rs1.Fields("MRPCLOSEBEODRQ").Value = Rs11.Fields("MRPCLOSEBEODRQ").Value
                    Rs1.Fields("PREVBODQ").Value = Rs11.Fields("PREVBODQ").Value
                    ' ITMREC is set from RecordCount, which now includes the new row: with 3 rows
                    ' already in TABLE1, the appended row gets 4.
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                    Rs1.Update()
                    ' A positive BEODRQ1ST replaces the copied BEODRQ. For example, BEODRQ1ST 120
                    ' over BEODRQ 80 leaves 120, while BEODRQ1ST 0 keeps 80.
                    If Rs1.Fields("BEODRQ1ST").Value > 0 Then
                        Rs1.Fields("BEODRQ").Value = Rs1.Fields("BEODRQ1ST").Value
                    End If
                    Rs1.Update()
                Else
                    ' With equal column counts the copy goes by ordinal, so column n of the backup
                    ' lands in column n of the new table whatever their names. ITMREC and BEODRQ
                    ' are copied here too and then reset below.
                    For DDS1 As Integer = 0 To Rs1.Fields.Count - 1
                        Rs1.Fields(DDS1).Value = Rs11.Fields(DDS1).Value
                    Next
                    Rs1.Update()
                End If
                ' Runs after both branches, so after the named copy ITMREC and the BEODRQ rule are
                ' applied a second time. The row is numbered from RecordCount rather than keeping
                ' the ITMREC it had in the backup.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                If Rs1.Fields("BEODRQ1ST").Value > 0 Then
                    Rs1.Fields("BEODRQ").Value = Rs1.Fields("BEODRQ1ST").Value
                End If
                Rs1.Update()
            End If
            Rs11.MoveNext()
        Loop
        Finally
        ' Finally closes the backup connection even when a copy step throws, and RsOp11 records
        ' that it is closed. Rs1 is left open either way.
        Rs11.Close()
        Conn11.Close()
        RsOp11 = "N"
        End Try
        ' Called with Rs1 still open on the rebuilt TABLE1 through the ITMREC index, and with
        ' RsOp1 at Y.
        DoNomRPMatodrChkMakeStockA()
    End Sub

#End Region
End Class
