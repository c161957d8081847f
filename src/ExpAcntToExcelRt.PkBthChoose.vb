' Chooses which numbered packing-list batch database to open for the current PINO, opens its
' TABLE1 through ADODB and, in costing or payment modes, fills the send date and percentage boxes
' before calling KindChoose. Outside CMB mode it scans OPKDIR for consecutive batch files,
' proposes the last one, and lets the user confirm or type another. CMB mode keeps the caller's
' pktrn and reads from ExpCmbPkDir. State moves between steps and called routines through shared
' fields such as Para, PRTFORM, pktrn, Rs1 and Rs6.
Imports ADODB

Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    Public Sub PkBthChoose()
        If Para <> "CMB" Then
            Dim I As Double
            OPKTRN = 1
            I = 1
            ' The loop stops at the first missing number, so NewPkTrn ends as the last batch in an
            ' unbroken run. With files 1 and 2 present and 3 absent it is 2, and with no file 1 it
            ' is 0; Format "##" gives unpadded numbers.
            Do While I <> 0
                PKNO = Format(I, "##") & PINO
                If Trim(Dir(OPKDIR & PKNO & ".MDB")) <> "" Then
                    NewPkTrn = I
                    I = I + 1
                Else
                    If I = 1 Then
                        NewPkTrn = 0
                    End If
                    I = 0
                End If
            Loop
            ' OPKTRN is fixed at 1, so only NewPkTrn decides. A value of 0 marks a first batch, 1
            ' picks batch 1, and anything higher picks the last existing batch.
            If OPKTRN = 1 And NewPkTrn = 0 Then
                PK1ST = "Y"
            Else
                If OPKTRN = 1 And NewPkTrn = 1 Then
                    PK1ST = "N"
                    pktrn = "1"
                Else
                    PK1ST = "N"
                    If NewPkTrn >= OPKTRN Then
                        pktrn = Format(NewPkTrn, "##")
                    Else
                        pktrn = Format(OPKTRN, "##")
                    End If
                End If
            End If
            If PK1ST <> "Y" Then
                ' With OPKTRN at 1, this checks only batch 1 and calls AdoPkFile if that file is
                ' missing.
                For I = 1 To OPKTRN Step 1
                    PKNO = Format(I, "##") & PINO
                    If Trim(Dir(OPKDIR & PKNO & ".MDB")) = "" Then
                        Me.Text = "系統轉換  " & PINO & " 第  " & I & " 批裝箱單 !!!!!!   "
                        Call AdoPkFile()
                    End If
                Next I
                If PRTFORM = "NOUSE" Then
                    ' pktrn is at least 1 here, so the sum never formats to "1" and the question
                    ' is always asked. A Yes answer (6) moves on to the next batch number.
                    If Trim(Format(CDbl(pktrn) + 1, "##")) <> "1" Then
                        CHK = MsgBox("您確定您第 " & pktrn & " 批的 PACKING LIST 已經做完, 現在要做下一批的 PACKING LIST ! ", MsgBoxStyle.YesNo)
                        If CHK = 6 Then
                            pktrn = Format(CDbl(pktrn) + 1, "##")
                        Else
                            pktrn = Format(CDbl(pktrn), "##")
                        End If
                    Else
                        pktrn = Format(CDbl(pktrn), "##")
                    End If
                Else
                    Message = "系統內定是調第 " & pktrn & " 批, 可於此改別批 !!"
                    DefaultValue = pktrn
                    Title = " PACKING LIST 資料表項目"
                    ' Cancelling or clearing the box leaves pktrn empty, which closes the form
                    ' below.
                    Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    pktrn = Trim(Myvalue)
                End If
            Else
                pktrn = "1"
            End If
        Else
            pktrn = pktrn
        End If
        If Trim(pktrn) = "" Then
            Me.Visible = False
            Close()
            EXPALL.Show()
        Else
            If Para <> "CMB" Then
                ' OrElse keeps CDbl from running on non-numeric text. Only one batch past the last
                ' is accepted: with batches 1-3 on disk, 4 passes but 5 falls back to 3.
                If (Not IsNumeric(pktrn)) OrElse CDbl(pktrn) > NewPkTrn + 1 Or pktrn = "" Then
                    MsgBox("做裝箱單必須一批一批的做, 不要跳過去 ! ")
                    pktrn = Format(NewPkTrn, "##")
                End If
            End If
            PKNO = pktrn & PINO
            TblName = "TABLE1"
            If Para = "NOCMB" Then
                Call AdoPkFile()
                ' The trailing semicolon separates Data Source from the password key appended in
                ' the connection string.
                Mdb1 = OPKDIR & PKNO & ".MDB;"
                SqlString1 = "TABLE1"
            End If
            If Para = "CMB" Then
                If Trim(Dir(ExpCmbPkDir & PKNO & ".MDB")) = "" Then
                    ' CC holds "CMB" only for the duration of this AdoPkFile call.
                    CC = "CMB"
                    Call AdoPkFile()
                    CC = ""
                End If
                Mdb1 = ExpCmbPkDir & PKNO & ".MDB;"
                SqlString1 = "TABLE1"
            End If
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 _
                & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' Setting Index needs a server-side cursor and a table opened directly, which is why
            ' it comes before Open with adCmdTableDirect.
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset,
            LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            If PRTFORM = "NOUSE" Then
            End If
            If PRTFORM = "CAC" Or Para = "PAY" Or Para2 = "IN" Then
                ' An empty batch cannot be costed, so the connections are released and control
                ' returns to EXPALL.
                If Rs1.RecordCount = 0 Then
                    If Para = "NOCMB" Then
                        MsgBox("此批裝箱單目前沒有任何一筆資料 !!!! ")
                    End If
                    If Para = "CMB" Then
                        MsgBox("此批裝箱單目前沒有任何一筆資料 ! 請先做好 [合併作業] 後再來算帳 !! ")
                    End If
                    Call CloseRsConn()
                    Me.Visible = False
                    Close()
                    EXPALL.Show()
                Else
                    PINO2 = PINO
                    Call OpenRs6()
                    Rs6.Requery(-1)
                    Rs6.Index = "PKNO"
                    Rs6.Seek(PKNO, SeekEnum.adSeekFirstEQ)
                    If Not Rs6.EOF Then
                        ' The zero date #12/30/1899# is treated as no send date and shown as
                        ' today. In the same way, an UNPCNT of 0 defaults to 100.
                        If Rs6.Fields("SENDDATE").Value = #12/30/1899# Then
                            Text5(7).Text = Today
                        Else
                            Text5(7).Text = Rs6.Fields("SENDDATE").Value
                        End If
                        If Rs6.Fields("UNPCNT").Value = 0 Then
                            Text5(1).Text = "100"
                        Else
                            Text5(1).Text = Rs6.Fields("UNPCNT").Value
                        End If
                    Else
                        ' If Rs6 has no row for this PKNO, the same defaults are used.
                        Text5(7).Text = Today
                        Text5(1).Text = "100"
                    End If
                    Rs6.Close()
                    Conn6.Close()
                    RsOp6 = "N"
                    Call KindChoose()
                End If
            End If
        End If
    End Sub
End Class
