' Shows a paged record browser on one form over three ADODB recordsets: Rs6 for production items,
' Rs1 for material items and Rs2 for the ODQTRCD mode. TxtR1Show holds the current mode and
' decides which recordset and which show or seek routine each click uses. PageBeginItem and
' PageEndItem hold the keys that mark the page position and are shared by the show routines and
' the paging buttons. Set BeginShow to "Y" before the first show so that it starts at the first
' record. Each show sets PageEndItem, and the next-page button relies on that value.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the Rs6 screen and shows the record at PageBeginItem. Positions scale by ScrRate
    ''' vertically and ScrRate2 horizontally, so with ScrRate 0.5 the exit button's top of 6000
    ''' becomes 3000.
    ''' </summary>
    Sub PlOdrItemShow()
        ControlHide()
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 6000
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"

        CmdPrtA.Visible = True
        CmdPrtA.Top = ScrRate * 0
        CmdPrtA.Left = ScrRate2 * 7500
        CmdPrtA.Height = ScrRate * 500
        CmdPrtA.Width = ScrRate2 * 3000
        CmdPrtA.Text = "要印表點此鈕"

        For I = 0 To 2
            LblExp(I).Visible = True
            LblExp(I).Top = ScrRate * 6000 + ScrRate * 300 * I
            LblExp(I).Left = ScrRate2 * 500
            LblExp(I).Height = ScrRate * 300
            LblExp(I).Width = ScrRate2 * 6000
        Next
        LblExp(0).Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!! "
        LblExp(1).Text = "2. 如果這些資料都不是你想要的, 可點選上面的按紐去找 !!!! "
        LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !! "

        For I = 0 To 2
            Cmd1(I).Visible = True
            Cmd1(I).Top = ScrRate * 700
            Cmd1(I).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Cmd1(I).Height = ScrRate * 500
            Cmd1(I).Width = ScrRate2 * 3200
        Next
        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一資料序號搜尋 "
        TxtR0(0).Text = "序號"
        TxtR0(1).Text = "生產編號"
        TxtR0(2).Text = "生產用品名"
        TxtR0(3).Text = "數量"
        TxtR0(4).Text = "單位"
        TxtR0(5).Text = "MRP單號"
        TxtR0(6).Text = "BOM OK"
        ' On the first show the page starts at Rs6's first record, and BeginShow is cleared so
        ' later calls reposition by key. Otherwise Seek looks up PageBeginItem, and a miss (EOF)
        ' falls back to the first record. Reading Fields needs a current record, so Rs6 must not
        ' be empty.
        If BeginShow = "Y" Then
            Rs6.MoveFirst()
            PageBeginItem = Rs6.Fields("ITMREC").VALUE
            BeginShow = "N"
        Else
            Rs6.Seek(PageBeginItem)
            If Not Rs6.EOF Then
                PageBeginItem = Rs6.Fields("ITMREC").VALUE
            Else
                Rs6.MoveFirst()
                PageBeginItem = Rs6.Fields("ITMREC").VALUE
            End If
        End If
        ' Only the record under the cursor goes into the TxtR1 row, and its seven cells line up
        ' with the seven TxtR0 captions above.
        TxtR1(0).Text = Rs6.Fields("ITMREC").VALUE
        TxtR1(1).Text = Rs6.Fields("PRONBR").VALUE
        TxtR1(2).Text = Rs6.Fields("PRODES").VALUE
        TxtR1(3).Text = Rs6.Fields("QTY").VALUE
        TxtR1(4).Text = Rs6.Fields("PUNIT").VALUE
        TxtR1(5).Text = Rs6.Fields("MRPNBR").VALUE
        TxtR1(6).Text = Rs6.Fields("MRPSTAT").VALUE

        ' PageEndItem becomes the key of the record after the one shown, and next page seeks that
        ' key. At the end of the recordset it takes the last record's key instead, so next page
        ' shows that record again. The cursor is then stepped back to EOF, and CC is set to 16
        ' only in this case.
        Rs6.MoveNext()
        If Rs6.EOF Then
            Rs6.MovePrevious()
            PageEndItem = Rs6.Fields("ITMREC").VALUE
            Rs6.MoveNext()
            CC = 16
        Else
            PageEndItem = Rs6.Fields("ITMREC").VALUE
        End If

    End Sub
    ''' <summary>
    ''' Uses the same layout and paging as PlOdrItemShow but over Rs1, with material columns and the
    ''' print button at 6500 instead of 7500.
    ''' </summary>
    Sub MatOdrItemShow()
        ControlHide()
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 6000
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"

        CmdPrtA.Visible = True
        CmdPrtA.Top = ScrRate * 0
        CmdPrtA.Left = ScrRate2 * 6500
        CmdPrtA.Height = ScrRate * 500
        CmdPrtA.Width = ScrRate2 * 3000
        CmdPrtA.Text = "要印採購單點此鈕"

        For I = 0 To 2
            LblExp(I).Visible = True
            LblExp(I).Top = ScrRate * 6000 + ScrRate * 300 * I
            LblExp(I).Left = ScrRate2 * 500
            LblExp(I).Height = ScrRate * 300
            LblExp(I).Width = ScrRate2 * 6000
        Next
        LblExp(0).Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!! "
        LblExp(1).Text = "2. 如果這些資料都不是你想要的, 可點選上面的按紐去找 !!!! "
        LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !! "

        For I = 0 To 2
            Cmd1(I).Visible = True
            Cmd1(I).Top = ScrRate * 700
            Cmd1(I).Left = ScrRate2 * 0 + ScrRate2 * I * 3200
            Cmd1(I).Height = ScrRate * 500
            Cmd1(I).Width = ScrRate2 * 3200
        Next
        Cmd1(0).Text = "上一頁 "
        Cmd1(1).Text = "下一頁 "
        Cmd1(2).Text = "輸某一資料序號搜尋 "
        TxtR0(0).Text = "序號"


        TxtR0(1).Text = "物料編號"
        TxtR0(2).Text = "生產用品名"
        TxtR0(3).Text = "數量"
        TxtR0(4).Text = "單位"
        TxtR0(5).Text = "工廠"
        TxtR0(6).Text = "審 OK"
        ' Same first-show and Seek-miss rules as the Rs6 screen. Rs1 must hold at least one
        ' record, because reading Fields with no current record raises an ADODB error.
        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("ITMREC").VALUE
            BeginShow = "N"
        Else
            Rs1.Seek(PageBeginItem)
            If Not Rs1.EOF Then
                PageBeginItem = Rs1.Fields("ITMREC").VALUE
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("ITMREC").VALUE
            End If
        End If
        TxtR1(0).Text = Rs1.Fields("ITMREC").VALUE

        TxtR1(1).Text = Rs1.Fields("MATNBR").VALUE
        TxtR1(2).Text = Rs1.Fields("MATNME01").VALUE
        ' The quantity column is filled from BEODRQ, and the factory column from SFCTY.
        TxtR1(3).Text = Rs1.Fields("BEODRQ").VALUE
        TxtR1(4).Text = Rs1.Fields("PUNIT").VALUE
        TxtR1(5).Text = Rs1.Fields("SFCTY").VALUE

        TxtR1(6).Text = Rs1.Fields("CHKOK").VALUE

        ' Same end-of-recordset handling as the Rs6 screen: at the last record PageEndItem is its
        ' own key, so next page stays on it.
        Rs1.MoveNext()
        If Rs1.EOF Then
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("ITMREC").VALUE
            Rs1.MoveNext()
            CC = 16
        Else
            PageEndItem = Rs1.Fields("ITMREC").VALUE
        End If

    End Sub
    ''' <summary>
    ''' A click on any of the seven cells copies that row's key (cell 0) into TxtNbr(0) and hands
    ''' off to the seek routine for the current mode. In any other mode, or for any other index,
    ''' nothing happens.
    ''' </summary>
    Private Sub TxtR1_Click(ByVal Index As Integer)
        If TxtR1Show = "ODQTRCD" Then
            If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Then
                TxtNbr(0).Text = TxtR1(0).Text
                LodQtRcdSeek()
                Exit Sub
            End If
        End If
        If TxtR1Show = "MATODR" Or TxtR1Show = "PLODR" Then
            If Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6 Then
                TxtNbr(0).Text = TxtR1(0).Text
                PlMaOdrItemSeek()
                Exit Sub
            End If
        End If

    End Sub
    ''' <summary>
    ''' Cmd0 buttons are renumbered 0 to 5 first, so the TabIndex 9 test matches only a sender
    ''' outside that range. That branch loads material orders through CallMatOdr and switches the
    ''' mode to MATODR. The PageBeginItem taken from Rs1 is replaced by the first record, because
    ''' BeginShow is "Y" when MatOdrItemShow runs.
    ''' </summary>
    Private Sub Cmd0_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        For I = 0 To 5
            Cmd0(I).TabIndex = I
        Next
        Dim Btn As Object = sender
        If Btn.TabIndex = 9 Then
            CallMatOdr()
            TxtR1Show = "MATODR"
            Para2 = "MATODR"
            ShowColum = 6
            PageBeginItem = Rs1.Fields("ITMREC").VALUE
            BeginShow = "Y"
            MatOdrItemShow()
        End If

    End Sub
    ''' <summary>
    ''' Each Cmd1 TabIndex is reset to its array position, so in every mode 0 means previous page, 1
    ''' next page and 2 search.
    ''' </summary>
    Private Sub Cmd1_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        For I = 0 To 10
            Cmd1(I).TabIndex = I
        Next
        Dim Btn As Object = sender
        If TxtR1Show = "ODQTRCD" Then
            If Btn.TabIndex = 0 Then
                ' Previous page walks back from PageBeginItem by up to 15 records and stops at the
                ' first record. From the 20th record it lands on the 5th. From the 3rd it reaches
                ' the 1st, hits BOF on the third step and moves forward again. This Rs2 branch
                ' reads MAODNBR as the key, while the Rs1 and Rs6 branches read ITMREC.
                Rs2.Seek(PageBeginItem)
                If Not Rs2.EOF Then
                    DD = 1
                    While DD <= 15
                        Rs2.MovePrevious()
                        If Not Rs2.BOF Then
                            PageBeginItem = Rs2.Fields("MAODNBR").VALUE
                            DD = DD + 1
                        Else
                            Rs2.MoveNext()
                            PageBeginItem = Rs2.Fields("MAODNBR").VALUE
                            DD = 16
                            Exit While
                        End If
                    End While
                Else
                    ' When Seek no longer finds the page key, the same page is redrawn.
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                LodrQtRcdShow()
            End If
            If Btn.TabIndex = 1 Then

                ' Next page starts at PageEndItem as set by the last show. On a Seek miss the page
                ' start does not change.
                Rs2.Seek(PageEndItem)

                If Not Rs2.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                LodrQtRcdShow()
            End If

            If Btn.TabIndex = 2 Then
                RcrdItemSeek()
            End If
        End If
        If TxtR1Show = "MATODR" Then
            If Btn.TabIndex = 0 Then

                ' Same 15-record backward walk over Rs1, stopping at the first record.
                Rs1.Seek(PageBeginItem)
                If Not Rs1.EOF Then
                    DD = 1
                    While DD <= 15
                        Rs1.MovePrevious()
                        If Not Rs1.BOF Then
                            PageBeginItem = Rs1.Fields("ITMREC").VALUE
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("ITMREC").VALUE
                            DD = 16
                            Exit While
                        End If
                    End While
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                MatOdrItemShow()
            End If
            If Btn.TabIndex = 1 Then

                ' Seeks the key left by MatOdrItemShow. At the last record that key is the shown
                ' record itself, so the page does not advance.
                Rs1.Seek(PageEndItem)

                If Not Rs1.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                MatOdrItemShow()
            End If

            If Btn.TabIndex = 2 Then
            End If
        End If

        If TxtR1Show = "PLODR" Then
            If Btn.TabIndex = 0 Then

                ' PLODR mode pages over Rs6 by the same rules, and PlOdrItemShow redraws the
                ' screen.
                Rs6.Seek(PageBeginItem)

                If Not Rs6.EOF Then
                    DD = 1
                    While DD <= 15
                        Rs6.MovePrevious()
                        If Not Rs6.BOF Then
                            PageBeginItem = Rs6.Fields("ITMREC").VALUE
                            DD = DD + 1
                        Else
                            Rs6.MoveNext()
                            PageBeginItem = Rs6.Fields("ITMREC").VALUE
                            DD = 16
                            Exit While
                        End If
                    End While
                Else
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                PlOdrItemShow()
            End If
            If Btn.TabIndex = 1 Then

                Rs6.Seek(PageEndItem)

                If Not Rs6.EOF Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                PlOdrItemShow()
            End If

            If Btn.TabIndex = 2 Then
            End If
        End If


    End Sub

End Class
