' Runs the paging, search, return and menu buttons of a Windows form over several ADODB
' recordsets, and what each button does depends on the shared strings Para and TxtR1Show. Load
' resets the shared state and calls FormReNew, which places the Cmd00 to Cmd07 buttons and sets
' their captions for the current Para mode. The paging buttons seek the recordset that matches
' TxtR1Show to the key in PageBeginItem or PageEndItem, move the cursor, store the new start key
' or keys and call the matching display routine. The return button closes the recordsets and
' connections of the current mode, sets their open flags to N, and then either rebuilds the menu
' or closes the form and shows ExpAll.
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key of the first record on the current page; the paging buttons seek to it and overwrite it
    ''' with the new start.
    ''' </summary>
    Dim PageBeginItem As String
    Dim PageEndItem As String
    Dim BeginShow As String
    ''' <summary>
    ''' Second key part, used when the active index has two columns; it pairs with PageBeginItem,
    ''' and PageEndItem2 pairs with PageEndItem.
    ''' </summary>
    Dim PageBeginItem2 As String
    Dim PageEndItem2 As String
    Dim VOTP1 As Object
    ''' <summary>
    ''' TxtR1Show selects which recordset and display routine the paging and search buttons use:
    ''' ODQTRCD, CMBRCRD or ADVISE.
    ''' </summary>
    Dim TxtR1Show, OperMode, FSTPRT As String

    Public Sub TEXTX()
    End Sub


    ''' <summary>
    ''' Pages back by seeking the current page start and then walking up to 15 records backwards,
    ''' keeping the key of each record it reaches. Example: starting at record 20, fifteen moves
    ''' land on record 5. Starting at record 4, three moves reach record 1, the fourth hits BOF, and
    ''' record 1 becomes the start. A failed seek shows a message and keeps the old start.
    ''' </summary>
    Private Sub Cmd40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd40.Click
        If TxtR1Show = "ODQTRCD" Then
            ' adSeekFirstEQ leaves the cursor at EOF when no record matches, so the EOF test below
            ' means the key was not found.
            Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs2.MovePrevious()
                    If Not Rs2.BOF Then
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        DD = DD + 1
                    Else
                        ' After MovePrevious passes the first record, the cursor sits on BOF and
                        ' no fields can be read, so it steps forward onto the first record before
                        ' reading its key.
                        Rs2.MoveNext()
                        PageBeginItem = Rs2.Fields("PINUMBER").Value
                        ' Pushing DD past the limit and then exiting both end the loop at this
                        ' record.
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If

        If TxtR1Show = "CMBRCRD" Then
            ' Pages back the same way on Rs7, but the page start is a key pair taken from PI01 and
            ' BTH01, and both parts move together.
            Rs7.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs7.EOF Then
                DD = 1
                Do While DD <= 15
                    Rs7.MovePrevious()
                    If Not Rs7.BOF Then
                        PageBeginItem = Rs7.Fields("PI01").Value
                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                        DD = DD + 1
                    Else
                        Rs7.MoveNext()
                        PageBeginItem = Rs7.Fields("PI01").Value
                        PageBeginItem2 = Rs7.Fields("BTH01").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
                PageBeginItem2 = PageBeginItem2
            End If
            CmbRcdShow()
        End If

        If TxtR1Show = "ADVISE" Then
            ' The stored key pair depends on the active index: PINUMBER with FCTY under the
            ' PINUMBER index, otherwise FCTY with DELDTE. The two-element seek array must match
            ' the index columns in that order.
            If Rs1.Index = "PINUMBER" Then
                Rs1.Seek(New Object() {PageBeginItem, PageBeginItem2}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            PageBeginItem = Rs1.Fields("PINUMBER").Value
                            PageBeginItem2 = Rs1.Fields("FCTY").Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("PINUMBER").Value
                            PageBeginItem2 = Rs1.Fields("FCTY").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                    PageBeginItem2 = PageBeginItem2
                End If
                DeliveryListShow()
            Else
                Rs1.Seek(New Object() {PageBeginItem, PageBeginItem2}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            PageBeginItem = Rs1.Fields("FCTY").Value
                            PageBeginItem2 = Rs1.Fields("DELDTE").Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("FCTY").Value
                            PageBeginItem2 = Rs1.Fields("DELDTE").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                    PageBeginItem2 = PageBeginItem2
                End If
                DeliveryListShow()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pages forward: if the key in PageEndItem exists in the recordset, it becomes the new page
    ''' start; otherwise the start stays as it was. The list is redrawn in both cases, and no
    ''' message is shown when the key is missing.
    ''' </summary>
    Private Sub Cmd41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd41.Click
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            PiQtRcdShow()
        End If

        If TxtR1Show = "CMBRCRD" Then
            Rs7.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs7.EOF Then
                PageBeginItem = PageEndItem
                PageBeginItem2 = PageEndItem2
            Else
                PageBeginItem = PageBeginItem
                PageBeginItem2 = PageBeginItem2
            End If
            CmbRcdShow()
        End If

        If TxtR1Show = "ADVISE" Then
            If Rs1.Index = "PINUMBER" Then
                Rs1.Seek(New Object() {PageEndItem, PageEndItem2}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                    PageBeginItem2 = PageEndItem2
                Else
                    PageBeginItem = PageBeginItem
                    PageBeginItem2 = PageBeginItem2
                End If
                DeliveryListShow()
            Else
                Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                    PageBeginItem2 = PageEndItem2
                Else
                    PageBeginItem = PageBeginItem
                    PageBeginItem2 = PageBeginItem2
                End If
                DeliveryListShow()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every one of the three list modes runs the same search routine; any other TxtR1Show value
    ''' does nothing.
    ''' </summary>
    Private Sub Cmd42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd42.Click
        If TxtR1Show = "ODQTRCD" Then
            RcrdItemSeek()
        End If

        If TxtR1Show = "CMBRCRD" Then
            RcrdItemSeek()
        End If

        If TxtR1Show = "ADVISE" Then
            RcrdItemSeek()
        End If
    End Sub
    ''' <summary>
    ''' Switches the ADVISE list between PINUMBER and FCTY ordering. Requery runs before the index
    ''' changes, and the Cmd42 and Cmd43 captions are swapped so they name the active search key and
    ''' the other ordering.
    ''' </summary>
    Private Sub Cmd43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd43.Click
        If TxtR1Show = "ADVISE" Then
            If Rs1.Index = "PINUMBER" Then
                Rs1.Requery()
                Rs1.Index = "FCTY"
                Cmd42.Text = "輸某一工廠代碼搜尋 F2"
                Cmd43.Text = "改成P/I編號排序"
            Else
                Rs1.Requery()
                Rs1.Index = "PINUMBER"
                Cmd42.Text = "輸某一P/I編號搜尋 F2"
                Cmd43.Text = "改成工廠代碼排序"
            End If
            ' BeginShow is set to Y before the redraw, because the stored page keys follow the
            ' previous index's key layout (PINUMBER/FCTY against FCTY/DELDTE).
            BeginShow = "Y"
            DeliveryListShow()
        End If
    End Sub
    ''' <summary>
    ''' Leaves the current view. The tests are separate If blocks, not ElseIf, so one click can run
    ''' more than one block when both Para and TxtR1Show match. Each recordset is closed before its
    ''' connection, and the connection is closed only when GoVer is neither LOCAL nor AZURE. Setting
    ''' the RsOp flags to N records that the recordset is closed.
    ''' </summary>
    Private Sub CmdReturn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn0.Click
        If Para = "CMB" Then
            Rs7.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn7.Close()
            End If
            RsOp7 = "N"
            ControlHide()
            ControlHide2()
            Me.Close()
            ExpAll.Show()
        End If

        ' Returning from the ODQTRCD list closes that recordset and rebuilds the menu without
        ' closing the form.
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            ControlHide()
            ControlHide2()
            Call FormReNew()
        End If

        If Para = "ODAM" Or Para = "QTAM" Then
            If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
                Rs1.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn1.Close()
                End If
                RsOp1 = "N"
                RsAuto.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    ConnAuto.Close()
                End If
                RsOpAuto = "N"
                Rs3.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn3.Close()
                End If
                RsOp3 = "N"
                Rs4.Close()
                Conn4.Close()
                RsOp4 = "N"
                ' RsOdst and RsQtst are closed only when their open flags are Y, since this mode
                ' may not have opened them.
                If RsOpOdst = "Y" Then
                    RsOdst.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        ConnOdst.Close()
                    End If
                    RsOpOdst = "N"
                End If
                If RsOpQtst = "Y" Then
                    RsQtst.Close()
                    If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                        ConnQtst.Close()
                    End If
                    RsOpQtst = "N"
                End If
                ControlHide()
                ControlHide2()
                Me.Close()
                ExpAll.Show()
            End If
        End If

        ' PIR and QTR close only Rs2 and its connection, then close the form and show ExpAll
        ' without the ControlHide calls.
        If Para = "PIR" Or Para = "QTR" Then
            Rs2.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn2.Close()
            End If
            RsOp2 = "N"
            Me.Close()
            ExpAll.Show()
        End If

        ' ADVISE leaves its recordset open and only rebuilds the menu.
        If Para = "ADVISE" Then
            ControlHide2()
            Call FormReNew()
        End If
    End Sub
    ''' <summary>
    ''' In ODAM and QTAM modes, drops back from the AD, IN or PR sub-mode by setting both Para2 and
    ''' OperMode to AM; any other values are left unchanged.
    ''' </summary>
    Private Sub CmdReturn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdReturn1.Click
        If Para = "ODAM" Or Para = "QTAM" Then
            If Para2 = "AD" Or Para2 = "IN" Then
                Para2 = "AM"
                OperMode = "AM"
            End If
            If Para2 = "PR" Then
                Para2 = "AM"
                OperMode = "AM"
            End If
        End If
    End Sub
    Sub ControlHide2()
    End Sub

    ''' <summary>
    ''' Prepares the form and the shared state, then builds the menu for Para. FormBgn is Y only
    ''' while ControlHide and CHANGETEXTBOXSTYLE run. ScrRate scales vertical sizes and ScrRate2
    ''' horizontal ones, so the window is 8000 by 10000 units times those rates. Multiplying Top and
    ''' Left by zero puts the window at the top-left corner.
    ''' </summary>
    Private Sub ExpPkStm2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' g is a Graphics from CreateGraphics, tied to Pic1 for drawing on it.
        g = Pic1.CreateGraphics()
        ExpAll.Visible = False
        FormBgn = "Y"
        Call ControlHide()
        Call CHANGETEXTBOXSTYLE()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        Me.Visible = True
        AutoSize = False
        AutoScroll = True
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 10000
        Call ControlHide()
        Call ControlHide2()
        ' Shared flags go back to their starting values on every load, so a reopened form does not
        ' carry over values from its last use.
        PKG = ""
        VOTP1 = ""
        OneTwo = "ONE"
        NowScr = 1
        IndxTrn = 0
        OnAddBlnk = "N"
        DelOrNo = "N"

        ' Only NOCMB, CMB and ADVISE call FormReNew; any other Para skips the menu build.
        If Para = "NOCMB" Then
            Call FormReNew()
        End If
        If Para = "CMB" Then
            Call FormReNew()
        End If
        If Para = "ADVISE" Then
            ' ADVISE calls CallDeliveryFile before the menu is built.
            Call CallDeliveryFile()
            Call FormReNew()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the top button menu for the current Para. Buttons are looked up by name with
    ''' Controls("Cmd0" &amp; n), so Cmd00 to Cmd07 must be direct children of the form. NOCMB and
    ''' CMB use two rows of four buttons, each a quarter of 9600 units wide, and ADVISE uses one row
    ''' of six. The window shrinks to 7200 by 9600 units, and FSTPRT and Cmd0Trn are reset.
    ''' </summary>
    Sub FormReNew()
        Dim Ctrl0 As Integer
        MTN = "N"
        ControlHide()
        Me.Visible = True
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        FSTPRT = "Y"
        Cmd0Trn = "1"
        If Para = "NOCMB" Then
            Me.Text = "目前操作的是 " & PINO
            For Ctrl0 = 0 To 3
                Controls("Cmd0" & Ctrl0).Visible = True
                Controls("Cmd0" & Ctrl0).Top = ScrRate * 0
                ' Example: Ctrl0 = 2 gives Left = ScrRate2 * 2 * 2400 = ScrRate2 * 4800, the third
                ' of four slots.
                Controls("Cmd0" & Ctrl0).Left = ScrRate2 * Ctrl0 * 9600 / 4
                Controls("Cmd0" & Ctrl0).Height = ScrRate * 400
                Controls("Cmd0" & Ctrl0).Width = ScrRate2 * 9600 / 4
            Next Ctrl0
            Cmd00.Text = "PI修改單價品名編號"
            Cmd01.Text = "INVOICE修改單價品名編號"
            ' Cmd02 gets a caption only when MAUT is 4; otherwise it is left blank.
            If MAUT = "4" Then
                Cmd02.Text = "印CBC..等[單一批裝箱單]"
            Else
                Cmd02.Text = ""
            End If
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                Cmd03.Text = "不出貨設定, 移批"
            Else
                If CaseType = "RT" Then
                    Cmd03.Text = "裝箱單輸入 REMARK"
                Else
                    Cmd03.Text = ""
                End If
            End If
            For Ctrl0 = 4 To 7
                Controls("Cmd0" & Ctrl0).Visible = True
                Controls("Cmd0" & Ctrl0).Top = ScrRate * 400
                ' Subtracting 4 restarts the column count, so Cmd04 to Cmd07 sit in a second row
                ' at ScrRate * 400, directly below Cmd00 to Cmd03.
                Controls("Cmd0" & Ctrl0).Left = ScrRate2 * (Ctrl0 - 4) * 9600 / 4
                Controls("Cmd0" & Ctrl0).Height = ScrRate * 400
                Controls("Cmd0" & Ctrl0).Width = ScrRate2 * 9600 / 4
            Next Ctrl0
            If CaseType = "RT" Then
                Cmd04.Text = "* S/O 申請書"
                Cmd05.Text = "* 保險要保書"
            ElseIf (CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM") Then
                Cmd04.Text = "裝船文件附註條件COPY"
                Cmd05.Text = ""
            Else
                ' Outside the RT and ST cases, Cmd04 keeps its caption but is disabled unless MAUT
                ' is 4.
                If MAUT = "4" Then
                    Cmd04.Text = "裝船文件附註條件COPY"
                    Cmd05.Text = ""
                Else
                    Cmd04.Text = "裝船文件附註條件COPY"
                    Cmd04.Enabled = False
                    Cmd05.Text = ""
                End If
            End If
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                Cmd06.Text = "填假 INVOICE 數量"
            Else
                Cmd06.Text = ""
            End If
            Cmd07.Text = "結    束"
        End If
        If Para = "CMB" Then
            Me.Text = "目前操作的是[合併兩批以上的裝箱單} 出貨 "
            For Ctrl0 = 0 To 3
                Controls("Cmd0" & Ctrl0).Visible = True
                Controls("Cmd0" & Ctrl0).Top = ScrRate * 0
                Controls("Cmd0" & Ctrl0).Left = ScrRate2 * Ctrl0 * 9600 / 4
                Controls("Cmd0" & Ctrl0).Height = ScrRate * 400
                Controls("Cmd0" & Ctrl0).Width = ScrRate2 * 9600 / 4
            Next Ctrl0
            Cmd00.Text = "多批裝箱單合併出貨"
            Cmd01.Text = "INVOICE修改單價品名編號"
            Cmd02.Text = ""
            Cmd03.Text = ""
            For Ctrl0 = 4 To 7
                Controls("Cmd0" & Ctrl0).Visible = True
                Controls("Cmd0" & Ctrl0).Top = ScrRate * 400
                Controls("Cmd0" & Ctrl0).Left = ScrRate2 * (Ctrl0 - 4) * 9600 / 4
                Controls("Cmd0" & Ctrl0).Height = ScrRate * 400
                Controls("Cmd0" & Ctrl0).Width = ScrRate2 * 9600 / 4
            Next Ctrl0
            If CaseType = "RT" Then
                Cmd04.Text = "* S/O 申請書"
                Cmd05.Text = "* 保險要保書"
            Else
                Cmd04.Text = ""
                Cmd05.Text = ""
            End If
            Cmd06.Text = ""
            Cmd07.Text = "結    束"
        End If
        If Para = "ADVISE" Then
            ' ADVISE puts six buttons in one row, each 9600 / 6 = 1600 units wide times ScrRate2;
            ' this branch does not reposition Cmd06 or Cmd07.
            For Ctrl0 = 0 To 5
                Controls("Cmd0" & Ctrl0).Visible = True
                Controls("Cmd0" & Ctrl0).Top = ScrRate * 0
                Controls("Cmd0" & Ctrl0).Left = ScrRate2 * Ctrl0 * 9600 / 6
                Controls("Cmd0" & Ctrl0).Height = ScrRate * 400
                Controls("Cmd0" & Ctrl0).Width = ScrRate2 * 9600 / 6
            Next Ctrl0
            Cmd00.Text = "新增訂單"
            Cmd01.Text = "查    詢"
            Cmd02.Text = "刪除資料"
            Cmd03.Text = "轉 EXCEL"
            Cmd04.Text = "印    表"
            Cmd05.Text = "結    束"
        End If
    End Sub

End Class
