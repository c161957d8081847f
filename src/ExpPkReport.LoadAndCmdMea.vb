' Handles the packing-list form's load and its measurement (PKMEA) commands, working on per-PI
' Access files through ADO recordsets. CmdMea1_Click runs in two passes. First it walks the PI
' list in Rs18, opens each PI's file with OpenCmpiFile and makes sure Rs15 holds one row per FCTY
' and PI pair. Then it walks Rs15 in PI-then-FCTY order, reopens the PI file only when the PI
' changes, and writes each pair's remaining amount and measure back. OpenCmpiFile and
' CallPiFileOnly pick their connection by GoVer and record the open state in RsOp17 and RsOp5.
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    Private DEPTFST As String
    Private DEPTDIR As String
    ''' <summary>
    ''' Department code read from the PI rows; OpenCmpiFile maps it, trimmed, to a DistDir folder
    ''' and leaves the result in DEPTDIR.
    ''' </summary>
    Private DEPTCODE As String
    Private Opt7True As String
    Private Opt8True As String
    Private ItmOrCsRec As String
    ''' <summary>
    ''' CMPI is the PI whose file is being worked on; OCMPI is the PI whose file is open in Rs17
    ''' during the totals pass, and a mismatch between them triggers a close and reopen.
    ''' </summary>
    Private CMPI As String
    Private OCMPI As String
    Private CMFA As String
    Private OCMFA As String
    ''' <summary>
    ''' Running totals for one FCTY in the open PI file: the sum of (QTY - TSHQTY) times QUP, and
    ''' times MEA.
    ''' </summary>
    Private CMPIAMT As Double
    Private CMPIMEA As Double
    ''' <summary>
    ''' "Y" means Rs17 must be opened for CMPI before the next sum.
    ''' </summary>
    Private BGN As String
    Private PkItemTrn As Double


    ''' <summary>
    ''' Only sets the PKMEA mode flags and hands off to PkMeaItemChoose; a MAUT other than 3 or 4
    ''' gets a message instead.
    ''' </summary>
    Private Sub CmdMea0_Click(sender As Object, e As EventArgs) Handles CmdMea0.Click
        If MAUT = "3" Or MAUT = "4" Then
            Para = "PKMEA"
            BeginShow = "Y"
            TxtR1Show = "PKMEA"
            PkMeaItemChoose()
        Else
            MsgBox("企業版以上才有")
        End If
    End Sub

    Private Sub CmdMea1_Click(sender As Object, e As EventArgs) Handles CmdMea1.Click
        '咱就已金額更新即可, 用數量去更新會有兩個問題 !
        '1.會出現重複添加現象, 後添加的總是比前面添加的筆數多
        '2.無須用數量更新, 同一廠商可能出現叫貨量不足的問題
        '  所以若回來補其它交貨才用數量相關

        If MAUT = "3" Or MAUT = "4" Then
            ' First pass: make sure Rs15 has a row for each FCTY and PI pair found in each PI file
            ' listed in Rs18; rows with a blank PI number are skipped.
            Rs18.Requery()
            Rs18.Index = "PINO"
            Rs18.MoveFirst()
            Do While Rs18.EOF <> True
                If Trim(Rs18.Fields("PIODNB").Value) <> "" Then
                    CMPI = Rs18.Fields("PIODNB").Value
                    DEPTCODE = Rs18.Fields("DEPT").Value

                    ' OpenCmpiFile reads CMPI and DEPTCODE, so both are set first; it leaves Rs17
                    ' open on that PI's TABLE1.
                    OpenCmpiFile()
                    Rs17.Requery()
                    Rs17.Index = "FCTY"
                    Rs17.MoveFirst()
                    Do While Rs17.EOF <> True
                        CMFA = Rs17.Fields("FCTY").Value
                        If Trim(CMFA) <> "" Then
                            Rs15.Requery()
                            Rs15.Index = "FCTYPINO"
                            ' A PI file can hold many rows per FCTY, and the seek on the FCTY+PI
                            ' key keeps Rs15 to one row per pair, so running the button again adds
                            ' no duplicate.
                            Rs15.Seek(New Object() {CMFA, CMPI})
                            If Rs15.EOF Then
                                Rs15.AddNew()
                                Dim I As Integer
                                ' Each column gets a non-null starting value, an empty string for
                                ' type 202 (adVarWChar) and 0 otherwise, before the key columns
                                ' are written in a second Update.
                                For I = 0 To Rs15.Fields.Count - 1
                                    If Rs15.Fields(I).Type = 202 Then       ' 202 字串
                                        Rs15.Fields(I).Value = ""
                                    Else
                                        Rs15.Fields(I).Value = 0
                                    End If
                                Next I
                                Rs15.Update()
                                Rs15.Fields("FCTY").Value = Rs17.Fields("FCTY").Value
                                Rs15.Fields("PIODNB").Value = Rs18.Fields("PIODNB").Value
                                Rs15.Fields("DEPT").Value = Rs18.Fields("DEPT").Value
                                Rs15.Update()
                            End If
                        End If
                        Rs17.MoveNext()
                    Loop
                    ' Rs17 is closed for each PI so the next OpenCmpiFile starts fresh; the
                    ' connection is closed only on the non-LOCAL/AZURE path, where Conn17 was
                    ' opened.
                    Rs17.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn17.Close()
                    RsOp17 = "N"
                End If
                Rs18.MoveNext()
            Loop
            '以項作為基礎去抓同廠商的票.....
            BGN = "Y"
            ' Second pass: walking Rs15 in PI then FCTY order lets each PI file be opened once for
            ' all its FCTY rows. OCMPI starts as the first row's PI and BGN forces the first open.
            Rs15.Requery()
            Rs15.Index = "PINOFCTY"
            Rs15.MoveFirst()
            OCMPI = Rs15.Fields("PIODNB").Value
            OCMFA = Rs15.Fields("FCTY").Value
            DEPTCODE = Rs15.Fields("DEPT").Value
            Do While Rs15.EOF <> True
                CMPI = Rs15.Fields("PIODNB").Value
                CMFA = Rs15.Fields("FCTY").Value
                DEPTCODE = Rs15.Fields("DEPT").Value

                If BGN = "Y" Then
                    OpenCmpiFile()
                    BGN = "N"
                End If

                ' When the PI changes, the else branch closes the file and sets BGN without moving
                ' Rs15, so the next iteration revisits the same row, opens the new file and sums
                ' it. With rows (P1,F1),(P1,F2),(P2,F1), P1 is opened once for two rows and P2 is
                ' summed on the fourth iteration.
                If Trim(OCMPI) = Trim(CMPI) Then
                    CMPIAMT = 0 : CMPIMEA = 0
                    Rs17.Requery()
                    Rs17.Index = "FCTY"
                    ' Seek lands on the first row of this FCTY; if there is none, Rs17 is at EOF
                    ' and both totals stay 0.
                    Rs17.Seek(CMFA)
                    Do While Rs17.EOF <> True
                        If Rs17.Fields("FCTY").Value = CMFA Then
                            ' Only the undelivered quantity counts: QTY 100, TSHQTY 40, QUP 2.5
                            ' and MEA 0.1 add 60 x 2.5 = 150 to the amount and 60 x 0.1 = 6 to the
                            ' measure.
                            CMPIAMT = CMPIAMT + (Rs17.Fields("QTY").Value - Rs17.Fields("TSHQTY").Value) * Rs17.Fields("QUP").Value
                            CMPIMEA = CMPIMEA + (Rs17.Fields("QTY").Value - Rs17.Fields("TSHQTY").Value) * Rs17.Fields("MEA").Value
                            Rs17.MoveNext()
                        Else
                            ' Once past this FCTY's rows, MoveLast then MoveNext forces EOF and
                            ' ends the loop instead of scanning the rest of the table.
                            Rs17.MoveLast()
                            Rs17.MoveNext()
                        End If
                    Loop
                    ' The Requery resets the Rs15 cursor. The Seek below puts it back on
                    ' the current supplier row, which the MoveNext below then
                    ' advances from.
                    Rs15.Requery()
                    Rs15.Index = "PINOFCTY"
                    Rs15.Seek(New Object() {CMPI, CMFA})
                    If Rs15.EOF <> True Then
                        Rs15.Fields("RESAMT").Value = CMPIAMT
                        Rs15.Fields("RESMEA").Value = CMPIMEA
                        Rs15.Update()
                    End If
                    Rs15.MoveNext()
                Else
                    Rs17.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn17.Close()
                    RsOp17 = "N"
                    BGN = "Y"
                    OCMPI = CMPI
                End If
            Loop
            ' Results are shown through the same chooser that CmdMea0 uses.
            BeginShow = "Y"
            PkMeaItemChoose()
        Else
            MsgBox("企業版以上才有")
        End If

    End Sub

    Public Sub OpenCmpiFile()
        ' A trimmed DEPTCODE of "1" to "10" selects DistDir1 to DistDir10; any other value, blank
        ' included, uses DistDir.
        If Trim(DEPTCODE) = "2" Then
            DEPTDIR = DistDir2
        Else
            If Trim(DEPTCODE) = "3" Then
                DEPTDIR = DistDir3
            Else
                If Trim(DEPTCODE) = "4" Then
                    DEPTDIR = DistDir4
                Else
                    If Trim(DEPTCODE) = "5" Then
                        DEPTDIR = DistDir5
                    Else
                        If Trim(DEPTCODE) = "6" Then
                            DEPTDIR = DistDir6
                        Else
                            If Trim(DEPTCODE) = "7" Then
                                DEPTDIR = DistDir7
                            Else
                                If Trim(DEPTCODE) = "8" Then
                                    DEPTDIR = DistDir8
                                Else
                                    If Trim(DEPTCODE) = "9" Then
                                        DEPTDIR = DistDir9
                                    Else
                                        If Trim(DEPTCODE) = "10" Then
                                            DEPTDIR = DistDir10
                                        Else
                                            If Trim(DEPTCODE) = "1" Then
                                                DEPTDIR = DistDir1
                                            Else
                                                DEPTDIR = DistDir
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' Outside LOCAL and AZURE the method opens its own Jet connection Conn17 to
        ' DEPTDIR\OPERATE\PI-FILE\<CMPI>.MDB; the trailing semicolon in Mdb17 separates the path
        ' from the password clause appended after it.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Mdb17 = DEPTDIR + "OPERATE\PI-FILE\" & CMPI & ".MDB;"
            SqlString17 = "TABLE1"
            Conn17 = New ADODB.Connection
            Rs17 = New ADODB.Recordset
            Conn17.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb17 & "Jet OLEDB:Database Password=" & pswd & ";")
            ' Index and Seek on a Jet table need a server-side cursor opened with
            ' adCmdTableDirect, which is why the recordsets here are opened that way.
            Rs17.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs17.Index = "FCTY"
            Rs17.Open(SqlString17, Conn17, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp17 = "Y"
        Else
            TempMdb = DEPTDIR + "OPERATE\PI-FILE\" & CMPI & ".MDB"
            TempsqlStr = "TABLE1"

            ' On LOCAL or AZURE the path goes into TempMdb and CheckDbConnecting is called before
            ' Rs17 is opened on TempConn.
            CheckDbConnecting()

            Rs17 = New ADODB.Recordset
            Rs17.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs17.Index = "FCTY"
            Rs17.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp17 = "Y"
            '不同就重建一個, 但應該不會.....
            If Rs17.Fields.Count <> MPIZ Then
                Rs17.Close()
                RsOp17 = "N"
                AdoPiFile()
                CheckDbConnecting()

                Rs17 = New ADODB.Recordset
                Rs17.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs17.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp17 = "Y"
            End If
        End If
    End Sub

    Private Sub ExpPkReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Sizes the form from ScrRate and ScrRate2, resets the shared show and mode flags, then
        ' chooses what to load from Cmd0Trn and Para.
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        FormBgn = "Y"
        ' FormBgn is "Y" only while ControlHide runs.
        ControlHide() : FormBgn = "N" : Me.ImeMode = Windows.Forms.ImeMode.Alpha : ControlHide2()
        PkItemTrn = 1

        DEPTFST = "Y"

        ShowOrNo01 = "" : ShowOrNo02 = "" : ShowOrNo03 = "" : ShowOrNo04 = "" : ShowOrNo05 = ""
        ShowOrNo06 = "" : ShowOrNo07 = "" : ShowOrNo08 = "" : ShowOrNo09 = "" : ShowOrNo10 = ""
        MTN = "N"
        Opt7True = ""
        Opt8True = ""

        ' Cmd0Trn "1" clears the RsOp1 to RsOp10 open flags and picks a loader by Para; any other
        ' value goes to CallPiRcPkfileForCmd0Trn2.
        If Cmd0Trn = "1" Then
            RsOp1 = "" : RsOp2 = "" : RsOp3 = "" : RsOp4 = "" : RsOp5 = ""
            RsOp6 = "" : RsOp7 = "" : RsOp8 = "" : RsOp9 = "" : RsOp10 = ""

            ' CaseType "RT" works on CSREC records; anything else works on ITM.
            If CaseType = "RT" Then
                ItmOrCsRec = "CSREC"
            Else
                ItmOrCsRec = "ITM"
            End If

            If Para = "PKAD" Then
                Text = "製作一份新裝箱單"
                ' In tutor mode (TutorStatus Y or X) the PKAD path shows an explanation label with
                ' a next-page button under its right edge and sets FlashObj instead of loading
                ' files; otherwise it loads through CallPiQtRcdFile.
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    If Para = "PKAD" Then
                        LblExp20.Visible = True
                        LblExp20.ForeColor = Color.Red
                        LblExp20.Font = New Font("標楷體", CSng(FontRate * 9), FontStyle.Bold)
                        LblExp20.BorderStyle = BorderStyle.FixedSingle
                        LblExp20.Top = Me.Top + ScrRate * 2000
                        LblExp20.Left = ScrRate2 * 500
                        LblExp20.Height = ScrRate * 2000
                        LblExp20.Width = ScrRate2 * 3500
                        LblExp20.Text =
                  "我們前面輸入的那張 P/I [PIC-PITEST] 經客戶確認, 也下過訂單了 ! " & Chr(13) + Chr(10) +
                  "接下來要出貨, 出貨就要做裝箱單 [PACKING LIST]. 裝箱單做好就可以產生 INVOICE 及各種" & Chr(13) + Chr(10) +
                  "裝船文件. " & Chr(13) + Chr(10) +
                  " " & Chr(13) + Chr(10) +
                  "本系統的兩大引擎: P/I 系統管建立資料, 詢價, 下單. 裝箱系統管出貨, 裝船文件, 有做裝箱單的 " & Chr(13) + Chr(10) +
                  "品項才會有 [應收][應付][出貨統計]..." & Chr(13) + Chr(10) +
                  " " & Chr(13) + Chr(10) +
                  "          您不用動手, 只要看作業的步驟就可以了 !! " & Chr(13) + Chr(10)
                        CmdNextPage.Visible = True
                        CmdNextPage.Top = LblExp20.Top + LblExp20.Height
                        CmdNextPage.Left = LblExp20.Left + LblExp20.Width - ScrRate2 * 2000
                        CmdNextPage.Height = ScrRate * 300
                        CmdNextPage.Width = ScrRate2 * 2000

                        FlashObj = "GOTOPKADD"
                    End If
                Else
                    CallPiQtRcdFile()
                End If

            End If

            ' The PKAM mode loads through CallPiQtRcdFile whatever the tutor state.
            If Para = "PKAM" Then '裝箱單添加, 修改, 刪項, 插項, 印表
                Text = "裝箱單資料添加, 修改, 刪項, 插項, 印表"
                CallPiQtRcdFile()
            End If
        Else
            CallPiRcPkfileForCmd0Trn2()
        End If
    End Sub

    ''' <summary>
    ''' Closes this form and returns to EXPALL.
    ''' </summary>
    Private Sub CmdEnd_Click1(sender As Object, e As EventArgs) Handles CmdEnd.Click
        Me.Close()
        EXPALL.Show()
    End Sub

    ''' <summary>
    ''' Opens the current PINO's file in OPIDIR as Rs5 on the ITMREC index, with the same GoVer
    ''' split, open flag and MPIZ rebuild check as OpenCmpiFile.
    ''' </summary>
    Public Sub CallPiFileOnly()
        ' Unlike OpenCmpiFile, the non-LOCAL/AZURE path calls AdoPiFile before opening the file.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            AdoPiFile()
            Mdb5 = OPIDIR & PINO & ".MDB;"
            SqlString5 = "TABLE1"
            Conn5 = New ADODB.Connection
            Rs5 = New ADODB.Recordset
            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & pswd & ";")
            Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs5.Index = "ITMREC"
            Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp5 = "Y"
        Else
            TempMdb = OPIDIR & PINO & ".MDB"
            TempsqlStr = "TABLE1"

            CheckDbConnecting()

            Rs5 = New ADODB.Recordset
            Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs5.Index = "ITMREC"
            Rs5.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp5 = "Y"
            '不同就重建一個, 但應該不會.....
            If Rs5.Fields.Count <> MPIZ Then
                ' The title bar shows the rebuild while AdoPiFile recreates the file.
                Text = "系統重改資料庫--- P/I "
                Rs5.Close()
                RsOp5 = "N"
                AdoPiFile()
                CheckDbConnecting()

                Rs5 = New ADODB.Recordset
                Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs5.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp5 = "Y"
            End If
        End If
    End Sub
End Class
