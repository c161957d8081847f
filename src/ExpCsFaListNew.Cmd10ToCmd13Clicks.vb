' Runs the paging, search and ordering buttons of a multi-mode list form, plus the setup of a SASO
' number entry screen. The string Para selects the mode, and each handler runs only the branches
' for that mode. Paging moves the key PageBeginItem through Rs1, or through RsAuto in ALL mode,
' and then calls that mode's show routine. Cmd10 pages back and Cmd11 pages forward from
' PageEndItem. Cmd12 dispatches to the mode's search routine, and Cmd13 changes the recordset
' index and keeps IndexField in step with it, so later paging reads the column the index sorts on.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pages back: finds the record whose key equals the current page start, walks back up to 15
    ''' records, and makes the key reached the new page start.
    ''' </summary>
    Private Sub Cmd10_Click(sender As System.Object, e As System.EventArgs) Handles Cmd10.Click
        If Para = "BIGCLASS" Then
            ' Seek with adSeekFirstEQ uses the recordset's current Index and lands on the first
            ' matching record; when no record matches, EOF is true, which the test below checks.
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                DD = 1
                ' The counter starts at 1 and runs while it is at most 15, so at most 15 backward
                ' moves are made. With 15 or more earlier records, the new start is the key 15
                ' records back. With only 4 earlier records, the 5th move hits BOF.
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF <> True Then
                        PageBeginItem = Rs1.Fields("CODE").Value
                        DD = DD + 1
                    Else
                        ' Stepping off the front leaves the cursor before the first record, so
                        ' MoveNext returns to the first record and its key becomes the page start;
                        ' setting the counter to 16 and Exit Do both end the loop.
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("CODE").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' The key stays as it was, and the show routine below still runs, redrawing the
                ' same page.
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            BigClassItemShow()
        End If
        ' Same back-paging pattern, keyed on the UNIT column.
        If Para = "SETUNIT" Then
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF <> True Then
                        PageBeginItem = Rs1.Fields("UNIT").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("UNIT").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            UnitShow()
        End If
        ' Both modes share one recordset walk keyed on SNME and one show routine.
        If Para = "CSLIST" Or Para = "NTUCSRMK" Then
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF <> True Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("SNME").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            CsListItemShow()
        End If
        If Para = "FALIST" Then
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF <> True Then
                        ' The key column follows the active index, SNME or otherwise CODE, so the
                        ' stored key can be sought again under the same index; Cmd13 switches
                        ' between the two.
                        If Rs1.Index = "SNME" Then
                            PageBeginItem = Rs1.Fields("SNME").Value
                        Else
                            PageBeginItem = Rs1.Fields("CODE").Value
                        End If
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        If Rs1.Index = "SNME" Then
                            PageBeginItem = Rs1.Fields("SNME").Value
                        Else
                            PageBeginItem = Rs1.Fields("CODE").Value
                        End If
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            FctyListItemShow()
        End If

        If Para = "FCTY" Then
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF <> True Then
                        ' IndexField names the key column and is kept in step with Rs1.Index by
                        ' Cmd13, so the key value matches what Seek searches on.
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields(IndexField).Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            FctyItemShow()
        End If

        If Para = "ALL" Then
            ' ALL mode pages through RsAuto instead of Rs1, with the same steps.
            RsAuto.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If RsAuto.EOF <> True Then
                DD = 1
                Do While DD <= 15
                    RsAuto.MovePrevious()
                    If RsAuto.BOF <> True Then
                        PageBeginItem = RsAuto.Fields(IndexField).Value
                        DD = DD + 1
                    Else
                        RsAuto.MoveNext()
                        PageBeginItem = RsAuto.Fields(IndexField).Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
            AllDataItemShow()
        End If

        If Para = "SASO" Then
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                DD = 1
                Do While DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF <> True Then
                        PageBeginItem = Rs1.Fields("SASONBR").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("SASONBR").Value
                        DD = 16
                        Exit Do
                    End If
                Loop
            Else
                ' In SASO mode a failed seek shows no message; the page start is kept and the page
                ' is redrawn.
                PageBeginItem = PageBeginItem
            End If
            SasoItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Pages forward: when PageEndItem is found under the current index, it becomes the new page
    ''' start. Otherwise the start is unchanged and the same page is shown again.
    ''' </summary>
    Private Sub Cmd11_Click(sender As System.Object, e As System.EventArgs) Handles Cmd11.Click
        'PAGE DOWN
        If Para = "BIGCLASS" Then
            Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            BigClassItemShow()
        End If
        If Para = "SETUNIT" Then
            Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            UnitShow()
        End If
        If Para = "CSLIST" Or Para = "NTUCSRMK" Then
            Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            CsListItemShow()
        End If
        If Para = "FALIST" Then
            Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            FctyListItemShow()
        End If

        If Para = "FCTY" Then
            ' When the end key equals the start key, seeking it would redraw the same page. The
            ' loop steps forward from the current position until it reaches a record with a
            ' different key.
            If PageEndItem = PageBeginItem Then
                Dim Tst1
                Tst1 = True
                Do While Tst1
                    Rs1.MoveNext()
                    If Rs1.EOF <> True Then
                        ' Records that share the current key are skipped, so a run of duplicates
                        ' does not stall paging.
                        If Rs1.Fields(IndexField).Value <> PageEndItem Then
                            PageEndItem = Rs1.Fields(IndexField).Value
                            Tst1 = False
                        End If
                    Else
                        ' Reaching EOF shows a message box, rewinds to the first record and sets
                        ' the end key back to the start key, so the page does not move.
                        MsgBox("已經到最後筆了 !!!!")
                        Rs1.MoveFirst()
                        PageEndItem = PageBeginItem
                        Tst1 = False
                    End If
                Loop
            End If
            ' The recordset is refreshed before seeking, so the seek runs against current data
            ' rather than the copy read earlier.
            Rs1.Requery(-1)
            Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            FctyItemShow()
        End If

        If Para = "ALL" Then
            ' Same duplicate-skipping step as the FCTY branch, applied to RsAuto.
            If PageEndItem = PageBeginItem Then
                Dim TstA1
                TstA1 = True
                Do While TstA1
                    RsAuto.MoveNext()
                    If RsAuto.EOF <> True Then
                        If RsAuto.Fields(IndexField).Value <> PageEndItem Then
                            PageEndItem = RsAuto.Fields(IndexField).Value
                            TstA1 = False
                        End If
                    Else
                        MsgBox("已經到最後筆了 !!!!")
                        RsAuto.MoveFirst()
                        PageEndItem = PageBeginItem
                        TstA1 = False
                    End If
                Loop
            End If
            RsAuto.Requery(-1)
            RsAuto.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If RsAuto.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            AllDataItemShow()
        End If

        If Para = "SASO" Then
            Rs1.Seek(PageEndItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            SasoItemShow()
        End If
    End Sub

    ''' <summary>
    ''' Runs the search routine for the current mode; BIGCLASS has no branch here, so the button
    ''' does nothing in that mode.
    ''' </summary>
    Private Sub Cmd12_Click(sender As System.Object, e As System.EventArgs) Handles Cmd12.Click
        If Para = "SETUNIT" Then CsSnmeSeek()
        ' CmdHelp is hidden before the short-name search in these two modes.
        If Para = "CSLIST" Or Para = "NTUCSRMK" Then
            CmdHelp.Visible = False
            CsSnmeSeek()
        End If
        If Para = "FALIST" Then FctyCodeSeek()
        If Para = "FCTY" Then FctyNbrSeek()
        If Para = "ALL" Then AllDataNbrSeek()
        If Para = "SASO" Then SasoItemSeek()
    End Sub

    ''' <summary>
    ''' Changes the sort order in the list modes, or starts adding a unit record in SETUNIT mode
    ''' after setting Para2 to "AD".
    ''' </summary>
    Private Sub Cmd13_Click(sender As System.Object, e As System.EventArgs) Handles Cmd13.Click
        If Para = "SETUNIT" Then
            Para2 = "AD"
            UnitAmdAdd()
        End If
        If Para = "FALIST" Then
            ' Toggles between the SNME and CODE indexes; any other index switches to SNME. The
            ' captions of both buttons are rewritten to match the new order and search key.
            If Rs1.Index = "SNME" Then
                Rs1.Index = "CODE"
                Cmd12.Text = "輸工廠代碼搜尋[F2]"
                Cmd13.Text = "改依簡名順序"
            Else
                Rs1.Index = "SNME"
                Cmd12.Text = "輸工廠簡名搜尋[F2]"
                Cmd13.Text = "改依代碼順序"
            End If
            BeginShow = "Y"
            FctyListItemShow()
        End If
        If Para = "FCTY" Then
            ' Cycles through three indexes, NBR to OURNBR to FCTYNBR and back to NBR; any other
            ' index leaves everything unchanged. IndexField and OIndexField are set to the new
            ' index's column so that paging reads matching keys.
            If Rs1.Index = "NBR" Then
                NowIndex = "公司"
                IndexField = "OURNBR"
                ' Each branch requeries before setting the new Index, then sets BeginShow to "Y"
                ' before redrawing.
                Rs1.Requery(-1)
                Rs1.Index = "OURNBR"
                OIndexField = "OURNBR"
                BeginShow = "Y"
                FctyItemShow()
            Else
                If Rs1.Index = "OURNBR" Then
                    NowIndex = "工廠"
                    IndexField = "FCTYNBR"
                    OIndexField = "FCTYNBR"
                    Rs1.Requery(-1)
                    Rs1.Index = "FCTYNBR"
                    BeginShow = "Y"
                    FctyItemShow()
                Else
                    If Rs1.Index = "FCTYNBR" Then
                        NowIndex = "原廠"
                        IndexField = "NBR"
                        OIndexField = "NBR"
                        Rs1.Requery(-1)
                        Rs1.Index = "NBR"
                        BeginShow = "Y"
                        FctyItemShow()
                    End If
                End If
            End If
        End If
        ' ALL mode switches only between NBR and OURNBR on RsAuto, updating IndexField and
        ' NowIndex to match.
        If Para = "ALL" Then
            If RsAuto.Index = "NBR" Then
                NowIndex = "公司"
                IndexField = "OURNBR"
                RsAuto.Requery(-1)
                RsAuto.Index = "OURNBR"
                BeginShow = "Y"
                AllDataItemShow()
            Else
                If RsAuto.Index = "OURNBR" Then
                    NowIndex = "原廠"
                    IndexField = "NBR"
                    RsAuto.Requery(-1)
                    RsAuto.Index = "NBR"
                    BeginShow = "Y"
                    AllDataItemShow()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hides the other controls and builds a one-row entry line for a new SASO number: a prompt
    ''' label, a text box and a return button, with two explanation lines below.
    ''' </summary>
    Public Sub SasoNbrAdd()
        ControlHide()
        LblNbr0.Visible = True
        LblNbr0.AutoSize = True
        ' Vertical sizes are scaled by ScrRate and horizontal ones by ScrRate2, with each Left
        ' offset by the form's own Left.
        LblNbr0.Top = ScrRate * 100
        LblNbr0.Left = Left + ScrRate2 * 0
        LblNbr0.Height = ScrRate * 300
        LblNbr0.Width = ScrRate2 * 6500
        LblNbr0.Text = "請先輸入一個SASO編號後, 按 ENTER 鍵 ! 讓系統查看是否已建檔 !"
        TxtNbr0.Visible = True
        TxtNbr0.Top = ScrRate * 100
        ' The row is laid out edge to edge: the label covers 0 to 6500 scaled units, the text box
        ' 6500 to 8500, and the button starts at 8500.
        TxtNbr0.Left = Left + ScrRate2 * 6500
        TxtNbr0.Height = ScrRate * 300
        TxtNbr0.Width = ScrRate2 * 2000
        TxtNbr0.Text = ""
        ' A limit of 22 characters, which the first explanation line also states.
        TxtNbr0.MaxLength = 22
        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 100
        CmdReturn0.Left = Left + ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 300
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"
        ' LblExp0 and LblExp1 are found by name through Controls and stacked 300 scaled units
        ' apart, starting at 1000.
        For I As Integer = 0 To 1
            Controls("LblExp" & I).Visible = True
            Controls("LblExp" & I).Top = ScrRate * 1000 + ScrRate * 300 * I
            Controls("LblExp" & I).Left = Left + ScrRate2 * 500
            Controls("LblExp" & I).Height = ScrRate * 300
            Controls("LblExp" & I).Width = ScrRate2 * 8500
        Next
        LblExp0.Text = "1. SASO編號最多 22 碼, !!!!"
        LblExp1.Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"
    End Sub

End Class
