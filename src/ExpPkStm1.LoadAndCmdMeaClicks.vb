' Opens per-PIODNB Jet database files into shared recordsets, handles the form's load, and serves
' its two measurement buttons. CmdMea1_Click walks Rs18 and uses OpenCmpiFile to open each
' PIODNB's file into Rs17. It makes sure Rs15 holds one row per factory and PIODNB. It then walks
' Rs15 in PIODNB-then-factory order, reopening Rs17 only when the PIODNB changes, and stores each
' factory's outstanding amount and measurement in RESAMT and RESMEA. Both buttons need MAUT "3" or
' "4" and end in PkMeaItemChoose. Connections and recordsets live in ProSinMdl01 and ExpModule1,
' so every open must be matched by a close and an RsOp flag update.
Imports ADODB
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    ''' <summary>
    ''' DEPTCODE selects the directory OpenCmpiFile reads from, and BeginShow is set to "Y" before
    ''' each call to PkMeaItemChoose.
    ''' </summary>
    Dim BeginShow, DEPTFST, DEPTDIR, DEPTCODE, TxtR1Show As String
    Dim ItmOrCsRec As String
    ''' <summary>
    ''' CMPI and CMFA hold the PIODNB and factory of the current row, and OCMPI holds the PIODNB
    ''' whose file is open in Rs17 during the second pass of CmdMea1_Click.
    ''' </summary>
    Dim CMPI, OCMPI, CMFA, OCMFA As String
    ''' <summary>
    ''' Running amount and measurement totals for one factory within one PIODNB, reset to zero
    ''' before each factory is summed.
    ''' </summary>
    Dim CMPIAMT, CMPIMEA As Double
    ''' <summary>
    ''' "Y" means OpenCmpiFile must run for CMPI before the next Rs15 row is summed.
    ''' </summary>
    Dim BGN As String
    Dim PkItemTrn As Double

    Private Sub CmdMea0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMea0.Click

        ' For any MAUT other than "3" or "4", the handler shows a message and does nothing else.
        If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then
            ProSinMdl01.Para = "PKMEA"
            BeginShow = "Y"
            TxtR1Show = "PKMEA"
            Call PkMeaItemChoose()
        Else
            MsgBox("企業版以上才有")
            Exit Sub
        End If

    End Sub

    Private Sub CmdMea1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMea1.Click

        If ProSinMdl01.MAUT = "3" Or ProSinMdl01.MAUT = "4" Then
        Else
            MsgBox("企業版以上才有")
            Exit Sub
        End If

        ' First pass: for every Rs18 record with a non-blank PIODNB, open that PIODNB's file and
        ' add any missing factory rows to Rs15.
        Rs18.Requery()
        Rs18.Index = "PINO"
        Rs18.MoveFirst()
        Do Until Rs18.EOF
            If Trim(Rs18.Fields("PIODNB").Value) <> "" Then
                CMPI = Rs18.Fields("PIODNB").Value
                DEPTCODE = Rs18.Fields("DEPT").Value

                ' OpenCmpiFile reads CMPI and DEPTCODE, so both must be set before this call.
                Call OpenCmpiFile()
                Rs17.Requery()
                Rs17.Index = "FCTY"
                Rs17.MoveFirst()
                Do Until Rs17.EOF
                    CMFA = Rs17.Fields("FCTY").Value
                    If Trim(CMFA) <> "" Then
                        Rs15.Requery()
                        Rs15.Index = "FCTYPINO"
                        ' On the FCTYPINO index the key order is factory first, then PIODNB; EOF
                        ' after the seek means no row exists yet.
                        Rs15.Seek(New Object() {CMFA, CMPI}, SeekEnum.adSeekFirstEQ)
                        If Rs15.EOF Then
                            Rs15.AddNew()
                            ' Fills every field of the new row with "" for adVarWChar fields and 0
                            ' for all others, so no field is left empty.
                            For i As Integer = 0 To Rs15.Fields.Count - 1
                                If Rs15.Fields(i).Type = DataTypeEnum.adVarWChar Then
                                    Rs15.Fields(i).Value = ""
                                Else
                                    Rs15.Fields(i).Value = 0
                                End If
                            Next
                            ' This first Update commits the defaults, and the new record stays
                            ' current, so the key fields below are written to it by the second
                            ' Update.
                            Rs15.Update()
                            Rs15.Fields("FCTY").Value = Rs17.Fields("FCTY").Value
                            Rs15.Fields("PIODNB").Value = Rs18.Fields("PIODNB").Value
                            Rs15.Fields("DEPT").Value = Rs18.Fields("DEPT").Value
                            Rs15.Update()
                        End If
                    End If
                    Rs17.MoveNext()
                Loop
                Rs17.Close()
                ' Conn17 is only opened in the non-LOCAL/AZURE branch of OpenCmpiFile, so it is
                ' only closed under the same test.
                If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then Conn17.Close()
                ProSinMdl01.RsOp17 = "N"
            End If

            Rs18.MoveNext()
        Loop

        ' Second pass: BGN "Y", with OCMPI seeded from the first row, makes that row open its own
        ' file.
        BGN = "Y"
        Rs15.Requery()
        Rs15.Index = "PINOFCTY"
        Rs15.MoveFirst()
        OCMPI = Rs15.Fields("PIODNB").Value
        OCMFA = Rs15.Fields("FCTY").Value
        DEPTCODE = Rs15.Fields("DEPT").Value

        Do Until Rs15.EOF
            CMPI = Rs15.Fields("PIODNB").Value
            CMFA = Rs15.Fields("FCTY").Value
            DEPTCODE = Rs15.Fields("DEPT").Value

            If BGN = "Y" Then
                Call OpenCmpiFile()
                BGN = "N"
            End If
            ' A row whose PIODNB matches the open file is summed; any other row takes the Else
            ' branch, which closes the file instead.
            If Trim(OCMPI) = Trim(CMPI) Then
                CMPIAMT = 0
                CMPIMEA = 0
                Rs17.Requery()
                Rs17.Index = "FCTY"
                ' Positions on the first Rs17 line for this factory. If none exists, the seek
                ' leaves EOF and the Else branch writes zero totals.
                Rs17.Seek(CMFA, SeekEnum.adSeekFirstEQ)
                Dim FctyDone As Boolean = False
                Do Until FctyDone
                    If Not Rs17.EOF AndAlso Rs17.Fields("FCTY").Value = CMFA Then
                        Dim ADLQT As Object
                        ' Delivered quantity is the sum of BQ01 to BQ10. For example, QTY 100 with
                        ' BQ totals of 30, QUP 2.5 and MEA 0.1 adds 70 × 2.5 = 175 to CMPIAMT and
                        ' 70 × 0.1 = 7 to CMPIMEA.
                        ADLQT = Rs17.Fields("BQ01").Value + Rs17.Fields("BQ02").Value + Rs17.Fields("BQ03").Value + Rs17.Fields("BQ04").Value + _
                                                         Rs17.Fields("BQ05").Value + Rs17.Fields("BQ06").Value + Rs17.Fields("BQ07").Value + Rs17.Fields("BQ08").Value + _
                                                         Rs17.Fields("BQ09").Value + Rs17.Fields("BQ10").Value

                        CMPIAMT = CMPIAMT + ((Rs17.Fields("QTY").Value - ADLQT) * Rs17.Fields("QUP").Value)
                        CMPIMEA = CMPIMEA + ((Rs17.Fields("QTY").Value - ADLQT) * Rs17.Fields("MEA").Value)
                        Rs17.MoveNext()
                    Else
                        ' Requery loses the current position. The seek back to (CMPI, CMFA) writes
                        ' the totals to the right row and makes the following Rs15.MoveNext step
                        ' from it.
                        Rs15.Requery()
                        Rs15.Index = "PINOFCTY"
                        Rs15.Seek(New Object() {CMPI, CMFA}, SeekEnum.adSeekFirstEQ)
                        If Rs15.EOF <> True Then
                            Rs15.Fields("RESAMT").Value = CMPIAMT
                            Rs15.Fields("RESMEA").Value = CMPIMEA
                            Rs15.Update()
                        End If
                        ' MoveLast and then MoveNext force EOF, and FctyDone ends the loop once
                        ' the totals are written.
                        Rs17.MoveLast()
                        Rs17.MoveNext()
                        FctyDone = True
                    End If
                Loop
                Rs15.MoveNext()
            Else
                ' On a PIODNB change Rs15 is not advanced, so the same row is read again with its
                ' own file opened. For rows (P1,F1), (P1,F2), (P2,F1), the pass sums F1 and F2
                ' from P1's file, closes it at (P2,F1), then sums that row from P2's file.
                Rs17.Close()
                If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then Conn17.Close()
                ProSinMdl01.RsOp17 = "N"
                BGN = "Y"
                OCMPI = CMPI
            End If
        Loop

        BeginShow = "Y"
        Call PkMeaItemChoose()

    End Sub


    Sub OpenCmpiFile()

        ' Trimmed codes "1" to "10" pick DistDir1 to DistDir10. For example, " 3" gives DistDir3,
        ' while "", "0" or "11" fall back to DistDir.
        If Trim(DEPTCODE) = "2" Then
            DEPTDIR = ProSinMdl01.DistDir2
        Else
            If Trim(DEPTCODE) = "3" Then
                DEPTDIR = ProSinMdl01.DistDir3
            Else
                If Trim(DEPTCODE) = "4" Then
                    DEPTDIR = ProSinMdl01.DistDir4
                Else
                    If Trim(DEPTCODE) = "5" Then
                        DEPTDIR = ProSinMdl01.DistDir5
                    Else
                        If Trim(DEPTCODE) = "6" Then
                            DEPTDIR = ProSinMdl01.DistDir6
                        Else
                            If Trim(DEPTCODE) = "7" Then
                                DEPTDIR = ProSinMdl01.DistDir7
                            Else
                                If Trim(DEPTCODE) = "8" Then
                                    DEPTDIR = ProSinMdl01.DistDir8
                                Else
                                    If Trim(DEPTCODE) = "9" Then
                                        DEPTDIR = ProSinMdl01.DistDir9
                                    Else
                                        If Trim(DEPTCODE) = "10" Then
                                            DEPTDIR = ProSinMdl01.DistDir10
                                        Else
                                            If Trim(DEPTCODE) = "1" Then
                                                DEPTDIR = ProSinMdl01.DistDir1
                                            Else
                                                DEPTDIR = ProSinMdl01.DistDir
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
        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
            ' The trailing ";" in Mdb17 ends the Data Source part, so the password setting can be
            ' appended directly in the connection string.
            ProSinMdl01.Mdb17 = DEPTDIR & "OPERATE\PI-FILE\" & CMPI & ".MDB;"
            ProSinMdl01.SqlString17 = "TABLE1"
            ProSinMdl01.Conn17 = New ADODB.Connection
            ProSinMdl01.Rs17 = New ADODB.Recordset

            Conn17.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb17 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ProSinMdl01.Rs17.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.Rs17.Index = "FCTY"
            ' The table is opened directly with a server-side keyset cursor, so Index, Seek and
            ' Update work on it.
            ProSinMdl01.Rs17.Open(SqlString17, Conn17, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp17 = "Y"
            Exit Sub
        Else
            ExpModule1.TempMdb = DEPTDIR & "OPERATE\PI-FILE\" & CMPI & ".MDB"
            ExpModule1.TempsqlStr = "TABLE1"
            ' CheckDbConnecting is expected to make TempConn point at TempMdb before the recordset
            ' opens.
            ExpModule1.CheckDbConnecting()
            ProSinMdl01.Rs17 = New ADODB.Recordset
            ProSinMdl01.Rs17.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.Rs17.Index = "FCTY"
            ProSinMdl01.Rs17.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp17 = "Y"
            ' A field count different from MPIZ leads to the table structure being rebuilt by
            ' ExpTableStru.AdoPiFile, after which the connection and recordset are reopened.
            If ProSinMdl01.Rs17.Fields.Count <> ProSinMdl01.MPIZ Then
                ProSinMdl01.Rs17.Close()
                ProSinMdl01.RsOp17 = "N"
                ExpTableStru.AdoPiFile()
                ExpModule1.CheckDbConnecting()
                ProSinMdl01.Rs17 = New ADODB.Recordset
                ProSinMdl01.Rs17.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ' The reopened recordset has no Index set here. Both walks in CmdMea1_Click set
                ' Rs17.Index themselves before seeking or moving.
                ProSinMdl01.Rs17.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                ProSinMdl01.RsOp17 = "Y"
            End If
            Exit Sub
        End If
    End Sub

    Private Sub ExpPkStm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' FormBgn stays "Y" only while the controls are hidden and restyled.
        ProSinMdl01.FormBgn = "Y"
        Call ControlHide()
        Call CHANGETEXTBOXSTYLE()
        ProSinMdl01.FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        Call ControlHide2()
        PkItemTrn = 1
        Visible = True

        AutoSize = False
        AutoScroll = True
        Me.Visible = True
        Me.Top = 0
        Me.Left = 0
        ' Height and width scale with ScrRate and ScrRate2, for example ScrRate 0.1 gives a height
        ' of 800.
        Me.Height = ProSinMdl01.ScrRate * 8000
        Me.Width = ProSinMdl01.ScrRate2 * 10000

        DEPTFST = "Y"

        HelpProvider1.SetHelpString(Me, "1. 請點操作說明按鈕[按鈕是黃底紅字]就可看到此畫面的說明及注意事項 !!!" & vbCrLf & vbCrLf & "2. 本系統有很多地方提供 F1 的線上說明, 你只要用滑鼠移到文字方塊處點一下" & vbCrLf & " 按 F1 鍵, 就可看到說明及觀念 !!" & vbCrLf & vbCrLf & "看完後只要按 ESC 鍵就可關閉說明 !" & vbCrLf)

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
        Opt7True = ""
        Opt8True = ""

        ' With Cmd0Trn "1" every RsOp flag is cleared and the Para value chooses the file to load.
        ' Any other value loads through CallPiRcPkfileForCmd0Trn2 instead.
        If Cmd0Trn = "1" Then
            ProSinMdl01.RsOp1 = "" : ProSinMdl01.RsOp2 = "" : ProSinMdl01.RsOp3 = "" : ProSinMdl01.RsOp4 = "" : ProSinMdl01.RsOp5 = ""
            ProSinMdl01.RsOp6 = "" : ProSinMdl01.RsOp7 = "" : ProSinMdl01.RsOp8 = "" : ProSinMdl01.RsOp9 = "" : ProSinMdl01.RsOp10 = ""
            ' CaseType "RT" makes ItmOrCsRec "CSREC"; all other case types use "ITM".
            If ProSinMdl01.CaseType = "RT" Then
                ItmOrCsRec = "CSREC"
            Else
                ItmOrCsRec = "ITM"
            End If

            If ProSinMdl01.Para = "PKAD" Then
                Me.Text = "製作一份新裝箱單"

                ' In tutor status "Y" or "X" a new list clears existing package data instead of
                ' loading the record file.
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    If ProSinMdl01.Para = "PKAD" Then Call DelePI20171117Pkg()
                Else
                    Call CallPiQtRcdFile()
                End If
            End If

            If Para = "PKAM" Then
                Me.Text = "裝箱單資料添加, 修改, 刪項, 插項, 印表"
                Call CallPiQtRcdFile()
            End If

            Exit Sub
        End If

        Call CallPiRcPkfileForCmd0Trn2()

    End Sub

    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click

        Me.Close()
        ' Closing this form returns control to EXPALL.
        EXPALL.Show()

    End Sub

    ''' <summary>
    ''' Opens PINO's file from OPIDIR into Rs5 on the ITMREC index, using the same two connection
    ''' routes as OpenCmpiFile.
    ''' </summary>
    Sub CallPiFileOnly()

        If ProSinMdl01.GoVer <> "LOCAL" And ProSinMdl01.GoVer <> "AZURE" Then
            Call AdoPiFile()
            ProSinMdl01.Mdb5 = ProSinMdl01.OPIDIR & PINO & ".MDB;"
            ProSinMdl01.SqlString5 = "TABLE1"
            ProSinMdl01.Conn5 = New ADODB.Connection
            ProSinMdl01.Rs5 = New ADODB.Recordset

            Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
            ProSinMdl01.Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.Rs5.Index = "ITMREC"
            ProSinMdl01.Rs5.Open(SqlString5, Conn5, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp5 = "Y"
            Exit Sub
        Else
            ExpModule1.TempMdb = ProSinMdl01.OPIDIR & PINO & ".MDB"
            ExpModule1.TempsqlStr = "TABLE1"
            ExpModule1.CheckDbConnecting()
            ProSinMdl01.Rs5 = New ADODB.Recordset
            ProSinMdl01.Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ProSinMdl01.Rs5.Index = "ITMREC"
            ProSinMdl01.Rs5.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            ProSinMdl01.RsOp5 = "Y"
            ' On a structure mismatch the title tells the user the database is being rebuilt
            ' before Rs5 is reopened.
            If ProSinMdl01.Rs5.Fields.Count <> ProSinMdl01.MPIZ Then
                Me.Text = "系統重改資料庫--- P/I "
                ProSinMdl01.Rs5.Close()
                ProSinMdl01.RsOp5 = "N"
                ExpTableStru.AdoPiFile()
                ExpModule1.CheckDbConnecting()
                ProSinMdl01.Rs5 = New ADODB.Recordset
                ProSinMdl01.Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                ProSinMdl01.Rs5.Open(ExpModule1.TempsqlStr, ExpModule1.TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                ProSinMdl01.RsOp5 = "Y"
            End If
            Exit Sub
        End If

    End Sub

End Class
