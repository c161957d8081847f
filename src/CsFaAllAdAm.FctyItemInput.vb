' Lays out the product entry screen and keeps the two option check boxes captioned to match their
' tick state. FctyItemInput hides controls, sets default ticks, header text and captions, and
' gives each field box a MaxLength. It then walks indexes 0 to 41, placing a label, a field box
' and a helper box per row in two columns, and finds each control by a name built from the index.
' Box widths are computed from MaxLength, so those lengths must be set before the layout loop.
' After the loop it writes hint texts and the record count into helper and reserved boxes, then
' places Cmd119 under Text140. The two click handlers rewrite a caption whenever its box is
' toggled and return focus to Text10.
Imports ADODB

Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MaxLen receives a length for each field index in FctyItemInput.
    ''' </summary>
    Private MaxLen As Double
    ''' <summary>
    ''' CHK values ending in HAVE mark an existing record in FctyItemInput.
    ''' </summary>
    Private CHK As String

    '不能用 ChkToDes_CheckStateChanged 及 ChkToDes_Click, 會 Stack Overload!!
    Private Sub ChkToDes_Click1(sender As Object, e As EventArgs) Handles ChkToDes.Click
        ' Click fires after the box has toggled, so Checked already holds the new state.
        ' Concatenating CheckState appends its number, 1 when checked and 0 when not.
        If ChkToDes.Checked Then ChkToDes.Text = "各資料表廠牌品名  以此筆取代" & ChkToDes.CheckState Else ChkToDes.Text = "各資料表廠牌品名[不]  以此筆取代" & ChkToDes.CheckState
        ' Focus goes back to the first field after the toggle.
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Works like the ChkToDes handler: the new tick state picks the caption, and the appended
    ''' CheckState number shows that state, so a freshly ticked box's caption ends in 1.
    ''' </summary>
    Private Sub ChkToDbs_Click1(sender As Object, e As EventArgs) Handles ChkToDbs.Click
        If ChkToDbs.Checked Then ChkToDbs.Text = "此筆資要整合到總資料庫" & ChkToDbs.CheckState Else ChkToDbs.Text = "此筆資料[不]整合到總資料庫" & ChkToDbs.CheckState
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Prepares the product entry screen: hides and resets controls, sets captions and field
    ''' lengths, lays out two columns of label/field rows, then fills hint boxes and returns focus
    ''' to Text10.
    ''' </summary>
    Public Sub FctyItemInput()
        ' ControlHide runs before any control is shown, so each Visible = True below comes after
        ' it and decides what this screen displays.
        ControlHide()
        CloseAutoSize()
        ' Only CaseType "HKS" starts with the replace option on. ChkToDbs always starts checked.
        If CaseType = "HKS" Then ChkToDes.Checked = True Else ChkToDes.Checked = False
        ChkToDbs.Checked = True
        ChkToDbs.Visible = True
        ' ChkToDbs takes the left half, 0 to 4800, and ChkToDes the right half, 4800 to 9600,
        ' matching the two field columns.
        ChkToDbs.Top = ScrRate * 6500
        ChkToDbs.Left = Me.Left + 0
        ChkToDbs.Height = ScrRate * 300
        ChkToDbs.Width = ScrRate2 * 4800
        '--
        If ChkToDbs.Checked Then ChkToDbs.Text = "此筆資料整合到總資料庫" Else ChkToDbs.Text = "此筆資料[不]整合到總資料庫"
        '--
        ChkToDes.Visible = True
        ChkToDes.Top = ScrRate * 6500
        ChkToDes.Left = Me.Left + ScrRate2 * 4800
        ChkToDes.Height = ScrRate * 300
        ChkToDes.Width = ScrRate2 * 4800
        '--
        If ChkToDes.Checked Then ChkToDes.Text = "各資料表廠牌品名  以此筆取代" Else ChkToDes.Text = "各資料表廠牌品名[不]以此筆取代"
        '
        LblExp0.Visible = True
        ' LblExp0 is the 300-high header strip at Top 0; field rows start at ScrRate * 300 so they
        ' clear both it and Cmd20, which shares its Top.
        LblExp0.Top = 0
        LblExp0.Left = Me.Left + ScrRate2 * 0
        LblExp0.Width = ScrRate2 * 8000
        LblExp0.Height = ScrRate * 300
        ' These five CHK values mean the record already exists. Any other value, including an
        ' empty one, shows the new-record message.
        If CHK = "FAPNHAVE" Or CHK = "FAONHAVE" Or CHK = "FAFNHAVE" Then
            LblExp0.Text = "這筆資料已經建檔, 改完後請按 PAGEDOWN 鍵存檔 !!"
        ElseIf CHK = "MBPNHAVE" Or CHK = "MBONHAVE" Then
            ' The MB codes give the same message as the FA codes, so a CHK of MBONHAVE and one of
            ' FAONHAVE look alike on screen.
            LblExp0.Text = "這筆資料已經建檔, 改完後請按 PAGEDOWN 鍵存檔 !!"
        Else
            LblExp0.Text = "這筆資料尚未建檔, [新資料], 輸完完後請按 PAGEDOWN 鍵存檔 !!"
        End If
        ' Cmd20 spans 6800 to 9300 on the header row, so it covers the last 1200 of LblExp0's 8000
        ' width.
        Cmd20.Visible = True
        Cmd20.Top = LblExp0.Top
        Cmd20.Left = Me.Left + ScrRate2 * 6800
        Cmd20.Height = ScrRate * 300
        Cmd20.Width = ScrRate2 * 2500
        Cmd20.ForeColor = Drawing.Color.Red
        ' The font scales with FontRate: at 1 it is 9 points, at 1.5 it is 13.5.
        Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        ' Only Para2 = "DL" labels Cmd20 as delete. Every other mode labels it as save.
        If Para2 = "DL" Then
            Cmd20.Text = "或點此按鈕刪除"
        Else
            Cmd20.Text = "或點此按鈕存檔"
        End If
        '顯示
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
        ' This label reads 最近單價, where FctyItemAmd captions the same row 單    價.
        Label118.Text = "最近單價"
        Label119.Text = "一箱數量"
        '1090220
        If ExpTableStru.MfaMea = "2" Then Label120.Text = "一箱CBM" Else Label120.Text = "一箱CFT"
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
        ' Label136 to Label142 are all captioned as reserved; after the layout loop some of their
        ' boxes are reused for hints and the record count.
        Label136.Text = "保留欄位"
        Label137.Text = "保留欄位"
        Label138.Text = "保留欄位"
        Label139.Text = "保留欄位"
        Label140.Text = "保留欄位"
        Label141.Text = "保留欄位"
        Label142.Text = "保留欄位"
        '--
        Text10.MaxLength = 22
        Text11.MaxLength = 22
        Text12.MaxLength = 22
        Text13.MaxLength = 15
        Text14.MaxLength = 15
        Text15.MaxLength = 15
        Text16.MaxLength = 15
        Text17.MaxLength = 30
        Text18.MaxLength = 30
        Text19.MaxLength = 30
        Text110.MaxLength = 30
        Text111.MaxLength = 30
        Text112.MaxLength = 30
        Text113.MaxLength = 30
        Text114.MaxLength = 30
        Text115.MaxLength = 30
        Text116.MaxLength = 30
        '
        Text117.MaxLength = 5
        Text118.MaxLength = 10
        Text119.MaxLength = 5
        Text120.MaxLength = 6
        Text121.MaxLength = 6
        Text122.MaxLength = 6
        Text123.MaxLength = 8
        ' Text135 takes one character.
        Text124.MaxLength = 8
        ' Currency boxes Text125, Text128, Text131 and Text134 take three characters, and date
        ' boxes Text126, Text129 and Text132 take ten.
        Text125.MaxLength = 3
        Text126.MaxLength = 10
        Text127.MaxLength = 10
        Text128.MaxLength = 3
        Text129.MaxLength = 10
        Text130.MaxLength = 10
        Text131.MaxLength = 3
        Text132.MaxLength = 10
        Text133.MaxLength = 22
        Text134.MaxLength = 3
        Text135.MaxLength = 1
        '--
        '--保留欄位
        Text136.MaxLength = 30
        Text137.MaxLength = 30
        Text138.MaxLength = 30
        Text139.MaxLength = 30
        Text140.MaxLength = 30
        Text141.MaxLength = 30
        Text142.MaxLength = 30
        '
        For I As Integer = 0 To 42
            ' The index table follows the MaxLength lines above: I = 33 gives 22 like Text133, and
            ' I = 35 gives 1 like Text135.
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
        '
        For I As Integer = 0 To 41
            ' Rows 0 to 20 form the left column and rows 21 to 41 the right one. Every row is 290
            ' high and starts at 300, so I = 20 sits at 300 + 20 * 290 = 6100. The check boxes go
            ' at 6500, just below it.
            If I < 21 Then
                '1060908
                Text10.Width = ScrRate2 * Text10.MaxLength * 120
                ' Text10 to Text12 get exactly 120 per allowed character and no padding, unlike
                ' the boxes that follow.
                Text11.Width = ScrRate2 * Text11.MaxLength * 120
                Text12.Width = ScrRate2 * Text12.MaxLength * 120
                '
                Text13.Width = ScrRate2 * Text13.MaxLength * 120 + ScrRate * 130
                Text14.Width = ScrRate2 * Text14.MaxLength * 120 + ScrRate * 130
                Text15.Width = ScrRate2 * Text15.MaxLength * 120 + ScrRate * 130
                Text16.Width = ScrRate2 * Text16.MaxLength * 120 + ScrRate * 130
                Text17.Width = ScrRate2 * Text17.MaxLength * 120 + ScrRate * 130
                Text18.Width = ScrRate2 * Text18.MaxLength * 120 + ScrRate * 130
                Text19.Width = ScrRate2 * Text19.MaxLength * 120 + ScrRate * 130
                Text110.Width = ScrRate2 * Text110.MaxLength * 120 + ScrRate * 130
                Text111.Width = ScrRate2 * Text111.MaxLength * 120 + ScrRate * 130
                Text112.Width = ScrRate2 * Text112.MaxLength * 120 + ScrRate * 130
                Text113.Width = ScrRate2 * Text113.MaxLength * 120 + ScrRate * 130
                Text114.Width = ScrRate2 * Text114.MaxLength * 120 + ScrRate * 130
                Text115.Width = ScrRate2 * Text115.MaxLength * 120 + ScrRate * 130
                Text116.Width = ScrRate2 * Text116.MaxLength * 120 + ScrRate * 130
                Text117.Width = ScrRate2 * Text117.MaxLength * 120 + ScrRate * 130
                Text118.Width = ScrRate2 * Text118.MaxLength * 120 + ScrRate * 130
                Text119.Width = ScrRate2 * Text119.MaxLength * 120 + ScrRate * 130
                Text120.Width = ScrRate2 * Text120.MaxLength * 120 + ScrRate * 130
                '
                CType(Controls("Label1" & I), Label).Visible = True
                ' The name is plain string joining, so I = 10 finds Label110 and I = 0 finds
                ' Label10. If no direct child of the form has that name, the lookup yields Nothing
                ' and setting a property on it throws.
                CType(Controls("Label1" & I), Label).Height = ScrRate * 290
                CType(Controls("Label1" & I), Label).Left = Me.Left + ScrRate2 * 50
                CType(Controls("Label1" & I), Label).Top = ScrRate * 300 + ScrRate * I * 290
                CType(Controls("Label1" & I), Label).Width = ScrRate2 * 850
                '
                CType(Controls("Text1" & I), TextBox).Visible = True
                CType(Controls("Text1" & I), TextBox).Height = ScrRate * 290
                CType(Controls("Text1" & I), TextBox).Left = Me.Left + ScrRate2 * 910
                CType(Controls("Text1" & I), TextBox).Top = ScrRate * 300 + ScrRate * I * 290
                '
                '1060825 500-->43
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Enabled = True
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Visible = True
                ' All helper boxes get TabIndex 0.
                CType(Controls("Text1" & CStr(I + 43)), TextBox).TabIndex = 0
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Height = ScrRate * 290
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Top = ScrRate * 300 + ScrRate * I * 290
                ' The helper starts where its field box ends, so it relies on the widths set at
                ' the start of this pass.
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Left = Me.Left + CType(Controls("Text1" & I), TextBox).Left + CType(Controls("Text1" & I), TextBox).Width
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Width = ScrRate2 * 4800 - CType(Controls("Text1" & CStr(I + 43)), TextBox).Left
                ' Helpers are cleared here, which is why the hints in Text143 and Text144 are
                ' written only after the loop.
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Text = ""
            Else
                ' Right-column widths follow the same rule, MaxLength times 120 plus ScrRate *
                ' 130; Text133 at 22 characters is ScrRate2 * 2640 + ScrRate * 130.
                Text121.Width = ScrRate2 * Text121.MaxLength * 120 + ScrRate * 130
                Text122.Width = ScrRate2 * Text122.MaxLength * 120 + ScrRate * 130
                Text123.Width = ScrRate2 * Text123.MaxLength * 120 + ScrRate * 130
                Text124.Width = ScrRate2 * Text124.MaxLength * 120 + ScrRate * 130
                Text125.Width = ScrRate2 * Text125.MaxLength * 120 + ScrRate * 130
                Text126.Width = ScrRate2 * Text126.MaxLength * 120 + ScrRate * 130
                Text127.Width = ScrRate2 * Text127.MaxLength * 120 + ScrRate * 130
                Text128.Width = ScrRate2 * Text128.MaxLength * 120 + ScrRate * 130
                Text129.Width = ScrRate2 * Text129.MaxLength * 120 + ScrRate * 130
                Text130.Width = ScrRate2 * Text130.MaxLength * 120 + ScrRate * 130
                Text131.Width = ScrRate2 * Text131.MaxLength * 120 + ScrRate * 130
                Text132.Width = ScrRate2 * Text132.MaxLength * 120 + ScrRate * 130
                Text133.Width = ScrRate2 * Text133.MaxLength * 120 + ScrRate * 130
                Text134.Width = ScrRate2 * Text134.MaxLength * 120 + ScrRate * 130
                Text135.Width = ScrRate2 * Text135.MaxLength * 120 + ScrRate * 130
                Text136.Width = ScrRate2 * Text136.MaxLength * 120 + ScrRate * 130
                Text137.Width = ScrRate2 * Text137.MaxLength * 120 + ScrRate * 130
                Text138.Width = ScrRate2 * Text138.MaxLength * 120 + ScrRate * 130
                Text139.Width = ScrRate2 * Text139.MaxLength * 120 + ScrRate * 130
                Text140.Width = ScrRate2 * Text140.MaxLength * 120 + ScrRate * 130
                ' Text141 is sized like the others here, but after the loop its width is set to 0.
                Text141.Width = ScrRate2 * Text141.MaxLength * 120 + ScrRate * 130
                '
                CType(Controls("Label1" & I), Label).Visible = True
                CType(Controls("Label1" & I), Label).Height = ScrRate * 290
                CType(Controls("Label1" & I), Label).Left = Me.Left + ScrRate2 * 4850
                '
                CType(Controls("Label1" & I), Label).Top = ScrRate * 300 + ScrRate * I * 290 - ScrRate * 21 * 290
                '
                CType(Controls("Label1" & I), Label).Width = ScrRate2 * 850
                '
                CType(Controls("Text1" & I), TextBox).Visible = True
                CType(Controls("Text1" & I), TextBox).Height = ScrRate * 290
                ' The field starts 860 after its label, as in the left column where 50 becomes
                ' 910.
                CType(Controls("Text1" & I), TextBox).Left = Me.Left + ScrRate2 * 5710
                '
                CType(Controls("Text1" & I), TextBox).Top = ScrRate * 300 + ScrRate * I * 290 - ScrRate * 21 * 290
                '
                If I > 35 Then CType(Controls("Text1" & I), TextBox).Text = ""
                '
                '1060825 500-->43
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Enabled = True
                ' The second assignment wins, so helper boxes in the right column end up disabled.
                ' Those in the left column stay enabled.
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Enabled = False
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Visible = True
                CType(Controls("Text1" & CStr(I + 43)), TextBox).TabIndex = 0
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Height = ScrRate * 290
                ' For example, I = 41 gives 300 + 41 * 290 - 21 * 290 = 6100, the same row as I =
                ' 20 in the left column.
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Top = ScrRate * 300 + ScrRate * I * 290 - ScrRate * 21 * 290
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Left = Me.Left + CType(Controls("Text1" & I), TextBox).Left + CType(Controls("Text1" & I), TextBox).Width
                ' The right column's helper boxes stretch to 9600, which is twice the left
                ' column's 4800.
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Width = ScrRate2 * 9600 - CType(Controls("Text1" & CStr(I + 43)), TextBox).Left
                '
                CType(Controls("Text1" & CStr(I + 43)), TextBox).Text = ""
                '
            End If
        Next I
        '保留欄位
        Text143.Enabled = True
        ' Text143 and Text144 are the helpers beside Text10 and Text11, so the two yellow hints
        ' read as one message across the first two rows.
        Text143.BackColor = Color.Yellow
        Text143.ForeColor = Color.Red
        Text143.Text = "將游標移至各欄位"
        '
        Text144.BackColor = Color.Yellow
        Text144.ForeColor = Color.Red
        Text144.Text = "按 F1 就可看說明"
        '
        Text137.Enabled = True
        Text137.BackColor = Color.Yellow
        Text137.ForeColor = Color.Red
        Text137.Text = "將游標移至此處 按 F1 看整合說明"
        ' With ADODB, RecordCount is -1 when the recordset's cursor cannot report a count, and
        ' that number would be shown as is.
        Text139.Text = "目前已經有 " & Rs1.RecordCount & " 筆資料 !!"
        ' This hint shows only when Para2 is "AD".
        If Para2 = "AD" Then Text140.Text = "如要修改日期及高低價, 請到修改程式"
        '寬 0, 不然會留下白點.
        Text141.Width = 0
        ' Text140 stays blank unless Para2 is AD, since the loop cleared right-column boxes above
        ' index 35. Cmd119 then takes the row under it that the zero-width Text141 gives up.
        Cmd119.Visible = True
        ' This uses Text140's final position and width, so it has to follow the layout loop.
        Cmd119.Top = Text140.Top + ScrRate * 300
        Cmd119.Left = Text140.Left
        Cmd119.Height = ScrRate * 300
        ' Text140's width is its 30 characters at 120 each plus padding, ScrRate2 * 3600 + ScrRate
        ' * 130, and Cmd119 copies it.
        Cmd119.Width = Text140.Width
        Cmd119.BackColor = Color.LightBlue
        Cmd119.Text = "要以長寬高輸入材積者請點此按鈕"
        '
        Text10.Focus()
    End Sub
End Class
