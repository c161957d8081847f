' Handles a data-entry form's sort-order toggle button, lays out the "enter a code first" prompt
' screens, and continues or cancels from that prompt, all driven by the shared mode string Para.
' Cmd13_Click changes the active index of Rs1 or RsAuto according to Para, records the new order
' in NowIndex/IndexField, sets BeginShow to "Y" and redraws through the matching show routine.
' SasoNbrAdd, CsListCodeAdd and FctyCodeAdd each call ControlHide first and then place their own
' prompt, input box and hint labels, so only one prompt is on screen at a time. Cmd21_Click then
' reads TxtNbr0 from that prompt: a blank entry goes to FormReNew, and any other entry goes on to
' the add or check routine for the current Para.
Imports System.Data.OleDb
Imports ADODB
Imports System.Drawing.Printing
Imports ADOX


Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    Private Sub Cmd13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd13.Click
        ' Para2 is set before UnitAmdAdd is called, so that routine already sees "AD" when it
        ' runs.
        If Para = "SETUNIT" Then '單位建檔-->按[繼續建單位]
            Para2 = "AD"
            UnitAmdAdd()
        End If

        If Para = "CSLIST" Or Para = "NTUCSRMK" Then
        End If 'CSLIST(客戶名錄)

        If Para = "FALIST" Then
            ' Two-state toggle on the open recordset. If the order is SNME, it becomes CODE and
            ' the captions offer code search plus a switch back to name order. Any other index,
            ' including CODE, becomes SNME.
            If Rs1.Index = "SNME" Then
                Rs1.Index = "CODE"
                Cmd12.Text = "輸工廠代碼搜尋[F2]"
                Cmd13.Text = "改依簡名順序"
            Else
                Rs1.Index = "SNME"
                Cmd12.Text = "輸工廠簡名搜尋[F2]"
                Cmd13.Text = "改依代碼順序"
            End If
            ' BeginShow is set to "Y" before every show call in this handler, and the show routine
            ' runs after the new index is in place.
            BeginShow = "Y"
            FctyListItemShow() '顯示 -->工廠名錄(FALIST)
        End If

        If Para = "FCTY" Then '工廠檔
            ' Three-way cycle: NBR → OURNBR → FCTYNBR → NBR, so three presses return to the start
            ' order. NowIndex keeps the caption text for the order now in use, and
            ' IndexField/OIndexField both hold the new key field. If Rs1.Index is none of the
            ' three, nothing changes.
            If Rs1.Index = "NBR" Then
                For idx = 0 To 2
                    If idx = 1 Then Else Continue For
                Next
                NowIndex = "公司"
                IndexField = "OURNBR"
                ' The recordset is requeried first, then switched to the new index, then redrawn.
                ' This order is the same in all three branches.
                Rs1.Requery()
                Rs1.Index = "OURNBR"
                OIndexField = "OURNBR"
                BeginShow = "Y"
                FctyItemShow() '顯示工廠檔
            ElseIf Rs1.Index = "OURNBR" Then
                For idx = 0 To 2
                    If idx = 2 Then Else Continue For
                Next
                NowIndex = "工廠"
                IndexField = "FCTYNBR"
                OIndexField = "FCTYNBR"

                Rs1.Requery()
                Rs1.Index = "FCTYNBR"
                BeginShow = "Y"
                FctyItemShow() '顯示工廠檔
            ElseIf Rs1.Index = "FCTYNBR" Then
                For idx = 0 To 2
                    If idx = 0 Then Else Continue For
                Next
                NowIndex = "原廠"
                IndexField = "NBR"
                OIndexField = "NBR"
                Rs1.Requery()
                Rs1.Index = "NBR"
                BeginShow = "Y"
                FctyItemShow() '顯示工廠檔
            End If '按公司顯示工廠檔
        End If '按公司顯示工廠檔
        ' The company file has only two orders, NBR and OURNBR, so each press swaps between them.
        ' Unlike the FCTY branch, OIndexField is not updated here.
        If Para = "ALL" Then '公司檔
            If RsAuto.Index = "NBR" Then
                For idx = 0 To 1
                    If idx = 1 Then Else Continue For
                Next
                NowIndex = "公司"
                IndexField = "OURNBR"
                RsAuto.Requery()
                RsAuto.Index = "OURNBR"
                BeginShow = "Y"
                AllDataItemShow() '顯示各項名錄之資料
            ElseIf RsAuto.Index = "OURNBR" Then
                For idx = 0 To 1
                    If idx = 0 Then Else Continue For
                Next
                NowIndex = "原廠"
                IndexField = "NBR"
                RsAuto.Requery()
                RsAuto.Index = "NBR"
                BeginShow = "Y"
                AllDataItemShow() '顯示各項名錄之資料
            End If
        End If
        If Para = "SASO" Then
        End If
    End Sub
    ''' <summary>
    ''' Builds the SASO number prompt. Vertical values scale by ScrRate and horizontal values by
    ''' ScrRate2, so the label (left 0, width 6500), the text box (left 6500) and the end button
    ''' (left 8500) sit side by side in one row at top ScrRate*100. MaxLength 22 matches the
    ''' 22-character limit stated in LblExp0.
    ''' </summary>
    Sub SasoNbrAdd()
        ControlHide()

        LblNbr0.Visible = True
        LblNbr0.AutoSize = True
        LblNbr0.Top = ScrRate * 100
        LblNbr0.Left = Me.Left + ScrRate2 * 0
        LblNbr0.Height = ScrRate * 300
        LblNbr0.Width = ScrRate2 * 6500
        LblNbr0.Text = "請先輸入一個SASO編號後, 按 ENTER 鍵 ! 讓系統查看是否已建檔 !"
        TxtNbr0.Visible = True
        TxtNbr0.Top = ScrRate * 100
        TxtNbr0.Left = Me.Left + ScrRate2 * 6500
        TxtNbr0.Height = ScrRate * 300
        TxtNbr0.Width = ScrRate2 * 2000
        TxtNbr0.Text = ""
        TxtNbr0.MaxLength = 22

        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 100
        CmdReturn0.Left = Me.Left + ScrRate2 * 8500
        CmdReturn0.Height = ScrRate * 300
        CmdReturn0.Width = ScrRate2 * 1100
        CmdReturn0.Text = "結束"

        ' Places LblExp0 and LblExp1 one row apart: tops of ScrRate*1000 and ScrRate*1300.
        For fexp = 0 To 1
            Me.Controls("LblExp" & fexp).Visible = True
            Me.Controls("LblExp" & fexp).Top = ScrRate * 1000 + ScrRate * 300 * fexp
            Me.Controls("LblExp" & fexp).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & fexp).Height = ScrRate * 300
            Me.Controls("LblExp" & fexp).Width = ScrRate2 * 8500
        Next

        LblExp0.Text = "1. SASO編號最多 22 碼, !!!!"
        LblExp1.Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"

    End Sub
    ''' <summary>
    ''' CsA000 is cleared on entry, so a value left over from an earlier call cannot cause the A000
    ''' prefill below.
    ''' </summary>
    Sub CsListCodeAdd()
        CsA000 = "" '初始化客戶A000顯示
        ControlHide()

        LblNbr0.Visible = True
        LblNbr0.AutoSize = True
        LblNbr0.Top = ScrRate * 100
        LblNbr0.Left = Me.Left + ScrRate2 * 0
        LblNbr0.Height = ScrRate * 300
        LblNbr0.Width = ScrRate2 * 5500
        LblNbr0.Text = "請先輸入一個客戶簡名後, 按 ENTER 鍵 ! 讓系統查看是否已建檔 !"
        TxtNbr0.Visible = True
        TxtNbr0.Top = ScrRate * 100
        TxtNbr0.Left = Me.Left + ScrRate2 * 5500
        TxtNbr0.Height = ScrRate * 300
        TxtNbr0.Width = ScrRate2 * 2000
        TxtNbr0.Text = ""
        TxtNbr0.MaxLength = 14
        Cmd21.Visible = True
        Cmd21.Top = ScrRate * 100
        Cmd21.Left = Me.Left + ScrRate2 * 7500
        Cmd21.Height = ScrRate * 300
        Cmd21.Width = ScrRate2 * 2000
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此按鈕繼續"

        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 600
        CmdReturn0.Left = Me.Left + ScrRate2 * 7500
        CmdReturn0.Height = ScrRate * 300
        CmdReturn0.Width = ScrRate2 * 2000
        CmdReturn0.Text = "點此結束"
        TxtNbr0.ReadOnly = False
        ' HelpCode is assigned only in CSLIST mode, so the help button below appears only in that
        ' mode. With any other Para, HelpCode keeps whatever value it had before.
        If Para = "CSLIST" Then HelpCode = "CSLISTCODEADD"

        If Para = "CSLIST" And HelpCode = "CSLISTCODEADD" Then
            CmdHelp.Visible = True '顯示HELP按鈕
            CmdHelp.Top = ScrRate * 6400
            CmdHelp.Left = Cmd00.Left
            CmdHelp.Height = ScrRate * 400
            CmdHelp.Width = ScrRate2 * 9600 / 6 * 3
            CmdHelp.Text = "您可以點此按鈕看操作說明"
        End If
        ' Only in tutor mode ("Y" or "X") is ChKA000Title called. If CsA000 is then "N" in CSLIST
        ' mode, the box is filled with A000 and made read-only, so that name is the only one the
        ' user can continue with.
        If TutorStatus = "Y" Or TutorStatus = "X" Then ChKA000Title() '檢查A000連結標題
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If CsA000 = "N" And Para = "CSLIST" Then
                TxtNbr0.Text = "A000"
                TxtNbr0.ReadOnly = True
            End If
        End If
        For o = 0 To 1
            Me.Controls("LblExp" & o).Visible = True
            Me.Controls("LblExp" & o).Top = ScrRate * 1000 + ScrRate * 300 * o
            Me.Controls("LblExp" & o).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & o).Height = ScrRate * 300
            Me.Controls("LblExp" & o).Width = ScrRate2 * 8500
        Next
        LblExp0.Text = "1.  客戶簡名最多14碼, 請勿用中文當作客戶簡名 !!!!"
        LblExp1.Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓簡名欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"
        ' These two hint rows start lower than the first pair: top = ScrRate*2000 + ScrRate*300*o
        ' gives ScrRate*2600 and ScrRate*2900, which leaves a gap below rows 1000 and 1300.
        For o = 2 To 3
            Me.Controls("LblExp" & o).Visible = True
            Me.Controls("LblExp" & o).Top = ScrRate * 2000 + ScrRate * 300 * o
            Me.Controls("LblExp" & o).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & o).Height = ScrRate * 300
            Me.Controls("LblExp" & o).Width = ScrRate2 * 8500
        Next
        LblExp2.Text = ""
        LblExp3.Text = ""
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            LblExp2.ForeColor = Color.Red
            LblExp3.ForeColor = Color.Red
            ' The hint text depends on TxtNbr0.Text, which holds A000 at this point only if the
            ' tutor prefill above put it there. An empty box falls to the general explanation.
            If TxtNbr0.Text = "A000" Then
                LblExp2.Text = "3. 客戶名錄中的 [簡名A000] 就是你公司的英文表頭, 每次印報價,P/I,INVOICE,PACKING 時都會用到.  "
                LblExp3.Text = "4. 如果你有兩家以上的公司, 也可以另取簡名輸到客戶名錄, 印文件時, 將 A000 改成你要的就可以了. !"
            Else
                LblExp2.ForeColor = Color.Red
                LblExp3.ForeColor = Color.Red
                LblExp2.Text = "3. 客戶名錄中的 [簡名] 就是 [客戶檔] 的檔案名. 請花點心思去規劃 ! "
                LblExp3.Text = "4. 在印[報價單][P/I]時, 印在 [Messrs, 後面的] 就是客戶名錄的資訊 !"
            End If
        Else
            LblExp2.ForeColor = Color.Red
            LblExp3.ForeColor = Color.Red
            LblExp2.Text = "3. 客戶名錄中的 [簡名] 就是 [客戶檔] 的檔案名. 請花點心思去規劃 ! "
            LblExp3.Text = "4. 在印[報價單][P/I]時, 印在 [Messrs, 後面的] 就是客戶名錄的資訊 !"
        End If
        ' Focus goes to the input box last, after all layout is done, so the user can type the
        ' name straight away.
        TxtNbr0.Focus() '將輸入焦點設定在TxtNbr0
    End Sub
    ''' <summary>
    ''' Builds the factory code prompt the same way as CsListCodeAdd, but with an 8-character limit
    ''' and four reserved codes instead of one.
    ''' </summary>
    Sub FctyCodeAdd() '工廠編號輸入
        FaA000 = "" '初始化工廠A000顯示
        ControlHide()

        LblNbr0.Visible = True
        LblNbr0.AutoSize = True
        LblNbr0.Top = ScrRate * 100
        LblNbr0.Left = Me.Left + ScrRate2 * 0
        LblNbr0.Height = ScrRate * 300
        LblNbr0.Width = ScrRate2 * 6500
        LblNbr0.ForeColor = Color.Red
        LblNbr0.Text = "請先輸入一個工廠代碼後, 按 ENTER 鍵 ! 讓系統查看是否已建檔 !"
        TxtNbr0.Visible = True
        TxtNbr0.Top = ScrRate * 100
        TxtNbr0.Left = Me.Left + ScrRate2 * 5500
        TxtNbr0.Height = ScrRate * 300
        TxtNbr0.Width = ScrRate2 * 2000
        TxtNbr0.Text = ""
        TxtNbr0.ReadOnly = False
        TxtNbr0.MaxLength = 8
        Cmd21.Visible = True
        Cmd21.Top = ScrRate * 100
        Cmd21.Left = Me.Left + ScrRate2 * 7500
        Cmd21.Height = ScrRate * 300
        Cmd21.Width = ScrRate2 * 2000
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此按鈕繼續"

        CmdReturn0.Visible = True
        CmdReturn0.Top = ScrRate * 600
        CmdReturn0.Left = Me.Left + ScrRate2 * 7500
        CmdReturn0.Height = ScrRate * 300
        CmdReturn0.Width = ScrRate2 * 2000
        CmdReturn0.Text = "點此結束"
        If Para = "FALIST" Then HelpCode = "FCTYCODEADD"

        If Para = "FALIST" And HelpCode = "FCTYCODEADD" Then
            CmdHelp.Visible = True '顯示HELP按鈕
            CmdHelp.Top = ScrRate * 6400
            CmdHelp.Left = Cmd00.Left
            CmdHelp.Height = ScrRate * 400
            CmdHelp.Width = ScrRate2 * 9600 / 6 * 3
            CmdHelp.Text = "您可以點此按鈕看操作說明"
        End If
        If TutorStatus = "Y" Or TutorStatus = "X" Then ChKA000Title() '檢查A000連結標題
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            ' In tutor mode the FaA000 value picks the reserved code to prefill and lock: "N"
            ' gives A000, "P" gives A0000, "G" gives GENERAL and "H" gives HOUSE. Any other value
            ' leaves the box empty and editable.
            If FaA000 = "N" And Para = "FALIST" Then
                TxtNbr0.Text = "A000"
                TxtNbr0.ReadOnly = True
            End If
            If FaA000 = "P" And Para = "FALIST" Then
                TxtNbr0.Text = "A0000"
                TxtNbr0.ReadOnly = True
            End If
            If FaA000 = "G" And Para = "FALIST" Then
                TxtNbr0.Text = "GENERAL"
                TxtNbr0.ReadOnly = True
            End If
            If FaA000 = "H" And Para = "FALIST" Then
                TxtNbr0.Text = "HOUSE"
                TxtNbr0.ReadOnly = True
            End If
        End If
        For o = 0 To 1
            Me.Controls("LblExp" & o).Visible = True
            Me.Controls("LblExp" & o).Top = ScrRate * 1000 + ScrRate * 300 * o
            Me.Controls("LblExp" & o).Left = Me.Left + ScrRate2 * 500
            Me.Controls("LblExp" & o).Height = ScrRate * 300
            Me.Controls("LblExp" & o).Width = ScrRate2 * 8500
        Next
        LblExp0.Text = "1. 工廠代碼最多8碼, 請勿用中文當作工廠代碼, 請依照建檔規則 !"
        LblExp1.Text = "2. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓代碼欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            For o = 2 To 3
                Me.Controls("LblExp" & o).Visible = True
                Me.Controls("LblExp" & o).Top = ScrRate * 2000 + ScrRate * 300 * o
                Me.Controls("LblExp" & o).Left = Me.Left + ScrRate2 * 500
                Me.Controls("LblExp" & o).Height = ScrRate * 300
                Me.Controls("LblExp" & o).Width = ScrRate2 * 8500
            Next
            ' All four hint labels are cleared first, so a FaA000 value that matches none of the
            ' cases below leaves LblExp2 and LblExp3 blank.
            LblExp2.Text = ""
            LblExp3.Text = ""
            LblExp4.Text = ""
            LblExp5.Text = ""
            If FaA000 = "N" Then
                LblExp2.Text = "3. 工廠名錄中的代碼 A000 中要存的資料是在下訂單時將你公司印在最上面的那個表頭資料. "
                LblExp3.Text = "4. 如果你有兩家以上的公司, 可以增設其他代碼, 下訂單時將 A000 改成其他代碼就可以了 !"
            End If
            If FaA000 = "G" Then
                LblExp2.Text = "3. 工廠名錄中的代碼 GENERAL 中要存的資料是在下訂單時印在碼頭後面的那些一般附註條款. "
                LblExp3.Text = ""
            End If
            If FaA000 = "P" Then
                LblExp2.Text = "3. 工廠名錄中的代碼 A0000 中要存的資料是你們公司倉庫的地址及聯絡人."
                LblExp3.Text = "4. 如果你沒有倉庫 ! 就請在下一個畫面將地址空白 !!"
            End If
            ' The HOUSE case sets only LblExp3's colour; LblExp2 keeps whatever colour it already
            ' had.
            If FaA000 = "H" Then
                LblExp3.ForeColor = Color.Red
                LblExp2.Text = "3. 工廠名錄中的代碼 HOUSE 中要存的資料是出貨通知指定工廠要將貨送到哪裡."
                LblExp3.Text = "   這筆資料做完後, 你可以點 [修改資料] 去看這些代碼的資料了 !"
            End If
            If FaA000 = "" Then
                LblExp2.ForeColor = Color.Red
                LblExp3.ForeColor = Color.Red
                LblExp2.Text = "3. 工廠名錄中的 [代碼] 就是 [工廠檔] 的檔案名. 請花點心思去規劃 ! "
                LblExp3.Text = "4. 在下訂單或詢價單時, 系統會根據[工廠代碼]分類 所以請好好規劃 !"
            End If
        Else
            ' Outside tutor mode the general factory-code hints are always shown, whatever FaA000
            ' holds.
            For o = 2 To 3
                Me.Controls("LblExp" & o).Visible = True
                Me.Controls("LblExp" & o).Top = ScrRate * 2000 + ScrRate * 300 * o
                Me.Controls("LblExp" & o).Left = Me.Left + ScrRate2 * 500
                Me.Controls("LblExp" & o).Height = ScrRate * 300
                Me.Controls("LblExp" & o).Width = ScrRate2 * 8500
            Next
            LblExp2.ForeColor = Color.Red
            LblExp3.ForeColor = Color.Red
            LblExp2.Text = "3. 工廠名錄中的 [代碼] 就是 [工廠檔] 的檔案名. 請花點心思去規劃 ! "
            LblExp3.Text = "4. 在下訂單或詢價單時, 系統會根據[工廠代碼]分類 所以請好好規劃 !"
        End If
        TxtNbr0.Focus() '將輸入焦點設定在TxtNbr0
    End Sub

    ''' <summary>
    ''' Continue button for the code prompts. Trim makes an entry of only spaces count as blank, and
    ''' a blank entry goes to FormReNew instead of adding a record.
    ''' </summary>
    Private Sub Cmd21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd21.Click
        If Para = "CSLIST" Then
            If Trim(TxtNbr0.Text) = "" Then
                FormReNew()
            Else
                ' ScreenTurns is set to "1" before CsListAdd is called, so that routine sees the
                ' value when it starts.
                ScreenTurns = "1"
                CsListAdd()
            End If
        End If
        If Para = "FALIST" Then
            If Trim(TxtNbr0.Text) = "" Then
                FormReNew()
            Else
                ScreenTurns = "1"
                FctyListAdd()
            End If
        End If
        ' FCTY mode does not set ScreenTurns. A non-blank code goes straight to
        ' ChkFctyMdbHaveNbrOrNo.
        If Para = "FCTY" Then
            If Trim(TxtNbr0.Text) = "" Then
                FormReNew()
            Else
                ChkFctyMdbHaveNbrOrNo()
            End If
        End If
    End Sub

End Class
