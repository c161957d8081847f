' Lets the user pick which export document to print (certificates of origin, the JALRINEX invoice
' or its Excel export, S/O applications, insurance forms) and opens the Jet databases the chosen
' work needs through ADODB. Load resets the form's state and calls PrtDocKind to lay out the
' choice frame, and CmdDocKind turns the checked option into PRTFORM before handing over to
' PkInPiRcChk. Each OpenRsN opens a connection and recordset on table TABLE1 and sets its RsOpN
' flag to "Y". CloseRsConn closes only the pairs flagged that way, so it must run before the form
' is left.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    Dim g As System.Drawing.Graphics
    ''' <summary>
    ''' PircFst, PircShowRec and PircBgnRec are Integer; TMEA and the rest are Object. Load gives
    ''' all of them their starting values.
    ''' </summary>
    Dim TMEA As Object, PircFst, PircShowRec, PircBgnRec As Integer, TAMT, ListChg, PQChg, NoItem, PiPict2, AUTOOPEN As Object
    ''' <summary>
    ''' Both are set to DistDir at load. OpenRs3 builds the PI file paths from NewPiDir.
    ''' </summary>
    Dim OldPiDir, NewPiDir As String
    ''' <summary>
    ''' Batch counters used by PkBthChoose when it scans for numbered packing-list databases.
    ''' </summary>
    Dim OPKTRN, NewPkTrn As Integer
    Dim FSTPRT, PSETRTN As String

    Public Sub TEXTX()
    End Sub

    ''' <summary>
    ''' For each of the ten pairs, the recordset is closed before its connection and the flag is
    ''' then cleared. A second call therefore skips pairs it already closed, and a pair that was
    ''' never opened is never touched.
    ''' </summary>
    Public Sub CloseRsConn()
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
    End Sub

    Private Sub ExpOrigin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The Graphics object for Pic1 is created once at load and kept in g.
        g = Pic1.CreateGraphics()

        ' FormBgn is "Y" only while ControlHide and CHANGETEXTBOXSTYLE run, and is set back to "N"
        ' right after.
        FormBgn = "Y"
        ControlHide()
        CHANGETEXTBOXSTYLE()
        FormBgn = "N"

        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        ' Clearing RsOp1 stops CloseRsConn from closing Rs1 before OpenRs1 has opened it on this
        ' form.
        RsOp1 = ""
        PircFst = 1
        PircShowRec = 25
        PircBgnRec = 1
        PQChg = "1"
        ListChg = "1"
        NoItem = "N"
        PiPict2 = "N"
        AUTOOPEN = "N"
        FSTPRT = "Y"
        PSETRTN = ""
        TAMT = 0
        TMEA = 0
        KillMdb = ""

        ' Layout sizes are multiplied by ScrRate for vertical values and ScrRate2 for horizontal
        ' values, so the form is 7200·ScrRate high and 9600·ScrRate2 wide.
        Visible = True
        Top = ScrRate * 0
        Left = 0
        Height = ScrRate * 7200
        Width = ScrRate2 * 9600

        ' The caption depends on PRTFORM. A value with no matching line, such as "WTPRNT", leaves
        ' Text unchanged.
        If PRTFORM = "ORIGEN" Then Text = "原產地證明印表 [全國商總]"
        If PRTFORM = "ORIGEB" Then Text = "原產地證明印表 [省商會]"
        If PRTFORM = "ORIGEC" Then Text = "原產地證明印表 [北市商會]"
        If PRTFORM = "JALRINEX" Then Text = "JALRINEX 印表 "
        If PRTFORM = "XLSCBC" Then Text = "JALRINEX 轉 EXCEL "
        If PRTFORM = "SO" Then Text = "S/O 印表 "
        If PRTFORM = "INSU" Then Text = "要保書 印表 "
        If PRTFORM = "CMBSO" Then Text = "S/O 印表 [合併單]"
        If PRTFORM = "CMBINSU" Then Text = "要保書 印表  [合併單]"
        OldPiDir = DistDir
        NewPiDir = DistDir
        PrtDocKind()
    End Sub
    ''' <summary>
    ''' Options 0 and 1 both give "ORIGEN", 2 gives "WTPRNT", 3 "JALRINEX" and 4 "XLSCBC". Every
    ''' option that is chosen continues in PkInPiRcChk.
    ''' </summary>
    Private Sub CmdDocKind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDocKind.Click
        If OptDocKind0.Checked Then
            PRTFORM = "ORIGEN"
            PkInPiRcChk()
        Else
            If OptDocKind1.Checked Then
                PRTFORM = "ORIGEN"
                PkInPiRcChk()
            Else
                If OptDocKind2.Checked Then
                    PRTFORM = "WTPRNT"
                    PkInPiRcChk()
                Else
                    If OptDocKind3.Checked Then
                        PRTFORM = "JALRINEX"
                        PkInPiRcChk()
                    Else
                        If OptDocKind4.Checked Then
                            PRTFORM = "XLSCBC"
                            PkInPiRcChk()
                        Else
                            If OptDocKind5.Checked Then
                                ' The combined variant is kept when it was already set: an
                                ' incoming "CMBSO" stays "CMBSO", and any other value becomes
                                ' "SO". Option 6 does the same for "CMBINSU" and "INSU".
                                If PRTFORM = "CMBSO" Then
                                    PRTFORM = "CMBSO"
                                Else
                                    PRTFORM = "SO"
                                End If
                                PkInPiRcChk()
                            Else
                                If OptDocKind6.Checked Then
                                    If PRTFORM = "CMBINSU" Then
                                        PRTFORM = "CMBINSU"
                                    Else
                                        PRTFORM = "INSU"
                                    End If
                                    PkInPiRcChk()
                                Else
                                    ' With nothing checked, the form closes, Cmd0Trn is set to "2"
                                    ' and control returns to EXPALL.
                                    MsgBox("YOU DIDN'T CHOOSE ANY ITEM !")
                                    Me.Visible = False
                                    Me.Close()
                                    Cmd0Trn = "2"
                                    My.Forms.EXPALL.Show()
                                End If
                            End If

                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the other controls and sets FALST to "Y", which OpenRs4 checks before it calls
    ''' AdoInFile. It then shows the ten options in the frame and preselects one.
    ''' </summary>
    Public Sub PrtDocKind()
        ControlHide()
        FALST = "Y"
        FramDocKind.Visible = True
        FramDocKind.Top = 0 * ScrRate
        FramDocKind.Left = 100 * ScrRate2
        FramDocKind.Width = 9600 * ScrRate2
        FramDocKind.Height = 5600 * ScrRate
        FramDocKind.Text = "請選擇您要列印的文件"
        For i = 0 To 9
            FramDocKind.Controls("OptDocKind" & CStr(i)).Visible = True
            ' Each option sits in its own 300-unit row. For example, i = 2 gives Top =
            ' 300·3·ScrRate = 900·ScrRate.
            FramDocKind.Controls("OptDocKind" & CStr(i)).Top = 0 * ScrRate + 300 * (i + 1) * ScrRate
            FramDocKind.Controls("OptDocKind" & CStr(i)).Left = 100 * ScrRate2
            FramDocKind.Controls("OptDocKind" & CStr(i)).Width = 4000 * ScrRate2
            FramDocKind.Controls("OptDocKind" & CStr(i)).Height = 300 * ScrRate
        Next i
        OptDocKind0.Text = ""
        OptDocKind1.Text = ""
        OptDocKind2.Text = ""
        OptDocKind3.Text = "印 JALRINEX INVOICE"
        OptDocKind4.Text = "JALRINEX 轉 EXCEL "
        ' Options 5 and 6 get real labels only when CaseType is "RT". Their combined-form wording
        ' is used when PRTFORM is "CMBSO" or "CMBINSU".
        If CaseType = "RT" Then
            If PRTFORM = "CMBSO" Or PRTFORM = "CMBINSU" Then
                OptDocKind5.Text = "印 S/O 申請書 [合併單]"
                OptDocKind6.Text = "印保險要保書 [合併單]"
            Else
                OptDocKind5.Text = "印 S/O 申請書 "
                OptDocKind6.Text = "印保險要保書 "
            End If
        Else
            OptDocKind5.Text = ""
            OptDocKind6.Text = "目前無用途"
        End If
        OptDocKind7.Text = "目前無用途"
        OptDocKind8.Text = "目前無用途"
        OptDocKind9.Text = "目前無用途"
        ' The preselected option matches the incoming PRTFORM. Any other form defaults to option
        ' 4, JALRINEX to Excel.
        If PRTFORM = "SO" Or PRTFORM = "CMBSO" Then
            OptDocKind5.Checked = True
        Else
            If PRTFORM = "INSU" Or PRTFORM = "CMBINSU" Then
                OptDocKind6.Checked = True
            Else
                OptDocKind4.Checked = True
            End If
        End If

        ' The buttons are stacked under the frame. CmdSameNo1 spans the full width at 5600 + 50 =
        ' 5650·ScrRate. CmdDocKind and CmdEnd share the next row, each half as wide, at 5600 + 400
        ' + 100 = 6100·ScrRate.
        CmdSameNo1.Visible = True
        CmdSameNo1.Left = FramDocKind.Left
        CmdSameNo1.Top = FramDocKind.Top + FramDocKind.Height + 50 * ScrRate
        CmdSameNo1.Height = 400 * ScrRate
        CmdSameNo1.Width = FramDocKind.Width
        CmdSameNo1.Text = "如果裝箱單, INVOICE 數量, 單價, 品名... [不要重整] !  請點此一下 !!"

        CmdDocKind.Visible = True
        CmdDocKind.Left = FramDocKind.Left
        CmdDocKind.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo1.Height + 100 * ScrRate
        CmdDocKind.Height = 400 * ScrRate
        CmdDocKind.Width = FramDocKind.Width / 2
        CmdDocKind.Text = "選好後請點此一下繼續"

        CmdEnd.Visible = True
        CmdEnd.Left = FramDocKind.Left + FramDocKind.Width / 2
        CmdEnd.Top = FramDocKind.Top + FramDocKind.Height + CmdSameNo1.Height + 100 * ScrRate
        CmdEnd.Height = 400 * ScrRate
        CmdEnd.Width = FramDocKind.Width / 2
        CmdEnd.Text = "如要結束, 請點此一下"
    End Sub

    ''' <summary>
    ''' Closes every open recordset before the form closes and sets Para to "NOCMB". Unlike the
    ''' no-selection path in CmdDocKind_Click, it does not set Cmd0Trn.
    ''' </summary>
    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        Para = "NOCMB"
        ControlHide()
        CloseRsConn()
        Me.Close()
        My.Forms.EXPALL.Show()
    End Sub

    ''' <summary>
    ''' Probes OPKDIR for numbered packing-list files named number &amp; PINO &amp; ".MDB". It
    ''' counts up from 1 until a file is missing, so NewPkTrn ends as the last consecutive number
    ''' found, or 0 when file 1 is absent.
    ''' </summary>
    Sub PkBthChoose()
        Dim I As Integer
        ' TblName saves the incoming PKNO before the loop overwrites PKNO.
        TblName = PKNO
        OPKTRN = 1
        I = 1
        Do Until I = 0
            ' Format with "##" adds no leading zero, so I = 3 gives "3" & PINO.
            PKNO = VB.Format(I, "##") & PINO
            ' Example: files 1 and 2 exist and 3 does not. Then NewPkTrn becomes 2, the loop stops
            ' at I = 3, and PKNO is left as "3" & PINO.
            If Trim(Dir(OPKDIR & PKNO & ".MDB", FileAttribute.Normal)) <> "" Then
                NewPkTrn = I
                I = I + 1
            Else
                If I = 1 Then
                    NewPkTrn = 0
                End If
                I = 0
            End If
        Loop

        ' OPKTRN is 1 here. No file means the form shows a message and returns to EXPALL; exactly
        ' one file sets PK1ST to "Y". Otherwise PK1ST is "N" and PKTRN gets the larger of OPKTRN
        ' and NewPkTrn.
        If OPKTRN = 1 And NewPkTrn = 0 Then
            MsgBox("此份訂單尚未做過裝箱單 !!!!!!")
            CloseRsConn()
            Me.Close()
            Cmd0Trn = "2"
            My.Forms.EXPALL.Show()
            Exit Sub
        Else
            If OPKTRN = 1 And NewPkTrn = 1 Then
                PK1ST = "Y"
            Else
                PK1ST = "N"
                If NewPkTrn < OPKTRN Then
                    PKTRN = VB.Format(OPKTRN, "##")
                Else
                    PKTRN = VB.Format(NewPkTrn, "##")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the packing-list database. The "CMB" quotation type reads from ExpCmbPkDir without
    ''' calling AdoPkFile; other types call AdoPkFile first and read from OPKDIR.
    ''' </summary>
    Sub OpenRs1()
        If PIQT = "CMB" Then
            TblName = "TABLE1"

            Mdb1 = ExpCmbPkDir & PKNO & ".MDB;"
        Else
            TblName = "TABLE1"
            AdoPkFile()

            Mdb1 = OPKDIR & PKNO & ".MDB;"
        End If
        SqlString1 = "TABLE1"
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        ' Mdb1 already ends in ";", so the string reads "Data Source=<path>;Jet OLEDB:Database
        ' Password=<PSWD>;".
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs1.CursorLocation = CursorLocationEnum.adUseServer
        ' The index is set before Open. It takes effect with this server-side cursor and the
        ' adCmdTableDirect open, which names the table directly instead of using a query.
        Rs1.Index = "PIODNB"
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"
    End Sub

    Sub OpenRs3()
        ' OPIDIR and OperDir are set before AdoPiFile is called, and the PI database path is built
        ' from NewPiDir.
        OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
        OperDir = NewPiDir & "OPERATE\"

        TblName = "TABLE1"
        AdoPiFile()

        Mdb3 = OPIDIR & Trim(PINO) & ".MDB;"
        Conn3 = New ADODB.Connection
        Rs3 = New ADODB.Recordset
        Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs3.CursorLocation = CursorLocationEnum.adUseServer
        SqlString3 = "TABLE1"
        Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp3 = "Y"
    End Sub

    ''' <summary>
    ''' Opens the unit-standard database under DistDir\UNITFILE, calling UnitStdFile first. The
    ''' recordset is ordered by index "UNIT".
    ''' </summary>
    Sub OpenRs6()
        UnitStdFile()

        Mdb6 = DistDir & "UNITFILE\UNITSTD.MDB;"

        SqlString6 = "TABLE1"
        Conn6 = New ADODB.Connection
        Rs6 = New ADODB.Recordset
        Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb6 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs6.CursorLocation = CursorLocationEnum.adUseServer
        Rs6.Index = "UNIT"
        Rs6.Open(SqlString6, Conn6, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp6 = "Y"
    End Sub

    ''' <summary>
    ''' The invoice database folder depends on PIQT and CaseType. Example: PIQT "CMB" with CaseType
    ''' "STA" uses CmbInvDir, while any other PIQT with CaseType "RT" uses ExpInvDir.
    ''' </summary>
    Sub OpenRs4()
        If PIQT = "CMB" Then
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                InvKind = "CMB"
                InvKind2 = "ST"
                TblName = "TABLE1"
                ' AdoInFile runs only after PrtDocKind has set FALST to "Y". InvKind and InvKind2 (AdoInFile's flags) are set
                ' just for that call and cleared afterwards.
                If FALST = "Y" Then
                    AdoInFile()
                End If
                InvKind = ""
                InvKind2 = ""
                Mdb4 = CmbInvDir & PINO & ".MDB;"
            Else
                InvKind = "CMB"
                TblName = "TABLE1"
                If FALST = "Y" Then
                    AdoInFile()
                End If
                InvKind = ""
                Mdb4 = ExpCmbInvDir & PINO & ".MDB;"
            End If
        Else
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                InvKind2 = "ST"
                TblName = "TABLE1"
                If FALST = "Y" Then
                    AdoInFile()
                End If
                InvKind2 = ""
                Mdb4 = StTemInvDir & PINO & ".MDB;"
            Else
                InvKind2 = ""
                TblName = "TABLE1"
                If FALST = "Y" Then
                    AdoInFile()
                End If
                InvKind2 = ""
                Mdb4 = ExpInvDir & PINO & ".MDB;"
            End If
        End If

        Conn4 = New ADODB.Connection
        Rs4 = New ADODB.Recordset
        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs4.CursorLocation = CursorLocationEnum.adUseServer
        ' Rows are accessed in "PINOSRCN" index order, which needs the server cursor and
        ' table-direct open below.
        Rs4.Index = "PINOSRCN"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"
    End Sub

    ''' <summary>
    ''' Works in the fixed folder C:\TOPEXP\UNITFILE\ and creates it when Dir finds nothing.
    ''' </summary>
    Sub OpenRs8()
        If Trim(Dir("C:\TOPEXP\UNITFILE\", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\UNITFILE\")
        End If

        ' Any existing database for this PINO is deleted before PiPkInvUnitFile runs, so that call
        ' starts with no file of that name.
        If Trim(Dir("C:\TOPEXP\UNITFILE\" & PINO & ".MDB", FileAttribute.Normal)) <> "" Then
            Kill("C:\TOPEXP\UNITFILE\" & PINO & ".MDB")
        End If

        PiPkInvUnitFile()

        SqlString8 = "TABLE1"
        Mdb8 = "C:\TOPEXP\UNITFILE\" & PINO & ".MDB;"
        Conn8 = New ADODB.Connection
        Rs8 = New ADODB.Recordset
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb8 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs8.CursorLocation = CursorLocationEnum.adUseServer
        Rs8.Index = "UNIT"
        Rs8.Open(SqlString8, Conn8, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp8 = "Y"
    End Sub

End Class
