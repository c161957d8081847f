' Loads one order's header into the form when TxtR1Show is "ODQTRCD". It looks the order up in Rs2
' by the key typed in TxtNbr(0) and copies the record's fields into shared form-level variables
' and into the Text3 and Text7 boxes. Para then decides what follows: "TOHISTORY" goes straight to
' CallLodrQtFile, and "MTN" runs AdoLodrFile, closes Rs2, Conn2 and the form, then shows CMBALL.
' "ODCHK" and "RCDAMD" stop after the header load. Any other value fills the note variables from
' the PARTNAME table in PARTNAME.MDB, padding that table to 25 rows first, and then calls
' CallLodrQtFile.
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    Sub LodQtRcdSeek()


        If TxtR1Show = "ODQTRCD" Then

            ' adSeekFirstEQ moves to the first record whose key in Rs2's current index equals the
            ' typed text. Rs2 must already be open as a table-direct recordset with its Index set,
            ' and a miss leaves EOF true.
            Rs2.Seek(TxtNbr(0).Text, ADODB.SeekEnum.adSeekFirstEQ)

            ' On a miss, the message is shown and the next EOF test skips all loading, so the form
            ' variables keep whatever values they held before.
            If Rs2.EOF = True Then
                MsgBox("NOT FOUND !!")
            End If

            If Rs2.EOF = True Then

            Else

                ' The same trimmed MAODNBR value fills four variables, and PINO is the one shown
                ' in the message in the MTN branch.
                MAODR = Trim(Rs2.Fields("MAODNBR").Value)
                PINO = Trim(Rs2.Fields("MAODNBR").Value)
                OPINO = Trim(Rs2.Fields("MAODNBR").Value)
                ODCHKPINO = Trim(Rs2.Fields("MAODNBR").Value)
                MODR = Trim(Rs2.Fields("ODRNBR").Value)
                MCSTM = Trim(Rs2.Fields("CSTMCODE").Value)
                Text3(2).Text = MCSTM
                OCSTM = Trim(Rs2.Fields("CSTMCODE").Value)
                MNAME = Trim(Rs2.Fields("NAME").Value)
                MSNME = Trim(Rs2.Fields("CSTMSNME").Value)
                MSNAME = Trim(Rs2.Fields("CSTMSNME").Value)
                ' Each part is trimmed on its own before the space is added, so ADD1 "A" with a
                ' blank ADD2 gives "A " with a trailing space.
                MADD = Trim(Rs2.Fields("ADD1").Value) + " " + Trim(Rs2.Fields("ADD2").Value)
                MTEL = Trim(Rs2.Fields("TEL1").Value)
                MFAX = Trim(Rs2.Fields("FAX1").Value)
                MMAIL = Trim(Rs2.Fields("EMAIL1").Value)
                MCNTY = Trim(Rs2.Fields("CNTY").Value)
                OCNTY = Trim(Rs2.Fields("CNTY").Value)
                ' Unlike the fields above, these values are taken as stored, without Trim.
                MQDLR = Rs2.Fields("MDLR").Value
                MQRAT = Rs2.Fields("RATE").Value
                ODDTE = Rs2.Fields("ODRDTE").Value
                MODDT = Rs2.Fields("ODRDTE").Value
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

                ' The discount and the discount amount are kept in ZZD and SSA and are also shown
                ' in Text7(0) and Text7(1).
                ZZD = Rs2.Fields("DSCNT").Value
                Text7(0).Text = ZZD

                SSA = Rs2.Fields("DSCNTAMT").Value
                Text7(1).Text = SSA


                MPUMK = Rs2.Fields("PUMRK").Value

                If Para = "TOHISTORY" Then

                    Call CallLodrQtFile()

                Else

                    ' MTN is "Y" only while AdoLodrFile runs and is reset to "N" right after. Rs2
                    ' and Conn2 are closed before the form closes, and Exit Sub keeps the rest of
                    ' the method from running.
                    If Para = "MTN" Then

                        MTN = "Y"
                        Call AdoLodrFile()
                        Rs2.Close()
                        Conn2.Close()

                        MTN = "N"
                        MsgBox("訂單 " & PINO & " 維修好了 !!")
                        Me.Close()
                        CMBALL.Show()
                        Exit Sub

                    Else
                        ' ODCHK and RCDAMD end after the header load, with no note lookup and no
                        ' call to CallLodrQtFile.
                        If Para = "ODCHK" Then

                        Else

                            If Para = "RCDAMD" Then

                            Else

                                ' A blank NOTA on the order means all five note variables come
                                ' from PARTNAME. Otherwise, the order's own notes are kept and
                                ' only NORC, UORP and PDON are read from PARTNAME.
                                If Trim(MNOTA) = "" Then

                                    MegaPartName()

                                    ' The trailing ";" in Mdb10 ends the Data Source item in the
                                    ' connection string built on the next lines.
                                    Mdb10 = ProdDir + "PARTNAME.MDB;"

                                    Conn10 = New ADODB.Connection
                                    Rs10 = New ADODB.Recordset
                                    Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
                                    ' A server cursor, a table-direct open and the ITMREC index
                                    ' together make the rows follow ITMREC order, which the
                                    ' MoveFirst and MoveNext calls below depend on.
                                    Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                                    SqlString10 = "PARTNAME"
                                    Rs10.Index = "ITMREC"
                                    Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                                    ' RsOp10 is "Y" while Rs10 is open and is set back to "N"
                                    ' after it closes.
                                    RsOp10 = "Y"

                                    ' The table is padded so that the three MoveNext calls below
                                    ' always land on a row. For example, a table with 22 rows gets
                                    ' 3 blank rows added.
                                    While Rs10.RecordCount < 25


                                        Rs10.AddNew()

                                        For I As Integer = 0 To Rs10.Fields.Count - 1
                                            ' 202 is ADO's adVarWChar, so text columns get "" and
                                            ' all other columns get 0, leaving no empty values in
                                            ' a new row.
                                            If Rs10.Fields(I).Type = 202 Then
                                                Rs10.Fields(I).Value = ""
                                            Else
                                                Rs10.Fields(I).Value = 0
                                            End If

                                        Next

                                        ' ITMREC is set from RecordCount + 1 while the new row is
                                        ' still pending, just before Update.
                                        Rs10.Fields("ITMREC").Value = Rs10.RecordCount + 1


                                        Rs10.Update()


                                    End While

                                    ' In ITMREC order, row 1 supplies MNOTA and MNOTB, row 2
                                    ' supplies NORC and MNOTC, row 3 supplies UORP and MNOTD, and
                                    ' row 4 supplies PDON and MNOTE.
                                    Rs10.MoveFirst()

                                    MNOTA = Trim(Rs10.Fields("NOTA").Value)
                                    MNOTB = Trim(Rs10.Fields("NOTB").Value)

                                    Rs10.MoveNext()

                                    NORC = Trim(Rs10.Fields("NOTA").Value)
                                    MNOTC = Trim(Rs10.Fields("NOTB").Value)

                                    Rs10.MoveNext()

                                    UORP = Trim(Rs10.Fields("NOTA").Value)
                                    MNOTD = Trim(Rs10.Fields("NOTB").Value)

                                    Rs10.MoveNext()

                                    PDON = Trim(Rs10.Fields("NOTA").Value)
                                    MNOTE = Trim(Rs10.Fields("NOTB").Value)

                                    Rs10.Close()
                                    Conn10.Close()
                                    RsOp10 = "N"
                                Else

                                    ' This branch opens and pads PARTNAME in the same way as the
                                    ' branch above, but reads only the NOTA column of rows 2 to 4.
                                    MegaPartName()

                                    Mdb10 = ProdDir + "PARTNAME.MDB;"

                                    Conn10 = New ADODB.Connection
                                    Rs10 = New ADODB.Recordset
                                    Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & "Jet OLEDB:Database Password=" & PSWD & ";")
                                    Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                                    SqlString10 = "PARTNAME"
                                    Rs10.Index = "ITMREC"
                                    Rs10.Open(SqlString10, Conn10, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                                    RsOp10 = "Y"

                                    While Rs10.RecordCount < 25


                                        Rs10.AddNew()

                                        For I As Integer = 0 To Rs10.Fields.Count - 1
                                            If Rs10.Fields(I).Type = 202 Then
                                                Rs10.Fields(I).Value = ""
                                            Else
                                                Rs10.Fields(I).Value = 0
                                            End If

                                        Next

                                        Rs10.Fields("ITMREC").Value = Rs10.RecordCount + 1


                                        Rs10.Update()


                                    End While

                                    ' Row 1 is skipped because it would only feed MNOTA and MNOTB,
                                    ' and here the order has already supplied those.
                                    Rs10.MoveFirst()
                                    Rs10.MoveNext()

                                    NORC = Trim(Rs10.Fields("NOTA").Value)

                                    Rs10.MoveNext()

                                    UORP = Trim(Rs10.Fields("NOTA").Value)

                                    Rs10.MoveNext()

                                    PDON = Trim(Rs10.Fields("NOTA").Value)

                                    ' PARTNAME is closed, and RsOp10 cleared, before
                                    ' CallLodrQtFile runs.
                                    Rs10.Close()
                                    Conn10.Close()
                                    RsOp10 = "N"

                                End If

                                ' Reached for every Para value other than the four handled above,
                                ' once the note values are settled.
                                CallLodrQtFile()

                            End If

                        End If

                    End If

                End If

            End If

        End If


        Exit Sub


    End Sub
    ''' <summary>
    ''' Returns at once, so calling it changes no state.
    ''' </summary>
    Sub DoCmbPLodrOperation()

        Exit Sub

    End Sub
    Sub DoPLodrToMatOdr()

        Exit Sub

    End Sub
    Sub SeekFromMatListDirect()

        Exit Sub

    End Sub

    ''' <summary>
    ''' Its only action is the call to ControlHide.
    ''' </summary>
    Sub LodrPrtKind()

        Call ControlHide()

    End Sub

End Class
