' Chooses which numbered packing-list batch database to work on for the current PINO, opens its
' TABLE1 for editing, and, in the accounting modes, fills two form fields before handing control
' to KindChoose. Batch files are found by probing for OPKDIR + batch number + PINO + ".MDB" files
' in sequence; the user then confirms or changes the batch, and the choice is checked so no batch
' is skipped. Results pass through shared form-level state (PKTRN, PKNO, Mdb1, Conn1/Rs1, RsOp1,
' RsOp6) that later routines read.
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    Public Sub PkBthChoose()
        Dim I As Double
        OPKTRN = 1
        '起始, PKTRN =  1,  PK1ST = "Y"
        '      PKTRN =  1,  PK1ST = "N"
        '      PKTRN >  1,  PK1ST = "N" 全部
        I = 1
        ' Probes 1, 2, 3… until a file is missing, so NewPkTrn ends as the last consecutive batch
        ' found. Example: files 1 and 2 exist and 3 does not, so NewPkTrn = 2. If file 1 is
        ' missing, NewPkTrn = 0.
        Do Until I = 0
            PKNO = Format(I, "##") + PINO
            If Trim(Dir(OPKDIR + PKNO + ".MDB")) <> "" Then
                NewPkTrn = CInt(I)
                I = I + 1
            Else
                If I = 1 Then
                    NewPkTrn = 0
                End If
                I = 0
            End If
        Loop
        ' OPKTRN is fixed at 1 above. So NewPkTrn = 0 means first batch (PK1ST "Y"), NewPkTrn = 1
        ' selects batch 1, and any higher value selects NewPkTrn.
        If OPKTRN = 1 And NewPkTrn = 0 Then
            PK1ST = "Y"
        Else
            If OPKTRN = 1 And NewPkTrn = 1 Then
                PK1ST = "N"
                PKTRN = "1"
            Else
                PK1ST = "N"
                If OPKTRN > NewPkTrn Then
                    '可能單號 12 可能單號 13, 取單號13
                    '第 12 批做完可做 第 13 批
                    PKTRN = Format(OPKTRN, "##")
                Else
                    '可能單號 14, 沒做到 第 13 ,現在裝第 14 批
                    '可能單號 13, 剛做完第 12 批,現在來做第 13 批
                    PKTRN = Format(NewPkTrn, "##")
                End If
            End If
        End If

        If PK1ST <> "Y" Then
            ' Creates any batch file from 1 to OPKTRN that does not yet exist, so batch 1 is
            ' present before a later batch is opened.
            For I = 1 To OPKTRN
                PKNO = Format(I, "##") + PINO
                If (Trim(Dir(OPKDIR + PKNO + ".MDB")) = "") Then
                    Text = "系統轉換  " & PINO & " 第  " & I & " 批裝箱單 !!!!!!   "
                    AdoPkFile()
                End If
            Next I

            If PRTFORM = "NOUSE" Then
                '未曾印過箱貼
                If Trim(Format((CDbl(PKTRN) + 1), "##")) <> "1" Then
                    CHK = MsgBox("您確定您第 " & PKTRN & " 批的 PACKING LIST 已經做完, 現在要做下一批的 PACKING LIST ! ", MsgBoxStyle.YesNo)
                    If CHK = vbYes Then
                        PKTRN = Format((CDbl(PKTRN) + 1), "##")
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
                ' If the user cancels, the result is an empty string, which the check below treats
                ' as leaving the form.
                Myvalue = InputBox(Message, Title, DefaultValue, 2500, 2500)
                PKTRN = Trim(Myvalue)
            End If
        Else
            PKTRN = "1"
        End If
        If Trim(PKTRN) = "" Then
            Me.Visible = False
            Me.Close()
            EXPALL.Enabled = True
            EXPALL.Show()
        Else
            ' Non-numeric input, or a batch more than one past the last existing file, is reset to
            ' NewPkTrn. Example: NewPkTrn = 3 and the user enters 5, so batch 3 is used. OrElse
            ' keeps CDbl from running on non-numeric text.
            If (Not IsNumeric(PKTRN)) OrElse (CDbl(PKTRN) > (NewPkTrn + 1)) Or (PKTRN = "") Then
                MsgBox("做裝箱單必須一批一批的做, 不要跳過去 ! ")
                PKTRN = Format(NewPkTrn, "##")
            End If
            ' Format(I, "##") gives "3" or "12" without padding, so this concatenation matches the
            ' file names probed above.
            PKNO = PKTRN & PINO
            TblName = "TABLE1"
            If Para = "NOCMB" Then '非併裝貨
                AdoPkFile()
                Mdb1 = OPKDIR + PKNO + ".MDB;"
                SqlString1 = "TABLE1"
            End If
            If Para = "CMB" Then '併裝貨
                ' Combined shipments live under ExpCmbPkDir. CC is set only around the AdoPkFile
                ' call, so that routine creates the file there.
                If (Trim(Dir(ExpCmbPkDir + PKNO + ".MDB")) = "") Then
                    CC = "CMB"
                    AdoPkFile()
                    CC = ""
                End If
                Mdb1 = ExpCmbPkDir + PKNO + ".MDB;"
                SqlString1 = "TABLE1"
            End If
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            ' Mdb1 already ends with ";", which separates Data Source from the password key.
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" _
                    & Mdb1 & _
                    "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' The index is set before the table-direct open so that the recordset is ordered by
            ' ITMREC.
            Rs1.Index = "ITMREC"
            Rs1.Open(SqlString1, _
                    Conn1, ADODB.CursorTypeEnum.adOpenKeyset, _
                    ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            ' Records that Rs1 and Conn1 are open, so CloseRsConn can release them later.
            RsOp1 = "Y"

            If PRTFORM = "CAC" Or Para = "PAY" Or Para2 = "IN" Then
                If Rs1.RecordCount = 0 Then
                    If Para = "NOCMB" Then
                        MsgBox("此批裝箱單目前沒有任何一筆資料 !!!!")
                    End If
                    If Para = "CMB" Then
                        MsgBox("此批裝箱單目前沒有任何一筆資料 ! 請先做好 [合併作業] 後再來算帳 !!")
                    End If
                    Call CloseRsConn()
                    Me.Visible = False
                    Me.Close()
                    EXPALL.Enabled = True
                    EXPALL.Show()
                Else
                    PINO2 = PINO
                    OpenRs6()
                    Rs6.Requery()
                    Rs6.Index = "PKNO"
                    ' Looks up this batch's row in Rs6 by PKNO. A missing row, or a zero SENDDATE
                    ' or UNPCNT, falls back to today's date and "100".
                    Rs6.Seek(PKNO)
                    If Not Rs6.EOF Then
                        If Rs6.Fields("SENDDATE").Value = 0 Then
                            Text5(7).Text = Today()
                        Else
                            Text5(7).Text = Rs6.Fields("SENDDATE").Value
                        End If
                        If Rs6.Fields("UNPCNT").Value = 0 Then
                            Text5(1).Text = "100"
                        Else
                            Text5(1).Text = Rs6.Fields("UNPCNT").Value
                        End If
                    Else
                        Text5(7).Text = Today()
                        Text5(1).Text = "100"
                    End If
                    ' Rs6 is closed before KindChoose runs, and RsOp6 is reset to match.
                    Rs6.Close()
                    Conn6.Close()
                    RsOp6 = "N"
                    Call KindChoose()
                End If
            End If
        End If
    End Sub
End Class
