' Runs a maintenance screen whose mode comes from the shared Para value: five list modes open Rs1
' and show a six-button Cmd0 menu, while TWMAIL instead lays out a file-name prompt with CmdDo and
' CmdEnd. A Cmd0 click records the chosen action in Para2 (plus BeginShow and TxtR1Show), then
' hands off to an item, add or print routine. CmdReturn_Click later reads that same Para2 to
' decide how to clear the sub-screen and rebuild the menu through FormRenew. The state shared
' through Para, Para2, Rs1 and Conn1 ties the three handlers together, so changing one code means
' checking every branch here.
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

#Region "Define Data "

#End Region

#Region "From Load "
    Private Sub FrmSfaLcsList_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        ' The graphics object is taken from Pic1 once, on load, and kept in g for the rest of the
        ' form's life.
        g = Pic1.CreateGraphics()
        Text3ControlAdd = ""

        FormBgn = "Y"             '開啟 ,控制項隱藏 , 告知變為功能選項畫面 ,. 使用於  Private Sub ControlHide()
        ' FormBgn is "Y" only for the duration of this call, so ControlHide can tell the
        ' first-open hide apart from later hides; it is set back to "N" straight after.
        ControlHide()
        FormBgn = "N"
        Me.ImeMode = System.Windows.Forms.ImeMode.Alpha

        EXPALL.Visible = False

        Me.Font = New System.Drawing.Font("細明體", 9 * FontRate)
        Me.Font = New System.Drawing.Font("細明體", 9 * FontRate)

        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        ' Form size is 7200 by 9600 design units, scaled by ScrRate vertically and ScrRate2
        ' horizontally; the menu button widths below divide this same 9600.
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        '-------------------------------------------------------------------------

        If Para = "CHPARTSFA" Then
            Me.Text = "物料[分件]工廠名錄添加修改刪項印表"
            ' Rs1 is loaded before FormRenew shows the menu, because the Cmd0 buttons read
            ' Rs1.RecordCount and the exit button closes Rs1 and Conn1.
            CallRs1File()
            FormRenew()
        End If


        If Para = "CHMATIFA" Then
            Me.Text = "材料[原料]供應廠名錄添加修改刪項印表"
            CallRs1File()
            FormRenew()
        End If

        '-------

        If Para = "TWPARTSFA" Then
            Me.Text = "物料[分件]工廠名錄添加修改刪項印表"
            CallRs1File()
            FormRenew()
        End If


        If Para = "TWMATIFA" Then
            Me.Text = "材料[原料]供應廠名錄添加修改刪項印表"
            CallRs1File()
            FormRenew()
        End If

        '----------------------------------------

        If (Para = "CHODRMK") Or (Para = "TWODRMK") Then
            Me.Text = "物料[分件]訂單附註條件添加修改刪項印表"
            CallRs1File()
            FormRenew()
        End If

        If Para = "TWMAIL" Then
            Me.Text = "大陸下台灣訂單封包匯入"

            ' The TWMAIL mode never calls CallRs1File or FormRenew, so no Cmd0 menu and no Rs1 are
            ' set up in this mode.
            ControlHide()

            Label1(0).Visible = True
            Label1(0).Top = ScrRate * 500
            Label1(0).Left = ScrRate2 * 500
            Label1(0).Width = ScrRate2 * 6000
            Label1(0).Height = ScrRate * 400
            Label1(0).Text = "請將你要匯入的封包檔名輸入到右邊的空格:"

            Text1(0).Visible = True
            Text1(0).Top = Label1(0).Top
            ' Text1(0) sits directly right of the label: with scale 1 it starts at 500 + 6000 =
            ' 6500 and, being 2000 wide, ends at 8500, inside the 9600 form width.
            Text1(0).Left = Label1(0).Left + Label1(0).Width
            Text1(0).Height = Label1(0).Height
            Text1(0).Width = ScrRate2 * 2000
            Text1(0).Text = ""
            ' MaxLength caps the typed name at 14 characters; the label below asks that the .MDB
            ' extension be left off.
            Text1(0).MaxLength = 14

            Label1(1).Visible = True
            Label1(1).Top = ScrRate * 1000
            Label1(1).Left = ScrRate2 * 500
            Label1(1).Width = ScrRate2 * 6000
            Label1(1).Height = ScrRate * 400
            Label1(1).Text = "請注意: 封包的副檔名 .MDB 請不要輸入 !! "


            CmdDo.Visible = True
            CmdDo.Top = ScrRate * 3000
            CmdDo.Left = ScrRate2 * 0
            CmdDo.Height = ScrRate * 600
            ' CmdDo and CmdEnd are each half of 9600 wide and sit at Left 0 and 4800, so together
            ' they span the form's full width.
            CmdDo.Width = ScrRate2 * 4800
            CmdDo.Text = "輸好以後請點此按鈕匯入"

            CmdEnd.Visible = True
            CmdEnd.Top = ScrRate * 3000
            CmdEnd.Left = ScrRate2 * 4800
            CmdEnd.Height = ScrRate * 600
            CmdEnd.Width = ScrRate2 * 4800
            CmdEnd.Text = "點此按鈕結束"

        End If
    End Sub
#End Region

#Region " 組立選單更新"

    ''' <summary>
    ''' Rebuilds the top menu after hiding whatever screen was showing; Para values outside the six
    ''' listed here leave every Cmd0 button hidden.
    ''' </summary>
    Public Sub FormRenew()

        Dim Z1 As Integer

        ControlHide()

        If (Para = "CHPARTSFA") Or (Para = "TWPARTSFA") Or (Para = "CHMATIFA") Or (Para = "TWMATIFA") Then
            For Z1 = 0 To 5
                Cmd0(Z1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Cmd0(Z1).Font = New System.Drawing.Font("細明體", 9 * FontRate)

                Cmd0(Z1).Visible = True
                Cmd0(Z1).Top = ScrRate * 0
                ' Six buttons split 9600 evenly: with ScrRate2 = 1, each is 1600 wide and Left
                ' runs 0, 1600, 3200, 4800, 6400, 8000, so the last ends exactly at the form edge.
                Cmd0(Z1).Left = ScrRate2 * Z1 * 9600 / 6
                Cmd0(Z1).Height = ScrRate * 400
                Cmd0(Z1).Width = ScrRate2 * 9600 / 6
            Next Z1

            Cmd0(0).Text = "新增資料"
            Cmd0(1).Text = "修改資料"
            Cmd0(2).Text = "刪除資料"
            Cmd0(3).Text = "資料查詢"
            Cmd0(4).Text = "資料印表"
            Cmd0(5).Text = "結    束"

        End If

        '----------------------------------------

        If (Para = "CHODRMK") Or (Para = "TWODRMK") Then
            For Z1 = 0 To 5
                Cmd0(Z1).Font = New System.Drawing.Font("細明體", 9 * FontRate)
                Cmd0(Z1).Font = New System.Drawing.Font("細明體", 9 * FontRate)

                Cmd0(Z1).Visible = True
                Cmd0(Z1).Top = ScrRate * 0
                Cmd0(Z1).Left = ScrRate2 * Z1 * 9600 / 6
                Cmd0(Z1).Height = ScrRate * 400
                Cmd0(Z1).Width = ScrRate2 * 9600 / 6
            Next Z1

            Cmd0(0).Text = "新增資料"
            Cmd0(1).Text = "修改資料"
            Cmd0(2).Text = "刪除資料"
            ' The only difference from the factory-list menu is this caption on button 3, which in
            ' this mode leads to Para2 "CK" just as the factory-list query button does.
            Cmd0(3).Text = "資料複製"
            Cmd0(4).Text = "資料印表"
            Cmd0(5).Text = "結    束"
        End If
    End Sub

    Private Sub CmdReturn_Click(sender As Object, e As MouseEventArgs)
        Dim Z1 As Integer
        Dim CmdReturnIndex

        ' Stamping each CmdReturn element with its array index as TabIndex lets the shared handler
        ' tell which button fired by reading sender.TabIndex.
        For Z1 = 0 To 5
            CmdReturn(Z1).TabIndex = Z1
        Next Z1

        ' CmdReturnIndex is untyped, so TabIndex is resolved late-bound at run time on whatever
        ' control raised the event.
        CmdReturnIndex = sender

        '--------------------------------------------------------

        If (Para = "CHODRMK") Or (Para = "TWODRMK") Then
            If CmdReturnIndex.TabIndex = 0 Then
                If Para2 = "AD" Then
                    FormRenew()
                End If
                ' In this mode every listed Para2 value simply rebuilds the menu; any other Para2
                ' value makes button 0 do nothing.
                If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
                    FormRenew()
                End If
                If Para2 = "PR" Then
                    FormRenew()
                End If
            End If

            If CmdReturnIndex.TabIndex = 1 Then
                If Para2 = "AM" Then
                    ' Toggles the CHOK mark on the current record: blank or whitespace-only
                    ' becomes "*", anything else becomes blank, and Update writes it back before
                    ' focus returns to the first input box.
                    If Trim(Rs1.Fields("CHOK").Value) = "" Then
                        Rs1.Fields("CHOK").Value = "*"
                    Else
                        Rs1.Fields("CHOK").Value = ""
                    End If

                    Rs1.Update()
                    Text1(0).Focus()
                End If
            End If

        End If

        '------------------------------------------------------------------------

        If (Para = "CHPARTSFA") Or (Para = "TWPARTSFA") Or (Para = "CHMATIFA") Or (Para = "TWMATIFA") Then
            If CmdReturnIndex.TabIndex = 0 Then
                If Para2 = "AD" Then
                    FormRenew()
                End If
                ' For these sub-screens ControlHide2 runs before FormRenew, while the "AD" path
                ' above goes straight to FormRenew.
                If Para2 = "AM" Or Para2 = "CK" Or Para2 = "DL" Or Para2 = "CP" Then
                    ControlHide2()
                    FormRenew()
                End If
                If Para2 = "PR" Then
                    ControlHide2()
                    FormRenew()
                End If
            End If
        End If

    End Sub

    Private Sub Cmd0_Click(sender As Object, e As MouseEventArgs)

        Dim Z1 As Integer
        Dim Cmd0Index

        ' Indexes 0 to 10 are stamped, so Cmd0 must have at least eleven elements even though the
        ' menu shows only six.
        For Z1 = 0 To 10
            Cmd0(Z1).TabIndex = Z1
        Next Z1

        Cmd0Index = sender

        '-----------------------------------------

        If (Para = "CHODRMK") Or (Para = "TWODRMK") Then
            If Cmd0Index.TabIndex = 0 Then
                Para2 = "AD"
                ' Adding is the only action with no empty-table guard, because it is the way to
                ' fill an empty Rs1.
                OdrRmkCodeAdd()
            End If

            If Cmd0Index.TabIndex = 1 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "AM"
                    ' Para2, BeginShow and TxtR1Show are all set before the show routine runs;
                    ' Para2 stays set afterwards and is what CmdReturn_Click branches on.
                    BeginShow = "Y"
                    TxtR1Show = "CSLIST"
                    OdrRmkItemShow()
                End If
            End If

            If Cmd0Index.TabIndex = 2 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "DL"
                    BeginShow = "Y"
                    TxtR1Show = "CSLIST"
                    OdrRmkItemShow()
                End If
            End If

            If Cmd0Index.TabIndex = 3 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "CK"
                    BeginShow = "Y"
                    TxtR1Show = "CSLIST"
                    OdrRmkItemShow()
                End If
            End If

            If Cmd0Index.TabIndex = 4 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "PR"
                    OdrRmkListPrt()
                End If
            End If

            If Cmd0Index.TabIndex = 5 Then
                ' The recordset is closed before its connection, then the form closes and CMBALL
                ' is shown in its place.
                Rs1.Close()
                Conn1.Close()
                Me.Close()
                CMBALL.Show()
            End If

        End If

        '--------------------------------------------------

        If (Para = "CHPARTSFA") Or (Para = "TWPARTSFA") Or (Para = "CHMATIFA") Or (Para = "TWMATIFA") Then
            If Cmd0Index.TabIndex = 0 Then
                Para2 = "AD"
                ' Only the factory-list add path also sets ScreenTurns to "1" before calling
                ' FctyCodeAdd.
                ScreenTurns = "1"
                FctyCodeAdd()
            End If

            If Cmd0Index.TabIndex = 1 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "AM"
                    BeginShow = "Y"
                    TxtR1Show = "FALIST"
                    FctyListItemShow()
                End If
            End If

            If Cmd0Index.TabIndex = 2 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "DL"
                    BeginShow = "Y"
                    TxtR1Show = "FALIST"
                    FctyListItemShow()
                End If
            End If

            If Cmd0Index.TabIndex = 3 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "CK"
                    BeginShow = "Y"
                    TxtR1Show = "FALIST"
                    FctyListItemShow()
                End If
            End If

            If Cmd0Index.TabIndex = 4 Then
                If Rs1.RecordCount = 0 Then
                    MsgBox("沒有任何資料 !  請先添加資料 !!")
                Else
                    Para2 = "PR"
                    ' Printing in this mode goes through FctylistPrtKind, whereas the order-remark
                    ' mode prints directly with OdrRmkListPrt.
                    FctylistPrtKind()
                End If
            End If

            If Cmd0Index.TabIndex = 5 Then
                Rs1.Close()
                Conn1.Close()
                Me.Close()
                CMBALL.Show()
            End If

        End If

    End Sub

#End Region

End Class
