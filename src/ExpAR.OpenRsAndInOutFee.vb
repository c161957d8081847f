' Opens the ADO recordsets this form works on, and builds the screen for editing the fees on an
' order. Each OpenRS routine first calls a helper, then builds a Jet 4.0 data source from a
' directory variable and a file name. It opens TABLE1 of that password-protected MDB as a
' client-side, dynamic, optimistic table recordset with a named index, and sets its RsOp flag to
' "Y" to mark the recordset as open. OpenRs6 either opens its own connection or reuses the shared
' TempConn, depending on GoVer. InOutFee needs Rs4 and Rs5 already open: it lists Rs5's rows for
' the user to double-click, or, when Rs5 is empty, closes both and returns to EXPALL.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

#Region "  應收璸計活存  "
    Sub OpenRS12()  '0.應收帳款
        Call AdoOdrAcntARC()
        ' The trailing ";" in the path ends the Data Source part, so the password clause can be
        ' appended directly in the connection string below; every OpenRS routine builds its path
        ' the same way.
        Mdb12 = OTemAcntDirARC & MADOPIMORETLE & ".MDB;"
        Conn12 = New ADODB.Connection
        Rs12 = New ADODB.Recordset
        Conn12.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb12 & "Jet OLEDB:Database Password=" & PSWD & ";")

        Rs12.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The index name sets which key orders the recordset: CODEPINO here and in OpenRS13 and
        ' OpenRS14, CODEARMO in OpenRS15 to OpenRS17, and CODE in OpenRs6.
        Rs12.Index = "CODEPINO"
        SqlString12 = "TABLE1"
        Rs12.Open(SqlString12, Conn12, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        ' The "Y" flag marks Rs12 as open; InOutFee shows the matching reset to "N" for Rs4 and
        ' Rs5 after it closes them.
        RsOp12 = "Y"
    End Sub
    Sub OpenRS13()  '0.應收帳款
        Call AdoOdrAcntARA()
        Mdb13 = OTemAcntDirARA & "ARGROUP.MDB;"
        Conn13 = New ADODB.Connection
        Rs13 = New ADODB.Recordset
        Conn13.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb13 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs13.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs13.Index = "CODEPINO"
        SqlString13 = "TABLE1"
        Rs13.Open(SqlString13, Conn13, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        RsOp13 = "Y"
    End Sub
    Sub OpenRS14()  '0.應收帳款
        Call AdoOdrAcntARcJRN()
        Mdb14 = OTemAcntDirARcJRN & "TEMPRS14.MDB;"
        Conn14 = New ADODB.Connection
        Rs14 = New ADODB.Recordset
        Conn14.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb14 & "Jet OLEDB:Database Password=" & PSWD & ";")

        Rs14.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs14.Index = "CODEPINO"
        SqlString14 = "TABLE1"
        Rs14.Open(SqlString14, Conn14, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        RsOp14 = "Y"
    End Sub

#End Region

#Region "應收帳款,銀行存款"
    Sub OpenRS15()
        Call AdoOdrAcntARCBal()
        Mdb15 = OTemAcntDirARCBal & MADOPIMORETLE & ".MDB;"
        Conn15 = New ADODB.Connection
        Rs15 = New ADODB.Recordset
        Conn15.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb15 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs15.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs15.Index = "CODEARMO"
        SqlString15 = "TABLE1"
        Rs15.Open(SqlString15, Conn15, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        RsOp15 = "Y"
    End Sub
    Sub OpenRS16()
        Call AdoOdrAcntARCJRNC()
        ' Unlike OpenRS15, this file sits in an ARJRNC subfolder of the ARA directory and is named
        ' by MAdoOdrAcntARJANCACCT4.
        Mdb16 = OTemAcntDirARA & "ARJRNC\" & MAdoOdrAcntARJANCACCT4 & ".MDB;"
        Conn16 = New ADODB.Connection
        Rs16 = New ADODB.Recordset
        Conn16.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb16 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs16.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs16.Index = "CODEARMO"
        SqlString16 = "TABLE1"
        Rs16.Open(SqlString16, Conn16, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        RsOp16 = "Y"
    End Sub
    Sub OpenRS17()
        Call AdoOdrAcntARCJRNA()
        Mdb17 = OTemAcntDirARA & "AARJRN.MDB;"
        Conn17 = New ADODB.Connection
        Rs17 = New ADODB.Recordset
        Conn17.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb17 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs17.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs17.Index = "CODEARMO"
        SqlString17 = "TABLE1"
        Rs17.Open(SqlString17, Conn17, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
        RsOp17 = "Y"
    End Sub

#End Region
#Region "外購費用 或客戶回扣"

    Sub OpenRs6()
        TODES = "ACNT"
        ' Any GoVer other than LOCAL or AZURE takes this branch, which opens a dedicated Conn6 on
        ' the order's own MDB, named from the trimmed PINO.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Call AdoOdrAcnt()
            Conn6 = New ADODB.Connection
            Rs6 = New ADODB.Recordset
            Mdb6 = OOdrAcntDir & Trim(PINO) & ".MDB;"
            Conn6.Open("Provider=microsoft.jet.oledb.4.0; " & "Data Source=" & Mdb6 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs6.Index = "CODE"
            SqlString6 = "TABLE1"
            Rs6.Open(SqlString6, Conn6, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
            RsOp6 = "Y"
        Else
            Text = "OPEN 6"
            TempMdb = OOdrAcntDir & Trim(PINO) & ".MDB"
            TempsqlStr = "TABLE1"
            ' Dir returns an empty string when the file does not exist, so AdoOdrAcnt is called
            ' only when the order MDB is missing.
            If Trim(Dir(TempMdb)) = "" Then AdoOdrAcnt()
            CheckDbConnecting()
            Rs6 = New ADODB.Recordset
            Rs6.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Rs6.Index = "CODE"
            ' On this path Rs6 is opened over TempConn, not Conn6, so Conn6 is not opened here.
            Rs6.Open(TempsqlStr, TempConn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTable)
            RsOp6 = "Y"
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Hides the other controls and adds the save and continue buttons to Paneltext5; when ListChg
    ''' is "1" or "R" it also refills both list boxes from Rs5.
    ''' </summary>
    Sub InOutFee()
        Call ControlHide()
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Dim BUTTON45 As New System.Windows.Forms.Button
        Dim BUTTON46 As New System.Windows.Forms.Button
        BUTTON45.Name = "CmdSave"
        BUTTON45.Visible = True
        BUTTON45.Text = "修改好後請按此一下或PAGEDOWN存檔"
        BUTTON45.Font = New System.Drawing.Font("細明體", FontRate * 9)
        Paneltext5.Controls.Add(BUTTON45)
        ' Clicking runs CmdSave_Click; the button label tells the user that PageDown also saves.
        AddHandler BUTTON45.Click, AddressOf Me.CmdSave_Click


        Paneltext5.Controls.Add(BUTTON46)
        AddHandler BUTTON46.Click, AddressOf Me.CmdDo_Click
        BUTTON46.Visible = True
        BUTTON46.Top = BUTTON45.Top
        BUTTON46.Left = BUTTON45.Left + BUTTON45.Width
        BUTTON46.Height = ScrRate * 700
        ' List2.Width has not yet received its final value here, so the buttons are placed again
        ' after the lists are sized, in the NoItem check below.
        BUTTON46.Width = (ScrRate2 * 9600 - List2.Width) / 2
        BUTTON46.Text = "全部改好後點此處繼續做"

        List1.Visible = False
        List1.Top = Me.Top + ScrRate * 275
        List1.Left = Me.Left + ScrRate2 * 0
        List1.Height = ScrRate * 6825
        List1.Width = ScrRate2 * 3600
        List2.Visible = True
        List2.Top = Me.Top + ScrRate * 275
        List2.Left = Me.Left + ScrRate2 * 0
        List2.Height = ScrRate * 6825
        List2.Width = ScrRate2 * 3600
        Label2(10) = New System.Windows.Forms.Label
        Paneltext5.Controls.Add(Label2(10))
        Label2(10).Visible = True
        Label2(10).Top = Me.Top + ScrRate * 0
        Label2(10).Left = ScrRate2 * 0
        Label2(10).Height = ScrRate * 275
        Label2(10).Width = ScrRate2 * 3600
        Label2(10).Text = "請選你要的那筆資料點兩下"
        ' Only "1" or "R" rebuild the lists; for any other ListChg value the lists and NoItem keep
        ' what they held before.
        If ListChg = "1" Or ListChg = "R" Then
            List1.Items.Clear()
            List2.Items.Clear()
            Text = "**********  系統調檔中, 請稍待 !  **********"
            ' With no rows there is nothing to list, so Rs4 and Rs5 are closed, their flags set to
            ' "N", CloseRsConn called, and the form replaced by EXPALL; NoItem "Y" also skips the
            ' button layout below.
            If Rs5.RecordCount = 0 Then
                NoItem = "Y"
                MsgBox("此張訂單沒有任何工廠代碼資料 !! 無帳可算 !!!")
                Rs5.Close() '''20160412
                Conn5.Close()
                RsOp5 = "N"
                Rs4.Close() '''20160412
                Conn4.Close()
                RsOp4 = "N"
                Call CloseRsConn() '關 L5空 不 END, 只關Rs4 Rs5就可讓L3解結
                Me.Close()
                EXPALL.Show()
            Else
                NoItem = "N"
                TAMT = 0
                '888888888888888888888888888888888888888
                '修改點 20080616
                Rs5.Requery()
                Rs5.Index = "CODE"
                Rs5.MoveFirst()
                Do While Not Rs5.EOF
                    ITMSTRG = Rs5.Fields("ITMREC").Value
                    ' Pads CODE and SNME to 8 characters and PINUMBER to 14, with a space after
                    ' each field, so the columns line up in the monospaced Courier New font; for
                    ' example, CODE "A12" becomes "A12" plus five spaces, then the separator
                    ' space.
                    ITMSTRG2 = Rs5.Fields("CODE").Value & Space(8 - Len(Rs5.Fields("CODE").Value)) & " " & Rs5.Fields("SNME").Value & Space(8 - Len(Rs5.Fields("SNME").Value)) & " " & Rs5.Fields("PINUMBER").Value & Space(14 - Len(Rs5.Fields("PINUMBER").Value))
                    ' List1 stays hidden and receives each ITMREC in the same order as List2's
                    ' display lines, so a row chosen in List2 has the same index in List1.
                    List1.Items.Add(ITMSTRG)
                    '980000001     ㄩㄣㄩ  1234567890  22222222222222 ILLIILILIILILILILILLIILILILILLIILI
                    List2.Font = New Font("COURIER NEW", CSng(FontRate * 9), System.Drawing.FontStyle.Underline)
                    List2.Items.Add(ITMSTRG2)
                    Rs5.MoveNext()
                Loop
                '888888888888888888888888888888888888888
            End If
        End If
        ' Runs only when rows were listed, and places both buttons side by side to the right of
        ' List2, near the bottom of the form.
        If NoItem = "N" Then
            ' Only the CAC print form puts the net, tax and total amounts in the title, each shown
            ' with two decimals.
            If ExpTableStru.PRTFORM = "CAC" Then Text = "應收貨款補,扣款添修... 總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & " 總應付: " & Format(AllTtlAmt, "###,###,##0.00")
            BUTTON45.Visible = True
            BUTTON45.Top = Me.Height - ScrRate * 800
            BUTTON45.Left = List2.Left + List2.Width
            BUTTON45.Height = ScrRate * 700
            ' Each button takes half the width that List2 leaves of 9600 units: with ScrRate2 =
            ' 0.1, List2 is 360 wide, and (960 - 360) / 2 gives 300 for each button.
            BUTTON45.Width = (ScrRate2 * 9600 - List2.Width) / 2
            BUTTON45.Text = "修改好後請點此一下或按PAGEDOWN存檔"
            BUTTON46.Visible = True
            BUTTON46.Top = BUTTON45.Top
            BUTTON46.Left = BUTTON45.Left + BUTTON45.Width
            BUTTON46.Height = ScrRate * 700
            BUTTON46.Width = (ScrRate2 * 9600 - List2.Width) / 2
            BUTTON46.Text = "全部改好後點此處繼續做"
            ' Focus goes to List2, so the user can pick a row by keyboard or by double-clicking.
            List2.Focus()
        End If
    End Sub

End Class
