' Runs the packing-list form's load path and its measurement module. The measurement module is
' open only to authorization levels "3" and "4". CallPkMeaFile opens the packing's measure table
' (Rs15), the factory list (Rs16) and the packing's P/I list (Rs18). CmdMea1_Click walks Rs18 and
' opens each listed P/I's own file into Rs17 through OpenCmpiFile. For every new factory/P-I pair
' it adds a zero-filled Rs15 row, then writes each pair's unshipped amount and measure back before
' PkMeaItemChoose runs. The methods share state through fields such as CMPI, DEPTCODE, GoVer and
' the RsOp flags, so CMPI and DEPTCODE must be set before OpenCmpiFile is called.
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "Y" by both measurement buttons just before PkMeaItemChoose is called.
    ''' </summary>
    Dim BeginShow As String
    Dim DEPTFST As String     ''' 分隔符號:依登錄的部門

    Dim TxtR1Show As String   ''' =PKAddItem 輸入 P/I 由此進入    =PKAddItem="PKMEA" 由此進入量修模組

    Dim Opt7True As String
    Dim Opt8True As String
    ''' <summary>
    ''' Holds "CSREC" when CaseType is "RT" and "ITM" otherwise; it is assigned only when Cmd0Trn is
    ''' "1".
    ''' </summary>
    Dim ItmOrCsRec As String
    '''''''''''''''''''''''''''''''''''' PI 列印總數量-------------------------''''''''''''''''''''''''''''''''
    Dim CMPI As String    '''''' 營業所 P/I 檔 總數量
    ''' <summary>
    ''' Holds the P/I whose file is open in Rs17 during the totals pass. A row with a different
    ''' PIODNB makes the loop close that file and open the new one.
    ''' </summary>
    Dim OCMPI As String
    Dim CMFA As String    ''''''' P/I 檔 工廠'''''''''''''''''
    Dim OCMFA As String     ''''''''' P/I 檔 工廠
    Dim CMPIAMT As Double    '''''''' 發票總數量
    Dim CMPIMEA As Double    ''''''' 量度總數量

    ''' <summary>
    ''' "Y" means the P/I in CMPI has no open Rs17 yet. It is cleared once OpenCmpiFile runs and set
    ''' again when the P/I changes.
    ''' </summary>
    Dim BGN As String

    Dim PkItemTrn As Double
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub CmdMea0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMea0.Click

        ' Any other authorization value only shows the enterprise-edition notice.
        If MAUT = "3" Or MAUT = "4" Then
            Para = "PKMEA"

            BeginShow = "Y"
            TxtR1Show = "PKMEA"

            ' Unlike CmdMea1_Click, no totals are rebuilt here, so the chooser sees whatever Rs15
            ' already holds.
            Call PkMeaItemChoose()

        Else
            MsgBox("企業版以上才有")
        End If

    End Sub

    Private Sub CmdMea1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMea1.Click

        If MAUT = "3" Or MAUT = "4" Then

            ' Relies on Rs18 and Rs15 already being open, as CallPkMeaFile leaves them. Requery
            ' refreshes them before the scan.
            Rs18.Requery()
            Rs18.Index = "PINO"
            Rs18.MoveFirst()
            Do While Not (Rs18.EOF)

                ' Blank P/I numbers are skipped entirely, so no file is opened for them.
                If Trim(Rs18.Fields("PIODNB").Value) = "" Then
                Else
                    CMPI = Rs18.Fields("PIODNB").Value
                    ' DEPTCODE picks the department directory in OpenCmpiFile, so it must be set
                    ' together with CMPI before the call.
                    DEPTCODE = Rs18.Fields("DEPT").Value

                    Call OpenCmpiFile()

                    Rs17.Requery()
                    Rs17.Index = "FCTY"

                    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''1
                    Rs17.MoveFirst()
                    Do While Not (Rs17.EOF)

                        CMFA = Rs17.Fields("FCTY").Value

                        ' Lines with a blank factory get no measure row.
                        If Trim(CMFA) = "" Then
                        Else


                            Rs15.Requery()
                            Rs15.Index = "FCTYPINO"
                            ' Requerying before each Seek lets a row added for an earlier line of
                            ' the same factory be found. This keeps one Rs15 row per factory/P-I
                            ' pair even when a factory appears on many lines.
                            Rs15.Seek(New Object() {CMFA, CMPI}, ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs15.EOF Then

                                ' The new row is saved once with every wide-text column set to ""
                                ' and every other column set to 0, so no column stays null. The
                                ' key fields are then filled and saved in a second Update.
                                Rs15.AddNew()
                                Dim NI3 As Integer

                                For NI3 = 0 To Rs15.Fields.Count - 1
                                    If Rs15.Fields(NI3).Type = ADODB.DataTypeEnum.adVarWChar Then
                                        Rs15.Fields(NI3).Value = ""
                                    Else

                                        Rs15.Fields(NI3).Value = 0
                                    End If
                                Next
                                Rs15.Update()

                                Rs15.Fields("FCTY").Value = Rs17.Fields("FCTY").Value
                                Rs15.Fields("PIODNB").Value = Rs18.Fields("PIODNB").Value
                                Rs15.Fields("DEPT").Value = Rs18.Fields("DEPT").Value
                                Rs15.Update()


                            End If
                        End If ''''''End If Trim(cmfa) = "" Then


                        Rs17.MoveNext()
                    Loop   ''' End LOOP 1

                    ' Each P/I file is closed before moving to the next Rs18 row. Conn17 is closed
                    ' only outside local and Azure modes, because only there does OpenCmpiFile
                    ' create it.
                    Rs17.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn17.Close()
                    RsOp17 = "N"

                End If

                Rs18.MoveNext()

            Loop

            ''''''''''''''''''''''''''''''''''''''''''''''''COMPUTE PI TOTALS


            BGN = "Y"
            ' The seek on PINOFCTY further down takes (P/I, factory), so this order keeps one
            ' P/I's rows together. Each P/I file is then opened once per group.
            Rs15.Requery()
            Rs15.Index = "PINOFCTY"

            Rs15.MoveFirst()

            ' Seeding OCMPI with the first row's P/I makes the first group count as unchanged.
            OCMPI = Rs15.Fields("PIODNB").Value
            OCMFA = Rs15.Fields("FCTY").Value
            DEPTCODE = Rs15.Fields("DEPT").Value

            Do While Not (Rs15.EOF)

                CMPI = Rs15.Fields("PIODNB").Value
                CMFA = Rs15.Fields("FCTY").Value
                DEPTCODE = Rs15.Fields("DEPT").Value
                ' Opens the P/I file for the first row of each group. BGN is set back to "Y" in
                ' the Else branch when the P/I changes.
                If BGN = "Y" Then
                    Call OpenCmpiFile()

                    BGN = "N"
                End If

                ' When the P/I changes, the Else branch does not call MoveNext. The same Rs15 row
                ' is therefore handled again on the next pass, now with the new file open.
                If Trim(OCMPI) = Trim(CMPI) Then

                    CMPIAMT = 0
                    CMPIMEA = 0

                    Rs17.Requery()
                    Rs17.Index = "FCTY"
                    ' If this factory has no line in the P/I file, Seek leaves Rs17 at EOF and
                    ' both totals stay 0.
                    Rs17.Seek(CMFA, ADODB.SeekEnum.adSeekFirstEQ)

                    Do While Not (Rs17.EOF)


                        If Rs17.Fields("FCTY").Value = CMFA Then

                            ' Only the unshipped quantity counts. For example, QTY 100, TSHQTY 20
                            ' and QUP 2.5 add 80 × 2.5 = 200 to CMPIAMT; with MEA 0.1 the same
                            ' line adds 8 to CMPIMEA.
                            CMPIAMT = CMPIAMT + (Rs17.Fields("QTY").Value - Rs17.Fields("TSHQTY").Value) * Rs17.Fields("QUP").Value
                            CMPIMEA = CMPIMEA + (Rs17.Fields("QTY").Value - Rs17.Fields("TSHQTY").Value) * Rs17.Fields("MEA").Value
                            Rs17.MoveNext()

                        Else
                            ' Reaching another factory ends this factory's run.
                            ' MoveLast then MoveNext forces Rs17 to EOF, which is the only way out
                            ' of this inner loop.
                            Rs17.MoveLast()
                            Rs17.MoveNext()

                        End If  '''End If Rs17.Fields("FCTY").Value = CMFA Then

                    Loop '''End Loop Do While Not (Rs17.EOF)

                    ' Once the run ends, at another factory or at the end of the table, its totals
                    ' are written to the packing row for this factory and P/I.
                    Rs15.Requery()
                    Rs15.Index = "PINOFCTY"
                    ' Requery loses the cursor position, so the row is found again by (P/I,
                    ' factory). The MoveNext below then continues from this row.
                    Rs15.Seek(New Object() {CMPI, CMFA}, ADODB.SeekEnum.adSeekFirstEQ)
                    If Rs15.EOF Then
                    Else
                        Rs15.Fields("RESAMT").Value = CMPIAMT
                        Rs15.Fields("RESMEA").Value = CMPIMEA
                        Rs15.Update()
                    End If

                    Rs15.MoveNext()


                Else

                    ' Closes the old P/I file, together with its own connection outside local and
                    ' Azure modes, and takes the new P/I as OCMPI.
                    Rs17.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn17.Close()
                    RsOp17 = "N"
                    BGN = "Y"
                    OCMPI = CMPI

                End If  '''End If Trim(OCMPI) = Trim(CMPI) Then

            Loop


            '''' MEA 完成量修資料 再 COMPUTE RESMEA RESAMT


            BeginShow = "Y"

            ' Para and TxtR1Show are not set here, so the chooser sees whatever values they
            ' already hold.
            Call PkMeaItemChoose()

        Else
            MsgBox("企業版以上才有")
        End If
    End Sub

    ''' <summary>
    ''' Opens TABLE1 of the P/I file named by CMPI into Rs17, in the directory chosen by DEPTCODE.
    ''' Callers close Rs17 themselves.
    ''' </summary>
    Public Sub OpenCmpiFile()

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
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

                                            End If   ''''10

                                        End If  ''''9

                                    End If   ''''8

                                End If   ''''7

                            End If   ''''6

                        End If   ''''5

                    End If  ''''4

                End If   ''''3

            End If    ''''2

        End If    ''''1

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ' The trailing semicolon closes the Data Source part, because the path is spliced
            ' straight into the Jet connection string ahead of the password clause.
            Mdb17 = DEPTDIR & "OPERATE\PI-FILE\" & CMPI & ".MDB;"
            SqlString17 = "TABLE1"

            Conn17 = New ADODB.Connection    '指定連結名稱(連上Access資料庫)
            Rs17 = New ADODB.Recordset     '指定連結名稱(連上Access資料表)
            Conn17.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb17 & "Jet OLEDB:Database Password=" & PSWD & ";") ' 開啟資料庫
            Rs17.CursorLocation = ADODB.CursorLocationEnum.adUseClient     '設定資料集指標在客戶端
            Rs17.Index = "FCTY"    '設定資料索引值
            Rs17.Open(SqlString17, Conn17, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)     '開啟資料表
            RsOp17 = "Y"
        Else
            ' Local and Azure modes pass the path without a semicolon and open over TempConn after
            ' CheckDbConnecting.
            TempMdb = DEPTDIR & "OPERATE\PI-FILE\" & CMPI & ".MDB"
            TempsqlStr = "TABLE1"

            Call CheckDbConnecting()

            Rs17 = New ADODB.Recordset     '指定連結名稱(連上Access資料表)
            Rs17.CursorLocation = ADODB.CursorLocationEnum.adUseClient     '設定資料集指標在客戶端
            Rs17.Index = "FCTY"    '設定資料索引值
            Rs17.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)     '開啟資料表
            RsOp17 = "Y"
            ' A column count other than MPIZ triggers AdoPiFile and a new connection check before
            ' the table is reopened. The reopened Rs17 gets no Index here, so CmdMea1_Click sets
            ' FCTY itself after the call.
            If Rs17.Fields.Count <> MPIZ Then
                Rs17.Close()
                RsOp17 = "N"
                Call AdoPiFile()
                Call CheckDbConnecting()

                Rs17 = New ADODB.Recordset     '指定連結名稱(連上Access資料表)
                Rs17.CursorLocation = ADODB.CursorLocationEnum.adUseClient     '設定資料集指標在客戶端
                Rs17.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)     '開啟資料表
                RsOp17 = "Y"

            End If
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    End Sub

    ''' <summary>
    ''' FormBgn is "Y" only while ControlHide runs. The form is sized to 7200 × ScrRate high and
    ''' 9600 × ScrRate2 wide, and data is then loaded according to Cmd0Trn and Para.
    ''' </summary>
    Private Sub ExpPktutor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormBgn = "Y"
        Call ControlHide()
        FormBgn = "N"
        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Call ControlHide2()

        PkItemTrn = 1

        Me.Visible = True
        Me.AutoSize = False
        Me.AutoScroll = True
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        Me.Height = 7200 * ScrRate
        Me.Width = 9600 * ScrRate2

        DEPTFST = "Y"
        '''''''''''''''''''''''''''''''''''' 初始物件、變數
        ShowOrNo01 = ""
        ShowOrNo02 = ""
        ShowOrNo03 = ""
        ShowOrNo04 = ""
        ShowOrNo05 = ""
        ShowOrNo06 = ""
        ShowOrNo07 = ""
        ShowOrNo08 = ""
        ShowOrNo09 = ""
        ShowOrNo10 = ""

        MTN = "N"
        Opt7True = ""   '''''''''''' PKLIST (ITEMREC)
        Opt8True = ""   '''''''''''' P/I    (CSRECORD)

        ' Cmd0Trn "1" clears all ten RsOp flags to blank before loading; any other value goes to
        ' CallPiRcPkfileForCmd0Trn2.
        If Cmd0Trn = "1" Then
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

            If CaseType = "RT" Then
                ItmOrCsRec = "CSREC"
            Else
                ItmOrCsRec = "ITM"
            End If

            ' For PKAD, tutor status "Y" or "X" runs DelePIPITESTkg instead of CallPiQtRcdFile.
            ' PKAM always calls CallPiQtRcdFile, and any other Para loads nothing in this branch.
            If Para = "PKAD" Then

                Me.Text = "製作一份新裝箱單"
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    If Para = "PKAD" Then
                        Call DelePIPITESTkg()
                    End If
                Else

                    Call CallPiQtRcdFile()
                End If

            End If
            If Para = "PKAM" Then

                Me.Text = "裝箱單資料添加, 修改, 刪項, 插項, 印表"

                Call CallPiQtRcdFile()

            End If
        Else
            Call CallPiRcPkfileForCmd0Trn2()
        End If
    End Sub


    ''' <summary>
    ''' Closes this form and shows EXPALL.
    ''' </summary>
    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click

        Me.Close()
        EXPALL.Show()
    End Sub

    ''' <summary>
    ''' Opens the P/I file named by PINO under OPIDIR into Rs5 with the ITMREC index, using the same
    ''' two connection modes as OpenCmpiFile.
    ''' </summary>
    Public Sub CallPiFileOnly()

        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            ' Outside local and Azure modes, AdoPiFile runs before every open, not only when the
            ' column count differs.
            Call AdoPiFile()
            Mdb5 = OPIDIR & PINO & ".MDB;"
            SqlString5 = "TABLE1"

            Conn5 = New ADODB.Connection    '指定連結名稱(連上Access資料庫)
            Rs5 = New ADODB.Recordset     '指定連結名稱(連上Access資料表)
            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";") ' 開啟資料庫
            Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseClient     '設定資料集指標在客戶端
            Rs5.Index = "ITMREC"    '設定資料索引值
            Rs5.Open(SqlString5, Conn5, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)     '開啟資料表
            RsOp5 = "Y"

        Else
            TempMdb = OPIDIR & PINO & ".MDB"
            TempsqlStr = "TABLE1"

            Call CheckDbConnecting()

            Rs5 = New ADODB.Recordset     '指定連結名稱(連上Access資料表)
            Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseClient     '設定資料集指標在客戶端
            Rs5.Index = "ITMREC"    '設定資料索引值
            Rs5.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)     '開啟資料表
            RsOp5 = "Y"
            ' In local mode a column count other than MPIZ sets the rebuild title, runs AdoPiFile
            ' and reopens the table.
            If Rs5.Fields.Count <> MPIZ Then
                Me.Text = "系統重改資料庫--- P/I "
                Rs5.Close()
                RsOp5 = "N"
                Call AdoPiFile()
                Call CheckDbConnecting()

                Rs5 = New ADODB.Recordset     '指定連結名稱(連上Access資料表)
                Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseClient     '設定資料集指標在客戶端
                Rs5.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)     '開啟資料表
                RsOp5 = "Y"

            End If

        End If

    End Sub

    ''' <summary>
    ''' Opens Rs15 (S plus PKNO, index FCTYPINO), Rs16 (the factory list, index CODE) and Rs18 (PI
    ''' plus PKNO, index PINO). AdoPkMea and PiInPkMea run just before their files are opened.
    ''' </summary>
    Public Sub CallPkMeaFile()
        Call AdoPkMea()
        Mdb15 = PkMeaDir & "S" & PKNO & ".MDB;"
        SqlString15 = "TABLE1"

        ' Rs15 and Rs18 always get their own Jet connections, even in local and Azure modes, where
        ' Rs16 uses TempConn.
        Conn15 = New ADODB.Connection    '指定連結名稱(連上Access資料庫)
        Rs15 = New ADODB.Recordset     '指定連結名稱(連上Access資料表)
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";") ' 開啟資料庫
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseClient     '設定資料集指標在客戶端
        Rs15.Index = "FCTYPINO"    '設定資料索引值
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)     '開啟資料表
        RsOp15 = "Y"
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Call AdoFaList()
            Mdb16 = OFctyDir & "FCTYLIST.MDB;"
            SqlString16 = "FCTYLIST"

            Conn16 = New ADODB.Connection    '指定連結名稱(連上Access資料庫)
            Rs16 = New ADODB.Recordset     '指定連結名稱(連上Access資料表)
            Conn16.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb16 & "Jet OLEDB:Database Password=" & PSWD & ";") ' 開啟資料庫
            Rs16.CursorLocation = ADODB.CursorLocationEnum.adUseClient     '設定資料集指標在客戶端
            Rs16.Index = "CODE"    '設定資料索引值
            Rs16.Open(SqlString16, Conn16, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)     '開啟資料表
            RsOp16 = "Y"

        Else
            TempMdb = OFctyDir & "FCTYLIST.MDB"
            TempsqlStr = "FCTYLIST"

            Call CheckDbConnecting()

            Rs16 = New ADODB.Recordset     '指定連結名稱(連上Access資料表)
            Rs16.CursorLocation = ADODB.CursorLocationEnum.adUseClient     '設定資料集指標在客戶端
            Rs16.Index = "CODE"    '設定資料索引值
            Rs16.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)     '開啟資料表
            RsOp16 = "Y"
        End If
        Call PiInPkMea()
        Mdb18 = PkMeaDir & "PI" & PKNO & ".MDB;"
        SqlString18 = "TABLE1"

        Conn18 = New ADODB.Connection    '指定連結名稱(連上Access資料庫)
        Rs18 = New ADODB.Recordset     '指定連結名稱(連上Access資料表)
        Conn18.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb18 & "Jet OLEDB:Database Password=" & PSWD & ";") ' 開啟資料庫
        Rs18.CursorLocation = ADODB.CursorLocationEnum.adUseClient     '設定資料集指標在客戶端
        Rs18.Index = "PINO"    '設定資料索引值
        Rs18.Open(SqlString18, Conn18, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)     '開啟資料表
        RsOp18 = "Y"


    End Sub


End Class
