' Handles the load and menu buttons of a form that lists P/I order records so they can be exported
' to Excel, along with helpers that open, close and migrate the Access databases behind it. On
' load, and from each choice button, the code sets Para and PRTFORM and opens the record file
' through CallPiQtRcdFile. It then either turns CmdEnd into a full-width exit message or hands off
' to PiQtRcdShow. Each recordset slot is paired with an RsOpN flag set to "Y" when opened, and
' CloseRsConn closes only flagged slots before the form returns to EXPALL. When GoVer is LOCAL or
' AZURE, recordsets run on the shared TempConn instead of a private connection per slot.
Imports System
Imports Microsoft.Office
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.FileIO
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Dim T1% '轉檔的處理行數
    Dim BeginShow$ '起始顯示
    Dim PAGTRN '起始顯示行數
    Dim TxtR1Show$ '第一行起始顯示
    Dim ShowColum# '第一行起始顯示折返行數
    ''' <summary>
    ''' Drawing surface for Pic1, created once when the form loads.
    ''' </summary>
    Dim g As System.Drawing.Graphics
    Sub ControlHide2()
    End Sub
    ''' <summary>
    ''' Opens the CSTMLIST table through the SNME index into slot 21 and marks it open so
    ''' CloseRsConn will release it.
    ''' </summary>
    Sub CallCstmList()
        ' Outside LOCAL and AZURE each slot gets its own Jet connection; inside them the table is
        ' opened on TempConn, which CheckDbConnecting prepares from TempMdb and TempsqlStr.
        If Not (GoVer = "LOCAL" Or GoVer = "AZURE") Then
            AdoCstmList()
            ' The trailing semicolon matters because Mdb21 is pasted directly before "Jet
            ' OLEDB:Database Password=" in the connection string.
            Mdb21 = OCstmDir & "CSTMLIST.MDB;"
            SqlString21 = "CSTMLIST"
            Conn21 = New ADODB.Connection
            Rs21 = New ADODB.Recordset
            Conn21.Open(ConnectionString:="Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb21 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' A server-side cursor with a named index lets later code Seek on SNME instead of
            ' scanning the table.
            Rs21.Index = "SNME"
            Rs21.Open(Source:=SqlString21, _
                      ActiveConnection:=Conn21, _
                      CursorType:=ADODB.CursorTypeEnum.adOpenKeyset, _
                      LockType:=ADODB.LockTypeEnum.adLockOptimistic, _
                      Options:=ADODB.CommandTypeEnum.adCmdTable)
            RsOp21 = "Y"
        Else
            TempMdb = OCstmDir & "CSTMLIST.MDB"
            TempsqlStr = "CSTMLIST"
            CheckDbConnecting()

            Rs21 = New ADODB.Recordset
            Rs21.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs21.Index = "SNME"
            Rs21.Open(Source:=TempsqlStr, _
                      ActiveConnection:=TempConn, _
                      CursorType:=ADODB.CursorTypeEnum.adOpenKeyset, _
                      LockType:=ADODB.LockTypeEnum.adLockOptimistic, _
                      Options:=ADODB.CommandTypeEnum.adCmdTable)
            RsOp21 = "Y"
        End If
    End Sub
    Private Sub ExpOdrP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Created before any drawing so later code can paint on Pic1 through g.
        g = Pic1.CreateGraphics
        T1 = 0
        ' FormBgn is "Y" only while this first ControlHide call runs.
        FormBgn = "Y"
        Call ControlHide()
        FormBgn = "N"
        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Call ControlHide2()
        DontDoNow = ""
        EXPALL.Visible = False
        Me.Visible = True
        Me.AutoSize = False
        Me.AutoScroll = True
        Me.Top = 0
        Me.Left = 0
        ' Size is scaled by ScrRate for height and ScrRate2 for width; with ScrRate 0.1 the form
        ' is 800 high.
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 10000
        ' Clearing every flag at load keeps CloseRsConn from closing slots this form never opened.
        RsOp1 = ""
        RsOp2 = ""
        RsOp3 = ""
        RsOp4 = ""
        RsOp5 = ""
        RsOp6 = ""
        RsOp7 = ""
        RsOp8 = ""
        RsOp9 = ""
        RsOp10 = ""
        RsOpOdst = ""
        RsOpQtst = ""
        MTN = "N"
        PAGTRN = "N"
        ' Dir$ returns an empty string when the folder is missing, so the export folder is created
        ' once and left alone afterwards.
        If Trim(Dir$("C:\EXCEL-ODR", vbDirectory)) = "" Then
            MkDir("C:\EXCEL-ODR")
        End If
        ' The three print modes share one flow and differ only in the PRTFORM value they set.
        If Para = "ODPRNT" Or Para = "ODRPICTURE" Or Para = "ODRBIG" Then
            Text3ControlAdd = ""
            If Para = "ODPRNT" Then
                PRTFORM = "ODPRNT"
            End If
            If Para = "ODRPICTURE" Then
                PRTFORM = "ODRPICTURE"
            End If
            If Para = "ODRBIG" Then
                PRTFORM = "ODRBIG"
            End If
            CallPiQtRcdFile()
            ' DontDoNow was cleared earlier in load, so a "Y" here can only come from
            ' CallPiQtRcdFile; the form then shows only an exit button.
            If DontDoNow = "Y" Then
                Me.CmdEnd.Visible = True
                ' The same geometry and exit pattern is reused by every branch that has nothing to
                ' show.
                CmdEnd.Top = ScrRate * 3500
                CmdEnd.Left = ScrRate2 * 1000
                CmdEnd.Height = ScrRate * 600
                CmdEnd.Width = ScrRate2 * 7600
                CmdEnd.Text = "你選了以後再做 !!! 請點此結束 !!"
            Else
                ' Testing EOF or BOF right after opening catches an empty record file; the message
                ' says there is no P/I to turn into an Excel order.
                If Rs2.EOF Or Rs2.BOF Then
                    Me.CmdEnd.Visible = True
                    CmdEnd.Top = ScrRate * 3500
                    CmdEnd.Left = ScrRate2 * 1000
                    CmdEnd.Height = ScrRate * 600
                    CmdEnd.Width = ScrRate2 * 7600
                    CmdEnd.Text = "目前系統中沒有一份 P/I, 無 訂單 可轉 EXCEL !!! 請點此結束 !!"
                Else
                    ' AdoOdstatu runs only when each database has its own connection.
                    If Not (GoVer = "LOCAL" Or GoVer = "AZURE") Then
                        Call AdoOdstatu()
                    End If
                    ' These four settings are the starting state PiQtRcdShow reads: list records
                    ' from the first entry, with ShowColum at 6.
                    TxtR1Show = "ODQTRCD"
                    Para2 = "ODQTRCD"
                    ShowColum = 6
                    BeginShow = "Y"
                    Call PiQtRcdShow()
                End If
            End If
        End If
        ' Unlike the print modes, the mail mode has no DontDoNow check and tests emptiness with
        ' RecordCount instead of EOF/BOF.
        If Para = "ODMAIL" Then
            PRTFORM = "ODMAIL"
            CallPiQtRcdFile()
            If Rs2.RecordCount = 0 Then
                Me.CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 3500
                CmdEnd.Left = ScrRate2 * 1000
                CmdEnd.Height = ScrRate * 600
                CmdEnd.Width = ScrRate2 * 7600
                CmdEnd.Text = "目前系統中沒有一份 P/I, 無 訂單 可轉 EXCEL !!! 請點此結束 !!"
            Else
                If Not (GoVer = "LOCAL" Or GoVer = "AZURE") Then
                    Call AdoOdstatu()
                End If
                TxtR1Show = "ODQTRCD"
                Para2 = "ODQTRCD"
                ShowColum = 6
                BeginShow = "Y"
                Call PiQtRcdShow()
            End If
        End If
        ' PRTFORM is reset only when Para matched one of the branches above, so "FALST" here comes
        ' from the value the form was opened with.
        If PRTFORM = "FALST" Then
            Para = "FALST"
            Me.Text = "訂單工廠名錄印表"
        End If
    End Sub
    ''' <summary>
    ''' Item-choice mode: same open, empty check and display flow as load, with Para "ODCHOP" and
    ''' PRTFORM "CHOITEM".
    ''' </summary>
    Private Sub CmdChoose0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdChoose0.Click
        Para = "ODCHOP"
        PRTFORM = "CHOITEM"
        CallPiQtRcdFile()
        If DontDoNow = "Y" Then
            Me.CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3500
            CmdEnd.Left = ScrRate2 * 1000
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 7600
            CmdEnd.Text = "你選了以後再做 !!! 請點此結束 !!"
        Else
            If Rs2.RecordCount = 0 Then
                Me.CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 3500
                CmdEnd.Left = ScrRate2 * 1000
                CmdEnd.Height = ScrRate * 600
                CmdEnd.Width = ScrRate2 * 7600
                CmdEnd.Text = "目前系統中沒有一份 P/I, 無 訂單 可轉 EXCEL !!! 請點此結束 !!"
            Else
                If Not (GoVer = "LOCAL" Or GoVer = "AZURE") Then
                    Call AdoOdstatu()
                End If
                TxtR1Show = "ODQTRCD"
                Para2 = "ODQTRCD"
                ShowColum = 6
                BeginShow = "Y"
                Call PiQtRcdShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as CmdChoose0, but it sets Para to "ODPRNT" and PRTFORM to "CHOITEMPRT" for
    ''' printing the chosen items.
    ''' </summary>
    Private Sub CmdChoose1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdChoose1.Click
        Para = "ODPRNT"
        PRTFORM = "CHOITEMPRT"
        CallPiQtRcdFile()
        If DontDoNow = "Y" Then
            Me.CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3500
            CmdEnd.Left = ScrRate2 * 1000
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 7600
            CmdEnd.Text = "你選了以後再做 !!! 請點此結束 !!"
        Else
            If Rs2.RecordCount = 0 Then
                Me.CmdEnd.Visible = True
                CmdEnd.Top = ScrRate * 3500
                CmdEnd.Left = ScrRate2 * 1000
                CmdEnd.Height = ScrRate * 600
                CmdEnd.Width = ScrRate2 * 7600
                CmdEnd.Text = "目前系統中沒有一份 P/I, 無 訂單 可轉 EXCEL !!! 請點此結束 !!"
            Else
                If Not (GoVer = "LOCAL" Or GoVer = "AZURE") Then
                    Call AdoOdstatu()
                End If
                TxtR1Show = "ODQTRCD"
                Para2 = "ODQTRCD"
                ShowColum = 6
                BeginShow = "Y"
                Call PiQtRcdShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Releases every flagged recordset before closing, then brings EXPALL back.
    ''' </summary>
    Private Sub CmdChoose2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdChoose2.Click
        CloseRsConn()
        Me.Close()
        EXPALL.Show()
    End Sub

    Private Sub CmdEnd_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        ' Besides closing, clears DontDoNow and PINO so the next time the form opens it does not
        ' start in the deferred state or on a leftover P/I.
        CloseRsConn()
        DontDoNow = ""
        PINO = ""
        Me.Close()
        EXPALL.Show()
    End Sub
    Sub CloseRsConn()
        ' In LOCAL and AZURE the recordsets share TempConn, so only the recordsets are closed and
        ' the connection stays open for other users. Slots 1 to 10 and 21 are handled here.
        If Not (GoVer = "LOCAL" Or GoVer = "AZURE") Then
            If RsOp1 = "Y" Then
                Rs1.Close()
                Conn1.Close()
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
                Conn2.Close()
                RsOp2 = ""
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                Conn3.Close()
                RsOp3 = ""
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                Conn4.Close()
                RsOp4 = ""
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                Conn5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                Conn6.Close()
                RsOp6 = ""
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                Conn7.Close()
                RsOp7 = ""
            End If

            If RsOp8 = "Y" Then
                Rs8.Close()
                Conn8.Close()
                RsOp8 = ""
            End If
            If RsOp9 = "Y" Then
                Rs9.Close()
                Conn9.Close()
                RsOp9 = ""
            End If
            If RsOp10 = "Y" Then
                Rs10.Close()
                Conn10.Close()
                RsOp10 = ""
            End If
            If RsOp21 = "Y" Then
                Rs21.Close()
                Conn21.Close()
                RsOp21 = ""
            End If
        Else
            If RsOp1 = "Y" Then
                Rs1.Close()
                RsOp1 = ""
            End If
            If RsOp2 = "Y" Then
                Rs2.Close()
                RsOp2 = ""
            End If
            If RsOp3 = "Y" Then
                Rs3.Close()
                RsOp3 = ""
            End If
            If RsOp4 = "Y" Then
                Rs4.Close()
                RsOp4 = ""
            End If
            If RsOp5 = "Y" Then
                Rs5.Close()
                RsOp5 = ""
            End If
            If RsOp6 = "Y" Then
                Rs6.Close()
                RsOp6 = ""
            End If
            If RsOp7 = "Y" Then
                Rs7.Close()
                RsOp7 = ""
            End If

            If RsOp8 = "Y" Then
                Rs8.Close()
                RsOp8 = ""
            End If
            If RsOp9 = "Y" Then
                Rs9.Close()
                RsOp9 = ""
            End If
            If RsOp10 = "Y" Then
                Rs10.Close()
                RsOp10 = ""
            End If
            If RsOp21 = "Y" Then
                Rs21.Close()
                RsOp21 = ""
            End If
        End If
    End Sub
    Sub CallSignFile()
        SignPictureFile()

        ' A TutorStatus of "Y" or "X" selects SIGNFILE2.MDB; any other value uses SIGNFILE.MDB.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            Mdb29 = "C:\TOPEXP\SIGNFILE2.MDB;"
        Else
            Mdb29 = "C:\TOPEXP\SIGNFILE.MDB;"
        End If
        SqlString29 = "TABLE1"
        ' This file always gets its own Jet connection whatever GoVer is, and it is opened through
        ' the PICNAME index.
        Conn29 = New ADODB.Connection
        Rs29 = New ADODB.Recordset
        Conn29.Open(ConnectionString:="Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb29 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs29.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs29.Index = "PICNAME"
        Rs29.Open(Source:=SqlString29, _
                  ActiveConnection:=Conn29, _
                  CursorType:=ADODB.CursorTypeEnum.adOpenKeyset, _
                  LockType:=ADODB.LockTypeEnum.adLockOptimistic, _
                  Options:=ADODB.CommandTypeEnum.adCmdTable)
        RsOp29 = "Y"
    End Sub
    ''' <summary>
    ''' Keeps three generations of the P/I record database and copies into the new current file any
    ''' P/I numbers from the previous one that it lacks.
    ''' </summary>
    Sub PiRcOldToNew()

        ' Order matters: OLD2 is deleted first, then OLD becomes OLD2 and the current file becomes
        ' OLD, so nothing is overwritten by a rename.
        If Trim(Dir$(OperDir & "PIRECORDOLD2.MDB", vbNormal)) <> "" Then
            Kill(OperDir & "PIRECORDOLD2.MDB")
        End If
        If Trim(Dir$(OperDir & "PIRECORDOLD.MDB", vbNormal)) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIRECORDOLD.MDB", "PIRECORDOLD2.MDB")
        End If
        If Trim(Dir$(OperDir & "PIRECORD.MDB", vbNormal)) <> "" Then
            My.Computer.FileSystem.RenameFile(OperDir & "PIRECORD.MDB", "PIRECORDOLD.MDB")
        End If

        ' After the rename no PIRECORD.MDB is left under that name, so AdoPiRcFile runs before
        ' that path is opened below.
        Call AdoPiRcFile()
        Conn18 = New ADODB.Connection
        Rs18 = New ADODB.Recordset
        Mdb18 = OperDir & "PIRECORD.MDB;"
        SqlString18 = "PIRECORD"
        Conn18.Open(ConnectionString:="Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs18.Index = "PINUMBER"
        Rs18.Open(Source:=SqlString18, _
                  ActiveConnection:=Conn18, _
                  CursorType:=ADODB.CursorTypeEnum.adOpenKeyset, _
                  LockType:=ADODB.LockTypeEnum.adLockOptimistic, _
                  Options:=ADODB.CommandTypeEnum.adCmdTable)
        RsOp18 = "Y"

        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Mdb15 = OperDir & "PIRECORDOLD.MDB;"
        SqlString15 = "PIRECORD"
        Conn15.Open(ConnectionString:="Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs15.Index = "PINUMBER"
        Rs15.Open(Source:=SqlString15, _
                  ActiveConnection:=Conn15, _
                  CursorType:=ADODB.CursorTypeEnum.adOpenKeyset, _
                  LockType:=ADODB.LockTypeEnum.adLockOptimistic, _
                  Options:=ADODB.CommandTypeEnum.adCmdTable)
        RsOp15 = "Y"
        ' A total of zero skips the copy loop but still closes both files.
        TfrTrec = Rs15.RecordCount
        If TfrTrec > 0 Then
            Rs15.Requery()
            Rs15.Index = "PINUMBER"
            Rs15.MoveFirst()
            NowTfrRec = 1
            Do While Rs15.EOF <> True

                ' The form caption shows progress, for example 50 records at the third gives "共有
                ' 50 筆資料要轉, 目前轉到第 3 筆 !!".
                Text = "共有  " & TfrTrec & " 筆資料要轉, 目前轉到第 " & NowTfrRec & " 筆 !!"
                NPINO = Trim(Rs15.Fields("PINUMBER").Value)
                Rs18.Requery()
                Rs18.Index = "PINUMBER"
                ' Seek leaves EOF true when the P/I number is not yet in the new file, so only
                ' missing numbers are added and duplicates are skipped.
                Rs18.Seek(NPINO, ADODB.SeekEnum.adSeekFirstEQ)
                If Rs18.EOF = True Then
                    If Rs18.EOF = True Then

                        Rs18.AddNew()

                        Dim K2% ' 暫存FIELDS編號使用
                        ' Type 202 is ADO's variable-length Unicode text, so text fields start as
                        ' "" and every other field as 0 before the first Update.
                        For K2 = 0 To Rs18.Fields.Count - 1
                            If Rs18.Fields(K2).Type = 202 Then
                                Rs18.Fields(K2).Value = ""
                            Else
                                Rs18.Fields(K2).Value = 0
                            End If

                        Next K2
                        Rs18.Update()
                        ' The second Update saves whatever the field-mapping routine wrote into
                        ' the newly added record.
                        Call PIRCPIMOREPKMORECMBMOREOldFieldsToNewFields()
                        Rs18.Update()
                    End If
                End If
                Rs15.MoveNext()
                NowTfrRec = NowTfrRec + 1
            Loop
        End If
        ' Both recordsets are released and their flags set to "N"; CloseRsConn does not handle
        ' slots 15 and 18, so they have to be closed here.
        Rs15.Close()
        Rs15 = Nothing
        Conn15.Close()
        Conn15 = Nothing
        RsOp15 = "N"
        Rs18.Close()
        Rs18 = Nothing
        Conn18.Close()
        Conn18 = Nothing
        RsOp18 = "N"
    End Sub

End Class
