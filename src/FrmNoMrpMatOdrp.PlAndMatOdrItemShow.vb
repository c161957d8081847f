' Shows planned purchase orders (Rs6) and material purchase orders (Rs1) one record per page on
' the shared ExpModule1 controls, and handles the clicks that page through them. A show routine
' hides all controls and lays them out, scaling vertical values by ScrRate and horizontal values
' by ScrRate2. It then positions the recordset at PageBeginItem, fills the TxtR1 row and leaves
' PageEndItem holding the key of the following record. Cmd1_Click moves PageBeginItem and re-runs
' the show routine chosen by the TxtR1Show mode. TxtR1_Click passes the shown serial number to a
' seek routine, and BeginShow = "Y" makes the next show start at the first record.
Imports ADODB

Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

#Region "常用變數"

#End Region

#Region "計劃採購單 共用程式   "

    ''' <summary>
    ''' Lays out the planned-purchase-order page and shows the one Rs6 record keyed by
    ''' PageBeginItem. It reads BeginShow and PageBeginItem, and updates PageBeginItem, PageEndItem,
    ''' BeginShow and sometimes CC. Rs6 must hold at least one record, because every branch reads
    ''' Fields after MoveFirst or a successful Seek.
    ''' </summary>
    Sub PlOdrItemShow()
        ControlHide()
        With ExpModule1.CmdReturn(0)
            .Visible = True
            .Top = (ScrRate * (6000))
            .Left = (ScrRate2 * (8500))
            .Height = (ScrRate * (500))
            .Width = (ScrRate2 * (1100))
            .Text = "結束"
        End With
        With ExpModule1.CmdPrtA
            .Visible = True
            .Top = (ScrRate * (0))
            .Left = (ScrRate2 * (7500))
            .Height = (ScrRate * (500))
            .Width = (ScrRate2 * (3000))
            .Text = "要印表點此鈕"
        End With
        ' Stacks the three help labels 300 units apart from 6000, so they sit at 6000, 6300 and
        ' 6600 before scaling.
        For Z As Integer = 0 To 2
            With ExpModule1.LblExp(Z)
                .Visible = True
                .Top = (ScrRate * (6000)) + (ScrRate * (300) * Z)
                .Left = (ScrRate2 * (500))
                .Height = (ScrRate * (300))
                .Width = (ScrRate2 * (6000))
            End With
        Next Z
        ExpModule1.LblExp(0).Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!! "
        ExpModule1.LblExp(1).Text = "2. 如果這些資料都不是你想要的, 可點選上面的按紐去找 !!!! "
        ExpModule1.LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !! "

        '---------------------- 搬頁鈕
        For Z As Integer = 0 To 2
            ' Places the previous, next and search buttons side by side, each 3200 wide, so their
            ' left edges are at 0, 3200 and 6400 before scaling.
            With ExpModule1.Cmd1(Z)
                .Visible = True
                .Top = (ScrRate * (700))
                .Left = (ScrRate2 * (0)) + (ScrRate2 * Z * (3200))
                .Height = (ScrRate * (500))
                .Width = (ScrRate2 * (3200))
            End With
        Next Z
        ExpModule1.Cmd1(0).Text = "上一頁 "
        ExpModule1.Cmd1(1).Text = "下一頁 "
        ExpModule1.Cmd1(2).Text = "輸某一資料序號搜尋 "
        '--------------------------------

        ExpModule1.TxtR0(0).Text = "序號"
        ExpModule1.TxtR0(1).Text = "生產編號"
        ExpModule1.TxtR0(2).Text = "生產用品名"
        ExpModule1.TxtR0(3).Text = "數量"
        ExpModule1.TxtR0(4).Text = "單位"
        ExpModule1.TxtR0(5).Text = "MRP單號"
        ExpModule1.TxtR0(6).Text = "BOM OK"
        '------------------ 開始搬頁

        If BeginShow = "Y" Then
            ' On a first show the page starts at the first record, and BeginShow is cleared so
            ' later calls seek PageBeginItem instead.
            Rs6.MoveFirst()
            PageBeginItem = Rs6.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' Seek with adSeekFirstEQ matches PageBeginItem, an ITMREC value, against the
            ' recordset's current index and leaves the cursor at EOF when nothing matches. In that
            ' case the page falls back to the first record.
            Rs6.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs6.EOF = False Then
                PageBeginItem = Rs6.Fields("ITMREC").Value
            Else
                Rs6.MoveFirst()
                PageBeginItem = Rs6.Fields("ITMREC").Value
            End If
        End If
        ExpModule1.TxtR1(0).Text = Rs6.Fields("ITMREC").Value
        ExpModule1.TxtR1(1).Text = Rs6.Fields("PRONBR").Value
        ExpModule1.TxtR1(2).Text = Rs6.Fields("PRODES").Value
        ExpModule1.TxtR1(3).Text = Rs6.Fields("QTY").Value
        ExpModule1.TxtR1(4).Text = Rs6.Fields("PUNIT").Value
        ExpModule1.TxtR1(5).Text = Rs6.Fields("MRPNBR").Value
        ExpModule1.TxtR1(6).Text = Rs6.Fields("MRPSTAT").Value
        ' Stepping one record ahead supplies PageEndItem, the key that the "next page" button
        ' seeks.
        Rs6.MoveNext()
        If Rs6.EOF Then
            ' The shown record is the last one. The cursor steps back to read its key, so the
            ' "next" button re-seeks the same record, and then moves forward again so Rs6 is left
            ' at EOF. CC is set to 16 only in this case.
            Rs6.MovePrevious()
            PageEndItem = Rs6.Fields("ITMREC").Value
            Rs6.MoveNext()
            CC = 16
        Else
            PageEndItem = Rs6.Fields("ITMREC").Value
        End If
    End Sub
#End Region

#Region "物料採購單 共用程式   "

    ''' <summary>
    ''' Does the same as PlOdrItemShow, using Rs1 and material-order fields: material number, name,
    ''' order quantity, unit, factory and check flag. It shares PageBeginItem, PageEndItem,
    ''' BeginShow and CC with the planned-order page, so only one of the two pages can be active at
    ''' a time.
    ''' </summary>
    Sub MatOdrItemShow()
        ControlHide()
        With ExpModule1.CmdReturn(0)
            .Visible = True
            .Top = (ScrRate * (6000))
            .Left = (ScrRate2 * (8500))
            .Height = (ScrRate * (500))
            .Width = (ScrRate2 * (1100))
            .Text = "結束"
        End With
        With ExpModule1.CmdPrtA
            .Visible = True
            .Top = (ScrRate * (0))
            .Left = (ScrRate2 * (6500))
            .Height = (ScrRate * (500))
            .Width = (ScrRate2 * (3000))
            .Text = "要印採購單點此鈕"
        End With
        For Z As Integer = 0 To 2
            With ExpModule1.LblExp(Z)
                .Visible = True
                .Top = (ScrRate * (6000)) + (ScrRate * (300) * Z)
                .Left = (ScrRate2 * (500))
                .Height = (ScrRate * (300))
                .Width = (ScrRate2 * (6000))
            End With
        Next Z
        ExpModule1.LblExp(0).Text = "1. 你要修改那一筆資料, 就將滑鼠移到那筆資料, 點一下 !!!! "
        ExpModule1.LblExp(1).Text = "2. 如果這些資料都不是你想要的, 可點選上面的按紐去找 !!!! "
        ExpModule1.LblExp(2).Text = "3. 如要結束, 請點右邊 [結束] 按紐, !! "

        '---------------------- 搬頁鈕
        For Z As Integer = 0 To 2
            With ExpModule1.Cmd1(Z)
                .Visible = True
                .Top = (ScrRate * (700))
                .Left = (ScrRate2 * (0)) + (ScrRate * Z * (3200))
                .Height = (ScrRate * (500))
                .Width = (ScrRate2 * (3200))
            End With
        Next Z
        ExpModule1.Cmd1(0).Text = "上一頁 "
        ExpModule1.Cmd1(1).Text = "下一頁 "
        ExpModule1.Cmd1(2).Text = "輸某一資料序號搜尋 "
        '--------------------------------

        ExpModule1.TxtR0(0).Text = "序號"
        ExpModule1.TxtR0(1).Text = "物料編號"
        ExpModule1.TxtR0(2).Text = "生產用品名"
        ExpModule1.TxtR0(3).Text = "數量"
        ExpModule1.TxtR0(4).Text = "單位"
        ExpModule1.TxtR0(5).Text = "工廠"
        ExpModule1.TxtR0(6).Text = "審 OK"
        '------------------ 開始搬頁

        If BeginShow = "Y" Then
            Rs1.MoveFirst()
            PageBeginItem = Rs1.Fields("ITMREC").Value
            BeginShow = "N"
        Else
            ' As on the planned-order page, a key that is not found sends the page back to the
            ' first Rs1 record.
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Rs1.EOF = False Then
                PageBeginItem = Rs1.Fields("ITMREC").Value
            Else
                Rs1.MoveFirst()
                PageBeginItem = Rs1.Fields("ITMREC").Value
            End If
        End If
        ExpModule1.TxtR1(0).Text = Rs1.Fields("ITMREC").Value
        ExpModule1.TxtR1(1).Text = Rs1.Fields("MATNBR").Value
        ExpModule1.TxtR1(2).Text = Rs1.Fields("MATNME01").Value
        ExpModule1.TxtR1(3).Text = Rs1.Fields("BEODRQ").Value
        ExpModule1.TxtR1(4).Text = Rs1.Fields("PUNIT").Value
        ExpModule1.TxtR1(5).Text = Rs1.Fields("SFCTY").Value
        ExpModule1.TxtR1(6).Text = Rs1.Fields("CHKOK").Value
        Rs1.MoveNext()
        ' On the last record PageEndItem stays equal to the shown key, so pressing "next"
        ' redisplays the same record.
        If Rs1.EOF Then
            Rs1.MovePrevious()
            PageEndItem = Rs1.Fields("ITMREC").Value
            Rs1.MoveNext()
            CC = 16
        Else
            PageEndItem = Rs1.Fields("ITMREC").Value
        End If
    End Sub
#End Region

#Region "點明顯表田選擇 查詢 共用  "

    ''' <summary>
    ''' Clicking any of the seven cells in the shown row copies that row's serial number into
    ''' TxtNbr(0) and starts the seek routine for the current mode. Modes other than ODQTRCD, MATODR
    ''' and PLODR do nothing.
    ''' </summary>
    Private Sub TxtR1_Click(ByVal Index As Integer)
        If TxtR1Show = "ODQTRCD" Then
            If (Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6) Then
                ExpModule1.TxtNbr(0).Text = ExpModule1.TxtR1(0).Text
                LodQtRcdSeek()
            End If
        Else
            If TxtR1Show = "MATODR" Or TxtR1Show = "PLODR" Then
                If (Index = 0 Or Index = 1 Or Index = 2 Or Index = 3 Or Index = 4 Or Index = 5 Or Index = 6) Then
                    ExpModule1.TxtNbr(0).Text = ExpModule1.TxtR1(0).Text
                    PlMaOdrItemSeek()
                End If
            End If
        End If
    End Sub
#End Region

#Region "1.3. 點選結單 "
    ''' <summary>
    ''' Switches to the material-purchase-order page. It loads the orders with CallMatOdr, sets the
    ''' mode strings and column count, and starts paging from the first record.
    ''' </summary>
    Private Sub Cmd0_Click(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim sanderA As Object
        ' Renumbers Cmd0(0) to Cmd0(5) with TabIndex 0 to 5, so the sender's TabIndex is what
        ' identifies the clicked button.
        For Icount As Integer = 0 To 5
            ExpModule1.Cmd0(Icount).TabIndex = Icount
        Next Icount
        sanderA = sender
        If sanderA.TabIndex = 9 Then  '物料採購單
            CallMatOdr()
            TxtR1Show = "MATODR"
            Para2 = "MATODR"
            ShowColum = 6
            ' This value is only provisional: BeginShow = "Y" makes MatOdrItemShow move to the
            ' first record and overwrite it.
            PageBeginItem = Rs1.Fields("ITMREC").Value
            BeginShow = "Y"
            MatOdrItemShow()
        End If

    End Sub
#End Region

#Region "點選下上頁, 新+改/刪 , 查詢 , 結單, 離開 你要刪的資料 "
    '----------------------------------------- 點選下上頁, 新+改/刪 , 查詢 , 結單, 離開 你要刪的資料  **************
    Private Sub Cmd1_Click(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Pages backward (TabIndex 0) or forward (TabIndex 1), or searches (TabIndex 2), in the
        ' recordset that matches TxtR1Show. It then redraws the page for that mode.
        Dim sanderA As Object
        ' Assigns TabIndex 0 to 10 to the Cmd1 buttons, so that the sender's TabIndex says which
        ' one was clicked.
        For Icount As Integer = 0 To 10
            ExpModule1.Cmd1(Icount).TabIndex = Icount
        Next Icount
        sanderA = sender
        If TxtR1Show = "ODQTRCD" Then  '月臨時自備材料需求計算檔
            If sanderA.TabIndex = 0 Then
                ' "Previous" in the ODQTRCD mode walks back up to 15 records in Rs2, which is
                ' keyed on MAODNBR. For example, starting at the 20th record leaves PageBeginItem
                ' at the 5th, while starting at the 4th hits BOF, steps forward again and stops at
                ' the 1st. DD = 16 ends the loop early.
                Rs2.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs2.EOF = False Then
                    DD = 1
                    While DD <= 15
                        Rs2.MovePrevious()
                        If Rs2.BOF = False Then
                            PageBeginItem = Rs2.Fields("MAODNBR").Value
                            DD = DD + 1
                        Else
                            Rs2.MoveNext()
                            PageBeginItem = Rs2.Fields("MAODNBR").Value
                            DD = 16
                            Exit While
                        End If
                    End While
                Else
                    ' If the current page key is no longer in Rs2, PageBeginItem is kept unchanged
                    ' and the page is simply redrawn.
                    MsgBox("NOT FOUND, NOT CHANGE !")
                    PageBeginItem = PageBeginItem
                End If
                LodrQtRcdShow()
            End If
            If sanderA.TabIndex = 1 Then
                ' "Next" moves the page start to PageEndItem, the record after the shown one. If
                ' that key is missing, the page start stays where it was.
                Rs2.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                If Rs2.EOF = False Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                LodrQtRcdShow()
            End If
            If sanderA.TabIndex = 2 Then
                RcrdItemSeek()
            End If
        End If

        If TxtR1Show = "MATODR" Then  '物料採購單
            If sanderA.TabIndex = 0 Then
                Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    DD = 1
                    ' Material order pages hold one record, so the loop moves back exactly one
                    ' step. From DD = 1 a single MovePrevious sets DD to 2 and ends the loop. On
                    ' the first record, MovePrevious hits BOF and MoveNext returns to it, so
                    ' PageBeginItem stays at the first key.
                    While DD <= 1
                        Rs1.MovePrevious()
                        If Rs1.BOF = False Then
                            PageBeginItem = Rs1.Fields("ITMREC").Value
                            DD = DD + 1
                        Else
                            Rs1.MoveNext()
                            PageBeginItem = Rs1.Fields("ITMREC").Value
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
            If sanderA.TabIndex = 1 Then
                ' Because PageEndItem equals the shown key on the last record, "next" there keeps
                ' showing that last record.
                Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                If Rs1.EOF = False Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                MatOdrItemShow()
            End If
            If sanderA.TabIndex = 2 Then


            End If
        End If

        If TxtR1Show = "PLODR" Then  '計劃採購單
            If sanderA.TabIndex = 0 Then
                Rs6.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
                If Rs6.EOF = False Then
                    DD = 1
                    ' Steps back one record in Rs6, using the same one-step rule as the
                    ' material-order branch.
                    While DD <= 1
                        Rs6.MovePrevious()
                        If Rs6.BOF = False Then
                            PageBeginItem = Rs6.Fields("ITMREC").Value
                            DD = DD + 1
                        Else
                            Rs6.MoveNext()
                            PageBeginItem = Rs6.Fields("ITMREC").Value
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
            If sanderA.TabIndex = 1 Then
                ' Moves forward to the record after the shown one in Rs6. If PageEndItem is not
                ' found, the page start is unchanged.
                Rs6.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
                If Rs6.EOF = False Then
                    PageBeginItem = PageEndItem
                Else
                    PageBeginItem = PageBeginItem
                End If
                PlOdrItemShow()
            End If
            If sanderA.TabIndex = 2 Then

            End If
        End If

    End Sub
#End Region


End Class
