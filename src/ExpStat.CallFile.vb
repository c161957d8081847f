' Builds or reads statistics databases for one of three report kinds chosen by Para (CSBUY, FABUY,
' TOTAL), in one of four modes chosen by Para3. The transfer modes TFRALL and TFRYEAR delete any
' existing per-period MDB files, call CstmStatFile and CstmItemAmtStatFile, open both files plus
' the PIRECORD table, and then hand off to a Stat...Procedure routine. The check modes CHKALL and
' CHKYEAR open the same two files, total four amount fields from the Amt file and pass control to
' a display routine. Paths are built from DistDir, NETORSIN, a folder per kind, MCSTM and
' CacPeriods, which are form-level state set here before the helpers run. Rs1, Rs2 and Rs3 and
' their connections are left open on return for the called routines.
Imports ADODB

Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    Public Sub CallFile()
        ' The ALL modes key every file name on the literal period "ALL" instead of a date range,
        ' so one file per customer folder covers all periods.
        If Para3 = "TFRALL" Or Para3 = "CHKALL" Then
            MCSTM = Trim(TxtCstm.Text)
            OdrYear = "ALL"
            OdrYear2 = "ALL"
            CacPeriods = "ALL"
            ' Only transfer modes delete files. The check modes reuse whatever files already
            ' exist.
            If Para3 = "TFRALL" Then
                If Para = "CSBUY" Then
                    DbsName = DistDir + Trim(NETORSIN) + "\STATCSTM\" + MCSTM + "\" & CacPeriods & ".MDB"
                    ' Dir returns an empty string when the file is absent, so Kill runs only on an
                    ' existing file and never raises a file-not-found error.
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
                If Para = "FABUY" Then
                    DbsName = DistDir + Trim(NETORSIN) + "\STATFCTY\" + MCSTM + "\" & CacPeriods & ".MDB"
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
                If Para = "TOTAL" Then
                    ' For the TOTAL kind, MCSTM is replaced by "ALL" only in the transfer modes.
                    ' In check modes the folder is still the trimmed TxtCstm text.
                    MCSTM = "ALL"
                    DbsName = DistDir + Trim(NETORSIN) + "\STATTOTAL\" + MCSTM + "\" & CacPeriods & ".MDB"
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
            End If
        Else
            MCSTM = Trim(TxtCstm.Text)
            OdrYear = TxtYear.Text
            OdrYear2 = TxtYear2.Text
            ' Takes characters 1-4, 6-7 and 9-10 of each date box, which assumes fixed-width text
            ' with one separator after the year and one after the month. For example, yyyy/mm/dd
            ' in both boxes gives "yyyymmdd-yyyymmdd". Shorter text yields a shorter or empty
            ' piece rather than an error.
            CacPeriods = Mid(OdrYear, 1, 4) & Mid(OdrYear, 6, 2) & Mid(OdrYear, 9, 2) & "-" & Mid(OdrYear2, 1, 4) & Mid(OdrYear2, 6, 2) & Mid(OdrYear2, 9, 2)
            If Para3 = "TFRYEAR" Then
                If Para = "CSBUY" Then
                    DbsName = DistDir + Trim(NETORSIN) + "\STATCSTM\" + MCSTM + "\" & CacPeriods & ".MDB"
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
                If Para = "FABUY" Then
                    DbsName = DistDir + Trim(NETORSIN) + "\STATFCTY\" + MCSTM + "\" & CacPeriods & ".MDB"
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
                If Para = "TOTAL" Then
                    MCSTM = "ALL"
                    DbsName = DistDir + Trim(NETORSIN) + "\STATTOTAL\" + MCSTM + "\" & CacPeriods & ".MDB"
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
            End If

        End If

        ' TODES tells CstmStatFile which kind it is serving. It is cleared again right after that
        ' call.
        If Para = "TOTAL" Then
            TODES = "TOTAL"
            CstmStatFile()
            TODES = ""
            ' The trailing semicolon is required because the connection string appends "Jet
            ' OLEDB:Database Password=" directly after Mdb3 without a separator.
            Mdb3 = DistDir + Trim(NETORSIN) + "\STATTOTAL\" + MCSTM + "\" & CacPeriods & ".MDB;"
        End If
        If Para = "CSBUY" Then
            TODES = "CSBUY"
            CstmStatFile()
            TODES = ""
            Mdb3 = DistDir + Trim(NETORSIN) + "\STATCSTM\" + MCSTM + "\" & CacPeriods & ".MDB;"
        End If
        If Para = "FABUY" Then
            TODES = "FABUY"
            CstmStatFile()
            TODES = ""
            Mdb3 = DistDir + Trim(NETORSIN) + "\STATFCTY\" + MCSTM + "\" & CacPeriods & ".MDB;"
        End If

        ' Conn3 and Rs3 hold the per-period main file. They are form-level, so the display and
        ' transfer routines called below reach them without parameters.
        Conn3 = New ADODB.Connection
        Rs3 = New ADODB.Recordset
        ' The final argument -1 is ADO's adConnectUnspecified, which opens the connection
        ' synchronously.
        Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";", , , -1)

        Rs3.CursorLocation = CursorLocationEnum.adUseClient
        SqlString3 = "TABLE1"
        ' The index is named before Open. With adCmdTableDirect, TABLE1 is opened as a whole table
        ' and positioned by its PINUMBER index rather than by a query.
        Rs3.Index = "PINUMBER"
        Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        ' Set only after Open returns, so "Y" records that Rs3 really is open.
        RsOp3 = "Y"
        ' Repeats the path logic for the companion Amt file. In the ALL modes CacPeriods is still
        ' "ALL" from the first block.
        If Para3 = "TFRALL" Or Para3 = "CHKALL" Then
            MCSTM = Trim(TxtCstm.Text)
            OdrYear = "ALL"
            If Para3 = "TFRALL" Then
                If Para = "CSBUY" Then
                    ' The same folder and period as the main file, with "Amt" appended before the
                    ' extension, so the two files always come in pairs.
                    DbsName = DistDir + Trim(NETORSIN) + "\STATCSTM\" + MCSTM + "\" & CacPeriods & "Amt.MDB"
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
                If Para = "FABUY" Then
                    DbsName = DistDir + Trim(NETORSIN) + "\STATFCTY\" + MCSTM + "\" & CacPeriods & "Amt.MDB"
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
                If Para = "TOTAL" Then
                    MCSTM = "ALL"
                    DbsName = DistDir + Trim(NETORSIN) + "\STATTOTAL\" + MCSTM + "\" & CacPeriods & "Amt.MDB"
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
            End If
        Else
            ' The date boxes are re-read and CacPeriods is rebuilt, giving the same value as the
            ' first block as long as the boxes have not changed between the two calls.
            MCSTM = Trim(TxtCstm.Text)
            OdrYear = TxtYear.Text
            OdrYear2 = TxtYear2.Text
            CacPeriods = Mid(OdrYear, 1, 4) & Mid(OdrYear, 6, 2) & Mid(OdrYear, 9, 2) & "-" & Mid(OdrYear2, 1, 4) & Mid(OdrYear2, 6, 2) & Mid(OdrYear2, 9, 2)
            If Para3 = "TFRYEAR" Then
                If Para = "CSBUY" Then
                    DbsName = DistDir + Trim(NETORSIN) + "\STATCSTM\" + MCSTM + "\" & CacPeriods & "Amt.MDB"
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
                If Para = "FABUY" Then
                    DbsName = DistDir + Trim(NETORSIN) + "\STATFCTY\" + MCSTM + "\" & CacPeriods & "Amt.MDB"
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
                If Para = "TOTAL" Then
                    MCSTM = "ALL"
                    DbsName = DistDir + Trim(NETORSIN) + "\STATTOTAL\" + MCSTM + "\" & CacPeriods & "Amt.MDB"
                    If Trim(Dir(DbsName, vbNormal)) <> "" Then Kill(DbsName)
                End If
            End If

        End If
        ' CstmItemAmtStatFile is called with TODES set. For CSBUY and FABUY, TODES is left set
        ' after this call.
        If Para = "TOTAL" Then
            TODES = "TOTAL"
            CstmItemAmtStatFile()
            TODES = ""
            Mdb1 = DistDir + Trim(NETORSIN) + "\STATTOTAL\" + MCSTM + "\" & CacPeriods & "Amt.MDB;"
        End If
        If Para = "CSBUY" Then
            TODES = "CSBUY"
            CstmItemAmtStatFile()
            Mdb1 = DistDir + Trim(NETORSIN) + "\STATCSTM\" + MCSTM + "\" & CacPeriods & "Amt.MDB;"
        End If
        If Para = "FABUY" Then
            TODES = "FABUY"
            CstmItemAmtStatFile()
            Mdb1 = DistDir + Trim(NETORSIN) + "\STATFCTY\" + MCSTM + "\" & CacPeriods & "Amt.MDB;"
        End If

        ' Rs1 on the Amt file is what the check modes total below.
        Conn1 = New ADODB.Connection
        Rs1 = New ADODB.Recordset
        Conn1.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb1 & "Jet OLEDB:Database Password=" & PSWD & ";", , , -1)

        Rs1.CursorLocation = CursorLocationEnum.adUseClient
        SqlString1 = "TABLE1"
        ' Rs1 uses the NBRCSTM index, while Rs3 uses PINUMBER.
        Rs1.Index = "NBRCSTM"
        Rs1.Open(SqlString1, Conn1, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp1 = "Y"

        ' PIRECORD is opened only for transfer modes. The check modes never use Rs2.
        If Para3 = "TFRYEAR" Or Para3 = "TFRALL" Then
            ' Any GoVer value other than LOCAL or AZURE takes the local path: AdoPiRcFile is
            ' called, then a dedicated Conn2 is opened on OperDir's PIRECORD.MDB.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                AdoPiRcFile()
                Mdb2 = OperDir + "PIRECORD.MDB;"
                SqlString2 = "PIRECORD"
                Conn2 = New ADODB.Connection
                Rs2 = New ADODB.Recordset
                Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & " Jet OLEDB:Database Password=" & PSWD & ";")
                Rs2.CursorLocation = CursorLocationEnum.adUseClient
                Rs2.Index = "TLE"
                Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            Else
                TempMdb = OperDir + "PIRECORD.MDB"
                TempsqlStr = "PIRECORD"
                ' For LOCAL and AZURE, CheckDbConnecting reads TempMdb and TempsqlStr, which must
                ' be set first, and provides TempConn. Rs2 is then opened on that shared
                ' connection instead of a new one.
                Call CheckDbConnecting()
                Rs2 = New ADODB.Recordset
                Rs2.CursorLocation = CursorLocationEnum.adUseClient
                Rs2.Index = "TLE"
                Rs2.Open(TempsqlStr, TempConn, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOp2 = "Y"
            End If
        End If
        ' Each kind dispatches on Para3. A Para3 value outside the four modes opens the files
        ' above and then does nothing more.
        If Para = "TOTAL" Then
            If Para3 = "TFRALL" Then StatAllYearTotalProcedure()
            If Para3 = "TFRYEAR" Then StatYearTotalProcedure()
            ' The check branches are identical across all three kinds and both check modes. A
            ' change to one copy must be repeated in the other five.
            If Para3 = "CHKALL" Then
                ' Trec starts at 1, so the window caption shows the 1-based position of the record
                ' being added.
                Trec = 1
                TBAMT = 0
                TBCOST = 0
                TSHAMT = 0
                TSHCOST = 0

                ' An empty Amt file is reported with a message. Connections are closed, this form
                ' closes and EXPALL is shown instead, and no totals are computed.
                If Rs1.RecordCount() = 0 Then
                    MsgBox("目前沒有資料, 請先重整後再來查 !!")
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    ' MoveFirst is needed because the cursor position after Open is not relied on.
                    ' The loop adds each row's TBUYAMT, TCOST, TSHIPAMT and TSHIPCOST into TBAMT,
                    ' TBCOST, TSHAMT and TSHCOST. For example, two rows with TBUYAMT 100 and 50
                    ' give TBAMT 150.
                    Rs1.MoveFirst()
                    Do While Not Rs1.EOF
                        ' Updating the form caption on every row gives a running count while large
                        ' files are summed.
                        Text = "計算總金額中 !!!! " + CStr(Trec)
                        TBAMT = TBAMT + Rs1.Fields("TBUYAMT").Value
                        TBCOST = TBCOST + Rs1.Fields("TCOST").Value
                        TSHAMT = TSHAMT + Rs1.Fields("TSHIPAMT").Value
                        TSHCOST = TSHCOST + Rs1.Fields("TSHIPCOST").Value
                        Rs1.MoveNext()
                        Trec = Trec + 1
                    Loop
                    ' BeginShow and OperMode are set before either show routine runs, so those
                    ' routines see them already set.
                    BeginShow = "Y"
                    OperMode = "NBR"
                    ' OptKind1 chooses the per-item view (TxtR1Show "EACH") over the per-customer
                    ' view ("ALL").
                    If OptKind1.Checked = True Then
                        ' Before the per-item view, Trec is reused to hold the number of rows in
                        ' the main file Rs3 instead of the loop counter.
                        Trec = Rs3.RecordCount()
                        TxtR1Show = "EACH"
                        StatEachItemChkShow()
                    Else
                        TxtR1Show = "ALL"
                        StatCstmChkShow()
                    End If
                End If
            End If
            ' CHKYEAR runs the same totalling as CHKALL. The only difference is the date-range
            ' file chosen above.
            If Para3 = "CHKYEAR" Then
                Trec = 1
                TBAMT = 0
                TBCOST = 0
                TSHAMT = 0
                TSHCOST = 0

                If Rs1.RecordCount() = 0 Then
                    MsgBox("目前沒有資料, 請先重整後再來查 !!")
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    Rs1.MoveFirst()
                    Do While Not Rs1.EOF
                        Text = "計算總金額中 !!!! " + CStr(Trec)
                        TBAMT = TBAMT + Rs1.Fields("TBUYAMT").Value
                        TBCOST = TBCOST + Rs1.Fields("TCOST").Value
                        TSHAMT = TSHAMT + Rs1.Fields("TSHIPAMT").Value
                        TSHCOST = TSHCOST + Rs1.Fields("TSHIPCOST").Value
                        Rs1.MoveNext()
                        Trec = Trec + 1
                    Loop
                    BeginShow = "Y"
                    OperMode = "NBR"
                    If OptKind1.Checked = True Then
                        Trec = Rs3.RecordCount()
                        TxtR1Show = "EACH"
                        StatEachItemChkShow()
                    Else
                        TxtR1Show = "ALL"
                        StatCstmChkShow()
                    End If
                End If
            End If
        End If
        ' For CSBUY, TFRALL and TFRYEAR go to the customer procedures, and the check modes total
        ' and display as in the TOTAL branch.
        If Para = "CSBUY" Then
            If Para3 = "TFRALL" Then StatCstmAllProcedure()
            If Para3 = "TFRYEAR" Then StatCstmYearProcedure()
            If Para3 = "CHKALL" Then
                Trec = 1
                TBAMT = 0
                TBCOST = 0
                TSHAMT = 0
                TSHCOST = 0

                If Rs1.RecordCount() = 0 Then
                    MsgBox("目前沒有資料, 請先重整後再來查 !!")
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    Rs1.MoveFirst()
                    Do While Not Rs1.EOF
                        Text = "計算總金額中 !!!! " + CStr(Trec)
                        TBAMT = TBAMT + Rs1.Fields("TBUYAMT").Value
                        TBCOST = TBCOST + Rs1.Fields("TCOST").Value
                        TSHAMT = TSHAMT + Rs1.Fields("TSHIPAMT").Value
                        TSHCOST = TSHCOST + Rs1.Fields("TSHIPCOST").Value
                        Rs1.MoveNext()
                        Trec = Trec + 1
                    Loop
                    BeginShow = "Y"
                    OperMode = "NBR"
                    If OptKind1.Checked = True Then
                        Trec = Rs3.RecordCount()
                        TxtR1Show = "EACH"
                        StatEachItemChkShow()
                    Else
                        TxtR1Show = "ALL"
                        StatCstmChkShow()
                    End If
                End If
            End If
            ' Identical to the CHKALL branch above, reading the date-range files.
            If Para3 = "CHKYEAR" Then
                Trec = 1
                TBAMT = 0
                TBCOST = 0
                TSHAMT = 0
                TSHCOST = 0

                If Rs1.RecordCount() = 0 Then
                    MsgBox("目前沒有資料, 請先重整後再來查 !!")
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    Rs1.MoveFirst()
                    Do While Not Rs1.EOF
                        Text = "計算總金額中 !!!! " + CStr(Trec)
                        TBAMT = TBAMT + Rs1.Fields("TBUYAMT").Value
                        TBCOST = TBCOST + Rs1.Fields("TCOST").Value
                        TSHAMT = TSHAMT + Rs1.Fields("TSHIPAMT").Value
                        TSHCOST = TSHCOST + Rs1.Fields("TSHIPCOST").Value
                        Rs1.MoveNext()
                        Trec = Trec + 1
                    Loop
                    BeginShow = "Y"
                    OperMode = "NBR"
                    If OptKind1.Checked = True Then
                        Trec = Rs3.RecordCount()
                        TxtR1Show = "EACH"
                        StatEachItemChkShow()
                    Else
                        TxtR1Show = "ALL"
                        StatCstmChkShow()
                    End If
                End If
            End If
        End If
        ' For FABUY, the transfer modes go to the factory procedures. The check modes follow the
        ' same totalling and display steps as the other kinds.
        If Para = "FABUY" Then
            If Para3 = "TFRALL" Then StatFctyAllProcedure()
            If Para3 = "TFRYEAR" Then StatFctyYearProcedure()
            If Para3 = "CHKALL" Then
                Trec = 1
                TBAMT = 0
                TBCOST = 0
                TSHAMT = 0
                TSHCOST = 0

                If Rs1.RecordCount() = 0 Then
                    MsgBox("目前沒有資料, 請先重整後再來查 !!")
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    Rs1.MoveFirst()
                    Do While Not Rs1.EOF
                        Text = "計算總金額中 !!!! " + CStr(Trec)
                        TBAMT = TBAMT + Rs1.Fields("TBUYAMT").Value
                        TBCOST = TBCOST + Rs1.Fields("TCOST").Value
                        TSHAMT = TSHAMT + Rs1.Fields("TSHIPAMT").Value
                        TSHCOST = TSHCOST + Rs1.Fields("TSHIPCOST").Value
                        Rs1.MoveNext()
                        Trec = Trec + 1
                    Loop
                    BeginShow = "Y"
                    OperMode = "NBR"
                    If OptKind1.Checked = True Then
                        Trec = Rs3.RecordCount()
                        TxtR1Show = "EACH"
                        StatEachItemChkShow()
                    Else
                        TxtR1Show = "ALL"
                        StatCstmChkShow()
                    End If
                End If
            End If
            ' Same totalling as the FABUY CHKALL branch, reading the date-range files.
            If Para3 = "CHKYEAR" Then
                Trec = 1
                TBAMT = 0
                TBCOST = 0
                TSHAMT = 0
                TSHCOST = 0

                If Rs1.RecordCount() = 0 Then
                    MsgBox("目前沒有資料, 請先重整後再來查 !!")
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    Rs1.MoveFirst()
                    Do While Not Rs1.EOF
                        Text = "計算總金額中 !!!! " + CStr(Trec)
                        TBAMT = TBAMT + Rs1.Fields("TBUYAMT").Value
                        TBCOST = TBCOST + Rs1.Fields("TCOST").Value
                        TSHAMT = TSHAMT + Rs1.Fields("TSHIPAMT").Value
                        TSHCOST = TSHCOST + Rs1.Fields("TSHIPCOST").Value
                        Rs1.MoveNext()
                        Trec = Trec + 1
                    Loop
                    BeginShow = "Y"
                    OperMode = "NBR"
                    If OptKind1.Checked = True Then
                        Trec = Rs3.RecordCount()
                        TxtR1Show = "EACH"
                        StatEachItemChkShow()
                    Else
                        TxtR1Show = "ALL"
                        StatCstmChkShow()
                    End If
                End If
            End If
        End If
    End Sub

End Class
