' Rebuilds the item list of an invoice file so its rows follow the packing list's P/I sequence. It
' first extends a P/I order table (Rs10, in the packing MDB) with each non-blank P/I number from
' Rs1 that the table lacks, numbering each new one after those already there. It then reopens Rs4
' on the invoice MDB and copies the matching item rows from the source MDB (Rs7) into it, P/I by
' P/I in INORDER order, giving each copied row the next ITMREC. Rs1 and Rs4 must be open on entry;
' Rs4 is left open, while Rs7 and Rs10 are closed at the end.
Imports ADODB

Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' P/I number that names both the invoice MDB for Rs4 and the source MDB for Rs7; it must be
    ''' set before Rs4ChangeToRs7ThenToRs4 runs.
    ''' </summary>
    Dim Cmb1stPino As String

    Sub Rs4ChangeToRs7ThenToRs4()
        Dim I As Integer
        Me.Text = "重新整理 P/I 的順序 !!![11111]"
        '==> 先把 P/K STRU 放到 RS10 (存工作檔) 的 Table1 裡, 其中PINO 在 ExpPkShip-PL 裡找不到的 (即已截單),
        '==> 則一定會放在後面 (無論 Rs1 是以 P/I 的順序排列, 還是 ITMREC 排列)
        '==> 放到 Rs10 的 Table1 後, 再 Index to PIODNB, 先把已 Ship-PL (已截單) 的 P/I 移走, 剩下只是排在後頭的 "未截單" 的 P/I
        '==> 再 Index to INORDER 即是我們所想要的 "未截單" P/I 順序
        '==> 然後把 STRU 的 Table1 加到 P/K File 的 Table1 裡, 至此, 所有的 "未截單" P/I 則是依照 "新" 的順序排列
        Call ExpTableStru.AdoPkPiOrder()

        ' Rs10 is opened table-direct on the packing MDB named by PKNO, so that Seek can use its
        ' PIODNB and INORDER indexes.
        ProSinMdl01.Mdb10 = ProSinMdl01.CmbPkDir & Trim(ExpTableStru.PKNO) & ".MDB;"
        ProSinMdl01.Conn10 = New ConnectionClass
        ProSinMdl01.Rs10 = New Recordset
        ProSinMdl01.Conn10.Open("Provider=" & "microsoft.jet.oledb.4.0; " & "Data " & "Source=" & ProSinMdl01.Mdb10 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs10.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.SqlString10 = "TABLE1"
        ProSinMdl01.Rs10.Index = "PIODNB"
        ProSinMdl01.Rs10.Open((ProSinMdl01.SqlString10), ProSinMdl01.Conn10, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp10 = "Y"


        ProSinMdl01.Rs1.Requery()
        ProSinMdl01.Rs1.Index = "ITMREC"
        ProSinMdl01.Rs1.MoveFirst()
        Do While Not ProSinMdl01.Rs1.EOF
            Me.Text = "重新整理 P/I 的順序 !!![11111]   " & ProSinMdl01.Rs1.Fields("ITMREC").Value
            ExpTableStru.PINO = Trim(ProSinMdl01.Rs1.Fields("PIODNB").Value)
            ' A blank P/I number is skipped and adds nothing to the order table.
            If Trim(ExpTableStru.PINO) = "" Then
            Else
                ' The table is reloaded and re-indexed before every Seek, so a P/I appended on an
                ' earlier pass is found again and is added at most once.
                ProSinMdl01.Rs10.Requery()
                ProSinMdl01.Rs10.Index = "PIODNB"
                ProSinMdl01.Rs10.Seek(ExpTableStru.PINO)
                ' Seek leaves Rs10 at EOF when there is no match. Only then is a row appended,
                ' with text fields (type 202, adVarWChar) set to "" and all others to 0 so none
                ' stays Null.
                If ProSinMdl01.Rs10.EOF Then
                    ProSinMdl01.Rs10.AddNew()
                    For I = 0 To ProSinMdl01.Rs10.Fields.Count - 1
                        If ProSinMdl01.Rs10.Fields(I).Type = 202 Then
                            ProSinMdl01.Rs10.Fields(I).Value = ""
                        Else
                            ProSinMdl01.Rs10.Fields(I).Value = 0
                        End If
                    Next
                    ' Example: with 3 rows already present, the new P/I gets INORDER 4, so new P/I
                    ' follow the existing ones in Rs1's ITMREC order.
                    ProSinMdl01.Rs10.Fields("INORDER").Value = ProSinMdl01.Rs10.RecordCount + 1
                    ProSinMdl01.Rs10.Fields("PIODNB").Value = ExpTableStru.PINO
                    ProSinMdl01.Rs10.Update()
                End If
            End If
            ProSinMdl01.Rs1.MoveNext()
        Loop

        ' Rs4 must already be open here. It is closed so it can be reopened on the invoice file
        ' chosen below.
        ProSinMdl01.Rs4.Close()
        ProSinMdl01.Conn4.Close()
        ProSinMdl01.RsOp4 = "N"


        ExpTableStru.PINO = Cmb1stPino
        ' PIQT "CMB" selects the combined-invoice folders for Rs4 here and for Rs7 below.
        ' Otherwise the invoice path gains the PKTRN prefix. AdoInFile runs only when FALST is
        ' "Y".
        If ExpTableStru.PIQT = "CMB" Then
            ProSinMdl01.CC = "CMB"
            ProSinMdl01.CC1 = ""
            ExpTableStru.TblName = "TABLE1"
            If ExpTableStru.FALST = "Y" Then
                ExpOdrToHistory.AdoInFile()
            End If
            ProSinMdl01.CC = ""
            ProSinMdl01.Mdb4 = ProSinMdl01.ExpCmbInvDir & ExpTableStru.PINO & ".MDB;"
        Else
            ProSinMdl01.CC = ""
            ProSinMdl01.CC1 = ""
            ExpTableStru.TblName = "TABLE1"
            If ExpTableStru.FALST = "Y" Then
                ExpOdrToHistory.AdoInFile()
            End If
            ProSinMdl01.Mdb4 = ProSinMdl01.ExpInvDir & ExpTableStru.PKTRN & ExpTableStru.PINO & ".MDB;"
        End If


        ProSinMdl01.Conn4 = New ConnectionClass
        ProSinMdl01.Rs4 = New Recordset
        ProSinMdl01.Conn4.Open("Provider=" & "microsoft.jet.oledb.4.0; " & "Data " & "Source=" & ProSinMdl01.Mdb4 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs4.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.Rs4.Index = "ITMREC"
        ProSinMdl01.SqlString4 = "TABLE1"
        ProSinMdl01.Rs4.Open((ProSinMdl01.SqlString4), ProSinMdl01.Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp4 = "Y"

        ExpTableStru.PINO = Cmb1stPino
        If ExpTableStru.PIQT = "CMB" Then
            ProSinMdl01.Mdb7 = ProSinMdl01.CmbInvDir & ExpTableStru.PINO & ".MDB;"
        Else
            ProSinMdl01.Mdb7 = ProSinMdl01.StTemInvDir & ExpTableStru.PINO & ".MDB;"
        End If
        ExpTableStru.TblName = "TABLE1"
        ExpTableStru.TblNameA = "TABLE1"

        ProSinMdl01.Conn7 = New ConnectionClass
        ProSinMdl01.Rs7 = New Recordset
        ProSinMdl01.Conn7.Open("Provider=" & "microsoft.jet.oledb.4.0; " & "Data " & "Source=" & ProSinMdl01.Mdb7 & "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ProSinMdl01.Rs7.CursorLocation = CursorLocationEnum.adUseServer
        ProSinMdl01.Rs7.Index = "PINOSRCN"
        ProSinMdl01.SqlString7 = "TABLE1"
        ProSinMdl01.Rs7.Open((ProSinMdl01.SqlString7), ProSinMdl01.Conn7, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ProSinMdl01.RsOp7 = "Y"

        Me.Text = "重新整理 P/I 的順序 !!![22222]"
        ProSinMdl01.Rs10.Requery()
        ProSinMdl01.Rs10.Index = "INORDER"
        ProSinMdl01.Rs10.MoveFirst()
        ExpTableStru.PINO = Trim(ProSinMdl01.Rs10.Fields("PIODNB").Value)
        ProSinMdl01.Rs10.MoveFirst()
        ' Seek puts Rs7 on the first row of the current P/I under PINOSRCN, and rows are copied
        ' for as long as PINO still matches.
        Do While Not ProSinMdl01.Rs10.EOF
            ExpTableStru.PINO2 = ProSinMdl01.Rs10.Fields("PIODNB").Value
            ProSinMdl01.Rs7.Requery()
            ProSinMdl01.Rs7.Index = "PINOSRCN"
            ProSinMdl01.Rs7.Seek(ExpTableStru.PINO2)
            Do While Not ProSinMdl01.Rs7.EOF
                If ProSinMdl01.Rs7.Fields("PINO").Value = ExpTableStru.PINO2 Then
                    ProSinMdl01.Rs4.AddNew()
                    ' Example: if Rs4 holds 5 rows, the next copied row gets ITMREC 6, so
                    ' numbering follows P/I order and then Rs7's index order.
                    ProSinMdl01.Rs4.Fields("ITMREC").Value = ProSinMdl01.Rs4.RecordCount + 1
                    ' The copy is by position from index 1 and field 0 is not copied, so both
                    ' tables need the same column layout.
                    For I = 1 To ProSinMdl01.Rs4.Fields.Count - 1
                        ProSinMdl01.Rs4.Fields(I).Value = ProSinMdl01.Rs7.Fields(I).Value
                    Next
                    ProSinMdl01.Rs4.Update()
                    ProSinMdl01.Rs7.MoveNext()
                Else
                    ' MoveLast followed by MoveNext forces EOF, which ends the inner loop at the
                    ' first row of another P/I.
                    ProSinMdl01.Rs7.MoveLast()
                    ProSinMdl01.Rs7.MoveNext()
                End If
            Loop
            ProSinMdl01.Rs10.MoveNext()
        Loop

        ' The RsOp flags are set to "N" as each recordset closes; Rs4 stays open and its flag
        ' stays "Y".
        ProSinMdl01.Rs7.Close()
        ProSinMdl01.Conn7.Close()
        ProSinMdl01.RsOp7 = "N"

        ProSinMdl01.Rs10.Close()
        ProSinMdl01.Conn10.Close()
        ProSinMdl01.RsOp10 = "N"
    End Sub
End Class
