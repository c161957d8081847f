' Runs the list form's navigation buttons and lays out the entry prompts for adding records.
' QuareTecMdl01.Para picks which data set the form serves: order-remark records or
' factory/material records. Both share the recordset Rs1 and the page markers PageBeginItem and
' PageEndItem, and each redraws its page through its own show routine after the markers move. The
' two Add routines first hide the form's controls, then place a label, a text box, an exit button
' and explanation lines, scaled by QuareTecMdl01.ScrRate vertically and ScrRate2 horizontally.
Imports ADODB

Partial Public Class FrmSfaLcsList
    Inherits Form

#Region "使用windows 變數宣告" '================================================================================

#End Region
    ''' <summary>
    ''' The sender's TabIndex picks the action, so the buttons are renumbered 0 to 5 on each click
    ''' before it is read.
    ''' </summary>
    Private Sub Cmd1_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim MySender = sender

        For I = 0 To 5
            Cmd1(I).TabIndex = I
        Next

        ' Each group of Para values is checked in its own If block, and the groups share no value,
        ' so at most one branch runs per click.
        If QuareTecMdl01.Para = "CHODRMK" Or QuareTecMdl01.Para = "TWODRMK" Then
            If MySender.TabIndex = 0 Then   ' 第一頁
                ' Previous page: find the current first row, then step back up to 15 rows, keeping
                ' the last key reached as the new page start.
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    DD = 1
                    While DD <= 15    '每頁顯示 15 筆資料
                        Rs1.MovePrevious()
                        ' If BOF is hit, the cursor steps forward onto the first record, which
                        ' becomes the page start. For example, starting at record 5 gives four
                        ' steps back to record 1, the fifth hits BOF, and the page begins at
                        ' record 1.
                        If Not Rs1.BOF Then
                            PageBeginItem = Rs1.Fields("SNME").Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("SNME").Value
                            DD = 16
                            Exit While
                        End If
                    End While
                Else
                    ' When the current start key is no longer in the index, the page start stays
                    ' the same and the page is only redrawn.
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                OdrRmkItemShow()
            End If
            If MySender.TabIndex = 1 Then    ' 下一頁
                ' Next page: the new page starts at PageEndItem if that key is found; otherwise
                ' the start is kept.
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                OdrRmkItemShow()
            End If
            If MySender.TabIndex = 2 Then   '代碼查詢
                OdrRmkCodeSeek()
            End If

        Else
        End If

        '--(資料來源2)工廠資料檔 ---------------------------------------------------------
        If QuareTecMdl01.Para = "CHPARTSFA" Or QuareTecMdl01.Para = "TWPARTSFA" Or QuareTecMdl01.Para = "CHMATIFA" Or QuareTecMdl01.Para = "TWMATIFA" Then
            If MySender.TabIndex = 0 Then   ' 第一頁
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    DD = 1
                    While DD <= 15    '每頁顯示 15 筆資料
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            ' The key read must match the active index, since Seek compares
                            ' PageBeginItem against that index's field: SNME for short names, CODE
                            ' otherwise.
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
                            Exit While
                        End If
                    End While
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                FctyListItemShow()
            End If
            If MySender.TabIndex = 1 Then    ' 下一頁
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                FctyListItemShow()
            End If
            If MySender.TabIndex = 2 Then   '代碼查詢
                FctyCodeSeek()
            End If
            If MySender.TabIndex = 3 Then   ' 轉換簡名/代碼顯示
                ' Switches the sort between short name and code. Requery runs before the Index
                ' change, and the button captions are updated to show the new search field and the
                ' next possible order.
                If Rs1.Index = "SNME" Then
                    Rs1.Requery()
                    Rs1.Index = "CODE"
                    Cmd1(2).Text = "代碼搜尋[F2]"
                    Cmd1(3).Text = "改成簡名順序"
                Else
                    Rs1.Requery()
                    Rs1.Index = "SNME"
                    Cmd1(2).Text = "簡名搜尋[F2]"
                    Cmd1(3).Text = "改成代碼順序"
                End If
                ' BeginShow is set to "Y" before the redraw so that FctyListItemShow is told to
                ' start the list afresh in the new order.
                BeginShow = "Y"
                Call FctyListItemShow()
            End If
        End If

    End Sub


    Public Sub OdrRmkCodeAdd()  '轉入附註條款主檔資料 按"新增"按鈕時動作
        ' The remark layout has one input row at the top. The text box allows 14 characters,
        ' matching the limit stated in the first explanation line.
        ControlHide()
        LblNbr(0).Visible = True
        LblNbr(0).AutoSize = True
        LblNbr(0).TextAlign = ContentAlignment.MiddleRight
        LblNbr(0).Top = QuareTecMdl01.ScrRate * 100
        LblNbr(0).Left = QuareTecMdl01.ScrRate2 * 0
        LblNbr(0).Height = QuareTecMdl01.ScrRate * 300
        LblNbr(0).Width = QuareTecMdl01.ScrRate2 * 6500
        LblNbr(0).Text = "請先輸入一個客戶簡名後, 按 ENTER 鍵 ! 讓系統查看是否已建檔 ! "
        '客戶簡名
        TxtNbr(0).Visible = True
        TxtNbr(0).Top = QuareTecMdl01.ScrRate * 100
        TxtNbr(0).Left = QuareTecMdl01.ScrRate2 * 6500
        TxtNbr(0).Height = QuareTecMdl01.ScrRate * 300
        TxtNbr(0).Width = QuareTecMdl01.ScrRate2 * 2000
        TxtNbr(0).Text = ""
        TxtNbr(0).MaxLength = 14
        '按鈕
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = QuareTecMdl01.ScrRate * 100
        CmdReturn(0).Left = QuareTecMdl01.ScrRate2 * 8500
        CmdReturn(0).Height = QuareTecMdl01.ScrRate * 300
        CmdReturn(0).Width = QuareTecMdl01.ScrRate2 * 1100
        CmdReturn(0).Text = "結束"
        '說明
        For I = 0 To 1
            LblExp(I).Visible = True
            ' Explanation rows are 300 units apart, starting at 1000, so row 1 sits at ScrRate *
            ' 1300.
            LblExp(I).Top = QuareTecMdl01.ScrRate * 1000 + QuareTecMdl01.ScrRate * 300 * I
            LblExp(I).Left = QuareTecMdl01.ScrRate2 * 500
            LblExp(I).Height = QuareTecMdl01.ScrRate * 300
            LblExp(I).Width = QuareTecMdl01.ScrRate2 * 6000
        Next I
        LblExp(0).Text = "1.  客戶簡名最多14碼, 請勿用中文當作客戶簡名 !!!! "
        LblExp(1).Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓簡名欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !! "
    End Sub
    Public Sub FctyCodeAdd()  '轉入工廠資料主檔資料 按"新增"按鈕時動作
        ' The factory layout matches the remark layout except for an 8-character code limit and
        ' five wider explanation rows.
        ControlHide()
        '工廠代碼
        LblNbr(0).Visible = True
        LblNbr(0).AutoSize = True
        LblNbr(0).TextAlign = ContentAlignment.MiddleRight
        LblNbr(0).Top = QuareTecMdl01.ScrRate * 100
        LblNbr(0).Left = QuareTecMdl01.ScrRate2 * 0
        LblNbr(0).Height = QuareTecMdl01.ScrRate * 300
        LblNbr(0).Width = QuareTecMdl01.ScrRate2 * 6500
        LblNbr(0).Text = "請先輸入一個工廠代碼後, 按 ENTER 鍵 ! 讓系統查看是否已建檔 ! "
        TxtNbr(0).Visible = True
        TxtNbr(0).Top = QuareTecMdl01.ScrRate * 100
        TxtNbr(0).Left = QuareTecMdl01.ScrRate2 * 6500
        TxtNbr(0).Height = QuareTecMdl01.ScrRate * 300
        TxtNbr(0).Width = QuareTecMdl01.ScrRate2 * 2000
        TxtNbr(0).Text = ""
        TxtNbr(0).MaxLength = 8
        '按鈕
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = QuareTecMdl01.ScrRate * 100
        CmdReturn(0).Left = QuareTecMdl01.ScrRate2 * 8500
        CmdReturn(0).Height = QuareTecMdl01.ScrRate * 300
        CmdReturn(0).Width = QuareTecMdl01.ScrRate2 * 1100
        CmdReturn(0).Text = "結束"
        '說明
        For I = 0 To 4
            LblExp(I).Visible = True
            ' The fifth row (I = 4) sits at ScrRate * 2200, just below the fourth at 1900.
            LblExp(I).Top = QuareTecMdl01.ScrRate * 1000 + QuareTecMdl01.ScrRate * 300 * I
            LblExp(I).Left = QuareTecMdl01.ScrRate2 * 500
            LblExp(I).Height = QuareTecMdl01.ScrRate * 300
            LblExp(I).Width = QuareTecMdl01.ScrRate2 * 9000
        Next I
        LblExp(0).Text = "1.  工廠代碼最多8碼, 請勿用中文當作工廠代碼 !!!! "
        LblExp(1).Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓代碼欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !! "
        LblExp(2).Text = "3. 系統內定工廠代碼 A000 為本廠[公司], 此代碼請先輸入 ! 印表時中文表頭由此調資料 ! "
        LblExp(3).Text = "4. 系統內定工廠代碼 GENERAL 為一般訂單附註條款, 只需輸入代碼及附註條款 !   "
        LblExp(4).Text = "5. 系統內定工廠代碼 A0000 為本廠倉庫, 此代碼工廠全名攔當作付款條件用. 地址為交貨地點 ! "
    End Sub

End Class
