' Builds two hover-driven dropdown menus on the EXPALL form, and each menu item, when clicked,
' stores a mode string in the shared Para (and PrTFORM for the payment items) before showing a
' target form. Hovering CmdPkg2 or CmdPay sets Mnu to 8 or 9 and calls ControlHide2. It then
' stacks the numbered item buttons under the hovered button, fills in their captions by CaseType
' and sets Enabled from the MAUT tier. Each click handler runs the same chain of checks. PwdOk
' must be "Y", the item's Menu8 or Menu9 slot must trim to "Y", and a MAUT tier or CaseType test
' follows. A failed PwdOk check does nothing and shows no message.
Partial Public Class EXPALL
    Inherits System.Windows.Forms.Form

    Private Sub CmdPkg2_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdPkg2.MouseMove

        ' Records menu 8 as the active one and hides other controls before this menu's buttons are
        ' laid out.
        Label19.Visible = False
        Mnu = 8
        ControlHide2()

        ' Items are found by name through the form's own Controls collection, so CmdPkg2A0 to
        ' CmdPkg2A10 must be direct children of the form for the string lookup to find them.
        For f = 0 To 10
            Me.Controls("CmdPkg2A" + CStr(f)).Visible = True
            Me.Controls("CmdPkg2A" + CStr(f)).Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' Items stack down from the bottom edge of CmdPkg2 in steps of ScrRate*300. For
            ' example, with ScrRate = 1, item 2 sits 600 units below that edge, and each item is
            ' 0.75 of CmdPkg2's height.
            Me.Controls("CmdPkg2A" + CStr(f)).Top = CmdPkg2.Top + CmdPkg2.Height + ScrRate * f * 400 * 0.75
            Me.Controls("CmdPkg2A" + CStr(f)).Left = CmdPkg2.Left
            Me.Controls("CmdPkg2A" + CStr(f)).Height = CmdPkg2.Height * 0.75
            Me.Controls("CmdPkg2A" + CStr(f)).Width = ScrRate2 * 2500
        Next

        ' Items 0 to 3 get empty captions, and their click handlers below are empty.
        CmdPkg2A0.Text = ""
        CmdPkg2A1.Text = ""
        CmdPkg2A2.Text = ""
        CmdPkg2A3.Text = ""
        CmdPkg2A4.Text = "*修改押匯文件專用系統[合併]"
        CmdPkg2A5.Text = "*系統內[跨系統]合併出貨"

        ' Captions for items 6 to 9 depend on CaseType. The ST family gets two extra merge
        ' entries, HKS gets four entries whose click handlers only act for HKS, and any other type
        ' gets blank captions.
        If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
            CmdPkg2A6.Text = "*修改押匯文件 2 [合併]"
            CmdPkg2A7.Text = "*系統內[跨系統]合併出貨 2"
            CmdPkg2A8.Text = ""
            CmdPkg2A9.Text = ""
        Else
            If CaseType = "HKS" Then
                CmdPkg2A6.Text = "*SASO 基本資料"
                CmdPkg2A7.Text = "*SASO 船務作業[單批]"
                CmdPkg2A8.Text = "*SASO 船務作業[合併]"
                CmdPkg2A9.Text = "*出貨通知"
            Else
                CmdPkg2A6.Text = ""
                CmdPkg2A7.Text = ""
                CmdPkg2A8.Text = ""
                CmdPkg2A9.Text = ""
            End If
        End If
        CmdPkg2A10.Text = "*有裝箱明細的出貨通知"

        ' Tiers "0" and "1" disable every item this block touches, tier "2" enables only item 10,
        ' and tiers "3" and "4" enable them all. CmdPkg2A9's Enabled is not set here, and any
        ' other MAUT value leaves all Enabled states unchanged.
        If MAUT = "0" Then
            CmdPkg2A0.Enabled = False
            CmdPkg2A1.Enabled = False
            CmdPkg2A2.Enabled = False
            CmdPkg2A3.Enabled = False
            CmdPkg2A4.Enabled = False
            CmdPkg2A5.Enabled = False
            CmdPkg2A6.Enabled = False
            CmdPkg2A7.Enabled = False
            CmdPkg2A8.Enabled = False
            CmdPkg2A10.Enabled = False
        ElseIf MAUT = "1" Then
            CmdPkg2A0.Enabled = False
            CmdPkg2A1.Enabled = False
            CmdPkg2A2.Enabled = False
            CmdPkg2A3.Enabled = False
            CmdPkg2A4.Enabled = False
            CmdPkg2A5.Enabled = False
            CmdPkg2A6.Enabled = False
            CmdPkg2A7.Enabled = False
            CmdPkg2A8.Enabled = False
            CmdPkg2A10.Enabled = False
        ElseIf MAUT = "2" Then
            CmdPkg2A0.Enabled = False
            CmdPkg2A1.Enabled = False
            CmdPkg2A2.Enabled = False
            CmdPkg2A3.Enabled = False
            CmdPkg2A4.Enabled = False
            CmdPkg2A5.Enabled = False
            CmdPkg2A6.Enabled = False
            CmdPkg2A7.Enabled = False
            CmdPkg2A8.Enabled = False
            CmdPkg2A10.Enabled = True
        ElseIf MAUT = "3" Then
            CmdPkg2A0.Enabled = True
            CmdPkg2A1.Enabled = True
            CmdPkg2A2.Enabled = True
            CmdPkg2A3.Enabled = True
            CmdPkg2A4.Enabled = True
            CmdPkg2A5.Enabled = True
            CmdPkg2A6.Enabled = True
            CmdPkg2A7.Enabled = True
            CmdPkg2A8.Enabled = True
            CmdPkg2A10.Enabled = True
        ElseIf MAUT = "4" Then
            CmdPkg2A0.Enabled = True
            CmdPkg2A1.Enabled = True
            CmdPkg2A2.Enabled = True
            CmdPkg2A3.Enabled = True
            CmdPkg2A4.Enabled = True
            CmdPkg2A5.Enabled = True
            CmdPkg2A6.Enabled = True
            CmdPkg2A7.Enabled = True
            CmdPkg2A8.Enabled = True
            CmdPkg2A10.Enabled = True
        End If

    End Sub

    Private Sub CmdPkg2A0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPkg2A0.Click

    End Sub

    Private Sub CmdPkg2A1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPkg2A1.Click

    End Sub

    Private Sub CmdPkg2A2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPkg2A2.Click

    End Sub

    Private Sub CmdPkg2A3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPkg2A3.Click

    End Sub

    ''' <summary>
    ''' Items 4 and 5 both open ExpPkStm2 with Para "CMB". They differ only in which Menu8 slot
    ''' grants access. The tier check repeats the MAUT 3/4 rule that the hover handler uses for
    ''' enabling.
    ''' </summary>
    Private Sub CmdPkg2A4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPkg2A4.Click
        If PwdOk = "Y" Then
            If Trim(Menu8(4)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    ' Para is assigned before Show, so the shared value is already set when the
                    ' target form opens.
                    Para = "CMB"
                    ExpPkStm2.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as item 4, but it checks Menu8(5).
    ''' </summary>
    Private Sub CmdPkg2A5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPkg2A5.Click
        If PwdOk = "Y" Then
            If Trim(Menu8(5)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "CMB"
                    ExpPkStm2.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' There is no MAUT check here. For a CaseType outside the ST family and HKS, the click does
    ''' nothing and shows no message.
    ''' </summary>
    Private Sub CmdPkg2A6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPkg2A6.Click
        If PwdOk = "Y" Then
            If Trim(Menu8(6)) = "Y" Then
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
                    Para = "CMB"
                    ExpStJalrinexInv.Show()
                End If
                ' For HKS, item 6 opens ExpCsFaListNew in mode "SASO" instead of the invoice form.
                If CaseType = "HKS" Then
                    Para = "SASO"
                    ExpCsFaListNew.Show()
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    Private Sub CmdPkg2A7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPkg2A7.Click
        If PwdOk = "Y" Then
            If Trim(Menu8(7)) = "Y" Then
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Or CaseType = "ST" Then
                    Para = "CMB"
                    ' For these case types, item 7 opens the same ExpStJalrinexInv screen with "CMB" as
                    ' item 6. Only the Menu8 flag differs.
                    ExpStJalrinexInv.Show()
                End If
                ' For HKS, items 7 and 8 open the same ExpPkStmA form. Item 7 passes "NOCMB" and
                ' item 8 passes "CMB", matching the [單批] and [合併] suffixes of their captions.
                If CaseType = "HKS" Then
                    Para = "NOCMB"
                    ExpPkStmA.Show()
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only for HKS. For other case types a permitted click is silently ignored.
    ''' </summary>
    Private Sub CmdPkg2A8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPkg2A8.Click
        If PwdOk = "Y" Then
            If Trim(Menu8(8)) = "Y" Then
                If CaseType = "HKS" Then
                    Para = "CMB"
                    ExpPkStmA.Show()
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reuses ExpPkStm2, which items 4 and 5 open with "CMB", but passes "ADVISE". Like item 8, it
    ''' is limited to HKS.
    ''' </summary>
    Private Sub CmdPkg2A9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPkg2A9.Click
        If PwdOk = "Y" Then
            If Trim(Menu8(9)) = "Y" Then
                If CaseType = "HKS" Then
                    Para = "ADVISE"
                    ExpPkStm2.Show()
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tier "2" is accepted here as well as "3" and "4", in line with the hover handler enabling
    ''' item 10 from tier "2" up. Its message names a lower tier than the one shown by items 4 and
    ''' 5.
    ''' </summary>
    Private Sub CmdPkg2A10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPkg2A10.Click
        If PwdOk = "Y" Then
            If Trim(Menu8(10)) = "Y" Then
                If MAUT = "2" Or MAUT = "3" Or MAUT = "4" Then

                    Para = "PKBTHMEA"
                    ExpPkStmA.Show()
                Else
                    MsgBox("專業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors CmdPkg2_MouseMove for menu 9, with fourteen items, CmdPayA0 to CmdPayA13, anchored
    ''' under CmdPay.
    ''' </summary>
    Private Sub CmdPay_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CmdPay.MouseMove

        Label19.Visible = False
        Mnu = 9
        ControlHide2()

        For f = 0 To 13
            Me.Controls("CmdPayA" + CStr(f)).Visible = True
            Me.Controls("CmdPayA" + CStr(f)).Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
            ' Uses the same spacing rule as the package menu. For example, with ScrRate = 1, item
            ' 13 sits 13 * 300 = 3900 units below CmdPay's bottom edge.
            Me.Controls("CmdPayA" + CStr(f)).Top = CmdPay.Top + CmdPay.Height + ScrRate * f * 400 * 0.75
            Me.Controls("CmdPayA" + CStr(f)).Left = CmdPay.Left
            Me.Controls("CmdPayA" + CStr(f)).Height = CmdPay.Height * 0.75
            Me.Controls("CmdPayA" + CStr(f)).Width = ScrRate2 * 2500
        Next
        CmdPayA0.Text = "*工廠應付款印表[單批]"
        CmdPayA1.Text = "*工廠應付款印表[合併]"
        CmdPayA2.Text = "*工廠應付款轉EXCEL[單批]"
        CmdPayA3.Text = "*工廠應付款轉EXCEL[合併]"
        CmdPayA4.Text = ""
        ' Item 5 gets a caption only when CaseType is "RT". Its click handler does not check
        ' CaseType, so its access rests on the Menu9(5) flag and the tier check.
        If CaseType = "RT" Then
            CmdPayA5.Text = "*應付款轉EXCEL[單批入出庫]"
        Else
            CmdPayA5.Text = ""
        End If
        CmdPayA6.Text = ""
        CmdPayA7.Text = "*應收帳款立帳"
        CmdPayA8.Text = "*應收帳款沖轉"
        CmdPayA9.Text = "*應收帳款餘額明細表"
        CmdPayA10.Text = "*應收帳款沖轉日記簿/解除"
        CmdPayA11.Text = "*應收帳款明細分類帳/刪除"
        CmdPayA12.Text = "*銀行存款明細分類帳/刪除"
        CmdPayA13.Text = "*應收帳款餘額明細表(全部)"

        ' Enabling widens with tier. Tiers "0" and "1" disable all items, tier "2" enables only
        ' items 0 and 2, tier "3" enables items 0 to 6, and tier "4" enables all fourteen.
        If MAUT = "0" Then
            CmdPayA0.Enabled = False
            CmdPayA1.Enabled = False
            CmdPayA2.Enabled = False
            CmdPayA3.Enabled = False
            CmdPayA4.Enabled = False
            CmdPayA5.Enabled = False
            CmdPayA6.Enabled = False
            CmdPayA7.Enabled = False
            CmdPayA8.Enabled = False
            CmdPayA9.Enabled = False
            CmdPayA10.Enabled = False
            CmdPayA11.Enabled = False
            CmdPayA12.Enabled = False
            CmdPayA13.Enabled = False

        ElseIf MAUT = "1" Then
            CmdPayA0.Enabled = False
            CmdPayA1.Enabled = False
            CmdPayA2.Enabled = False
            CmdPayA3.Enabled = False
            CmdPayA4.Enabled = False
            CmdPayA5.Enabled = False
            CmdPayA6.Enabled = False
            CmdPayA7.Enabled = False
            CmdPayA8.Enabled = False
            CmdPayA9.Enabled = False
            CmdPayA10.Enabled = False
            CmdPayA11.Enabled = False
            CmdPayA12.Enabled = False
            CmdPayA13.Enabled = False
        ElseIf MAUT = "2" Then
            CmdPayA0.Enabled = True
            CmdPayA1.Enabled = False
            CmdPayA2.Enabled = True
            CmdPayA3.Enabled = False
            CmdPayA4.Enabled = False
            CmdPayA5.Enabled = False
            CmdPayA6.Enabled = False
            CmdPayA7.Enabled = False
            CmdPayA8.Enabled = False
            CmdPayA9.Enabled = False
            CmdPayA10.Enabled = False
            CmdPayA11.Enabled = False
            CmdPayA12.Enabled = False
            CmdPayA13.Enabled = False
        ElseIf MAUT = "3" Then
            CmdPayA0.Enabled = True
            CmdPayA1.Enabled = True
            CmdPayA2.Enabled = True
            CmdPayA3.Enabled = True
            CmdPayA4.Enabled = True
            CmdPayA5.Enabled = True
            CmdPayA6.Enabled = True
            CmdPayA7.Enabled = False
            CmdPayA8.Enabled = False
            CmdPayA9.Enabled = False
            CmdPayA10.Enabled = False
            CmdPayA11.Enabled = False
            CmdPayA12.Enabled = False
            CmdPayA13.Enabled = False

        ElseIf MAUT = "4" Then
            CmdPayA0.Enabled = True
            CmdPayA1.Enabled = True
            CmdPayA2.Enabled = True
            CmdPayA3.Enabled = True
            CmdPayA4.Enabled = True
            CmdPayA5.Enabled = True
            CmdPayA6.Enabled = True
            CmdPayA7.Enabled = True
            CmdPayA8.Enabled = True
            CmdPayA9.Enabled = True
            CmdPayA10.Enabled = True
            CmdPayA11.Enabled = True
            CmdPayA12.Enabled = True
            CmdPayA13.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Item 0 is the only payment item here that accepts tier "2". It opens ExpAcnt1 with Para
    ''' "NOCMB" and PrTFORM "CAC".
    ''' </summary>
    Private Sub CmdPayA0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPayA0.Click
        If PwdOk = "Y" Then
            If Trim(Menu9(0)) = "Y" Then
                If MAUT = "2" Or MAUT = "3" Or MAUT = "4" Then
                    Para = "NOCMB"
                    PrTFORM = "CAC"
                    ExpAcnt1.Show()
                Else
                    MsgBox("專業版以上才有 ! ")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the merged counterpart of item 0. It opens the same ExpAcnt1 with Para "CMB" but
    ''' requires tier "3" or "4".
    ''' </summary>
    Private Sub CmdPayA1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPayA1.Click
        If PwdOk = "Y" Then
            If Trim(Menu9(1)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "CMB"
                    PrTFORM = "CAC"
                    ExpAcnt1.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Under tier "2" this button is enabled by CmdPay_MouseMove, yet the click still stops at the
    ''' tier test and shows the message, because this check accepts only tiers "3" and "4".
    ''' </summary>
    Private Sub CmdPayA2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPayA2.Click
        If PwdOk = "Y" Then
            If Trim(Menu9(2)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "NOCMB"
                    PrTFORM = "CAC"
                    ExpAcntToExcel.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the merged counterpart of item 2. It opens ExpAcntToExcel with Para "CMB" and
    ''' PrTFORM "CAC".
    ''' </summary>
    Private Sub CmdPayA3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPayA3.Click
        If PwdOk = "Y" Then
            If Trim(Menu9(3)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "CMB"
                    PrTFORM = "CAC"
                    ExpAcntToExcel.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Item 4 has a blank caption and an empty handler, so clicking it does nothing even when tiers
    ''' "3" and "4" enable it.
    ''' </summary>
    Private Sub CmdPayA4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPayA4.Click

    End Sub

    ''' <summary>
    ''' Opens ExpAcntToExcelRt, which is separate from the ExpAcntToExcel used by items 2 and 3. It
    ''' passes the single-batch mode "NOCMB" and the same PrTFORM "CAC".
    ''' </summary>
    Private Sub CmdPayA5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPayA5.Click
        If PwdOk = "Y" Then
            If Trim(Menu9(5)) = "Y" Then
                If MAUT = "3" Or MAUT = "4" Then
                    Para = "NOCMB"
                    PrTFORM = "CAC"
                    ExpAcntToExcelRt.Show()
                Else
                    MsgBox("企業版以上才有 !")
                End If
            Else
                MsgBox("你沒有權力使用此功能")
            End If
        End If
    End Sub

End Class
