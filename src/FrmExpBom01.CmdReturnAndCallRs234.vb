' Handles the BOM form's two button arrays and opens the Jet databases that the BOM screens read
' and write. Cmd0_Click picks a working mode, stored in Para2, and the list to show, opening Rs1
' first through CallRs1 when needed. CmdReturn_Click then acts within that mode: it closes out,
' toggles flags on the current Rs4 record, switches a plant marker, or leaves the parts view.
' CallRs234 opens the recordsets those actions depend on. String flags (RsOp1 to RsOp9, RsOpAuto)
' record which recordsets are open, and Para, Para2 and TxtR1Show decide which branch runs.
Imports ADODB

Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    'FOR SHOW

    Private Sub CmdReturn_Click(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        Dim MNU As Object


        ' TabIndex is reset to each button's array position on every click, so the sender's
        ' TabIndex tells the branches below which button fired.
        For A As Integer = 0 To 5
            CmdReturn(A).TabIndex = A
        Next A

        ' The sender is held as Object, so Tabindex is resolved late-bound at run time.
        MNU = sender
        If Para = "BOM" Then
            If MNU.Tabindex = 0 Then
                Rs1.Close()
                Conn1.Close()
                ' Setting RsOp1 to "N" makes the next Cmd0 click reopen Rs1 through CallRs1.
                RsOp1 = "N"
                ' Rs5 and Conn5 are closed only when RsOp5 records them as open, and the flag is
                ' then cleared.
                If RsOp5 = "Y" Then
                    Rs5.Close()
                    Conn5.Close()
                    RsOp5 = "N"
                End If
                If Trim(Dir("C:\TOPEXP\PROD\" & Mdb & ".MDB")) = "" Then
                Else
                End If
                ' Add mode and the change, check, delete and copy modes hide the second control
                ' set before renewing the form, while print mode only renews it.
                If Para2 = "AD" Then
                    ControlHide2()
                    FormRenew()
                End If
                If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
                    ControlHide2()
                    FormRenew()
                End If
                If Para2 = "PR" Then
                    FormRenew()
                End If

            End If
            ' Toggles CHKOK between "*" and "" on the current Rs4 record, but only in change mode
            ' for grade "1". The caption is chosen after Update, so it shows the new state: a "*"
            ' record becomes "" and then shows the not-yet-checked caption.
            If MNU.Tabindex = 1 Then
                If Para2 = "AM" Then
                    If RightGrade = "1" Then
                        If Rs4.Fields("CHKOK").Value = "*" Then
                            Rs4.Fields("CHKOK").Value = ""
                        Else
                            Rs4.Fields("CHKOK").Value = "*"
                        End If
                        Rs4.Update()
                        If Rs4.Fields("CHKOK").Value = "*" Then
                            CmdReturn(1).Text = "該筆資料已審查 OK !!  可點此按紐開放 !!"
                        Else
                            CmdReturn(1).Text = "該筆資料尚未審查 OK 者可點此按紐變審查 OK  !!"
                        End If
                        Text1(41).Focus()
                    End If
                End If
            End If
            If MNU.Tabindex = 2 Then
                ' For SELRELIA the mould flag needs grade "1" and its caption is refreshed. Other
                ' case types toggle it in change mode without a grade check or caption change.
                If CaseType = "SELRELIA" Then
                    If RightGrade = "1" Then
                        If Para2 = "AM" Then
                            ' Trim makes a blank or whitespace-only value count as unset, so "  "
                            ' becomes "*", and any other content becomes "".
                            If Trim(Rs4.Fields("MODELSTATUS").Value) = "" Then
                                Rs4.Fields("MODELSTATUS").Value = "*"
                            Else
                                Rs4.Fields("MODELSTATUS").Value = ""
                            End If
                            Rs4.Update()
                            If Rs4.Fields("MODELSTATUS").Value = "*" Then
                                'CmdReturn 放在權力不足跑出去返回前離開
                                CmdReturn(2).Text = "該筆資料已 [開模] OK !!  可點此按紐變成 [未開模] !!"
                            Else
                                CmdReturn(2).Text = "該筆資料尚 [未開模] OK !!  可點此按紐變成 [開模] OK  !!"
                            End If
                            Text1(41).Focus()
                        End If
                    End If
                Else
                    ' Without a grade check, any user in change mode can toggle the flag for
                    ' non-SELRELIA case types.
                    If Para2 = "AM" Then
                        If Trim(Rs4.Fields("MODELSTATUS").Value) = "" Then
                            Rs4.Fields("MODELSTATUS").Value = "*"
                        Else
                            Rs4.Fields("MODELSTATUS").Value = ""
                        End If
                        Rs4.Update()
                        Text1(41).Focus()
                    End If
                End If
            End If
            '台灣廠產品在此對調到大陸廠
            If MNU.Tabindex = 3 Then
                ' Does nothing while Text1(4) holds "A000". Otherwise TwOrCn alternates between ""
                ' and "2".
                If Trim(Text1(4).Text) <> "A000" Then
                    If TwOrCn = "" Then
                        TwOrCn = "2"
                        ' MAMK is written only for an existing item (NewItem "N"). For a new item
                        ' the choice lives only in TwOrCn.
                        If NewItem = "N" Then
                            Rs4.Fields("MAMK").Value = "2"
                            Rs4.Update()
                        End If
                        ' The caption offers the opposite switch to the one just made.
                        CmdReturn(3).Text = "點此改成大陸廠"
                        Text1(4).Focus()
                    Else
                        TwOrCn = ""
                        If NewItem = "N" Then
                            Rs4.Fields("MAMK").Value = ""
                            Rs4.Update()
                        End If
                        CmdReturn(3).Text = "點此改成台灣廠"
                        Text1(4).Focus()
                    End If
                End If
            End If

            ' Acts only while the parts list is shown, and copies back with Rs5ToRs1 first. Add
            ' mode returns to the A000 list and other modes to the BOM list.
            If MNU.Tabindex = 4 Then
                If TxtR1Show = "PARTS" Then
                    Rs5ToRs1()
                    If Para2 = "AD" Then
                        TxtR1Show = "A000"
                        ' BeginShow "N" together with the saved A000Begin or BomBegin makes the
                        ' list resume at its stored page instead of restarting.
                        BeginShow = "N"
                        PageBeginItem = A000Begin
                        A000ListItemShow()
                    Else
                        ControlHide()
                        ControlHide2()
                        TxtR1Show = "BOM"
                        BeginShow = "N"
                        PageBeginItem = BomBegin
                        BomListItemShow()
                    End If


                End If
            End If
            ' Redraws the parts list, and only while it is the one on screen.
            If MNU.Tabindex = 5 Then
                If TxtR1Show = "PARTS" Then
                    BomPartsItemShow()
                End If
            End If


        End If
        ' In BOMAMD mode only the first button acts: it closes this form and shows CMBALL.
        If Para = "BOMAMD" Then
            If MNU.Tabindex = 0 Then
                Me.Close()
                CMBALL.Show()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Each button sets the mode that later CmdReturn and list handlers read through Para2,
    ''' TxtR1Show and BeginShow. Rs1 is opened lazily, so every button after the first click reuses
    ''' it.
    ''' </summary>
    Private Sub Cmd0_Click(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        Dim MNU As Object


        For A As Integer = 0 To 7
            Cmd0(A).TabIndex = A
        Next A
        MNU = sender
        If Para = "BOM" Then
            If RsOp1 = "N" Then
                CallRs1()
            End If
            ' Add mode needs no existing records and goes to the A000 list. Every other list mode
            ' first requires Rs1 to report at least one record.
            If MNU.Tabindex = 0 Then
                Para2 = "AD"
                TxtR1Show = "A000"
                BeginShow = "Y"
                A000ListItemShow()
            End If
            If MNU.Tabindex = 1 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    ' The AM, DL, RSET, PR, CP and EXCEL branches all show the BOM list from its
                    ' start (BeginShow "Y") and differ only in the Para2 value they leave behind.
                    Para2 = "AM"
                    BeginShow = "Y"
                    TxtR1Show = "BOM"
                    BomListItemShow()
                End If

            End If
            If MNU.Tabindex = 2 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "DL"
                    TxtR1Show = "BOM"
                    BeginShow = "Y"
                    BomListItemShow()
                End If
            End If
            If MNU.Tabindex = 3 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "RSET"
                    TxtR1Show = "BOM"
                    BeginShow = "Y"
                    BomListItemShow()
                End If
            End If
            If MNU.Tabindex = 4 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "PR"
                    TxtR1Show = "BOM"
                    BeginShow = "Y"
                    BomListItemShow()
                End If
            End If
            If MNU.Tabindex = 5 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    TxtR1Show = "BOM"
                    BeginShow = "Y"
                    Para2 = "CP"
                    BomListItemShow()
                End If
            End If
            If MNU.Tabindex = 6 Then
                ' Recordsets and connections are closed before the form closes and CMBALL is shown
                ' again.
                CloseRsConn()
                Me.Close()
                CMBALL.Show()
            End If
            If MNU.Tabindex = 7 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "EXCEL"
                    TxtR1Show = "BOM"
                    BeginShow = "Y"
                    BomListItemShow()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Acts only when Para is "BOM". Each table is opened the same way: a server-side keyset cursor
    ''' with optimistic locking, opened table-direct with its Index set beforehand so that ADO Seek
    ''' can use that index. Each open is followed by setting its RsOp flag to "Y".
    ''' </summary>
    Public Sub CallRs234()
        If Para = "BOM" Then

            ' The auto-data table is opened only for SOFTTYPE "EXP" or "MFA", and RsOpAuto marks
            ' it open.
            If SOFTTYPE = "EXP" Or SOFTTYPE = "MFA" Then
                'LMFA的第一步
                AdoAllFile()

                ' The path ends in ";" so that, once concatenated, it ends the Data Source entry
                ' before the password key, as in "Data Source=...ALLGROUP.MDB;Jet OLEDB:Database
                ' Password=...".
                MdbAuto = (OperDir & "ALLGROUP.MDB" & ";")
                SqlAuto = "AUTODATA"

                ConnAuto = New ADODB.ConnectionClass
                RsAuto = New ADODB.RecordsetClass

                ConnAuto.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & MdbAuto & "Jet OLEDB:Database Password=" & PSWD & ";")
                RsAuto.ActiveConnection = ConnAuto
                RsAuto.CursorLocation = CursorLocationEnum.adUseServer
                RsAuto.Index = "OURNBR"
                RsAuto.Open(SqlAuto, ConnAuto, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
                RsOpAuto = "Y"
            End If

            AdoA000()
            Mdb2 = (ProdDir & "A000.MDB" & ";")
            SqlString2 = "A000"

            Conn2 = New ADODB.ConnectionClass
            Rs2 = New ADODB.RecordsetClass

            Conn2.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb2 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs2.ActiveConnection = Conn2
            Rs2.CursorLocation = CursorLocationEnum.adUseServer
            Rs2.Index = "OURNBR"
            Rs2.Open(SqlString2, Conn2, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp2 = "Y"
            SelreliaMatDesBase()
            Mdb3 = (ProdDir & "MATDES.MDB" & ";")
            SqlString3 = "MATDES"

            Conn3 = New ADODB.ConnectionClass
            Rs3 = New ADODB.RecordsetClass

            Conn3.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb3 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs3.ActiveConnection = Conn3
            Rs3.CursorLocation = CursorLocationEnum.adUseServer
            Rs3.Index = "DESCODE"
            Rs3.Open(SqlString3, Conn3, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp3 = "Y"

            ' MatTurn is set and AllMatList runs after MATDES is open but before MAT1 is opened.
            MatTurn = 1
            AllMatList()


            Mdb4 = (ProdDir & "MAT1.MDB" & ";")
            SqlString4 = "MAT1"

            Conn4 = New ADODB.ConnectionClass
            Rs4 = New ADODB.RecordsetClass

            Conn4.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb4 & "Jet OLEDB:Database Password=" & PSWD & ";")
            Rs4.ActiveConnection = Conn4
            Rs4.CursorLocation = CursorLocationEnum.adUseServer
            Rs4.Index = "MATNBR"
            Rs4.Open(SqlString4, Conn4, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp4 = "Y"


            AdoChinaPartsFaList()


            ' Unlike the other recordsets, Rs9 gets no ActiveConnection before opening. Its
            ' connection comes only from the Conn9 argument passed to Open.
            Conn9 = New ADODB.ConnectionClass
            Rs9 = New ADODB.RecordsetClass

            Mdb9 = (LmfaDir & "CHPARTFA.MDB" & ";")
            SqlString9 = "TABLE1"
            Conn9.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb9 & " Jet OLEDB:Database Password=" & PSWD & ";")
            Rs9.CursorLocation = CursorLocationEnum.adUseServer
            Rs9.Index = "CODE"
            Rs9.Open(SqlString9, Conn9, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
            RsOp9 = "Y"
            ' CallPartName runs last, after every recordset in this method has been opened.
            CallPartName()
        End If
    End Sub

End Class
