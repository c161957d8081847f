' Loads an order record from Rs2 into the form, then chooses which packing-list batch to open and
' opens its TABLE1 as Rs1. LodQtRcdSeek seeks the order by the number in TxtNbr0 and copies its
' fields into shared variables and text boxes. It then hands off to PkBthChoose. PkBthChoose
' counts the batch files for PINO that already exist and settles PKTRN by default or by asking the
' user. It opens that batch's database over a Jet connection or through CheckDbConnecting,
' depending on GoVer. For costing or payment it also reads the send date and percentage from Rs6
' and continues in KindChoose.
Imports ADODB

Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Dim OPINO2, PPINO As String
    Dim Message, Title, DefaultValue, Myvalue As Object
    ''' <summary>
    ''' OPKTRN is reset to 1 in PkBthChoose, and NewPkTrn holds how many consecutive batch files
    ''' exist for the PI number.
    ''' </summary>
    Dim OPKTRN, NewPkTrn As Integer
    ''' <summary>
    ''' CHK receives the Yes/No answer in PkBthChoose, and MADD, MTEL, MFAX and MMAIL are emptied
    ''' before it runs.
    ''' </summary>
    Dim CHK, MODR, MADD, MTEL, MFAX, MMAIL As String
    ''' <summary>
    ''' Does nothing unless TxtR1Show is "ODQTRCD", and Rs2 must already be open with an index whose
    ''' key matches the text in TxtNbr0, since Seek needs one.
    ''' </summary>
    Public Sub LodQtRcdSeek()
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                PINO = Trim(Rs2.Fields("PINUMBER").Value)
                OPINO = Trim(PINO)
                OPINO2 = Trim(PINO)  '記錄改好的PI號碼給Pro Form用
                PPINO = Trim(PINO)  '記錄改好的PI號碼給Packing List用
                MODR = Trim(Rs2.Fields("ODRNBR").Value)
                MCSODR = Rs2.Fields("CSODR").Value
                MCSTM = Rs2.Fields("TLE").Value
                MCNTY = Rs2.Fields("COUNTRY").Value   '抓Country名稱
                MQDLR = Rs2.Fields("QDLR").Value
                MQRAT = Rs2.Fields("RATE").Value
                MQRAT = Rs2.Fields("QRAT").Value
                MPUMK = Rs2.Fields("PUMRK").Value    '付款方式
                MPTERM = Rs2.Fields("PTERM").Value   '付款方式條款
                MPFT = Rs2.Fields("QPFT").Value      '詢問單重量單位
                MDCI = Rs2.Fields("AM").Value        '詢問單的金額印上幣別 US$, EUR,...
                MCAC = Rs2.Fields("QCAC").Value      '運費
                MFRT = Rs2.Fields("FREIGHT").Value   '其它的運費
                ' Every null field in the found record is filled and then written back by Update,
                ' so the stored row changes too. Type 202 (variable-length Unicode text) gets an
                ' empty string, type 7 (date) gets today, and any other type gets 0.
                For I As Integer = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(I).Value) Then
                        If Rs2.Fields(I).Type = 202 Then
                            Rs2.Fields(I).Value = ""
                        Else
                            If Rs2.Fields(I).Type = 7 Then
                                Rs2.Fields(I).Value = Today
                            Else
                                Rs2.Fields(I).Value = 0
                            End If
                        End If
                    End If
                Next
                Rs2.Update()
                If Not IsDBNull(Rs2.Fields("PUMRK").Value) Then
                    MPUMK = Rs2.Fields("PUMRK").Value
                Else
                    MPUMK = ""
                End If
                ' 1/1/1900 is handled like a missing date, so either case falls back to today, and
                ' AA keeps the same date as the invoice-date box.
                If Not IsDBNull(Rs2.Fields("ODRDTE").Value) And Rs2.Fields("ODRDTE").Value <> #1/1/1900# Then   'ODRDTE是訂單的接單日期
                    Text80.Text = Rs2.Fields("ODRDTE").Value    '開票日期
                    AA = Rs2.Fields("ODRDTE").Value      '開票日期
                Else
                    Text80.Text = Today()
                    AA = Today
                End If
                If Not IsDBNull(Rs2.Fields("DELDTE").Value) And Rs2.Fields("DELDTE").Value <> #1/1/1900# Then
                    Text81.Text = Rs2.Fields("DELDTE").Value
                Else
                    ' A missing delivery date defaults to 30 days after today, computed through
                    ' OLE Automation day numbers.
                    Text81.Text = Date.FromOADate(Today.ToOADate() + 30)
                End If
                ' Field suffixes run 1 to 10. Shipping marks SHMK1 to SHMK10 go to Text82 to
                ' Text811, and packing marks SDMK1 to SDMK10 go to Text812 to Text821, because I +
                ' 10 is added before the string join.
                For I As Integer = 2 To 11
                    SHMRK = "SHMK" & Format(I - 1, "##")   '出貨時唛頭
                    SDMRK = "SDMK" & Format(I - 1, "##")  '裝箱時唛頭
                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                        Me.Controls("Text8" & I).Text = Rs2.Fields(SHMRK).Value
                    Else
                        Me.Controls("Text8" & I).Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                        Me.Controls("Text8" & I + 10).Text = Rs2.Fields(SDMRK).Value
                    Else
                        Me.Controls("Text8" & I + 10).Text = ""
                    End If
                Next
                ' MCNTY, read from COUNTRY above, is emptied here along with the contact fields
                ' before the batch is chosen.
                MADD = ""
                MTEL = ""
                MFAX = ""
                MMAIL = ""
                MCNTY = ""
                PkBthChoose()
            End If
        End If
    End Sub
    Sub PkBthChoose() '有很多批的Packing List時, 裏面程式要根據使用者給它的PkTrn再來做，以下是透過檢查PkTrn是不是連續以防使用者跳著給號碼的動作
        OPKTRN = 1  '這程式主要作用是系統先檢查ExpPK本月份資料庫底下，是否已經做過Packing List，以防假如不小心按到此程式就一頭栽下去跑了，顯然地就會肇成亂數，
        Dim I As Integer = 1
        ' Probes 1PINO.MDB, 2PINO.MDB and so on in OPKDIR and stops at the first gap, so NewPkTrn
        ' ends as the count of consecutive existing batches. Example: files for batches 1 and 2
        ' but not 3 give 2, and no files give 0.
        Do While I <> 0 '此I是Packing List批數計算
            PKNO = Format(I, "##") & PINO
            If Trim(Dir(OPKDIR & PKNO & ".MDB")) <> "" Then '檢查該PI號碼有做過的Packing List批數
                NewPkTrn = I '而NewPkTrn就是記錄可做的批數, OPKTRN記錄以前做過的批數
                I = I + 1
            Else
                If I = 1 Then NewPkTrn = 0 '1表示ExpPK內已經有一批, 0表示任何一批都無
                I = 0
            End If
        Loop
        ' OPKTRN is 1 here, so NewPkTrn decides. A value of 0 means first batch and 1 selects
        ' batch 1. A value of 2 or more selects the latest existing batch, because NewPkTrn <
        ' OPKTRN is then false.
        If OPKTRN = 1 And NewPkTrn = 0 Then
            PK1ST = "Y" '表示第一批
        ElseIf OPKTRN = 1 And NewPkTrn = 1 Then
            PK1ST = "N" '表示第一批
            PKTRN = "1"
        Else
            PK1ST = "N"
            If NewPkTrn < OPKTRN Then
                PKTRN = Format(OPKTRN, "##")
            Else
                PKTRN = Format(NewPkTrn, "##")
            End If
        End If
        '(如果以前做過的批數OPKTRN大於0(表示做過PACKING LIST了),而且使用者決定不是第一批了) 以下這段表示一批一批地做完其中一批再做下一批,不要一下子抓太多批數使用
        If PK1ST <> "Y" Then
            ' With OPKTRN at 1 this checks only batch 1, creating its file through AdoPkFile if
            ' absent while the form caption shows the conversion.
            For I = 1 To OPKTRN  '以下來檢查使用者自己給的批數是不是正確　--> 表示要檢查OPKTRN, 1 TO OPKTRN 是因為在Packing List中 A1-A19會記錄一批一批上去，
                PKNO = Format(I, "##") & PINO
                If Trim(Dir(OPKDIR & PKNO & ".MDB")) = "" Then
                    Text = "系統轉換  " & PINO & " 第  " & I & " 批裝箱單 !!!!!!   "
                    AdoPkFile()
                End If
            Next
            If PRTFORM = "NOUSE" Then   '表示正在列印 而非動用到Keyin畫面
                ' When printing, PKTRN + 1 is at least 2 here, so the user is asked whether the
                ' current batch is finished. Yes moves to the next number and No keeps it.
                If Trim(Format(CDbl(PKTRN) + 1, "##")) <> "1" Then
                    CHK = MsgBox("您確定您第 " & PKTRN & " 批的 PACKING LIST 已經做完, 現在要做下一批的 PACKING LIST ! ", vbYesNo)
                    If CHK = vbYes Then PKTRN = Format(CDbl(PKTRN) + 1, "##") Else PKTRN = Format(CDbl(PKTRN), "##")
                Else
                    PKTRN = Format(CDbl(PKTRN), "##")
                End If
            Else
                Message = "系統內定是調第 " & PKTRN & " 批, 可於此改別批 !!"
                DefaultValue = PKTRN     ' Set up default value.
                Title = " PACKING LIST 資料表項目"
                ' The box position scales with ScrRate and ScrRate2, and Cancel returns an empty
                ' string.
                Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500)
                PKTRN = Trim(Myvalue)
            End If
        Else
            PKTRN = "1"
        End If
        ' An empty answer is handled as a cancel: the form closes and control returns to EXPALL.
        If Trim(PKTRN) = "" Then
            Me.Close()
            EXPALL.Enabled = True
            EXPALL.Show()
            Exit Sub
        End If
        If IsNumeric(PKTRN) Then PKTRN = Format(CDbl(PKTRN), "##") Else PKTRN = ""
        ' Batches must be made in order, so a non-numeric entry or a number above NewPkTrn + 1
        ' falls back to the last existing batch. Example: with NewPkTrn 2, entering 3 opens new
        ' batch 3 but entering 5 is reset to 2.
        If PKTRN = "" OrElse CDbl(PKTRN) > NewPkTrn + 1 Then
            MsgBox("做裝箱單必須一批一批的做, 不要跳過去 ! ")
            PKTRN = Format(NewPkTrn, "##")
        End If
        PKNO = PKTRN & PINO
        '以下要把AdoPkFile()裏面的及Sub OpDTAB2()裏面的 數著DataBase標示出來才能開啟及建立Table1
        TblName = "TABLE1"
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If Para = "NOCMB" Then   '表示連登 DtaIn.mdb
                AdoPkFile()  '假如第一批的Packing List沒有開檔的話，會做開檔的動作
                ' The trailing semicolon matters because Mdb1 is joined straight into the
                ' connection string before the password part.
                Mdb1 = OPKDIR & PKNO & ".MDB;"
                Sqlstring1 = "TABLE1"
            End If
            If Para = "CMB" Then   'result
                If Trim(Dir(ExpCmbPkDir & PKNO & ".MDB")) = "" Then
                    ' CC is "CMB" only for the duration of this AdoPkFile call and is cleared
                    ' right after.
                    CC = "CMB"
                    AdoPkFile()  '假如第一批的Packing List沒有開檔的話，會做開檔的動作
                    CC = ""
                End If
                Mdb1 = ExpCmbPkDir & PKNO & ".MDB;"
                Sqlstring1 = "TABLE1"
            End If
            Conn1 = New ADODB.Connection
            Rs1 = New ADODB.Recordset
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ' ADO Index and Seek need a server-side cursor on a table opened with
            ' adCmdTableDirect, so these settings precede Open, and RsOp1 marks Rs1 as open.
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(Sqlstring1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        Else
            If Para = "NOCMB" Then
                TempMdb = OPKDIR & PKNO & ".MDB"
                TempsqlStr = "TABLE1"
            End If
            If Para = "CMB" Then   'result
                If Trim(Dir(ExpCmbPkDir & PKNO & ".MDB")) = "" Then
                    CC = "CMB"
                    AdoPkFile()  '假如第一批的Packing List沒有開檔的話，會做開檔的動作
                    CC = ""
                End If
                TempMdb = ExpCmbPkDir & PKNO & ".MDB"
                TempsqlStr = "TABLE1"
            End If
            ' Rs1 is opened on TempConn after CheckDbConnecting, using TempsqlStr set above.
            CheckDbConnecting()
            Rs1 = New ADODB.Recordset
            Rs1.CursorLocation = CursorLocationEnum.adUseServer
            Rs1.Index = "ITMREC"
            Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            If Rs1.Fields.Count <> MPKZ Then '以下因為客戶欄位增加了, 所以原先的packing list要被delete掉,重新再建立過
                AdoPkFile()  '期初的時候,最新Packing List就重新再create一次
                ' After the rebuild, the connection and recordset are opened again so Rs1 reflects
                ' the new table layout.
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = CursorLocationEnum.adUseServer
                Rs1.Index = "ITMREC"
                Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If
        End If
        If PRTFORM = "NOUSE" Then
        End If
        ' For costing, payment or IN mode an empty batch cannot be processed, so connections are
        ' closed and the user is sent back to EXPALL.
        If PRTFORM = "CAC" Or Para = "PAY" Or Para2 = "IN" Then
            If Rs1.RecordCount = 0 Then
                If Para = "NOCMB" Then MsgBox("此批裝箱單目前沒有任何一筆資料 !!!!")
                If Para = "CMB" Then MsgBox("此批裝箱單目前沒有任何一筆資料 ! 請先做好 [合併作業] 後再來算帳 !!")
                CloseRsConn()
                Me.Visible = False
                Me.Close()
                EXPALL.Enabled = True
                EXPALL.Show()
                Exit Sub
            End If
            '以下是要保留給估價單時開立紙張 Pro Form來提價的用法
            PINO2 = PINO  '記錄好PI號碼
            ' Requery comes before the Seek on PKNO so recent changes in Rs6 are seen. A 1/1/1900
            ' send date, a zero percentage or a missing record defaults to today and 100.
            OpenRs6() '產生給PkCustSela相參考
            Rs6.Requery()
            Rs6.Index = "PKNO"
            Rs6.Seek(PKNO, SeekEnum.adSeekFirstEQ)
            If Not Rs6.EOF Then
                If Rs6.Fields("SENDDATE").Value = #1/1/1900# Then
                    Text57.Text = Today()
                Else
                    Text57.Text = Rs6.Fields("SENDDATE").Value
                End If
                If Rs6.Fields("UNPCNT").Value = 0 Then
                    Text51.Text = "100"
                Else
                    Text51.Text = Rs6.Fields("UNPCNT").Value
                End If
            Else
                Text57.Text = Today()
                Text51.Text = "100"
            End If
            Rs6.Close()
            ' Conn6 is closed only outside LOCAL and AZURE modes, and RsOp6 marks Rs6 closed
            ' before KindChoose continues.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
            RsOp6 = "N"
            KindChoose()
        End If
    End Sub
End Class
