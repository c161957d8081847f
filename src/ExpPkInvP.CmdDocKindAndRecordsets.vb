' Lets the operator pick which export document to print, closes the form, and opens the Jet
' databases that printing reads: packing list (Rs1), P/I (Rs3), company unit standard (Rs6),
' invoice (Rs4) and a per-P/I unit scratch file (Rs8). CmdDocKind_Click stores the chosen layout
' in PRTFORM and hands control to PkInPiRcChk. OpenRs1 and OpenRs4 use PRTFORM, PIQT and CaseType
' to choose the folder. PkBthChoose sets PKNO and PKTRN, which the RT invoice path in OpenRs4
' reads. When GoVer is "LOCAL" or "AZURE", OpenRs1, OpenRs3 and OpenRs6 share TempConn from
' CheckDbConnecting; otherwise each opens its own Jet connection.
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' P/I file folder, built by OpenRs3 from NewPiDir.
    ''' </summary>
    Dim OPIDIR As String
    ''' <summary>
    ''' Lowest batch number. PkBthChoose fixes it at 1 and compares it with NewPkTrn.
    ''' </summary>
    Dim OPKTRN As Integer
    ''' <summary>
    ''' Highest consecutively numbered packing-list file found by PkBthChoose, or 0 when even the
    ''' first one is absent.
    ''' </summary>
    Dim NewPkTrn As Integer
    ''' <summary>
    ''' "Y" means the three Excel objects below are held and must be released when the form ends.
    ''' </summary>
    Dim XlsOpen As String
    Dim oXL As Excel.Application
    Dim oBook As Excel.Workbook
    Dim oSheet As Excel.Worksheet
    ''' <summary>
    ''' Record total and current row position. OpenRs1 resets them after opening Rs1.
    ''' </summary>
    Dim Trec, NowRec As Double


    ''' <summary>
    ''' Maps the checked option button, and for some options CaseType, to a PRTFORM layout name,
    ''' then calls PkInPiRcChk. OptDocKind2 sets nothing. OptDocKind0, 1 and 3 do nothing when
    ''' CaseType has no matching layout.
    ''' </summary>
    Private Sub CmdDocKind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdDocKind.Click
        '若客戶要每一份裝箱單，都要印一包P/L，可修改下面之指令，增加一個CASE
        '或每一份裝箱單要印一份出口報單，亦同上，要印一份出口發票，亦同上
        If OptDocKind0.Checked Then

            If CaseType = "HKS" Then
                PRTFORM = "SASOPK"
                Call PkInPiRcChk()
            End If
            If CaseType = "SOIKON" Then
                PRTFORM = "AUSTRALIAPK"
                Call PkInPiRcChk()
            End If
        ElseIf OptDocKind1.Checked Then

            If CaseType = "HKS" Then
                PRTFORM = "SASOINV"
                Call PkInPiRcChk()
            End If
            If CaseType = "SOIKON" Then
                PRTFORM = "AUSTRALIAINV"
                Call PkInPiRcChk()
            End If
        ElseIf OptDocKind2.Checked Then

        ElseIf OptDocKind3.Checked Then
            If CaseType = "RT" Then
                PRTFORM = "MEXICOPK"
                Call PkInPiRcChk()
            End If
        ElseIf OptDocKind4.Checked Then
            ' The four Excel export kinds take no account of CaseType.
            PRTFORM = "PKEXCEL"
            Call PkInPiRcChk()
        ElseIf OptDocKind5.Checked Then
            PRTFORM = "INEXCEL"
            Call PkInPiRcChk()
        ElseIf OptDocKind6.Checked Then
            PRTFORM = "PIEXCEL"
            Call PkInPiRcChk()
        ElseIf OptDocKind7.Checked Then
            PRTFORM = "PRCEXCEL"
            Call PkInPiRcChk()
        ElseIf OptDocKind8.Checked Then

            ' For options 8 and 9, an unmatched CaseType shows the same "no item chosen" message
            ' as having no option checked.
            If CaseType = "SAYO" Then
                PRTFORM = "PIFBND"
                Call PkInPiRcChk()
            ElseIf CaseType = "HKS" Then
                PRTFORM = "HKSPK"
                Call PkInPiRcChk()
            ElseIf CaseType = "NTU" Then
                PRTFORM = "NTURMK"
                Call PkInPiRcChk()
            ElseIf CaseType = "RT" Then
                PRTFORM = "RTMEXICO"
                Call PkInPiRcChk()

            Else

                MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!!")

            End If
        ElseIf OptDocKind9.Checked Then

            If CaseType = "HKS" Then
                PRTFORM = "HKSINV"
                Call PkInPiRcChk()
            ElseIf CaseType = "RT" Then
                PRTFORM = "MEXICOPI"
                Call PkInPiRcChk()
            Else
                MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!")
            End If
        Else

            MsgBox("YOU DIDN'T CHOOSE ANY ITEM ! PLEASE CHOOSE AN ITEM !!!")
        End If
    End Sub

    Private Sub CmdEnd_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEnd.Click
        ' Only sets the references to Nothing; no method is called on the Excel objects.
        If XlsOpen = "Y" Then
            oSheet = Nothing
            oBook = Nothing
            oXL = Nothing
        End If

        '結束時，將已開啟檔案關閉   020619
        Call CloseRsConn()

        ' A "CMB" session clears PIQT and returns to EXPALL. Any other session goes back through
        ' CallPiRcReturnToPkstm.
        If PIQT = "CMB" Then
            PIQT = ""
            Me.Close()
            EXPALL.Show()
        Else
            Me.Close()
            CallPiRcReturnToPkstm() '回EXPPKSTM  020709
        End If

    End Sub

    ''' <summary>
    ''' Finds how many numbered packing-list files exist for the current P/I. It then sets PK1ST and
    ''' PKTRN, or leaves the form when none exist.
    ''' </summary>
    Sub PkBthChoose()
        ' Keeps the incoming PKNO in TblName before the loop overwrites PKNO.
        TblName = PKNO
        OPKTRN = 1
        Dim I As Integer

        I = 1
        ' Probes 1, 2, 3, … until a file is missing. Example: 1+PINO.MDB and 2+PINO.MDB exist, 3
        ' does not. NewPkTrn ends at 2 and PKNO is left as "3"+PINO. A gap stops the count, so
        ' later numbers are never seen.
        Do While I <> 0

            ' "##" adds no leading zero, so 1 becomes "1" and 12 becomes "12".
            PKNO = Format(I, "##") & PINO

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
        ' OPKTRN is always 1 here, so the outcome depends only on NewPkTrn: 0 means no packing
        ' list, 1 is the first batch, and 2 or more is a later batch.
        If OPKTRN = 1 And NewPkTrn = 0 Then
            MsgBox("此份訂單尚未做過裝箱單 !!!!!!")
            Call CloseRsConn()
            Me.Close()
            Cmd0Trn = "2"
            EXPALL.Show()
        ElseIf OPKTRN = 1 And NewPkTrn = 1 Then
            PK1ST = "Y"
        Else
            PK1ST = "N"
            ' Because OPKTRN is 1 and NewPkTrn is at least 2 in this branch, PKTRN becomes
            ' NewPkTrn. For example, 3 gives "3".
            If NewPkTrn >= OPKTRN Then
                PKTRN = Format(NewPkTrn, "##")
            Else
                PKTRN = Format(OPKTRN, "##")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Opens the packing-list table as Rs1. The SASOINV and SASOPK layouts always use MorePkDir.
    ''' Other layouts use ExpCmbPkDir for "CMB" sessions, or OPKDIR otherwise.
    ''' </summary>
    Sub OpenRs1()
        '            PIQT        PKNO
        '    1.如果 "CMB"     改用 MORE ？？？   員工要求    020620
        '                    ("\MEMO\MDBFILE\EXPPKMOR\" + PKNO)
        '       不然 OPKDIR  ("\MEMO\MDBFILE\PKSTMMDB\OPERATE\PK-FILE\" + PKNO)

        '寫錯了020508
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            If PIQT = "CMB" Then
                '            PIQT        PKNO      'MorePkDir
                '    1.如果 "CMB"     改用 MORE ？？？   員工要求    020620
                '                    ("\MEMO\MDBFILE\EXPPKMOR\" + PKNO)
                '                或    EXPCMBPKDIR + PKNO ("\MEMO\MDBFILE\PKSTMMDB\OPERATE\EXPCMBPU-1 111111\") 020620
                '                        EXPPKSTM.EXE      



                'IF CMB 且為SASOINV OR SASOPK則到EXPPKMOR
                If PRTFORM = "SASOINV" Or PRTFORM = "SASOPK" Then
                    TblName = "TABLE1"
                    ' The trailing ";" is needed because Mdb1 is inserted into the connection
                    ' string just before the password clause.
                    Mdb1 = MorePkDir & PKNO & ".MDB;"
                Else
                    '非SASOINV OR SASOPK則則仍依原方式走
                    '不然 ERROR: 改到EXPPKMOR以後因為出口基本格式改變，所以客戶  
                    ' 資料庫 不能亂改，只有改到該出口之格式，而其他格式出
                    ' 口就會錯誤。所以定要判斷出口方式來決定使用哪一個資料
                    ' 庫020620
                    TblName = "TABLE1"
                    Mdb1 = ExpCmbPkDir & PKNO & ".MDB;"
                End If
            Else

                If PRTFORM = "SASOINV" Or PRTFORM = "SASOPK" Then
                    TblName = "TABLE1"
                    Mdb1 = MorePkDir & PKNO & ".MDB;"
                Else
                    '非SASOINV OR SASOPK則則仍依原方式走
                    '不然 ERROR: 改到EXPPKMOR以後因為出口基本格式改變，所以客戶
                    ' 資料庫 不能亂改，只有改到該出口之格式，而其他格式出
                    ' 口就會錯誤。所以定要判斷出口方式來決定使用哪一個資料
                    ' 庫020620

                    TblName = "TABLE1"
                    DD = ""
                    ' Only the plain OPKDIR path in the non-local mode calls AdoPkFile before
                    ' opening, with DD cleared.
                    Call AdoPkFile()
                    Mdb1 = OPKDIR & PKNO & ".MDB;"
                End If

            End If

            SqlString1 = "TABLE1"
            Conn1 = New ADODB.Connection()
            Rs1 = New ADODB.Recordset()
            ' Jet 4.0 provider with the shared PSWD. The -1 is the Options argument for a plain
            ' synchronous open.
            Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb1 + "Jet OLEDB:Database Password=" + PSWD + ";", "", "", -1)
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            ' Jet honours Index only on a server-side cursor opened with adCmdTableDirect. That is
            ' why all three settings appear together here.
            Rs1.Index = "PIODNB"
            Rs1.Open(SqlString1, Conn1, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
        Else
            If PIQT = "CMB" Then
                '            PIQT        PKNO      'MorePkDir
                '    1.如果 "CMB"     改用 MORE ？？？   員工要求    020620
                '                    ("\MEMO\MDBFILE\EXPPKMOR\" + PKNO)
                '                或    EXPCMBPKDIR + PKNO ("\MEMO\MDBFILE\PKSTMMDB\OPERATE\EXPCMBPU-1 111111\") 020620


                'IF CMB 且為SASOINV OR SASOPK則到EXPPKMOR
                If PRTFORM = "SASOINV" Or PRTFORM = "SASOPK" Then
                    TempsqlStr = "TABLE1"
                    ' No trailing ";" in this mode; CheckDbConnecting takes TempMdb and TempsqlStr
                    ' and supplies TempConn.
                    TempMdb = MorePkDir & PKNO & ".MDB"
                Else
                    '非SASOINV OR SASOPK則則仍依原方式走
                    '不然 ERROR: 改到EXPPKMOR以後因為出口基本格式改變，所以客戶  
                    ' 資料庫 不能亂改，只有改到該出口之格式，而其他格式出
                    ' 口就會錯誤。所以定要判斷出口方式來決定使用哪一個資料
                    ' 庫020620
                    TempsqlStr = "TABLE1"
                    TempMdb = ExpCmbPkDir & PKNO & ".MDB"
                End If

            Else
                '非SASOINV OR SASOPK則則仍依原方式走
                '不然 ERROR: 改到EXPPKMOR以後因為出口基本格式改變，所以客戶  
                ' 資料庫 不能亂改，只有改到該出口之格式，而其他格式出
                ' 口就會錯誤。所以定要判斷出口方式來決定使用哪一個資料
                ' 庫020620
                If PRTFORM = "SASOINV" Or PRTFORM = "SASOPK" Then
                    TempsqlStr = "TABLE1"
                    TempMdb = MorePkDir & PKNO & ".MDB"
                Else
                    TempsqlStr = "TABLE1"
                    TempMdb = OPKDIR & PKNO & ".MDB"
                End If


            End If

            CheckDbConnecting()

            Rs1 = New ADODB.Recordset()
            Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs1.Index = "PIODNB"
            Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp1 = "Y"
            '若檔案欄位與原設定不同，則刪除再開一份  020626
            If Rs1.Fields.Count <> MPKZ Then
                Rs1.Close()
                RsOp1 = "N"
                Call AdoPkFile()
                CheckDbConnecting()
                Rs1 = New ADODB.Recordset()
                Rs1.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs1.Index = "PIODNB"
                Rs1.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp1 = "Y"
            End If

        End If

        ' Trec takes the keyset cursor's row count; NowRec restarts at the first row.
        Trec = Rs1.RecordCount
        NowRec = 1

    End Sub
    ''' <summary>
    ''' Opens the P/I table as Rs3 from NewPiDir's PI-FILE folder. Unlike Rs1, no index is set.
    ''' </summary>
    Sub OpenRs3()
        OPIDIR = NewPiDir & "OPERATE\PI-FILE\"
        OperDir = NewPiDir & "OPERATE\"
        '寫錯了          020508
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then

            TblName = "TABLE1"
            Call AdoPiFile()
            ' Only this path trims PINO; the other file names use PINO as it stands.
            Mdb3 = OPIDIR & Trim(PINO) & ".MDB;"

            Conn3 = New ADODB.Connection()
            Rs3 = New ADODB.Recordset()

            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb3 + "Jet OLEDB:Database Password=" + PSWD + ";", "", "", -1)
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            SqlString3 = "TABLE1"
            Rs3.Open(SqlString3, Conn3, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"
        Else
            ' Sets the form caption so the user sees which P/I file is being opened.
            Text = "開 P/I 擋 !!  " & PINO
            TempMdb = OPIDIR & Trim(PINO) & ".MDB"
            TempsqlStr = "TABLE1"
            CheckDbConnecting()
            Rs3 = New ADODB.Recordset()
            Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs3.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"
            '若檔案欄位與原設定不同，則刪除再開一份  020626
            If Rs3.Fields.Count <> MPIZ Then
                Rs3.Close()
                RsOp3 = "N"
                Call AdoPiFile()
                CheckDbConnecting()
                Rs3 = New ADODB.Recordset()
                Rs3.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                Rs3.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
                RsOp3 = "Y"
            End If
        End If

    End Sub
    ''' <summary>
    ''' Opens the company unit standard table UNITSTD.MDB under DistDir as Rs6, indexed by UNIT.
    ''' </summary>
    Sub OpenRs6()
        '開公司單位檔資料

        '寫錯了        020508
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then


            ' In this mode both checks run on every open. In the local mode they run only when the
            ' file is missing.
            Call UnitStdFile() '先檢查一次有無檔案，020626
            Call UnitCheck() '檢查有無第26欄位

            Mdb6 = DistDir & "UNITFILE\UNITSTD.MDB;"
            SqlString6 = "TABLE1"
            Conn6 = New ADODB.Connection()
            Rs6 = New ADODB.Recordset()
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb6 + "Jet OLEDB:Database Password=" + PSWD + ";", "", "", -1)
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs6.Index = "UNIT"
            Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp6 = "Y"
        Else

            TempMdb = DistDir & "UNITFILE\UNITSTD.MDB"
            '020618 加入，若無檔案則服予開一個
            TempsqlStr = "TABLE1"

            If Trim(Dir(TempMdb, FileAttribute.Normal)) = "" Then
                Call UnitStdFile() '先檢查一次有無檔案，020626
                Call UnitCheck() '檢查有無第26欄位
            End If
            CheckDbConnecting()

            Rs6 = New ADODB.Recordset()
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseServer
            Rs6.Index = "UNIT"
            Rs6.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
            RsOp6 = "Y"

        End If

    End Sub
    ''' <summary>
    ''' Opens the invoice table as Rs4, indexed by PINOSRCN. Unlike Rs1, Rs3 and Rs6, it always
    ''' opens its own Conn4 and ignores GoVer.
    ''' </summary>
    Sub OpenRs4()

        OPINO = PINO

        ' Set before every branch, so any AdoInFile call below sees it.
        KillMdb = "Y"

        If PIQT = "CMB" Then
            'ExpPkStm.exe寫          020508
            'sasinv, sasopk          02 0625
            If PRTFORM = "SASOPK" Or PRTFORM = "SASOINV" Then
                PkKind = "CMB"
                ' PkKind2, and InvKind2 below, are set only around the AdoInFile call and then
                ' cleared. Later calls therefore do not inherit "MORE".
                PkKind2 = "MORE"
                Call AdoInFile()
                PkKind2 = ""
                Mdb4 = MoreInvDir & PINO & ".MDB;"
            Else
                '若非sasoinv, sasopk單則改只開一份
                '先公再私，不能用 Call    020625
                InvKind = "CMB"
                TblName = "TABLE1"

                ' Outside the SASO layouts, AdoInFile runs only when FALST is "Y"; otherwise the
                ' existing invoice file is opened as it is.
                If FALST = "Y" Then
                    Call AdoInFile()
                End If

                Mdb4 = ExpCmbInvDir & PINO & ".MDB;"
            End If
        Else
            If PRTFORM = "SASOPK" Or PRTFORM = "SASOINV" Then
                '現在加SASOPK     02 0625
                InvKind2 = "MORE"   '這是怎麼來的??            020627
                Call AdoInFile()
                InvKind2 = ""
                Mdb4 = MoreInvDir & PINO & ".MDB;"
            Else
                ' ST 份登記好的，所以先到ST檔案中開，因為此時它已到ST中 020627
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    InvKind2 = "ST"

                    TblName = "TABLE1"
                    If FALST = "Y" Then
                        Call AdoInFile()
                    End If

                    InvKind2 = ""
                    Mdb4 = StTemInvDir & PINO & ".MDB;"
                Else
                    '若非sasoinv, sasopk單則改只開一份
                    '先公再私，不能用 Call    020625

                    InvKind2 = ""
                    TblName = "TABLE1"
                    If FALST = "Y" Then
                        Call AdoInFile()
                    End If

                    InvKind2 = ""
                    ' RT invoices are numbered per packing batch with PKTRN from PkBthChoose. For
                    ' example, PKTRN "2" gives ExpInvDir & "2" & PINO & ".MDB". PkBthChoose must
                    ' run first.
                    If CaseType = "RT" Then '"\MEMO\MDBFILE\PKSTMMDB\OPERATE\EXPINVDIR"
                        Mdb4 = ExpInvDir & PKTRN & PINO & ".MDB;"
                    Else
                        Mdb4 = ExpInvDir & PINO & ".MDB;"
                    End If
                End If
            End If

        End If


        Conn4 = New ADODB.Connection()
        Rs4 = New ADODB.Recordset()

        Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb4 + "Jet OLEDB:Database Password=" + PSWD + ";", "", "", -1)
        Rs4.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs4.Index = "PINOSRCN"
        SqlString4 = "TABLE1"
        Rs4.Open(SqlString4, Conn4, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp4 = "Y"
        ' AA1 holds the invoice row count right after opening.
        AA1 = Rs4.RecordCount

    End Sub
    ''' <summary>
    ''' Opens a fresh per-P/I unit table under C:\TOPEXP\UNITFILE as Rs8, indexed by UNIT.
    ''' </summary>
    Sub OpenRs8()
        '開PKINVUNIT檔資料


        '寫錯了        020508
        If Trim(Dir("C:\TOPEXP\UNITFILE", FileAttribute.Directory)) = "" Then
            MkDir("C:\TOPEXP\UNITFILE")
        End If

        '020618 加入，若有檔案則先KILL再服予開一個，以免前次資料仍在
        If Trim(Dir("C:\TOPEXP\UNITFILE\" & PINO & ".MDB", FileAttribute.Normal)) <> "" Then
            ' Deleting any earlier copy keeps rows from a previous run out. PiPkInvUnitFile must
            ' therefore produce the file again before the open below can succeed.
            Kill("C:\TOPEXP\UNITFILE\" & PINO & ".MDB")
        End If

        Call PiPkInvUnitFile()

        SqlString8 = "TABLE1"
        Mdb8 = "C:\TOPEXP\UNITFILE\" & PINO & ".MDB;"
        Conn8 = New ADODB.Connection()
        Rs8 = New ADODB.Recordset()
        Conn8.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb8 + "Jet OLEDB:Database Password=" + PSWD + ";", "", "", -1)
        Rs8.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        ' The same Index rule applies as for Rs1: a server cursor with table-direct access.
        Rs8.Index = "UNIT"
        Rs8.Open(SqlString8, Conn8, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        RsOp8 = "Y"

    End Sub
End Class
