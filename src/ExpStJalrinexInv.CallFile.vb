' CallFile opens a password-protected Jet .MDB through ADODB as Rs1 over Conn1, choosing the file
' and table index from Para, PIQT, CaseType, PRTFORM and VOTP1, then hands the open recordset to a
' display or selection routine. A missing file or an empty TABLE1 shows a message, closes what the
' branch expects to be open and resets the form. The RsOp flags track which recordsets are open.
' TxtR1Show tells CmdReturn0_Click what to close and where to go back to. Rs2/Conn2 (NOCMB) or
' Rs7/Conn7 (CMB) must already be open, because the failure paths close them.
Imports ADODB
Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every test in a group reads the same variable (Para, then PIQT), so at most one branch runs
    ''' per call, and an unmatched value does nothing.
    ''' </summary>
    Sub CallFile()
        '======================
        'NOCMB 
        '======================
        If Para = "NOCMB" Then

            '===================================
            'INV
            '===================================
            If PIQT = "DOCA" Then
                Call AdoPiFile()

                ' Mdb1 ends with ";", so the connection string becomes "Data Source=" & OPIDIR &
                ' PINO & ".MDB;Jet OLEDB:Database Password=..." and needs no extra separator.
                Mdb1 = OPIDIR & PINO & ".MDB;"
                SqlString1 = "TABLE1"
                Conn1 = New ADODB.Connection   '宣告是 ADODB database
                Rs1 = New ADODB.Recordset

                Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                ' ADO only honours Recordset.Index on a server-side cursor opened with
                ' adCmdTableDirect, which is why every branch uses both. ItmOrCsRec is kept equal
                ' to the chosen index name.
                Rs1.CursorLocation = CursorLocationEnum.adUseServer

                ' INVPCNT and CBCPCNT always use ITMREC. Otherwise the JALRINEX form uses FCTY.
                If VOTP1 <> "INVPCNT" And VOTP1 <> "CBCPCNT" Then
                    If PRTFORM = "JALRINEX" Then
                        ItmOrCsRec = "FCTY"
                        Rs1.Index = "FCTY"
                    Else
                        ItmOrCsRec = "ITMREC"
                        Rs1.Index = "ITMREC"
                    End If
                Else
                    Rs1.Index = "ITMREC"
                    ItmOrCsRec = "ITMREC"
                End If

                Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                ' RsOp1 is "Y" while Rs1 is open, and each empty-table path sets it back to "N"
                ' after closing.
                RsOp1 = "Y"

                ' A keyset cursor reports the real row count, so zero means TABLE1 has no rows.
                ' The P/I path then returns to the record list through PiQtRcdShow instead of
                ' resetting the form.
                If Rs1.RecordCount = 0 Then
                    MsgBox("此張 P/I 沒有任何一筆資料 !!!!!!")
                    Rs1.Close()
                    Conn1.Close()
                    RsOp1 = "N"
                    PiQtRcdShow()
                Else
                    ' For INVPCNT and CBCPCNT the file is opened but nothing is shown, and Rs1
                    ' stays open with RsOp1 "Y".
                    If VOTP1 <> "INVPCNT" And VOTP1 <> "CBCPCNT" Then
                        TxtR1Show = "ODAM"
                        BeginShow = "Y"
                        If PRTFORM = "INV" Then
                            LodrQtItemShowINV()
                        End If
                        If PRTFORM = "JALRINEX" Then
                            LodrQtItemShowJALRINEX()
                        End If
                    End If

                End If
            End If

            '===================================
            'PKGA
            '===================================
            If PIQT = "PKGA" Then
                ' Dir returns an empty string when the file is absent, so this check runs before
                ' Conn1.Open would fail on a missing database.
                If Trim(Dir(OPKDIR & PKNO & ".MDB")) = "" Then
                    MsgBox("目前 PACKING LIST 的目錄中沒有 " & PKNO & " 這張 PACKING !!!")
                    Rs2.Close()
                    Conn2.Close()
                    RsOp2 = "N"
                    FormReNew()
                Else

                    Mdb1 = OPKDIR & PKNO & ".MDB;"
                    SqlString1 = "TABLE1"
                    Conn1 = New ADODB.Connection   '宣告是 ADODB database
                    Rs1 = New ADODB.Recordset

                    Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs1.CursorLocation = CursorLocationEnum.adUseServer
                    Rs1.Index = "ITMREC"
                    ItmOrCsRec = "ITMREC"
                    Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"

                    If Rs1.RecordCount = 0 Then
                        MsgBox("此張 PACKING LIST 沒有任何一筆資料 !!!!!!")
                        ' This empty path uses CloseRsConn and leaves Rs2/Conn2 as they are,
                        ' unlike the missing-file path above.
                        Call CloseRsConn()
                        FormReNew()
                    Else
                        ' SeeCol is 22 for packing-list views and 46 for invoice views.
                        SeeCol = 22
                        TxtR1Show = "ODAM"
                        BeginShow = "Y"

                        ' PkItemChoose takes over with Rs1 open on the ITMREC index.
                        PkItemChoose()

                    End If
                End If

            End If

            '==================================
            'PKREMARK
            '==================================
            If PIQT = "PKREMARK" Then
                If Trim(Dir(OPKDIR & PKNO & ".MDB")) = "" Then
                    MsgBox("目前 PACKING LIST 的目錄中沒有 " & PKNO & " 這張 PACKING !!!")
                    Rs2.Close()
                    Conn2.Close()
                    RsOp2 = "N"
                    FormReNew()
                Else

                    Mdb1 = OPKDIR & PKNO & ".MDB;"
                    SqlString1 = "TABLE1"
                    Conn1 = New ADODB.Connection   '宣告是 ADODB database
                    Rs1 = New ADODB.Recordset

                    Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs1.CursorLocation = CursorLocationEnum.adUseServer
                    ' No Index is set before opening here, so Rs1 is in the table's default order
                    ' and ItmOrCsRec keeps whatever value it had.
                    Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"

                    If Rs1.RecordCount = 0 Then
                        MsgBox("此張 PACKING LIST 沒有任何一筆資料 !!!!!!")
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                        Rs2.Close()
                        Conn2.Close()
                        RsOp2 = "N"
                        FormReNew()
                    Else
                        ' Success only sets SeeCol. TxtR1Show, BeginShow and the display routines
                        ' are left untouched.
                        SeeCol = 22

                    End If
                End If

            End If
            '===================================
            'INVEDIT
            '===================================
            If PIQT = "INVEDIT" Then
                ' CHK is cleared first so a "NO" left from an earlier call cannot block this one.
                CHK = ""

                ' The existence rule mirrors the file choice below. ST/STB/STM need PKTRN & PINO &
                ' ".MDB", RT fails only if both files are missing, and any other type needs
                ' PINO.MDB. Example: RT with only PINO.MDB present gives CHK "" and opens
                ' PINO.MDB.
                If CaseType = "ST" Or CaseType = "STB" Or CaseType = "STM" Then
                    If Trim(Dir(ExpInvDir & PKTRN & PINO & ".MDB")) = "" Then CHK = "NO"
                Else
                    If CaseType = "RT" Then
                        If Trim(Dir(ExpInvDir & PINO & ".MDB")) = "" And Trim(Dir(ExpInvDir & PKTRN & PINO & ".MDB")) = "" Then CHK = "NO"
                    Else
                        If Trim(Dir(ExpInvDir & PINO & ".MDB")) = "" Then CHK = "NO"
                    End If
                End If


                ' Failing here closes Rs2/Conn2 and also calls CloseRsConn before FormReNew.
                If CHK = "NO" Then
                    MsgBox("目前 INVOICE 的目錄中沒有 " & PINO & " 這張 INVOICE ! 請去做一次 INVLOCE 轉 EXCEL 或 印表後再來做 !!")
                    Rs2.Close()
                    Conn2.Close()
                    RsOp2 = "N"
                    CloseRsConn()
                    FormReNew()
                Else
                    KillMdb = "N"

                    Call AdoInFile()

                    TblName = "TABLE1"
                    ' ST, STB and STM open the PKTRN-prefixed file. RT opens it when it exists and
                    ' PINO.MDB otherwise. Other case types open PINO.MDB.
                    If CaseType = "RT" Then
                        ' RT prefers the PKTRN-prefixed file when Dir finds it, which matches the
                        ' existence check so the chosen file is known to exist.
                        If Trim(Dir(ExpInvDir & PKTRN & PINO & ".MDB")) = "" Then
                            Mdb1 = ExpInvDir & PINO & ".MDB;"
                        Else
                            Mdb1 = ExpInvDir & PKTRN & PINO & ".MDB;"
                        End If
                    Else
                        If CaseType = "ST" Or CaseType = "STB" Or CaseType = "STM" Then
                            Mdb1 = ExpInvDir & PKTRN & PINO & ".MDB;"
                        Else
                            Mdb1 = ExpInvDir & PINO & ".MDB;"
                        End If
                    End If

                    SqlString1 = "TABLE1"
                    Conn1 = New ADODB.Connection   '宣告是 ADODB database
                    Rs1 = New ADODB.Recordset

                    Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs1.CursorLocation = CursorLocationEnum.adUseServer
                    If VOTP1 <> "INVPCNT" And VOTP1 <> "CBCPCNT" Then
                        If PRTFORM = "INV" Then
                            If CaseType = "RT" Then
                                ' This RT branch does not update ItmOrCsRec, so it keeps its
                                ' earlier value while Rs1 uses PINOCSREC.
                                Rs1.Index = "PINOCSREC"  '因為RETAIL只有CHINESE 應該可以固定CS, ㄧ張PI只會有一個CS
                            Else
                                Rs1.Index = "ITMREC"
                                ItmOrCsRec = "ITMREC"
                            End If

                        End If
                        If PRTFORM = "JALRINEX" Then
                            ' The JALRINEX form on an invoice uses FCTYITMREC, unlike FCTY for a P/I.
                            Rs1.Index = "FCTYITMREC"
                            ItmOrCsRec = "FCTYITMREC"
                        End If
                    Else
                        Rs1.Index = "ITMREC"
                        ItmOrCsRec = "ITMREC"
                    End If
                    Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"

                    ' An empty invoice closes both Rs1/Conn1 and Rs2/Conn2, clearing both flags,
                    ' before resetting the form.
                    If Rs1.RecordCount = 0 Then
                        MsgBox("此張 INVOICE 沒有任何一筆資料 !!!!!! 請再去船務系統(一) 去轉一次 INVOICE !!")
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"

                        Rs2.Close()
                        Conn2.Close()
                        RsOp2 = "N"
                        FormReNew()
                    Else
                        If VOTP1 <> "INVPCNT" And VOTP1 <> "CBCPCNT" Then
                            ' These are the invoice column settings, and they are the same in the
                            ' CMB branch below.
                            SeeCol = 46
                            ShowColum = 10
                            BeginShow = "Y"
                            TxtR1Show = "ODAM"

                            If PRTFORM = "INV" Then
                                LodrQtItemShowINV()
                            End If

                            If PRTFORM = "JALRINEX" Then
                                LodrQtItemShowJALRINEX()

                            End If
                        End If
                    End If
                End If
            End If

        End If

        '======================
        'CMB 
        '======================

        If Para = "CMB" Then
            ' The CMB path only handles INVEDIT, and its companion recordset is Rs7/Conn7 rather
            ' than Rs2/Conn2.
            If PIQT = "INVEDIT" Then
                If Trim(Dir(ExpCmbInvDir & PINO & ".MDB")) = "" Then
                    MsgBox("目前 合併INVOICE 的目錄中沒有 " & PINO & " 這張 INVOICE ! 請去做一次 INVLOCE 轉 EXCEL 或 印表後再來做 !!")
                    ' Rs7/Conn7 must be open here, since they are closed without checking RsOp7.
                    Rs7.Close()
                    Conn7.Close()
                    RsOp7 = "N"
                    FormReNew()
                Else
                    KillMdb = "N"
                    ' InvKind is CMB only while AdoInFile runs and is cleared straight after, so later
                    ' calls see it empty.
                    InvKind = "CMB"
                    Call AdoInFile()
                    InvKind = ""

                    TblName = "TABLE1"
                    ' The combined-invoice file is always ExpCmbInvDir & PINO & ".MDB", whatever
                    ' the CaseType, so there is no PKTRN prefix here.
                    Mdb1 = ExpCmbInvDir & PINO & ".MDB;"
                    SqlString1 = "TABLE1"
                    Conn1 = New ADODB.Connection   '宣告是 ADODB database
                    Rs1 = New ADODB.Recordset

                    Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";")
                    Rs1.CursorLocation = CursorLocationEnum.adUseServer
                    ' The index choice repeats the NOCMB INVEDIT rules, including leaving
                    ' ItmOrCsRec unchanged for RT with the INV form.
                    If VOTP1 <> "INVPCNT" And VOTP1 <> "CBCPCNT" Then
                        If PRTFORM = "INV" Then
                            If CaseType = "RT" Then
                                Rs1.Index = "PINOCSREC"  '因為RETAIL只有CHINESE 應該可以固定CS, ㄧ張PI只會有一個CS
                            Else
                                Rs1.Index = "ITMREC"
                                ItmOrCsRec = "ITMREC"
                            End If

                        End If
                        If PRTFORM = "JALRINEX" Then
                            Rs1.Index = "FCTYITMREC"
                            ItmOrCsRec = "FCTYITMREC"
                        End If
                    Else
                        Rs1.Index = "ITMREC"
                        ItmOrCsRec = "ITMREC"
                    End If

                    Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                    RsOp1 = "Y"

                    ' An empty combined invoice closes Rs1/Conn1 and Rs7/Conn7 before resetting.
                    If Rs1.RecordCount = 0 Then
                        MsgBox("此張合併 INVOICE 沒有任何一筆資料 !!!!!!")
                        Rs1.Close()
                        Conn1.Close()
                        RsOp1 = "N"
                        Rs7.Close()
                        Conn7.Close()
                        RsOp7 = "N"
                        FormReNew()
                    Else
                        If VOTP1 <> "INVPCNT" And VOTP1 <> "CBCPCNT" Then
                            SeeCol = 46
                            ShowColum = 10
                            BeginShow = "Y"
                            TxtR1Show = "ODAM"
                            If PRTFORM = "INV" Then
                                LodrQtItemShowINV()
                            End If

                            If PRTFORM = "JALRINEX" Then
                                LodrQtItemShowJALRINEX()

                            End If
                        End If
                    End If
                End If

            End If
        End If

    End Sub
    ''' <summary>
    ''' TxtR1Show decides how far back to go. Each test reads the same value, so only one block
    ''' runs. An unmatched value does nothing.
    ''' </summary>
    Private Sub CmdReturn0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdReturn0.Click
        If TxtR1Show = "ODQTRCD" Then

            Me.Close()
            EXPALL.Show()

        End If

        '=====================
        If TxtR1Show = "CMBRCRD" Then
            ' In the CMBRCRD state Rs7/Conn7 are open and must be closed before the form closes.
            Rs7.Close()
            Conn7.Close()
            RsOp7 = "N"


            Me.Close()
            EXPALL.Show()

        End If

        '=====================
        If TxtR1Show = "ODAM" Then
            ' ODAM is set by CallFile once item rows are shown, so Rs1/Conn1 are closed here. A
            ' packing list returns to SecondMenu, and everything else returns to FormReNew.
            CloseRsConn()
            ControlHide2()
            If PIQT = "PKGA" Then
                SecondMenu()
            Else
                FormReNew()
            End If

        End If

    End Sub
    Private Sub TxtNbr4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtNbr4.Click
        ' T1 records which numbered text box was clicked last, 4 here and 5 below.
        T1 = 4
    End Sub
    Private Sub TxtNbr5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtNbr5.Click
        T1 = 5
    End Sub

End Class
