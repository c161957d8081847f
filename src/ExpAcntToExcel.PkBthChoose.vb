' Works out which numbered packing-list batch of the current PINO to open, opens that batch's Jet
' database table, and fills two form fields from a second recordset before handing off to
' KindChoose. Outside the CMB mode it numbers batches by probing OPKDIR for existing files,
' rebuilds missing earlier batch files with AdoPkFile, and lets the user confirm or pick a batch.
' In CMB mode it keeps PKTRN as already set and uses ExpCmbPkDir. Rs1 and Conn1 are left open with
' RsOp1 = "Y" for later code, while Rs6 and Conn6 are closed here.
Imports ADODB
Imports PELNEREX.ExpModule1
Imports PELNEREX.ExpTableStru
Imports PELNEREX.ProSinMdl01

Partial Public Class ExpAcntToExcel
    Inherits Form

    Public Sub PkBthChoose()
        If Para <> "CMB" Then
            OPKTRN = 1
            Dim i As Double = 1
            ' Probes batch files 1, 2, 3… until one is missing, so NewPkTrn ends as the last
            ' consecutive existing batch, or 0 when batch 1 is absent. For example, with files 1
            ' and 2 present and 3 missing, NewPkTrn is 2.
            Do Until i = 0
                PKNO = Format(i, "##") + PINO
                If Trim(Dir(OPKDIR & PKNO & ".MDB")) <> "" Then
                    NewPkTrn = i
                    i = i + 1
                Else
                    If i = 1 Then
                        NewPkTrn = 0
                    End If
                    i = 0
                End If
            Loop
            ' OPKTRN is 1 here, so the last branch picks NewPkTrn whenever it is 2 or more.
            If OPKTRN = 1 And NewPkTrn = 0 Then
                PK1ST = "Y"
            ElseIf OPKTRN = 1 And NewPkTrn = 1 Then
                PK1ST = "N"
                PKTRN = "1"
            Else
                PK1ST = "N"
                If NewPkTrn >= OPKTRN Then
                    PKTRN = Format(NewPkTrn, "##")
                Else
                    PKTRN = Format(OPKTRN, "##")
                End If
            End If
            If PK1ST <> "Y" Then
                ' Recreates any missing batch file up to OPKTRN before a batch is chosen.
                For i = 1 To OPKTRN
                    PKNO = Format(i, "##") + PINO
                    If Trim(Dir(OPKDIR & PKNO & ".MDB")) = "" Then
                        Text = "系統轉換  " + PINO + " 第  " + CStr(i) + " 批裝箱單 !!!!!!   "
                        AdoPkFile()
                    End If
                Next i
                If PRTFORM = "NOUSE" Then
                    If Trim(Format(CDbl(PKTRN) + 1, "##")) <> "1" Then
                        CHK = MsgBox("您確定您第 " & PKTRN & " 批的 PACKING LIST 已經做完, 現在要做下一批的 PACKING LIST ! ", MsgBoxStyle.YesNo)
                        ' A result of 6 is the Yes button, which moves on to the next batch
                        ' number.
                        If CDbl(CHK) = 6 Then
                            PKTRN = Format(CDbl(PKTRN) + 1, "##")
                        Else
                            PKTRN = Format(CDbl(PKTRN), "##")
                        End If
                    Else
                        PKTRN = Format(CDbl(PKTRN), "##")
                    End If
                Else
                    Message = "系統內定是調第 " & PKTRN & " 批, 可於此改別批 !!"
                    DefaultValue = PKTRN
                    Title = " PACKING LIST 資料表項目"
                    ' Cancelling the input box leaves PKTRN empty, which the check below treats as
                    ' backing out of the form.
                    Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                    PKTRN = Trim(Myvalue)
                End If
            Else
                PKTRN = "1"
            End If
        Else
            PKTRN = PKTRN
        End If
        If Trim(PKTRN) = "" Then
            Me.Visible = False
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If
        If Para <> "CMB" Then
            If IsNumeric(PKTRN) Then PKTRN = Format(CDbl(PKTRN), "##") Else PKTRN = ""
            ' Batches must be done in order. With NewPkTrn = 2, an entry of 5 is rejected and
            ' reset to 2, while 3 is accepted as the next batch.
            If PKTRN = "" OrElse CDbl(PKTRN) > NewPkTrn + 1 Then
                MsgBox("做裝箱單必須一批一批的做, 不要跳過去 ! ")
                PKTRN = Format(NewPkTrn, "##")
            End If
        End If
        PKNO = PKTRN & PINO
        TblName = "TABLE1"
        If Para = "NOCMB" Then
            AdoPkFile()
            Mdb1 = OPKDIR & PKNO & ".MDB;"
            SqlString1 = "TABLE1"
        End If
        If Para = "CMB" Then
            If Trim(Dir(ExpCmbPkDir & PKNO & ".MDB")) = "" Then
                CC = "CMB"
                AdoPkFile()
                CC = ""
            End If
            Mdb1 = ExpCmbPkDir & PKNO & ".MDB;"
            SqlString1 = "TABLE1"
        End If
        Conn1 = New ADODB.Connection()
        Rs1 = New ADODB.Recordset()
        ' Mdb1 already ends in ";", so the password clause follows it directly.
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 + "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        ' The index is set before the table-direct open on a server cursor, so later code can look
        ' up rows by ITMREC.
        Rs1.Index = "ITMREC"
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
        ' For these modes an empty batch cannot be processed, so the connection is closed and
        ' control returns to EXPALL.
        If PRTFORM = "CAC" Or Para = "PAY" Or Para2 = "IN" Then
            If Rs1.RecordCount = 0 Then
                If Para = "NOCMB" Then
                    MsgBox("此批裝箱單目前沒有任何一筆資料 !!!! ")
                End If
                If Para = "CMB" Then
                    MsgBox("此批裝箱單目前沒有任何一筆資料 ! 請先做好 [合併作業] 後再來算帳 !! ")
                End If
                CloseRsConn()
                Me.Visible = False
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If
        End If
        PINO2 = PINO
        OpenRs6()
        Rs6.Requery()
        Rs6.Index = "PKNO"
        Rs6.Seek(PKNO)
        If Rs6.EOF = False Then
            ' A SENDDATE of 1/1/1900 counts as unset and is shown as today's date.
            If Rs6.Fields("SENDDATE").Value = #1/1/1900# Then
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
            Text5(7).Text = Today
            Text5(1).Text = "100"
        End If
        ' Rs6 is used only for these defaults, so it is closed here, unlike Rs1.
        Rs6.Close()
        Conn6.Close()
        RsOp6 = "N"
        KindChoose()

    End Sub
End Class
