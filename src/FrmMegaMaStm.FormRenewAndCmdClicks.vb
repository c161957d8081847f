' Lays out the form's top button bar and handles its clicks for the material screens. FormRenew
' sizes and captions Cmd0 by Para, seven buttons for MATDES and six for MATLIST. Cmd0_Click
' records the chosen mode in Para2 (AD, AM, DL, CK, PR, CP) and passes control to the add,
' item-show or print routines. CmdReturn_Click later reads that same Para2 to decide how to return
' to the bar, and in MATLIST it toggles marks on the current Rs1 row. Both exit paths call
' CloseRsConn before closing the form and showing CMBALL, so the recordset and connection are
' released first.
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports ADODB
Imports Microsoft.VisualBasic
Imports JRO

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

#Region "Private Variable Define"
#End Region

    ''' <summary>
    ''' Sets MTN to "N" and calls ControlHide on every call. Only MATDES and MATLIST then lay out
    ''' Cmd0; any other Para gets no bar layout here.
    ''' </summary>
    Sub FormRenew()
        MTN = "N"
        ControlHide()
        If Para = "MATDES" Then
            ' The buttons split a 9600-unit row into equal slots. For seven buttons, each is
            ' 9600/7 ≈ 1371.4 units times ScrRate2, and button 3 starts at 3*9600/7 ≈ 4114.3; the
            ' fractional result is rounded when assigned to Left or Width. Top is 0, height is 400
            ' scaled by ScrRate, and the font size is 9 scaled by FontRate.
            For I As Integer = 0 To 6
                Cmd0(I).Font = New Font("細明體", FontRate * 9)
                Cmd0(I).Font = New Font("細明體", FontRate * 9)
                Cmd0(I).Visible = True
                Cmd0(I).Top = ScrRate * 0
                Cmd0(I).Left = ScrRate2 * I * 9600 / 7
                Cmd0(I).Height = ScrRate * 400
                Cmd0(I).Width = ScrRate2 * 9600 / 7
            Next I
            Cmd0(0).Text = "新增資料"
            Cmd0(1).Text = "修改資料"
            Cmd0(2).Text = "刪除資料"
            Cmd0(3).Text = "資料查詢"
            Cmd0(4).Text = "資料印表"
            Cmd0(5).Text = "資料複製"
            Cmd0(6).Text = "結    束"
        End If
        If Para = "MATLIST" Then
            ' The same layout with six slots: each is 9600/6 = 1600 units, so button 5 starts at
            ' 8000 before scaling by ScrRate2.
            For I As Integer = 0 To 5
                Cmd0(I).Font = New Font("細明體", FontRate * 9)
                Cmd0(I).Font = New Font("細明體", FontRate * 9)
                Cmd0(I).Visible = True
                Cmd0(I).Top = ScrRate * 0
                Cmd0(I).Left = ScrRate2 * I * 9600 / 6
                Cmd0(I).Height = ScrRate * 400
                Cmd0(I).Width = ScrRate2 * 9600 / 6
            Next I
            Cmd0(0).Text = "新增資料"
            Cmd0(1).Text = "修改資料"
            Cmd0(2).Text = "刪除資料"
            Cmd0(3).Text = "資料查詢"
            Cmd0(4).Text = "資料印表"
            Cmd0(5).Text = "結    束"
        End If
    End Sub

    ''' <summary>
    ''' The return buttons are told apart by TabIndex, which the first loop sets to each button's
    ''' array position. Every branch below tests that index together with Para and Para2.
    ''' </summary>
    Private Sub CmdReturn_Click(sender As Object, e As MouseEventArgs)
        For I As Integer = 0 To 5
            CmdReturn(I).TabIndex = I
        Next I
        ' ICount is typed Object, so ICount.TabIndex is resolved by late binding at run time.
        Dim ICount As Object = sender
        If Para = "MATDES" Then
            If ICount.TabIndex = 0 Then
                '複製 AD  判斷 CP
                If Para2 = "AD" Then
                    ' After an add, returning only rebuilds the bar. After modify, check, delete,
                    ' copy or print, ControlHide2 runs before FormRenew.
                    FormRenew()
                End If
                If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
                    ControlHide2()
                    FormRenew()
                End If
                If Para2 = "PR" Then
                    ControlHide2()
                    FormRenew()
                End If
            End If
            ' MATDES button 1 acts only in modify mode (AM). A CHOK value that trims to blank
            ' becomes "*" and any other value becomes "", and Update saves it at once.
            If ICount.TabIndex = 1 Then
                '審核開放
                If Para2 = "AM" Then
                    '審核
                    If Trim(CType(Rs1, ADODB.Recordset).Fields("CHOK").Value) = "" Then
                        CType(Rs1, ADODB.Recordset).Fields("CHOK").Value = "*"
                    Else
                        CType(Rs1, ADODB.Recordset).Fields("CHOK").Value = ""
                    End If
                    CType(Rs1, ADODB.Recordset).Update()
                    Text1(0).Focus()
                End If
            End If
        End If
        If Para = "MATLIST" Then
            If ICount.TabIndex = 0 Then
                If Para2 = "AD" Then
                    FormRenew()
                End If
                If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
                    ControlHide2()
                    FormRenew()
                End If
                If Para2 = "PR" Then
                    ControlHide2()
                    FormRenew()
                End If
            End If
            If ICount.TabIndex = 1 Then
                ' Under SELRELIA only RightGrade "1" can flip the review mark. Other case types
                ' allow it to anyone in modify mode.
                If CaseType = "SELRELIA" Then
                    If RightGrade = "1" Then
                        If Para2 = "AM" Then
                            '審核
                            If Trim(CType(Rs1, ADODB.Recordset).Fields("CHKOK").Value) = "" Then
                                CType(Rs1, ADODB.Recordset).Fields("CHKOK").Value = "*"
                            Else
                                CType(Rs1, ADODB.Recordset).Fields("CHKOK").Value = ""
                            End If
                            CType(Rs1, ADODB.Recordset).Update()
                            ' The caption is chosen from the value read back after Update, so the
                            ' button text follows the saved CHKOK mark.
                            If CType(Rs1, ADODB.Recordset).Fields("CHKOK").Value = "*" Then
                                CmdReturn(1).Text = "該筆資料已審查 OK !!  可點此按紐開放 !! "
                            Else
                                CmdReturn(1).Text = "該筆資料尚未審查 OK 者可點此按紐變審查 OK  !! "
                            End If
                            Text1(41).Focus()
                        End If
                    End If
                Else
                    If Para2 = "AM" Then
                        If Trim(CType(Rs1, ADODB.Recordset).Fields("CHKOK").Value) = "" Then
                            CType(Rs1, ADODB.Recordset).Fields("CHKOK").Value = "*"
                        Else
                            CType(Rs1, ADODB.Recordset).Fields("CHKOK").Value = ""
                        End If
                        CType(Rs1, ADODB.Recordset).Update()
                        If CType(Rs1, ADODB.Recordset).Fields("CHKOK").Value = "*" Then
                            CmdReturn(1).Text = "該筆資料已審查 OK !!  可點此按紐開放 !! "
                        Else
                            CmdReturn(1).Text = "該筆資料尚未審查 OK 者可點此按紐變審查 OK  !! "
                        End If
                        Text1(41).Focus()
                    End If
                End If
            End If
            ' Button 2 toggles MODELSTATUS between blank and "*" with the same rule as button 1:
            ' under SELRELIA only RightGrade "1" in AM mode, otherwise anyone in AM mode.
            If ICount.TabIndex = 2 Then
                If CaseType = "SELRELIA" Then
                    If RightGrade = "1" Then
                        If Para2 = "AM" Then
                            '審核
                            If Trim(CType(Rs1, ADODB.Recordset).Fields("MODELSTATUS").Value) = "" Then
                                CType(Rs1, ADODB.Recordset).Fields("MODELSTATUS").Value = "*"
                            Else
                                CType(Rs1, ADODB.Recordset).Fields("MODELSTATUS").Value = ""
                            End If
                            CType(Rs1, ADODB.Recordset).Update()
                            If CType(Rs1, ADODB.Recordset).Fields("MODELSTATUS").Value = "*" Then
                                CmdReturn(2).Text = "該筆資料已 [開模] OK !!  可點此按紐變成 [未開模] !! "
                            Else
                                CmdReturn(2).Text = "該筆資料尚 [未開模] OK !!  可點此按紐變成 [開模] OK  !! "
                            End If
                            Text1(41).Focus()
                        End If
                    End If
                Else
                    ' Outside SELRELIA the mold mark is saved, but CmdReturn(2) keeps its old
                    ' caption.
                    If Para2 = "AM" Then
                        If Trim(CType(Rs1, ADODB.Recordset).Fields("MODELSTATUS").Value) = "" Then
                            CType(Rs1, ADODB.Recordset).Fields("MODELSTATUS").Value = "*"
                        Else
                            CType(Rs1, ADODB.Recordset).Fields("MODELSTATUS").Value = ""
                        End If
                        CType(Rs1, ADODB.Recordset).Update()
                        Text1(41).Focus()
                    End If
                End If
            End If
            ' Under SELRELIA, button 3 flips TwOrCn between "" and "2" unless the trimmed Text1(4)
            ' is "A000", in which case nothing changes. MAMK is written and saved only when
            ' NewItem is "N". Otherwise only TwOrCn and the caption change.
            If ICount.TabIndex = 3 Then
                If CaseType = "SELRELIA" Then
                    If Trim(Text1(4).Text) <> "A000" Then
                        If TwOrCn = "" Then
                            TwOrCn = "2"
                            If NewItem = "N" Then
                                ' MAMK gets the same value just given to TwOrCn, so the stored row
                                ' matches the flag.
                                CType(Rs1, ADODB.Recordset).Fields("MAMK").Value = "2"
                                CType(Rs1, ADODB.Recordset).Update()
                            End If
                            CmdReturn(3).Text = "點此改成大陸廠"
                            Text1(4).Focus()
                        Else
                            TwOrCn = ""
                            If NewItem = "N" Then
                                CType(Rs1, ADODB.Recordset).Fields("MAMK").Value = ""
                                CType(Rs1, ADODB.Recordset).Update()
                            End If
                            CmdReturn(3).Text = "點此改成台灣廠"
                            Text1(4).Focus()
                        End If
                    End If
                Else
                    ' Outside SELRELIA the click always clears MAMK and saves it, with no check of
                    ' NewItem or Para2.
                    CType(Rs1, ADODB.Recordset).Fields("MAMK").Value = ""
                    CType(Rs1, ADODB.Recordset).Update()
                End If
            End If
        End If
        ' For these Para values, button 0 is the exit. The recordset and connection are closed
        ' before the form closes and CMBALL is shown again.
        If Para = "SFLPQSET" Or Para = "CHKMASTK" Or Para = "MASTKP" Or Para = "STKSCRAP" Or Para = "REALSTK" Then
            If ICount.TabIndex = 0 Then
                CloseRsConn()
                Me.Close()
                CMBALL.Show()
            End If
        End If
        ' OPENMODE uses the same exit path as the group above: button 0 calls CloseRsConn, closes
        ' the form, then shows CMBALL.
        If Para = "OPENMODE" Then
            If ICount.TabIndex = 0 Then
                CloseRsConn()
                Me.Close()
                CMBALL.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the main bar. TabIndex is set for eleven Cmd0 entries so that sender.TabIndex equals
    ''' the array index, even though FormRenew lays out at most seven.
    ''' </summary>
    Private Sub Cmd0_Click(sender As Object, e As MouseEventArgs)
        For I As Integer = 0 To 10
            Cmd0(I).TabIndex = I
        Next I
        Dim ICount As Object = sender
        If Para = "MATDES" Then
            If ICount.TabIndex = 0 Then
                ' Para2 is set before MatDesCodeAdd runs, because CmdReturn_Click later reads it
                ' to choose its return path.
                Para2 = "AD"
                MatDesCodeAdd()

            End If
            If ICount.TabIndex = 1 Then
                ' Every mode except add and exit first checks Rs1.RecordCount. ADO reports -1 for
                ' cursors that cannot count rows, and -1 is not treated as empty here.
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "AM"
                    BeginShow = "Y"
                    ' BeginShow is set to "Y" before MatDesItemShow, and the modify, delete, check
                    ' and copy modes all share that one routine, which tells them apart by Para2.
                    MatDesItemShow()
                End If
            End If
            If ICount.TabIndex = 2 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "DL"
                    BeginShow = "Y"
                    MatDesItemShow()
                End If
            End If
            If ICount.TabIndex = 3 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "CK"
                    BeginShow = "Y"
                    MatDesItemShow()
                End If
            End If
            If ICount.TabIndex = 4 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "PR"
                    ' Print mode goes to MatDesPrtKind and, unlike the show modes, does not set
                    ' BeginShow.
                    MatDesPrtKind()
                End If
            End If
            If ICount.TabIndex = 5 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    BeginShow = "Y"
                    Para2 = "CP"
                    MatDesItemShow()
                End If
            End If
            ' MATDES exit is button 6. CloseRsConn runs before Me.Close, so the data objects are
            ' closed before CMBALL is shown again.
            If ICount.TabIndex = 6 Then
                CloseRsConn()
                Me.Close()
                CMBALL.Show()
            End If
        End If
        If Para = "MATLIST" Then
            If ICount.TabIndex = 0 Then
                ' Under SELRELIA, a user whose RightGrade is not "1" can add only while FelProOpen
                ' = "Y". Otherwise a message asks for a supervisor. RightGrade "1" and other case
                ' types add without this check.
                If CaseType = "SELRELIA" Then
                    If RightGrade <> "1" Then
                        If FelProOpen = "Y" Then
                            Para2 = "AD"
                            MatNbrAdd()
                        Else
                            MsgBox("為了保障資料的正確與保存 !! 請你的主管去幫你做這個程序 !!!")
                        End If
                    Else
                        Para2 = "AD"
                        MatNbrAdd()
                    End If
                Else
                    Para2 = "AD"
                    MatNbrAdd()
                End If
            End If
            ' The MATLIST modify, delete and check modes follow the MATDES pattern but call
            ' MatListItemShow. MATLIST has no copy button, so its exit sits at index 5.
            If ICount.TabIndex = 1 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "AM"
                    BeginShow = "Y"
                    MatListItemShow()
                End If
            End If
            If ICount.TabIndex = 2 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else

                    Para2 = "DL"
                    BeginShow = "Y"
                    MatListItemShow()
                End If
            End If
            If ICount.TabIndex = 3 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "CK"
                    BeginShow = "Y"
                    MatListItemShow()
                End If
            End If
            If ICount.TabIndex = 4 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    ' Print mode for MATLIST goes to MatListPrtKind after the empty-recordset
                    ' check.
                    Para2 = "PR"
                    MatListPrtKind()
                End If
            End If
            If ICount.TabIndex = 5 Then
                CloseRsConn()
                Me.Close()
                CMBALL.Show()
            End If
        End If
    End Sub


End Class
