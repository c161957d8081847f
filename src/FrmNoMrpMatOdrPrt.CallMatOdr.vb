' Copies material-order rows from a temporary order database into two per-order Access databases,
' one in the CH order folder and one in the TW order folder, then reopens Rs1 on one of those
' copies. CallMatOdr opens three keyset, optimistic-lock recordsets on TABLE1 through the ITMREC
' index and walks the temporary one. Each row is upserted by its ITMREC key into the TW file when
' MAMK is "2", and into the CH file otherwise. The RsOp flags record which recordsets are open,
' and Rs1 is left open for later code. DGd1_MouseClick loads a key from the clicked grid row and
' runs the matching lookup.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ProStartMdl01
Imports PELNEREX.ExpTableStru
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    Public Sub CallMatOdr()
        PINO = Trim(MAODR)
        AllMatOdrFile()
        ' Mdb1 ends with ";", so joining it straight into the connection string ends the Data
        ' Source part before the password part.
        Mdb1 = MrpTempDir & MAODR & ".MDB;"
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD & ";", , , -1)
        Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        ' ChOrTwMdb is set before each existence check, so it holds the value for that folder if
        ' AllMatOdrFile runs.
        ChOrTwMdb = "CH"
        If Trim(Dir(LfaChOdrDir & MAODR & ".MDB")) = "" Then
            AllMatOdrFile()
        End If
        Mdb9 = LfaChOdrDir & MAODR & ".MDB;"
        SqlString9 = "TABLE1"
        Conn9 = New ADODB.Connection
        Rs9 = New ADODB.Recordset
        Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & " Jet OLEDB:Database Password=" & PSWD & ";", , , -1)
        Rs9.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs9.Index = "ITMREC"
        Rs9.Open(SqlString9, Conn9, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp9 = "Y"
        ChOrTwMdb = "TW"
        If Trim(Dir(LfaTwOdrDir & MAODR & ".MDB")) = "" Then
            AllMatOdrFile()
        End If
        Mdb10 = LfaTwOdrDir & MAODR & ".MDB;"
        SqlString10 = "TABLE1"
        Conn10 = New ADODB.Connection
        Rs10 = New ADODB.Recordset
        Conn10.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb10 & " Jet OLEDB:Database Password=" & PSWD & ";", , , -1)
        Rs10.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs10.Index = "ITMREC"
        Rs10.Open(SqlString10, Conn10, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp10 = "Y"

        Rs1.MoveFirst()
        ' Rows with a blank SFCTY or SFCTY "A000" are skipped. For example, SFCTY "B100" with MAMK
        ' "2" goes to the TW copy, and with MAMK "1" it goes to the CH copy.
        Do While Rs1.EOF = False
            If Trim(Rs1.Fields("SFCTY").Value) <> "" And Trim(Rs1.Fields("SFCTY").Value) <> "A000" Then
                If Trim(Rs1.Fields("MAMK").Value) = "2" Then
                    ' After the requery the index is set again before Seek, because Seek on a
                    ' table-direct recordset needs an active index. EOF after Seek means no row
                    ' has this ITMREC.
                    Rs10.Requery()
                    Rs10.Index = "ITMREC"
                    Rs10.Seek(Rs1.Fields("ITMREC").Value)
                    If Rs10.EOF = True Then
                        ' The new row is first saved with every field filled: "" for type 202
                        ' (adVarWChar) and 0 for any other type. It is then overwritten with the
                        ' source values and saved again.
                        Rs10.AddNew()
                        For x = 0 To Rs10.Fields.Count - 1
                            If Rs10.Fields(x).Type = 202 Then
                                Rs10.Fields(x).Value = ""
                            Else
                                Rs10.Fields(x).Value = 0
                            End If
                        Next
                        Rs10.Update()
                        For c = 0 To Rs1.Fields.Count - 1
                            ' Fields are copied by position, so the target table needs at least as
                            ' many columns as TABLE1 in the source, in the same order.
                            Rs10.Fields(c).Value = Rs1.Fields(c).Value
                        Next
                        Rs10.Update()
                    Else
                        ' On an existing row, null fields are set to "" or 0 and saved first.
                        ' Every source column then replaces the stored values.
                        For x = 0 To Rs10.Fields.Count - 1
                            If IsDBNull(Rs10.Fields(x).Value) = True Then
                                If Rs10.Fields(x).Type = 202 Then
                                    Rs10.Fields(x).Value = ""
                                Else
                                    Rs10.Fields(x).Value = 0
                                End If
                            End If
                        Next
                        Rs10.Update()
                        For c = 0 To Rs1.Fields.Count - 1
                            Rs10.Fields(c).Value = Rs1.Fields(c).Value
                        Next
                        Rs10.Update()
                    End If
                Else
                    ' This branch is the same upsert as the TW branch, but it writes to the CH
                    ' copy for every MAMK value other than "2".
                    Rs9.Requery()
                    Rs9.Index = "ITMREC"
                    Rs9.Seek(Rs1.Fields("ITMREC").Value)
                    If Rs9.EOF = True Then
                        Rs9.AddNew()
                        For x = 0 To Rs9.Fields.Count - 1
                            If Rs9.Fields(x).Type = 202 Then
                                Rs9.Fields(x).Value = ""
                            Else
                                Rs9.Fields(x).Value = 0
                            End If
                        Next
                        Rs9.Update()
                        For c = 0 To Rs1.Fields.Count - 1
                            Rs9.Fields(c).Value = Rs1.Fields(c).Value
                        Next
                        Rs9.Update()
                    Else
                        For x = 0 To Rs9.Fields.Count - 1
                            If IsDBNull(Rs9.Fields(x).Value) = True Then
                                If Rs9.Fields(x).Type = 202 Then
                                    Rs9.Fields(x).Value = ""
                                Else
                                    Rs9.Fields(x).Value = 0
                                End If
                            End If
                        Next
                        Rs9.Update()
                        For c = 0 To Rs1.Fields.Count - 1
                            Rs9.Fields(c).Value = Rs1.Fields(c).Value
                        Next
                        Rs9.Update()
                    End If
                End If
            End If
            Rs1.MoveNext()
        Loop
        ' All three recordsets are closed, and each RsOp flag is set to "N" so it matches the
        ' closed state.
        Rs1.Close()
        Conn1.Close()
        RsOp1 = "N"
        Rs9.Close()
        Conn9.Close()
        RsOp9 = "N"
        Rs10.Close()
        Conn10.Close()
        RsOp10 = "N"
        ' Rs1 is reopened on the TW copy when ChOrTw is "TW" and on the CH copy otherwise, with
        ' ChOrTwMdb set to match. It stays open with RsOp1 "Y" when the method returns.
        If ChOrTw = "TW" Then
            ChOrTwMdb = "TW"
            Mdb1 = LfaTwOdrDir & MAODR & ".MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD & ";", , , -1)
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        Else
            ChOrTwMdb = "CH"
            Mdb1 = LfaChOdrDir & MAODR & ".MDB;"
            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & " Jet OLEDB:Database Password=" & PSWD & ";", , , -1)
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        End If
    End Sub
    Private Sub DGd1_MouseClick(sender As Object, e As MouseEventArgs) Handles DGd1.MouseClick
        ' The column used depends on the mode in TxtR1Show. In ODQTRCD mode it reads column 0, and
        ' in the three order modes it reads column 1. The chosen value goes into TxtNbr(0) before
        ' the lookup runs, so the lookup works on the clicked row's key.
        If TxtR1Show = "ODQTRCD" Then
            TxtNbr(0).Text = DGd1(0, DGd1.CurrentRow.Index).Value
            LodQtRcdSeek()
        End If
        If TxtR1Show = "MATODR" Or TxtR1Show = "PLODR" Or TxtR1Show = "PMODR" Then
            TxtNbr(0).Text = DGd1(1, DGd1.CurrentRow.Index).Value
            PlMaOdrItemSeek()
        End If
    End Sub
End Class
