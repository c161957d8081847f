' Pages through the order records in Rs2 and the item records in Rs1 for the CAC and PAY screens,
' showing one order's key fields and finding an order by its number. PiQtRcdShowold lays out the
' screen and shows the record at PageBeginItem. It stores the key of the record after it in
' PageEndItem. Cmd1_Click moves these keys back fifteen records or forward to PageEndItem, then
' redraws. Cmd0_Click only sets the mode strings and BeginShow, which makes the next listing
' restart at the first record. LodQtRcdSeek loads the order typed in TxtNbr(0) into module
' variables and Text8 boxes, then calls PkBthChoose.
Imports ADODB

Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the return button, three hint labels and three paging buttons, then shows the
    ''' record keyed by PageBeginItem and leaves Rs2 one record past it, so PageEndItem ends up as
    ''' the start of the following page for Cmd1_Click.
    ''' </summary>
    Public Sub PiQtRcdShowold()
        ControlHide()
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = (ScrRate * 6000)
        CmdReturn(0).Left = (ScrRate2 * 8500)
        CmdReturn(0).Height = (ScrRate * 500)
        CmdReturn(0).Width = (ScrRate2 * 1100)
        CmdReturn(0).Text = "結束"

        For I As Integer = 0 To 2
            LblExp(I).Visible = True
            LblExp(I).Top = (ScrRate * 6000) + (ScrRate * 300 * I)
            LblExp(I).Left = (ScrRate2 * 500)
            LblExp(I).Height = (ScrRate * 300)
            LblExp(I).Width = (ScrRate2 * 8500)
        Next

        ' Only the first hint line differs between CAC and PAY; any other PRTFORM leaves the label
        ' text as it was.
        If PRTFORM = "CAC" Then
            LblExp(0).Text = "1. 你要計算那一批貨的貨款, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要的訂單, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !!"
        End If

        If PRTFORM = "PAY" Then '20070424
            LblExp(0).Text = "1. 你要入那一批貨的貨款, 就將滑鼠移到那筆資料, 點一下 !!!!"
            LblExp(1).Text = "2. 如果這些資料都不是你想要的訂單, 可點選上面的按紐去找 !!!!"
            LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !!"
        End If

        For I As Integer = 0 To 2
            Cmd1(I).Visible = True
            Cmd1(I).Top = (ScrRate * 700)
            Cmd1(I).Left = (ScrRate2 * 0) + (ScrRate2 * I * 3200)
            Cmd1(I).Height = (ScrRate * 500)
            Cmd1(I).Width = (ScrRate2 * 3200)
        Next

        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一訂單編號搜尋 "

        TxtR0(0).Left = 0
        TxtR0(0).Text = "訂單編號"
        TxtR0(1).Text = "客戶訂單號"
        TxtR0(2).Text = "客戶簡名"
        TxtR0(3).Text = "國家代碼"
        TxtR0(4).Text = "交貨條件"
        TxtR0(5).Text = "幣別"
        TxtR0(6).Text = "匯率"

        ' CC starts at 1 and is set to 16 below only when the shown record is the last one in Rs2.
        CC = 1
        ' BeginShow = "Y" (set by Cmd0_Click) restarts at the first record. Otherwise Seek finds
        ' PageBeginItem. If that key no longer exists, Seek leaves EOF and the listing falls back
        ' to the first record.
        If BeginShow = "Y" Then
            Rs2.MoveFirst()
            PageBeginItem = Rs2.Fields("PINUMBER").Value
            BeginShow = "N"
        Else
            Rs2.Seek((PageBeginItem), SeekEnum.adSeekFirstEQ)
            If Not Rs2.EOF Then
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            Else
                Rs2.MoveFirst()
                PageBeginItem = Rs2.Fields("PINUMBER").Value
            End If
        End If
        ' Each DBNull column is replaced so the TextBox assignments below get a value: type 202
        ' (adVarWChar) gets an empty string, every other type gets 0. Update then writes these
        ' defaults into the table.
        For Lti = 0 To Rs2.Fields.Count - 1
            If IsDBNull(Rs2.Fields(Lti).Value) Then
                If Rs2.Fields(Lti).Type = 202 Then
                    Rs2.Fields(Lti).Value = ""
                Else
                    Rs2.Fields(Lti).Value = 0
                End If
            End If
        Next Lti
        Rs2.Update()
        TxtR1(0).Text = Rs2.Fields("PINUMBER").Value
        TxtR1(1).Text = Rs2.Fields("ODRNBR").Value
        TxtR1(2).Text = Rs2.Fields("TLE").Value
        TxtR1(3).Text = Rs2.Fields("COUNTRY").Value
        TxtR1(4).Text = Rs2.Fields("TERMS").Value
        TxtR1(5).Text = Rs2.Fields("QDLR").Value
        TxtR1(6).Text = Rs2.Fields("QRAT").Value

        ' If there is no next record, the last record's own key becomes PageEndItem and the cursor
        ' goes back to EOF, so pressing next page shows this same record again.
        Rs2.MoveNext()
        If Rs2.EOF Then
            Rs2.MovePrevious()
            PageEndItem = Rs2.Fields("PINUMBER").Value
            Rs2.MoveNext()
            CC = 16
        Else
            PageEndItem = Rs2.Fields("PINUMBER").Value
        End If
    End Sub
    ''' <summary>
    ''' Numbers the six Cmd0 buttons by TabIndex so the sender's TabIndex tells which one was
    ''' pressed. The mode codes in Para2 and OperMode are set only on the CAC and PAY screens.
    ''' Buttons 1 to 3 also set BeginShow so the next listing starts from the first record.
    ''' </summary>
    Private Sub Cmd0_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '****code change table
        Cmd0(0).TabIndex = 0
        Cmd0(1).TabIndex = 1
        Cmd0(2).TabIndex = 2
        Cmd0(3).TabIndex = 3
        Cmd0(4).TabIndex = 4
        Cmd0(5).TabIndex = 5
        Dim CNumber = sender 'Button(04-25)
        If PRTFORM = "CAC" Or PRTFORM = "PAY" Then '20070424
            ' Button 0 requeries Rs1 and switches it to the ITMREC index, which the Rs1 Seek calls
            ' in Cmd1_Click rely on, then moves to the last item record.
            If CNumber.Tabindex = 0 Then '03-21
                Para2 = "AD"
                OperMode = "AD"
                ControlHide()
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
            End If
            If CNumber.Tabindex = 1 Then '03-21
                Para2 = "AM"
                OperMode = "AM"
                BeginShow = "Y"
            End If
            If CNumber.Tabindex = 2 Then '03-21
                VOTP1 = ""
                Para2 = "DL"
                OperMode = "DL"
                BeginShow = "Y"
            End If
            If CNumber.Tabindex = 3 Then '03-21
                VOTP1 = ""
                Para2 = "IN"
                OperMode = "IN"
                BeginShow = "Y"
            End If
            If CNumber.Tabindex = 4 Then '03-21
                Para2 = "PR"
                OperMode = "PR"
            End If
            If CNumber.Tabindex = 5 Then '03-21
                Para2 = "XLS"
                OperMode = "XLS"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handles the paging buttons. For the order list (ODQTRCD) it moves PageBeginItem in Rs2 and
    ''' redraws with PiQtRcdShow. For PKAM and PKAD it moves PageBeginItem in Rs1 on the ITMREC key
    ''' but redraws nothing.
    ''' </summary>
    Private Sub Cmd1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '****code change table
        Cmd1(0).TabIndex = 0
        Cmd1(1).TabIndex = 1
        Cmd1(2).TabIndex = 2
        Cmd1(3).TabIndex = 3
        Cmd1(4).TabIndex = 4
        Cmd1(5).TabIndex = 5
        Dim CNumber = sender
        If TxtR1Show = "ODQTRCD" Then
            ' Previous page steps back up to 15 records from the current start. Example: from the
            ' 20th record, 15 steps give the 5th. From the 3rd, two steps reach the 1st and the
            ' third hits BOF, so MoveNext returns to the 1st and the loop ends there.
            If CNumber.tabIndex = 0 Then
                Rs2.Seek((PageBeginItem), SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    DD = 1
                    Do While DD <= 15
                        Rs2.MovePrevious()
                        If Not Rs2.BOF Then
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                            DD = DD + 1
                        Else
                            Rs2.MoveNext()
                            PageBeginItem = Rs2.Fields("PINUMBER").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    ' When the start key is gone, the page start is left unchanged and the same
                    ' page is drawn again.
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = (PageBeginItem)
                End If
                PiQtRcdShow()
            End If
            ' Next page: PageEndItem is the record after the one last shown, so it becomes the new
            ' start only if Seek still finds it.
            If CNumber.tabIndex = 1 Then
                Rs2.Seek((PageEndItem), SeekEnum.adSeekFirstEQ)
                If Not Rs2.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = (PageBeginItem)
                End If
                PiQtRcdShow()
            End If
            If CNumber.tabIndex = 2 Then
                RcrdItemSeek()
            End If
        End If
        If (TxtR1Show = "PKAM") Or (TxtR1Show = "PKAD") Then
            If CNumber.tabindex = 0 Then
                ' Same backward step of up to 15 records as the order list, but on Rs1 and its
                ' ITMREC key.
                Rs1.Seek((PageBeginItem), SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    DD = 1
                    Do While DD <= 15
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            DD = 16
                            Exit Do
                        End If
                    Loop
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = (PageBeginItem)
                End If
            End If
            If CNumber.tabIndex = 1 Then
                Rs1.Seek((PageEndItem), SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = (PageBeginItem)
                End If
            End If
            If CNumber.tabIndex = 2 Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' Finds the order whose key is typed in TxtNbr(0) and copies it into module variables and the
    ''' Text8 boxes before calling PkBthChoose. It does nothing unless TxtR1Show is ODQTRCD.
    ''' </summary>
    Public Sub LodQtRcdSeek()
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek((TxtNbr(0).Text), SeekEnum.adSeekFirstEQ)
            If Rs2.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                ' Unlike the listing, type 7 (adDate) columns get today's date here; type 202
                ' still gets an empty string and anything else 0.
                For J As Integer = 0 To Rs2.Fields.Count - 1
                    If IsDBNull(Rs2.Fields(J).Value) Then
                        If Rs2.Fields(J).Type = 202 Then
                            Rs2.Fields(J).Value = ""
                        Else
                            If Rs2.Fields(J).Type = 7 Then
                                Rs2.Fields(J).Value = Today()
                            Else
                                Rs2.Fields(J).Value = 0
                            End If
                        End If
                    End If
                Next J
                Rs2.Update()
                ' Read after the null fill and Update, so an empty column gives its default, not DBNull.
                PINO = Trim(Rs2.Fields("PINUMBER").Value)
                OPINO = Trim(PINO)
                OPINO2 = Trim(PINO)
                PPINO = Trim(PINO)
                MODR = Trim(Rs2.Fields("ODRNBR").Value)
                MCSODR = (Rs2.Fields("CSODR").Value)
                MCSTM = (Rs2.Fields("TLE").Value)
                MCNTY = (Rs2.Fields("COUNTRY").Value)
                MQDLR = (Rs2.Fields("QDLR").Value)
                MQRAT = (Rs2.Fields("RATE").Value)
                MQRAT = (Rs2.Fields("QRAT").Value)
                MPUMK = (Rs2.Fields("PUMRK").Value)
                MPTERM = (Rs2.Fields("PTERM").Value)
                MPFT = (Rs2.Fields("QPFT").Value)
                MDCI = (Rs2.Fields("AM").Value)
                MCAC = (Rs2.Fields("QCAC").Value)
                MFRT = (Rs2.Fields("FREIGHT").Value)
                If Not IsDBNull(Rs2.Fields("PUMRK").Value) Then
                    MPUMK = Rs2.Fields("PUMRK").Value
                Else
                    MPUMK = ""
                End If
                ' #12/30/1899# is day zero of the OLE Automation date scale, so a zero order date
                ' is treated like a missing one and today is shown.
                If Not IsDBNull(Rs2.Fields("ODRDTE").Value) And Rs2.Fields("ODRDTE").Value <> #12/30/1899# Then
                    Text8(0).Text = Rs2.Fields("ODRDTE").Value
                    AA = Rs2.Fields("ODRDTE").Value
                Else
                    Text8(0).Text = Today()
                End If
                If Not IsDBNull(Rs2.Fields("DELDTE").Value) And Rs2.Fields("DELDTE").Value <> #12/30/1899# Then
                    Text8(1).Text = Rs2.Fields("DELDTE").Value
                Else
                    ' A missing or zero delivery date defaults to today plus 30 on the OA day
                    ' count, that is, 30 days from today.
                    Text8(1).Text = DateTime.FromOADate(Today.ToOADate() + 30)
                End If
                For I As Integer = 2 To 11
                    SHMRK = "SHMK" & Format((I - 1), "##")
                    SDMRK = "SDMK" & Format((I - 1), "##")
                    If Not IsDBNull(Rs2.Fields(SHMRK).Value) Then
                        Text8(I).Text = Rs2.Fields(SHMRK).Value
                    Else
                        Text8(I).Text = ""
                    End If
                    If Not IsDBNull(Rs2.Fields(SDMRK).Value) Then
                        Text8(I + 10).Text = Rs2.Fields(SDMRK).Value
                    Else
                        Text8(I + 10).Text = ""
                    End If
                Next I
                ' These are cleared last, so MCNTY is empty when PkBthChoose runs, even though it
                ' was read from COUNTRY above.
                MADD = ""
                MTEL = ""
                MFAX = ""
                MMAIL = ""
                MCNTY = ""
                PkBthChoose()
            End If
        End If
    End Sub
End Class
