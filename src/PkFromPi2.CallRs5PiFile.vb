' Opens the Jet database for the current P/I (path from OPIDIR and PINO, password PSWD) and walks
' TABLE1 in ITMREC index order. For each record it replaces nulls, stops the whole run with
' WrongQty = "Y" if any shipped quantity BQ01–BQ10 is negative, and stores the unshipped remainder
' in BQ20. When QNTY is positive it also splits that remainder into BQ19 and BQ18. Rs5NoStdPk is
' set when a record has a zero packing figure. Conn5 and Rs5 are left open for later callers.
Imports System.IO
Imports ADODB
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.BasicFun01
Imports PELNEREX.ExpTableStru


Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Public Sub CallRs5PiFile()
        Call ExpTableStru.AdoPiFile()   '開啟 ADODB.Recordset Rs5,Conn5 的 P/I FILE
        ' Mdb5 ends in ";", so the password clause can be appended directly after it in the
        ' connection string.
        Mdb5 = OPIDIR & PINO & ".MDB;"
        SqlString5 = "TABLE1"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        ' Setting Index needs a server-side cursor and a table-direct open (512). Mode 1 is a
        ' keyset cursor and mode 3 is optimistic locking, so Update can write back.
        Rs5.CursorLocation = CursorLocationEnum.adUseServer : Rs5.Index = "ITMREC"
        Rs5.Open(SqlString5, Conn5, 1, 3, 512)
        '512 ADODB.CommandTypeEnum.adCmdTableDirect
        RsOp5 = "Y"
        ' Rs5NoStdPk is cleared here so that only this pass decides it. Once set to "Y", it stays
        ' "Y" for the rest of the loop.
        NowIndexRs5 = "ITMREC" : Rs5NoStdPk = ""
        ' Calling MoveFirst on an empty recordset would raise an error. With no records, the loop
        ' below simply never runs.
        If Not (Rs5.BOF And Rs5.EOF) Then Rs5.MoveFirst()
        Do While Not Rs5.EOF

            For I4 As Integer = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(I4).Value) = True Then
                    ' Type 202 is adVarWChar. Text fields get "" and all others get 0, so the
                    ' arithmetic below never meets DBNull.
                    If Rs5.Fields(I4).Type = 202 Then
                        Rs5.Fields(I4).Value = ""
                    Else
                        Rs5.Fields(I4).Value = 0
                    End If
                    Rs5.Update()
                End If
            Next I4

            ' This exits mid-loop. Records already processed keep their updates, and the
            ' connection stays open.
            If Rs5.Fields("BQ01").Value < 0 Or Rs5.Fields("BQ02").Value < 0 Or Rs5.Fields("BQ03").Value < 0 Or _
                Rs5.Fields("BQ04").Value < 0 Or Rs5.Fields("BQ05").Value < 0 Or Rs5.Fields("BQ06").Value < 0 Or _
                  Rs5.Fields("BQ07").Value < 0 Or Rs5.Fields("BQ08").Value < 0 Or Rs5.Fields("BQ09").Value < 0 Or _
                         Rs5.Fields("BQ10").Value < 0 Then
                MsgBox("這個項目的出貨數量有問題 " & PINO & " 第 " & RECN & " 筆 !! 請去[訂單狀況查詢] 將這張 P/I 重整一次再來輸入 !!")
                WrongQty = "Y" : Exit Sub
            End If

            ' The remainder is QTY minus BQ01–BQ10. Only a positive remainder is stored in BQ20;
            ' otherwise BQ20 is 0. MEMK is cleared either way.
            If Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value _
                - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value _
                  - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                Rs5.Fields("BQ20").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value _
                    - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value _
                    - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value _
                    - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                Rs5.Fields("MEMK").Value = ""
            Else
                Rs5.Fields("BQ20").Value = 0 : Rs5.Fields("MEMK").Value = ""
            End If

            ' The QNTY > 0 test avoids dividing by zero. For example, QTY 100, shipped 30, QNTY 12
            ' gives a remainder of 70, BQ19 = Int(70/12) = 5 and BQ18 = 70 − 60 = 10. If the test
            ' fails, BQ19 and BQ18 keep their old values.
            If Rs5.Fields("QNTY").Value > 0 And Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value _
                - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value _
                  - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                Rs5.Fields("BQ19").Value = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value _
                                            - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value _
                                            - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                Rs5.Fields("BQ18").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value _
                                            - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value _
                                            - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value _
                                            - (Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value _
                                            - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value _
                                            - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value))
            End If

            If Rs5.Fields("QNTY").Value = 0 Or Rs5.Fields("PACK").Value = 0 Or Rs5.Fields("NW").Value = 0 Or Rs5.Fields("GW").Value = 0 Then Rs5NoStdPk = "Y"
            ' Commits this record's BQ20, MEMK, BQ19 and BQ18 before moving on.
            Rs5.Update()
            Rs5.MoveNext()
        Loop

    End Sub

End Class
