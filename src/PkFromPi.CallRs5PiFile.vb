' Opens the current P/I's password-protected Jet database through ADO and walks every row of
' TABLE1 in FCTY index order, rewriting each row in place. Null fields are filled with an empty
' string or zero. The quantity left after BQ01 through BQ10 is stored in BQ20 and split into whole
' QNTY units in BQ19 and a remainder in BQ18. A negative BQ value stops the scan with a warning
' and sets WrongQty. Rs5NoStdPk becomes "Y" when any row has a zero QNTY, PACK, NW or GW.
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    Dim NowIndexRs5, Rs5NoStdPk As Object
    Sub CallRs5PiFile()
        '== ADODC5 
        '== ADO設定
        Call ExpTableStru.AdoPiFile() ' P/I的TABLE欄位
        ' Mdb5 ends with a semicolon so it can be joined directly to the password clause in the
        ' connection string below.
        Mdb5 = OPIDIR & PINO & ".MDB;"
        SqlString5 = "TABLE1"
        Conn5 = New ADODB.ConnectionClass
        Rs5 = New ADODB.RecordsetClass
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs5.CursorLocation = 2
        ' The ADO Index property only takes effect on a server-side cursor (CursorLocation 2)
        ' opened table-direct (option 512 below), so both settings must stay for rows to come in
        ' FCTY order.
        Rs5.Index = "FCTY"
        Rs5.Open(SqlString5, Conn5, 1, 3, 512)
        RsOp5 = "Y"
        NowIndexRs5 = "FCTY"
        Rs5NoStdPk = ""
        ' An empty table skips MoveFirst and the loop entirely.
        If Not (Rs5.BOF And Rs5.EOF) Then Rs5.MoveFirst()
        Do While Not Rs5.EOF
            For I As Integer = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(I).Value) Then
                    ' Each filled field is saved at once so the quantity arithmetic below never
                    ' meets DBNull.
                    If Rs5.Fields(I).Type = 202 Then
                        ' 202 是 ADODB.DataTypeEnum.adVarWChar
                        Rs5.Fields(I).Value = ""
                    Else
                        Rs5.Fields(I).Value = 0
                    End If
                    Rs5.Update()
                End If
            Next
            '== 2015/03/28 增加檢查點 如果出貨數量為負數就警告
            If Rs5.Fields("BQ01").Value < 0 Or Rs5.Fields("BQ02").Value < 0 Or Rs5.Fields("BQ03").Value < 0 Or
               Rs5.Fields("BQ04").Value < 0 Or Rs5.Fields("BQ05").Value < 0 Or Rs5.Fields("BQ06").Value < 0 Or
               Rs5.Fields("BQ07").Value < 0 Or Rs5.Fields("BQ08").Value < 0 Or Rs5.Fields("BQ09").Value < 0 Or
               Rs5.Fields("BQ10").Value < 0 Then
                MsgBox("這個項目的出貨數量有問題 " & PINO & " 第 " & RECN & " 筆 !! 請去[訂單狀況查詢] 將這張 P/I 重整一次再來輸入 !!")
                WrongQty = "Y"
                ' Leaving here skips the Update for this row, so earlier rows keep their changes
                ' and later rows are untouched.
                Exit Sub
            End If
            ' Example: QTY 100, BQ01 30, BQ02 20, other BQs 0, gives 50 in BQ20; if shipments
            ' reach or pass QTY, BQ20 is 0.
            If Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                Rs5.Fields("BQ20").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value
                Rs5.Fields("MEMK").Value = ""
            Else
                Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("MEMK").Value = ""
            End If
            If Rs5.Fields("QNTY").Value > 0 And Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value > 0 Then
                ' With QNTY 12 and 50 remaining, BQ19 = Int(50/12) = 4 and BQ18 = 50 - 12*4 = 2;
                ' when QNTY is 0 or nothing remains, both keep their stored values.
                Rs5.Fields("BQ19").Value = Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
                Rs5.Fields("BQ18").Value = Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value - Rs5.Fields("QNTY").Value * Int((Rs5.Fields("QTY").Value - Rs5.Fields("BQ01").Value - Rs5.Fields("BQ02").Value - Rs5.Fields("BQ03").Value - Rs5.Fields("BQ04").Value - Rs5.Fields("BQ05").Value - Rs5.Fields("BQ06").Value - Rs5.Fields("BQ07").Value - Rs5.Fields("BQ08").Value - Rs5.Fields("BQ09").Value - Rs5.Fields("BQ10").Value) / Rs5.Fields("QNTY").Value)
            End If
            ' Once set to "Y", the flag stays set for the remaining rows.
            If Rs5.Fields("QNTY").Value = 0 Or Rs5.Fields("PACK").Value = 0 Or Rs5.Fields("NW").Value = 0 Or Rs5.Fields("GW").Value = 0 Then Rs5NoStdPk = "Y"
            Rs5.Update()
            Rs5.MoveNext()
        Loop
    End Sub

End Class
