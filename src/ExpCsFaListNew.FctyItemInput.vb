' Lays out the form's item-entry screen: two columns of captioned text boxes, each followed by a
' companion box, plus two option check boxes and several buttons, all sized by the ProSinMdl01
' scale factors. FctyItemInput first calls ControlHide and CloseAutoSize, then sets captions and
' messages from CHK, ProSinMdl01.Para2, ProSinMdl01.CaseType and ExpTableStru. It fixes each
' field's MaxLength and derives each box's width from it before placing the companion box to its
' right. The two Click handlers rewrite their check box's caption to match its new state and send
' focus back to Text10, where FctyItemInput also leaves it.
Imports ADODB
Imports System.Math
Imports PELNEREX.DbsPath


Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs after the click has already flipped Checked, so the caption shows the new state, with
    ''' the current CheckState appended.
    ''' </summary>
    Private Sub ChkToDes_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkToDes.Click

        If ChkToDes.Checked = True Then
            ChkToDes.Text = "各資料表廠牌品名  以此筆取代" & ChkToDes.CheckState
        Else
            ChkToDes.Text = "各資料表廠牌品名[不]  以此筆取代" & ChkToDes.CheckState
        End If

        ' Focus goes back to the first field so typing can resume without the mouse.
        Text10.Focus()

    End Sub
    ''' <summary>
    ''' Works the same way as ChkToDes_Click1, for the merge-into-main-database option.
    ''' </summary>
    Private Sub ChkToDbs_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkToDbs.Click

        If ChkToDbs.Checked = True Then
            ChkToDbs.Text = "此筆資要整合到總資料庫" & ChkToDbs.CheckState
        Else
            ChkToDbs.Text = "此筆資料[不]整合到總資料庫" & ChkToDbs.CheckState
        End If

        Text10.Focus()
    End Sub
    ''' <summary>
    ''' Builds the entry layout and must run before the user types into the fields. Widths are
    ''' derived from MaxLength, so the lengths are assigned before the placement loop reads them.
    ''' </summary>
    Sub FctyItemInput()

        ControlHide()
        CloseAutoSize()

        ' The replace-names option defaults to on only for CaseType "HKS" and to off for every
        ' other value.
        If ProSinMdl01.CaseType = "HKS" Then
            ChkToDes.Checked = True
        Else
            ChkToDes.Checked = False
        End If

        ' The merge option is always set to checked here, so the If at 50 always takes its first
        ' branch on entry.
        ChkToDbs.Checked = True
        ChkToDbs.Visible = True
        ' ScrRate scales vertical sizes and ScrRate2 scales horizontal ones. Both check boxes sit
        ' on the row at 6500, each 4800 wide, with ChkToDes starting where ChkToDbs ends.
        ChkToDbs.Top = ProSinMdl01.ScrRate * 6500
        ChkToDbs.Left = Me.Left + 0
        ChkToDbs.Height = ProSinMdl01.ScrRate * 300
        ChkToDbs.Width = ProSinMdl01.ScrRate2 * 4800


        If ChkToDbs.Checked = True Then
            ChkToDbs.Text = "此筆資料整合到總資料庫"
        Else
            ChkToDbs.Text = "此筆資料[不]整合到總資料庫"
        End If

        ChkToDes.Visible = True
        ChkToDes.Top = ProSinMdl01.ScrRate * 6500
        ChkToDes.Left = Me.Left + ProSinMdl01.ScrRate2 * 4800
        ChkToDes.Height = ProSinMdl01.ScrRate * 300
        ChkToDes.Width = ProSinMdl01.ScrRate2 * 4800

        If ChkToDes.Checked = True Then
            ChkToDes.Text = "各資料表廠牌品名  以此筆取代"
        Else
            ChkToDes.Text = "各資料表廠牌品名[不]以此筆取代"
        End If

        LblExp0.Visible = True
        LblExp0.Top = 0
        LblExp0.Left = Me.Left + ProSinMdl01.ScrRate2 * 0
        LblExp0.Width = ProSinMdl01.ScrRate2 * 8000
        LblExp0.Height = ProSinMdl01.ScrRate * 300

        ' Any of the five codes ending in "HAVE" means an existing record is being edited. Every
        ' other CHK value, including an empty one, gets the new-record message.
        If CHK = "FAPNHAVE" Or CHK = "FAONHAVE" Or CHK = "FAFNHAVE" Then
            LblExp0.Text = "這筆資料已經建檔, 改完後請按 PAGEDOWN 鍵存檔 !!"
        ElseIf CHK = "MBPNHAVE" Or CHK = "MBONHAVE" Then
            LblExp0.Text = "這筆資料已經建檔, 改完後請按 PAGEDOWN 鍵存檔 !!"
        Else
            LblExp0.Text = "這筆資料尚未建檔, [新資料], 輸完完後請按 PAGEDOWN 鍵存檔 !!"
        End If

        Cmd20.Visible = True
        Cmd20.Top = LblExp0.Top
        Cmd20.Left = Me.Left + ProSinMdl01.ScrRate2 * 7800
        Cmd20.Height = ProSinMdl01.ScrRate * 300
        Cmd20.Width = ProSinMdl01.ScrRate2 * 1600
        Cmd20.ForeColor = Color.Red
        Cmd20.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)

        ' Para2 "DL" turns the red button into a delete button. Every other mode shows save.
        If ProSinMdl01.Para2 = "DL" Then
            Cmd20.Text = "或點此按鈕刪除"
        Else
            Cmd20.Text = "或點此按鈕存檔"
        End If

        Cmd40.Visible = True
        Cmd40.Top = LblExp0.Top
        Cmd40.Left = Me.Left + ProSinMdl01.ScrRate2 * 6500
        Cmd40.Height = ProSinMdl01.ScrRate * 300
        Cmd40.Width = ProSinMdl01.ScrRate2 * 1300
        Cmd40.ForeColor = Color.Blue
        Cmd40.Font = New Font("細明體", CSng(ProSinMdl01.FontRate * 9), FontStyle.Bold)
        Cmd40.Text = "圖片作業"

        Label10.Text = "原廠編號"
        Label11.Text = "公司編號"
        Label12.Text = "工廠編號"
        Label13.Text = "廠    牌"
        Label14.Text = "文字型式"
        Label15.Text = "數字型式"
        Label16.Text = "年    份"
        Label17.Text = "品名 1行"
        Label18.Text = "品名 2行"
        Label19.Text = "品名 3行"
        Label110.Text = "品名 4行"
        Label111.Text = "品名 5行"
        Label112.Text = "品名 6行"
        Label113.Text = "品名 7行"
        Label114.Text = "品名 8行"
        Label115.Text = "品名 9行"
        Label116.Text = "品名10行"
        Label117.Text = "產品單位"
        Label118.Text = "最近單價"
        Label119.Text = "一箱數量"

        ' A MfaMea of "2" labels the per-carton volume in CBM. Every other value labels it in CFT.
        If ExpTableStru.MfaMea = "2" Then
            Label120.Text = "一箱CBM"
        Else
            Label120.Text = "一箱CFT"
        End If

        Label121.Text = "一箱淨重"
        Label122.Text = "一箱毛重"
        Label123.Text = "單位材積"
        Label124.Text = "工廠代碼"
        Label125.Text = "近價幣別"
        Label126.Text = "近價日期"
        Label127.Text = "最高報價"
        Label128.Text = "高價幣別"
        Label129.Text = "高價日期"
        Label130.Text = "最低報價"
        Label131.Text = "低價幣別"
        Label132.Text = "低價日期"
        Label133.Text = "SASO編號"
        Label134.Text = "設定幣別"
        Label135.Text = "材積種類"
        Label136.Text = "保留欄位"
        Label137.Text = "保留欄位"
        Label138.Text = "保留欄位"
        Label139.Text = "保留欄位"
        Label140.Text = "保留欄位"
        Label141.Text = "保留欄位"
        Label142.Text = "保留欄位"

        ' The factory code field is filled from ExpTableStru.MFA before any user input.
        Text124.Text = (ExpTableStru.MFA)


        Dim I As Integer

        ' These lengths drive both what can be typed and, through the width formula below, how
        ' wide each box is drawn.
        Text10.MaxLength = 22 : Text11.MaxLength = 22 : Text12.MaxLength = 22 : Text13.MaxLength = 15 : Text14.MaxLength = 15
        Text15.MaxLength = 15 : Text16.MaxLength = 15 : Text17.MaxLength = 30 : Text18.MaxLength = 30 : Text19.MaxLength = 30
        Text110.MaxLength = 30 : Text111.MaxLength = 30 : Text112.MaxLength = 30 : Text113.MaxLength = 30 : Text114.MaxLength = 30
        Text115.MaxLength = 30 : Text116.MaxLength = 30 : Text117.MaxLength = 5 : Text118.MaxLength = 10 : Text119.MaxLength = 5
        Text120.MaxLength = 6 : Text121.MaxLength = 6 : Text122.MaxLength = 6 : Text123.MaxLength = 8 : Text124.MaxLength = 8
        Text125.MaxLength = 3 : Text126.MaxLength = 10 : Text127.MaxLength = 10 : Text128.MaxLength = 3 : Text129.MaxLength = 10
        Text130.MaxLength = 10 : Text131.MaxLength = 3 : Text132.MaxLength = 10 : Text133.MaxLength = 22 : Text134.MaxLength = 3
        Text135.MaxLength = 1 : Text136.MaxLength = 30 : Text137.MaxLength = 30 : Text138.MaxLength = 30 : Text139.MaxLength = 30
        Text140.MaxLength = 30 : Text141.MaxLength = 30 : Text142.MaxLength = 30

        ' Mirrors the same lengths by control index in MaxLen. Each pass overwrites it, so after
        ' the loop MaxLen holds index 42's value, 30.
        For I = 0 To 42

            If I = 0 Or I = 1 Or I = 2 Or I = 33 Then MaxLen = 22
            If I = 3 Or I = 4 Or I = 5 Or I = 6 Then MaxLen = 15
            If I >= 7 And I <= 16 Then MaxLen = 30
            If I = 17 Or I = 19 Then MaxLen = 5
            If I = 18 Or I = 26 Or I = 27 Or I = 29 Or I = 30 Or I = 32 Then MaxLen = 10
            If I = 25 Or I = 31 Or I = 34 Then MaxLen = 3
            If I = 20 Or I = 21 Or I = 22 Then MaxLen = 6
            If I = 23 Or I = 24 Then MaxLen = 8
            If I = 35 Then MaxLen = 1
            If I >= 36 And I <= 42 Then MaxLen = 30

        Next I

        ' Indexes 0 to 20 fill the left column and 21 to 41 the right one, so Label142 and Text142
        ' are not placed by this loop.
        For I = 0 To 41

            If I < 21 Then

                ' Width is MaxLength × 120, scaled. For example, Text10 with 22 gives ScrRate2 ×
                ' 2640. From Text13 on, ScrRate × 130 is added, so Text13 with 15 gives ScrRate2 ×
                ' 1800 + ScrRate × 130.
                Text10.Width = ProSinMdl01.ScrRate2 * Text10.MaxLength * 120
                Text11.Width = ProSinMdl01.ScrRate2 * Text11.MaxLength * 120
                Text12.Width = ProSinMdl01.ScrRate2 * Text12.MaxLength * 120
                Text13.Width = ProSinMdl01.ScrRate2 * Text13.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text14.Width = ProSinMdl01.ScrRate2 * Text14.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text15.Width = ProSinMdl01.ScrRate2 * Text15.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text16.Width = ProSinMdl01.ScrRate2 * Text16.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text17.Width = ProSinMdl01.ScrRate2 * Text17.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text18.Width = ProSinMdl01.ScrRate2 * Text18.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text19.Width = ProSinMdl01.ScrRate2 * Text19.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text110.Width = ProSinMdl01.ScrRate2 * Text110.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text111.Width = ProSinMdl01.ScrRate2 * Text111.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text112.Width = ProSinMdl01.ScrRate2 * Text112.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text113.Width = ProSinMdl01.ScrRate2 * Text113.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text114.Width = ProSinMdl01.ScrRate2 * Text114.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text115.Width = ProSinMdl01.ScrRate2 * Text115.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text116.Width = ProSinMdl01.ScrRate2 * Text116.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text117.Width = ProSinMdl01.ScrRate2 * Text117.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text118.Width = ProSinMdl01.ScrRate2 * Text118.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text119.Width = ProSinMdl01.ScrRate2 * Text119.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text120.Width = ProSinMdl01.ScrRate2 * Text120.MaxLength * 120 + ProSinMdl01.ScrRate * 130

                ' Rows are 290 tall and start below the 300-high message row. For example, I = 5
                ' puts the row top at ScrRate × (300 + 5 × 290) = ScrRate × 1750.
                Controls("Label1" & I).Visible = True
                Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 290
                Controls("Label1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 50
                Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * I * 290
                Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 850

                Controls("Text1" & I).Visible = True
                Controls("Text1" & I).Height = ProSinMdl01.ScrRate * 290
                Controls("Text1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 910
                Controls("Text1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * I * 290


                Controls("Text1" & I + 43).Enabled = True
                Controls("Text1" & I + 43).Visible = True
                Controls("Text1" & I + 43).TabIndex = 0
                Controls("Text1" & I + 43).Height = ProSinMdl01.ScrRate * 290
                Controls("Text1" & I + 43).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * I * 290
                ' The companion starts where the field ends, so the field's width must already be
                ' set in this pass.
                Controls("Text1" & I + 43).Left = Controls("Text1" & I).Left + Controls("Text1" & I).Width
                ' The companion stretches to the column edge at ScrRate2 × 4800. Because every
                ' Left includes Me.Left, a larger form Left makes the companion narrower.
                Controls("Text1" & I + 43).Width = ProSinMdl01.ScrRate2 * 4800 - Controls("Text1" & I + 43).Left
                Controls("Text1" & I + 43).Text = ""

            Else

                Text121.Width = ProSinMdl01.ScrRate2 * Text121.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text122.Width = ProSinMdl01.ScrRate2 * Text122.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text123.Width = ProSinMdl01.ScrRate2 * Text123.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text124.Width = ProSinMdl01.ScrRate2 * Text124.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text125.Width = ProSinMdl01.ScrRate2 * Text125.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text126.Width = ProSinMdl01.ScrRate2 * Text126.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text127.Width = ProSinMdl01.ScrRate2 * Text127.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text128.Width = ProSinMdl01.ScrRate2 * Text128.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text129.Width = ProSinMdl01.ScrRate2 * Text129.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text130.Width = ProSinMdl01.ScrRate2 * Text130.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text131.Width = ProSinMdl01.ScrRate2 * Text131.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text132.Width = ProSinMdl01.ScrRate2 * Text132.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text133.Width = ProSinMdl01.ScrRate2 * Text133.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text134.Width = ProSinMdl01.ScrRate2 * Text134.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text135.Width = ProSinMdl01.ScrRate2 * Text135.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text136.Width = ProSinMdl01.ScrRate2 * Text136.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text137.Width = ProSinMdl01.ScrRate2 * Text137.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text138.Width = ProSinMdl01.ScrRate2 * Text138.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text139.Width = ProSinMdl01.ScrRate2 * Text139.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text140.Width = ProSinMdl01.ScrRate2 * Text140.MaxLength * 120 + ProSinMdl01.ScrRate * 130
                Text141.Width = ProSinMdl01.ScrRate2 * Text141.MaxLength * 120 + ProSinMdl01.ScrRate * 130

                Controls("Label1" & I).Visible = True
                Controls("Label1" & I).Height = ProSinMdl01.ScrRate * 290
                Controls("Label1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 4850
                ' Subtracting 21 rows restarts the right column at the top, so I = 21 lands on the
                ' same row as I = 0.
                Controls("Label1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * I * 290 - ProSinMdl01.ScrRate * 21 * 290
                Controls("Label1" & I).Width = ProSinMdl01.ScrRate2 * 850

                Controls("Text1" & I).Visible = True
                Controls("Text1" & I).Height = ProSinMdl01.ScrRate * 290
                Controls("Text1" & I).Left = Me.Left + ProSinMdl01.ScrRate2 * 5710
                Controls("Text1" & I).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * I * 290 - ProSinMdl01.ScrRate * 21 * 290
                ' Clears the trailing reserved fields Text136 to Text141, so hint texts for them
                ' must be written after this loop.
                If I > 35 Then Controls("Text1" & I).Text = ""

                Controls("Text1" & I + 43).Enabled = True
                ' Right-column companions end up disabled. Only Text143 is re-enabled below.
                Controls("Text1" & I + 43).Enabled = False
                Controls("Text1" & I + 43).Visible = True
                Controls("Text1" & I + 43).TabIndex = 0
                Controls("Text1" & I + 43).Height = ProSinMdl01.ScrRate * 290
                Controls("Text1" & I + 43).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * I * 290 - ProSinMdl01.ScrRate * 21 * 290
                Controls("Text1" & I + 43).Left = Controls("Text1" & I).Left + Controls("Text1" & I).Width


                ' The right column extends to ScrRate2 × 9600, twice the left column's edge.
                Controls("Text1" & I + 43).Width = ProSinMdl01.ScrRate2 * 9600 - Controls("Text1" & I + 43).Left
                Controls("Text1" & I + 43).Text = ""

            End If

        Next I


        ' Text143 and Text144 are the companions of Text10 and Text11, which the loop left empty.
        ' They are reused here as a yellow hint about pressing F1.
        Text143.Enabled = True
        Text143.BackColor = Color.Yellow
        Text143.ForeColor = Color.Red
        Text143.Text = "將游標移至各欄位"
        Text144.BackColor = Color.Yellow
        Text144.ForeColor = Color.Red
        Text144.Text = "按 F1 就可看說明"

        ' Text137 is a right-column reserved field, re-enabled and used to show a hint.
        Text137.Enabled = True
        Text137.BackColor = Color.Yellow
        Text137.ForeColor = Color.Red
        Text137.Text = "將游標移至此處 按 F1 看整合說明"

        ' Shows how many records Rs1 reports. ADO returns -1 from RecordCount when the cursor
        ' cannot report a count.
        Text139.Text = "目前已經有 " & CStr(ProSinMdl01.Rs1.RecordCount) & " 筆資料 !!"


        ' This note is set only in "AD" mode. In any other mode Text140 stays as the loop left it,
        ' empty.
        If ProSinMdl01.Para2 = "AD" Then
            Text140.Text = "如要修改日期及高低價, 請到修改程式"
        End If

        ' Collapses Text141 after the loop has placed and cleared it.
        Text141.Width = 0

        Cmd119.Visible = True
        ' The dimension-entry button sits one row below Text140 and matches its width.
        Cmd119.Top = Text140.Top + ProSinMdl01.ScrRate * 300
        Cmd119.Left = Text140.Left
        Cmd119.Height = ProSinMdl01.ScrRate * 300
        Cmd119.Width = Text140.Width
        Cmd119.BackColor = Color.LightBlue
        Cmd119.Text = "要以長寬高輸入材積者請點此按鈕"

        CmdPict.Visible = True
        CmdPict.Left = Me.Left + ProSinMdl01.ScrRate2 * 7500
        ' The picture button goes one row below Text120, the last field of the left column.
        CmdPict.Top = Text120.Top + ProSinMdl01.ScrRate * 300
        CmdPict.Width = ProSinMdl01.ScrRate2 * 1500
        CmdPict.Height = ProSinMdl01.ScrRate * 300
        CmdPict.Text = "顯示圖片請點此"

        ' T1 is reset to zero each time the layout is rebuilt, before focus returns to the first
        ' field.
        T1 = 0
        Text10.Focus()

    End Sub

End Class
