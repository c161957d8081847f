' Loads a quote record by the number typed into the form, copies its values into shared variables
' and text boxes, then picks a packing-list batch and opens that batch's TABLE1. LodQtRcdSeek
' seeks Rs2, fills null fields, reads values and dates, then hands over to PkBthChoose.
' PkBthChoose probes numbered .MDB files for the PI number to find the last existing batch. It
' then lets the user confirm or pick a batch, allowing at most one past that last batch, and opens
' Rs1 on ITMREC. In costing, payment or import modes it then reads the send date and percentage
' from Rs6 and calls KindChoose, or returns to EXPALL when the batch has no rows.
Imports System
Imports ADODB
Imports System.Data.OleDb
Imports System.Math
Imports System.ComponentModel

Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Trimmed PI number kept when the quote record is loaded.
    ''' </summary>
    Private OPINO2 As String
    ''' <summary>
    ''' Prompt text, caption, default and reply of the InputBox used to pick a batch.
    ''' </summary>
    Private Message, Title, DefaultValue, Myvalue As Object
    ''' <summary>
    ''' OPKTRN is set to 1 on every PkBthChoose call; NewPkTrn holds the highest consecutively
    ''' numbered batch file found, or 0 when none exists.
    ''' </summary>
    Dim OPKTRN, NewPkTrn As Integer
    Dim CHK As String
    Dim MODR As String
    Dim MADD As String
    Dim MTEL As String
    Dim MFAX As String
    Dim MMAIL As String

    ''' <summary>
    ''' Seek uses Rs2's current index, so Rs2 must already be open on an index keyed by the quote
    ''' number typed in TxtNbr0.
    ''' </summary>
    Public Sub LodQtRcdSeek()
        Dim I As Integer
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(TxtNbr0.Text, SeekEnum.adSeekFirstEQ)
            If Rs2.EOF = True Then
                MsgBox("NOT FOUND !!")
            Else
                ' Every null field is overwritten with a default and saved back to the quote
                ' record by Update. Text fields get an empty string, date fields get today, and
                ' all other fields get zero.
                For I = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(I).Value) Then
                        If Rs2.Fields(I).Type = DataTypeEnum.adVarWChar Then
                            Rs2.Fields(I).Value = ""
                        Else
                            If Rs2.Fields(I).Type = DataTypeEnum.adDate Then
                                Rs2.Fields(I).Value = Today
                            Else
                                Rs2.Fields(I).Value = 0
                            End If
                        End If
                    End If
                Next
                Rs2.Update()
                ' Read after the null fill and Update, so an empty column gives its default, not DBNull.
                PINO = Trim(Rs2.Fields("PINUMBER").Value) : OPINO = Trim(PINO) : OPINO2 = Trim(PINO) : PPINO = Trim(PINO)
                MODR = Trim(Rs2.Fields("ODRNBR").Value)
                MCSODR = Rs2.Fields("CSODR").Value
                MCSTM = Rs2.Fields("TLE").Value
                MCNTY = Rs2.Fields("COUNTRY").Value
                MQDLR = Rs2.Fields("QDLR").Value
                MQRAT = Rs2.Fields("RATE").Value : MQRAT = Rs2.Fields("QRAT").Value
                MPUMK = Rs2.Fields("PUMRK").Value
                MPTERM = Rs2.Fields("PTERM").Value : MPFT = Rs2.Fields("QPFT").Value
                MDCI = Rs2.Fields("AM").Value : MCAC = Rs2.Fields("QCAC").Value : MFRT = Rs2.Fields("FREIGHT").Value
                If IsDBNull(Rs2.Fields("PUMRK").Value) = False Then
                    MPUMK = Rs2.Fields("PUMRK").Value
                Else
                    MPUMK = ""
                End If
                ' #12/30/1899# is OLE date zero and is treated like a null: an unset order date
                ' shows today, and an unset delivery date shows today plus 30 days.
                If IsDBNull(Rs2.Fields("ODRDTE").Value) = False And Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then : Text80.Text = Rs2.Fields("ODRDTE").Value : AA = Rs2.Fields("ODRDTE").Value : Else : Text80.Text = Today : AA = Today : End If
                If IsDBNull(Rs2.Fields("DELDTE").Value) = False And Rs2.Fields("DELDTE").Value <> #12/30/1899# Then : Text81.Text = Rs2.Fields("DELDTE").Value : Else : Text81.Text = Today.AddDays(30) : End If
                For I = 2 To 11
                    SHMRK = "SHMK" & Format(I - 1, "##") : SDMRK = "SDMK" & Format(I - 1, "##")
                    If IsDBNull(Rs2.Fields(SHMRK).Value) = False Then Me.Controls("Text8" & I).Text = Rs2.Fields(SHMRK).Value Else Me.Controls("Text8" & I).Text = ""
                    If IsDBNull(Rs2.Fields(SDMRK).Value) = False Then Me.Controls("Text8" & I + 10).Text = Rs2.Fields(SDMRK).Value Else Me.Controls("Text8" & I + 10).Text = ""
                Next I
                ' MCNTY is reset here as well, discarding the COUNTRY value read above.
                MADD = "" : MTEL = "" : MFAX = "" : MMAIL = "" : MCNTY = ""
                PkBthChoose()
            End If
        End If
    End Sub

    Public Sub PkBthChoose()
        Dim I As Integer

        OPKTRN = 1

        ' Probes 1PI.MDB, 2PI.MDB and so on in OPKDIR, stopping at the first missing number.
        ' Example: 1 and 2 exist, 3 does not, so NewPkTrn is 2; if none exists it is 0.
        I = 1
        Do Until I = 0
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

        ' With OPKTRN fixed at 1, NewPkTrn 0 marks a first batch (PK1ST "Y"); otherwise PKTRN
        ' becomes the last existing batch number.
        If OPKTRN = 1 And NewPkTrn = 0 Then
            PK1ST = "Y"
        Else
            If OPKTRN = 1 And NewPkTrn = 1 Then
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
        End If

        If PK1ST <> "Y" Then


            ' Runs for batch 1 only, since OPKTRN is 1; the caption names the PI and batch while
            ' its file is built.
            For I = 1 To OPKTRN         ' Pack-List 建檔
                PKNO = Format(I, "##") & PINO
                If Trim(Dir(OPKDIR & PKNO & ".MDB")) = "" Then
                    Text = "系統轉換  " & PINO & " 第  " & I & " 批裝箱單 !!!!!!   " : AdoPkFile()
                End If
            Next I
            ' NOUSE mode only asks whether to move on to the next batch; other modes let the user
            ' type any batch, defaulting to the last one.
            If PRTFORM = "NOUSE" Then
                If Trim(Format(CDbl(PKTRN) + 1, "##")) <> "1" Then
                    CHK = MsgBox("您確定您第 " & PKTRN & " 批的 PACKING LIST 已經做完, 現在要做下一批的 PACKING LIST ! ", vbYesNo)
                    If CHK = vbYes Then PKTRN = Format(CDbl(PKTRN) + 1, "##") Else PKTRN = Format(CDbl(PKTRN), "##")
                Else
                    PKTRN = Format(CDbl(PKTRN), "##")
                End If
            Else
                Message = "系統內定是調第 " & PKTRN & " 批, 可於此改別批 !!" : DefaultValue = PKTRN : Title = " PACKING LIST 資料表項目"
                ' Cancelling the InputBox returns an empty string, which closes the form below.
                Myvalue = InputBox(Message, Title, DefaultValue, ScrRate * 2500, ScrRate2 * 2500) : PKTRN = Trim(Myvalue)
            End If
        Else
            PKTRN = "1"
        End If

        If Trim(PKTRN) = "" Then
            Me.Close() : EXPALL.Enabled = True : EXPALL.Show()
        Else
            ' Non-numeric input becomes empty, and so does "0", because the "##" format writes
            ' zero as an empty string.
            If IsNumeric(PKTRN) Then PKTRN = Format(CDbl(PKTRN), "##") Else PKTRN = ""
            ' Only existing batches or the next new one are accepted. Example: NewPkTrn 2 and
            ' input 5 gives 5 > 3, so batch 2 is used; input 3 is kept.
            If PKTRN = "" OrElse CDbl(PKTRN) > NewPkTrn + 1 Then
                MsgBox("做裝箱單必須一批一批的做, 不要跳過去 ! ")
                PKTRN = Format(NewPkTrn, "##")
            End If

            ' Outside LOCAL and AZURE the batch file gets its own Jet connection; in those modes
            ' Rs1 is opened on TempConn after CheckDbConnecting.
            PKNO = PKTRN & PINO : TblName = "TABLE1" : If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                If Para = "NOCMB" Then : AdoPkFile() : Mdb1 = OPKDIR & PKNO & ".MDB;" : SqlString1 = "TABLE1" : End If
                If Para = "CMB" Then
                    ' For combined lists AdoPkFile runs with CC set to "CMB" only when the file is
                    ' missing from ExpCmbPkDir; CC is cleared right after.
                    If Trim(Dir(ExpCmbPkDir & PKNO & ".MDB")) = "" Then
                        CC = "CMB" : AdoPkFile() : CC = ""
                    End If
                    Mdb1 = ExpCmbPkDir & PKNO & ".MDB;" : SqlString1 = "TABLE1"
                End If
                Conn1 = New ADODB.Connection
                Rs1 = New ADODB.Recordset
                ' Mdb1 ends with ";" so the password keyword follows as its own connection-string
                ' item.
                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")

                ' ADO Index and Seek need a server-side cursor opened with adCmdTableDirect.
                Rs1.CursorLocation = CursorLocationEnum.adUseServer
                Rs1.Index = "ITMREC"
                Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            Else
                If Para = "NOCMB" Then : TempMdb = OPKDIR & PKNO & ".MDB" : TempsqlStr = "TABLE1" : End If
                If Para = "CMB" Then
                    If Trim(Dir(ExpCmbPkDir & PKNO & ".MDB")) = "" Then
                        CC = "CMB" : AdoPkFile() : CC = ""
                    End If
                    TempMdb = ExpCmbPkDir & PKNO & ".MDB" : TempsqlStr = "TABLE1"
                End If
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset
                Rs1.CursorLocation = CursorLocationEnum.adUseServer
                Rs1.Index = "ITMREC"
                Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)

                RsOp1 = "Y"
                ' A field count other than MPKZ leads to AdoPkFile and a reopen of Rs1 on the same
                ' table.
                If Rs1.Fields.Count <> MPKZ Then
                    Rs1.Close()
                    AdoPkFile() : CheckDbConnecting()

                    Rs1 = New ADODB.Recordset
                    Rs1.CursorLocation = CursorLocationEnum.adUseServer
                    Rs1.Index = "ITMREC"
                    Rs1.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)

                    RsOp1 = "Y"
                End If
            End If

            If PRTFORM = "NOUSE" Then

            End If
            ' These modes need at least one packing-list row; an empty batch shows a message,
            ' releases the recordsets and returns to EXPALL.
            If PRTFORM = "CAC" Or Para = "PAY" Or Para2 = "IN" Then
                If Rs1.RecordCount = 0 Then
                    If Para = "NOCMB" Then MsgBox("此批裝箱單目前沒有任何一筆資料 !!!!")
                    If Para = "CMB" Then MsgBox("此批裝箱單目前沒有任何一筆資料 ! 請先做好 [合併作業] 後再來算帳 !!")
                    CloseRsConn()
                    Me.Visible = False : Me.Close() : EXPALL.Enabled = True : EXPALL.Show() : Exit Sub
                Else
                    ' Rs6 is searched by PKNO, the batch number joined to the PI number, for the
                    ' saved send date and percentage.
                    PINO2 = PINO : Call OpenRs6() : Rs6.Requery() : Rs6.Index = "PKNO" : Rs6.Seek(PKNO, SeekEnum.adSeekFirstEQ)
                        If Rs6.EOF = False Then
                            ' A zero send date counts as unset and shows today; a zero UNPCNT
                            ' shows 100, and a missing row gives both defaults.
                            If Rs6.Fields("SENDDATE").Value = DateTime.FromOADate(0) Then
                                Text57.Text = Today
                            Else
                                Text57.Text = Rs6.Fields("SENDDATE").Value
                            End If
                            If Rs6.Fields("UNPCNT").Value = 0 Then
                                Text51.Text = "100"
                            Else
                                Text51.Text = Rs6.Fields("UNPCNT").Value
                            End If
                        Else
                            Text57.Text = Today : Text51.Text = "100"
                        End If
                        ' Conn6 is closed only outside LOCAL and AZURE, the same split used when
                        ' opening the batch file.
                        Rs6.Close() : If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn6.Close()
                        RsOp6 = "N"
                        Call KindChoose()
                End If
            End If
        End If
    End Sub

End Class
