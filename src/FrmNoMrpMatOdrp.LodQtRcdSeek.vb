' When the form is in "ODQTRCD" mode, LodQtRcdSeek finds an order in Rs2 by the number typed in
' TxtNbr(0). It copies the order's customer, date, shipping mark, note and discount fields into
' shared variables, the export structure and a few text boxes. It then branches on
' ProSinMdl01.Para: it loads the quote file at once, runs a maintenance reload and closes the
' form, or stops early. Otherwise it reads default notes from the first rows of the PARTNAME Jet
' table and finally calls CallLodrQtFile. Rs2 must already be open with an index, because ADO Seek
' needs one.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ADODB
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    Sub LodQtRcdSeek()
        If TxtR1Show = "ODQTRCD" Then
            ' adSeekFirstEQ moves to the first record whose current index key equals the typed
            ' number; when nothing matches, the cursor lands at EOF, which the next test catches.
            Rs2.Seek(TxtNbr(0).Text, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else
                ' The same trimmed order number goes into four variables, so later routines that
                ' read any one of them all see this order.
                MfaBom.MAODR = Trim(Rs2.Fields("MAODNBR").Value)
                ExpTableStru.PINO = Trim(Rs2.Fields("MAODNBR").Value)
                ExpTableStru.OPINO = Trim(Rs2.Fields("MAODNBR").Value)
                ODCHKPINO = Trim(Rs2.Fields("MAODNBR").Value)
                MODR = Trim(Rs2.Fields("ODRNBR").Value)
                ExpTableStru.MCSTM = Trim(Rs2.Fields("CSTMCODE").Value)
                Text3(2).Text = ExpTableStru.MCSTM
                OCSTM = Trim(Rs2.Fields("CSTMCODE").Value)
                MNAME = Trim(Rs2.Fields("NAME").Value)
                MSNME = Trim(Rs2.Fields("CSTMSNME").Value)
                ' Each address part is trimmed before the two are joined with one space; for
                ' example "A  " and " B" give "A B".
                MADD = Trim(Rs2.Fields("ADD1").Value) + " " + Trim(Rs2.Fields("ADD2").Value)
                MTEL = Trim(Rs2.Fields("TEL1").Value)
                MFAX = Trim(Rs2.Fields("FAX1").Value)
                MMAIL = Trim(Rs2.Fields("EMAIL1").Value)
                ExpTableStru.MCNTY = Trim(Rs2.Fields("CNTY").Value)
                OCNTY = Trim(Rs2.Fields("CNTY").Value)
                ' Unlike the text fields above, these values are assigned as stored, without Trim.
                ExpTableStru.MQDLR = Rs2.Fields("MDLR").Value
                ExpTableStru.MQRAT = Rs2.Fields("RATE").Value
                ODDTE = Rs2.Fields("ODRDTE").Value
                ExpTableStru.MODDT = Rs2.Fields("ODRDTE").Value
                DLDTE = Rs2.Fields("DELDTE").Value
                CHKDTE = Rs2.Fields("CHKDEL").Value
                SPMK1 = Rs2.Fields("SHMK1").Value
                SPMK2 = Rs2.Fields("SHMK2").Value
                SPMK3 = Rs2.Fields("SHMK3").Value
                SPMK4 = Rs2.Fields("SHMK4").Value
                SPMK5 = Rs2.Fields("SHMK5").Value
                SPMK6 = Rs2.Fields("SHMK6").Value
                SPMK7 = Rs2.Fields("SHMK7").Value
                SPMK8 = Rs2.Fields("SHMK8").Value
                SPMK9 = Rs2.Fields("SHMK9").Value
                SPMK10 = Rs2.Fields("SHMK10").Value
                MNOTA = Rs2.Fields("NOTA").Value
                MNOTB = Rs2.Fields("NOTB").Value
                MNOTC = Rs2.Fields("NOTC").Value
                MNOTD = Rs2.Fields("NOTD").Value
                MNOTE = Rs2.Fields("NOTE").Value
                ZZD = Rs2.Fields("DSCNT").Value
                ' The discount and the discount amount are also shown on screen in Text7(0) and
                ' Text7(1).
                Text7(0).Text = ZZD
                SSA = Rs2.Fields("DSCNTAMT").Value
                Text7(1).Text = SSA


                ExpTableStru.MPUMK = Rs2.Fields("PUMRK").Value
                ' In TOHISTORY mode the quote file is loaded right away, and the PARTNAME defaults
                ' below are skipped.
                If ProSinMdl01.Para = "TOHISTORY" Then
                    CallLodrQtFile()
                    Exit Sub
                End If

                ' ExpTableStru.MTN is "Y" only while AdoLodrFile runs, so that call sees
                ' maintenance mode. It goes back to "N" after Rs2 and Conn2 are closed, and then
                ' the form gives way to CMBALL.
                If ProSinMdl01.Para = "MTN" Then
                    ExpTableStru.MTN = "Y"
                    MfaTableStru.AdoLodrFile()
                    Rs2.Close()
                    Conn2.Close()
                    ExpTableStru.MTN = "N"
                    MsgBox("訂單 " + ExpTableStru.PINO + " 維修好了 !!")
                    Me.Close()
                    PELNEREX.CMBALL.Show()
                    Exit Sub
                End If

                ' ODCHK and RCDAMD stop once the fields are loaded, which leaves Rs2 and its
                ' connection open.
                If ProSinMdl01.Para = "ODCHK" Then
                    Exit Sub
                End If

                If ProSinMdl01.Para = "RCDAMD" Then
                    Exit Sub
                End If


                ''OPEN ITEM SELECTION FILE
                If Trim(MNOTA) = "" Then
                    '===================PART NAME MST=================================
                    MfaBom.MegaPartName()
                    ' The order's first note is blank, so both notes of each of the first four
                    ' PARTNAME rows are taken as defaults.
                    Mdb10 = ProdDir & "PARTNAME.MDB;"
                    Conn10 = New ADODB.Connection
                    Rs10 = New ADODB.Recordset
                    ' Mdb10 already ends with ";", so the database password clause follows the
                    ' file path directly.
                    Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";", "", "", )
                    Rs10.CursorLocation = CursorLocationEnum.adUseServer
                    SqlString10 = "PARTNAME"
                    ' The index is set before Open, as a table-direct open needs, so that rows
                    ' come in ITMREC order for the MoveFirst and MoveNext reads below.
                    Rs10.Index = "ITMREC"
                    Rs10.Open(SqlString10, Conn10, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp10 = "Y"

                    ' The table is padded to at least 25 rows, so the four rows read below always
                    ' exist even in a new or empty file.
                    While Rs10.RecordCount < 25
                        Rs10.AddNew()
                        For j As Integer = 0 To Rs10.Fields.Count - 1
                            ' 202 is ADO's adVarWChar. Text columns are blanked with "" and every
                            ' other column gets 0, so no field in a padded row is left unset.
                            If Rs10.Fields(j).Type = 202 Then
                                Rs10.Fields(j).Value = ""
                            Else
                                Rs10.Fields(j).Value = 0
                            End If
                        Next
                        ' Each padded row's ITMREC key is set from the recordset's row count.
                        Rs10.Fields("ITMREC").Value = Rs10.RecordCount + 1
                        Rs10.Update()
                    End While
                    '------------------COLOR DATA ------------------------
                    Rs10.MoveFirst()
                    ' Row 1 holds the colour notes, row 2 NORC and MNOTC, row 3 UORP and MNOTD,
                    ' and row 4 PDON and MNOTE; column NOTA feeds the first value of each pair and
                    ' NOTB the second.
                    MNOTA = Trim(Rs10.Fields("NOTA").Value)
                    MNOTB = Trim(Rs10.Fields("NOTB").Value)
                    '--------------------------- NORECAL ---------------------------
                    Rs10.MoveNext()
                    NORC = Trim(Rs10.Fields("NOTA").Value)
                    MNOTC = Trim(Rs10.Fields("NOTB").Value)
                    '---------------------------------U/ORIGINAL ---------------------------
                    Rs10.MoveNext()
                    UORP = Trim(Rs10.Fields("NOTA").Value)
                    MNOTD = Trim(Rs10.Fields("NOTB").Value)
                    '------------------------------PI/DO/NO ----------------
                    Rs10.MoveNext()
                    PDON = Trim(Rs10.Fields("NOTA").Value)
                    MNOTE = Trim(Rs10.Fields("NOTB").Value)
                    Rs10.Close()
                    Conn10.Close()
                    ' RsOp10 is set back to "N" to show the PARTNAME recordset is closed again.
                    RsOp10 = "N"
                Else
                    '===================PART NAME MST=================================
                    MfaBom.MegaPartName()
                    ' Here the order already has notes, so the PARTNAME file is opened and padded
                    ' the same way as above, but only the NOTA values are read from it.
                    Mdb10 = ProdDir & "PARTNAME.MDB;"
                    Conn10 = New ADODB.Connection
                    Rs10 = New ADODB.Recordset
                    Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";", "", "", )
                    Rs10.CursorLocation = CursorLocationEnum.adUseServer
                    SqlString10 = "PARTNAME"
                    Rs10.Index = "ITMREC"
                    Rs10.Open(SqlString10, Conn10, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp10 = "Y"

                    While Rs10.RecordCount < 25
                        Rs10.AddNew()
                        For j As Integer = 0 To Rs10.Fields.Count - 1
                            If Rs10.Fields(j).Type = 202 Then
                                Rs10.Fields(j).Value = ""
                            Else
                                Rs10.Fields(j).Value = 0
                            End If
                        Next
                        Rs10.Fields("ITMREC").Value = Rs10.RecordCount + 1
                        Rs10.Update()
                    End While
                    '--------------------------- NORECAL ---------------------------
                    Rs10.MoveFirst()
                    ' Row 1 is skipped so that the colour notes from the order record are kept;
                    ' only NORC, UORP and PDON are refreshed from rows 2 to 4.
                    Rs10.MoveNext()
                    NORC = Trim(Rs10.Fields("NOTA").Value)
                    '---------------------------------U/ORIGINAL ---------------------------
                    Rs10.MoveNext()
                    UORP = Trim(Rs10.Fields("NOTA").Value)
                    '------------------------------PI/DO/NO ----------------
                    Rs10.MoveNext()
                    PDON = Trim(Rs10.Fields("NOTA").Value)
                    Rs10.Close()
                    Conn10.Close()
                    RsOp10 = "N"
                End If
                '==========================================================
                CallLodrQtFile()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This body is empty, so calling it does nothing.
    ''' </summary>
    Sub DoCmbPLodrOperation()
    End Sub

    ''' <summary>
    ''' This body is empty, so calling it does nothing.
    ''' </summary>
    Sub DoPLodrToMatOdr()
    End Sub

    ''' <summary>
    ''' This body is empty, so calling it does nothing.
    ''' </summary>
    Sub SeekFromMatListDirect()
    End Sub

    Sub LodrPrtKind()
        ' Its only effect is to hide controls through ControlHide.
        ControlHide()
    End Sub
End Class
