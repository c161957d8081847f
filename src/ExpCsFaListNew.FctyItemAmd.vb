' Prepares the form for amending the record that Rs1 is currently on. It hides other controls,
' lays out 42 captioned input boxes in two columns whose widths follow their length limits, fills
' them from the record, and adds the save or delete, picture and option controls. Before the
' fields are read, every null field of the record is replaced with an empty string or zero and
' written back. When CaseType is "XXXXXXXXX", identity and description fields are then overwritten
' from the RsAuto record matching TxtNbr0. OON keeps Rs1's company number so a differing one can
' be reported before focus goes to the first box.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rs1 must be open and positioned on a current record, because its fields are read and updated
    ''' without any EOF check; ControlHide runs first so only the controls shown here stay visible.
    ''' </summary>
    Sub FctyItemAmd()
        ControlHide()
        ' The option to replace brand and descriptions starts ticked only for case type HKS, while
        ' the option to merge into the master database always starts ticked.
        If CaseType = "HKS" Then
            ChkToDes.Checked = True
        Else
            ChkToDes.Checked = False
        End If
        ChkToDbs.Checked = True
        ' ScrRate2 scales horizontal sizes and ScrRate vertical ones, so base units such as 8000
        ' wide by 300 high follow the screen scale; the banner says the record already exists and
        ' PAGEDOWN saves it.
        LblExp0.Visible = True : LblExp0.Top = 0
        LblExp0.Left = Me.Left + (ScrRate2 * 0) : LblExp0.Width = ScrRate2 * 8000 : LblExp0.Height = ScrRate * 300
        LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"

        Cmd20.Visible = True : Cmd20.Top = LblExp0.Top
        Cmd20.Left = Me.Left + (ScrRate2 * 6800) : Cmd20.Height = ScrRate * 300 : Cmd20.Width = ScrRate2 * 2500 : Cmd20.ForeColor = Color.Red
        Cmd20.Font = New System.Drawing.Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        ' When Para2 is "DL" only the caption changes here, reading "or click this button to
        ' delete" instead of "or click this button to save".
        If Para2 = "DL" Then Cmd20.Text = "或點此按鈕刪除" Else Cmd20.Text = "或點此按鈕存檔"
        Label10.Text = "原廠編號" : Label11.Text = "公司編號" : Label12.Text = "工廠編號" : Label13.Text = "廠    牌"
        Label14.Text = "文字型式" : Label15.Text = "數字型式" : Label16.Text = "年    份"
        Label17.Text = "品名 1行" : Label18.Text = "品名 2行" : Label19.Text = "品名 3行" : Label110.Text = "品名 4行"
        Label111.Text = "品名 5行" : Label112.Text = "品名 6行" : Label113.Text = "品名 7行" : Label114.Text = "品名 8行"
        Label115.Text = "品名 9行" : Label116.Text = "品名10行"
        Label117.Text = "產品單位" : Label118.Text = "單    價" : Label119.Text = "一箱數量"
        ' MfaMea "2" captions the carton volume as CBM, any other value as CFT; MfaMea is also the
        ' fallback for the volume-type box below.
        If MfaMea = "2" Then Label120.Text = "一箱CBM" Else Label120.Text = "一箱CFT"
        Label121.Text = "一箱淨重" : Label122.Text = "一箱毛重"
        Label123.Text = "單位材積" : Label124.Text = "工廠代碼" : Label125.Text = "近價幣別" : Label126.Text = "近價日期" : Label127.Text = "最高報價" : Label128.Text = "高價幣別" : Label129.Text = "高價日期"
        Label130.Text = "最低報價" : Label131.Text = "低價幣別" : Label132.Text = "低價日期"
        Label133.Text = "SASO編號"
        Label134.Text = "設定幣別"
        Label135.Text = "材積種類"
        Label136.Text = "保留欄位" : Label137.Text = "保留欄位" : Label138.Text = "保留欄位" : Label139.Text = "保留欄位" : Label140.Text = "保留欄位" : Label141.Text = "保留欄位" : Label142.Text = "保留欄位"
        ' These limits are repeated as MaxLen in the loop below, where they also set each box's
        ' width, so both places must change together.
        Text10.MaxLength = 22 : Text11.MaxLength = 22 : Text12.MaxLength = 22 : Text13.MaxLength = 15 : Text14.MaxLength = 15 : Text15.MaxLength = 15 : Text16.MaxLength = 15 : Text17.MaxLength = 30 : Text18.MaxLength = 30
        Text19.MaxLength = 30 : Text110.MaxLength = 30 : Text111.MaxLength = 30 : Text112.MaxLength = 30 : Text113.MaxLength = 30 : Text114.MaxLength = 30
        Text115.MaxLength = 30 : Text116.MaxLength = 30 : Text117.MaxLength = 5
        Text118.MaxLength = 10
        Text119.MaxLength = 5 : Text120.MaxLength = 6
        Text121.MaxLength = 6
        Text122.MaxLength = 6
        Text123.MaxLength = 8
        Text124.MaxLength = 8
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
        Text136.MaxLength = 30 : Text137.MaxLength = 30 : Text138.MaxLength = 30 : Text139.MaxLength = 30 : Text140.MaxLength = 30 : Text141.MaxLength = 30 : Text142.MaxLength = 30

        ' "Label1" & J and "Text1" & J give Label10 to Label141 and Text10 to Text141, so J = 10
        ' means Text110, not Text11; every J from 0 to 41 matches one MaxLen branch, so no value
        ' carries over from the previous pass.
        For J As Integer = 0 To 41
            If J = 0 Or J = 1 Or J = 2 Or J = 33 Then MaxLen = 22
            If J = 3 Or J = 4 Or J = 5 Or J = 6 Then MaxLen = 15
            If J >= 7 And J <= 16 Then MaxLen = 30
            If J = 17 Or J = 19 Then MaxLen = 5
            If J = 18 Or J = 26 Or J = 27 Or J = 29 Or J = 30 Or J = 32 Then MaxLen = 10
            If J = 25 Or J = 28 Or J = 31 Or J = 34 Then MaxLen = 3
            If J = 20 Or J = 21 Or J = 22 Then MaxLen = 6
            If J = 23 Or J = 24 Then MaxLen = 8
            If J = 35 Then MaxLen = 1
            If J >= 36 And J <= 42 Then MaxLen = 30
            ' Rows 0 to 20 form the left column; rows 21 to 41 form a right column whose tops
            ' subtract 21 rows, so J = 21 sits at ScrRate*300, level with J = 0.
            If J < 21 Then
                Me.Controls("Label1" & J).Visible = True : Me.Controls("Label1" & J).Height = ScrRate * 290
                Me.Controls("Label1" & J).Left = ScrRate2 * 50 : Me.Controls("Label1" & J).Top = ScrRate * 300 + ScrRate * J * 290 : Me.Controls("Label1" & J).Width = ScrRate2 * 850
                Me.Controls("Text1" & J).Visible = True : Me.Controls("Text1" & J).Height = ScrRate * 290 : Me.Controls("Text1" & J).Left = ScrRate2 * 910
                ' Width is MaxLen*120 units, e.g. a 22-character box is 2640 units wide before
                ' scaling.
                Me.Controls("Text1" & J).Top = ScrRate * 300 + ScrRate * J * 290 : Me.Controls("Text1" & J).Width = ScrRate2 * MaxLen * 120 : Me.Controls("Text1" & J).Text = ""
                ' The companion box "Text1" & J + 43 is built after the addition, so J = 0 gives
                ' Text143 and J = 41 gives Text184; it starts at the input box's right edge and
                ' fills to 4800 units, e.g. J = 0 starts at 910+2640 = 3550 and is about 1250
                ' units wide.
                Me.Controls("Text1" & J + 43).Enabled = True : Me.Controls("Text1" & J + 43).Visible = True : Me.Controls("Text1" & J + 43).TabIndex = 0
                Me.Controls("Text1" & J + 43).Height = ScrRate * 290 : Me.Controls("Text1" & J + 43).Top = ScrRate * 300 + ScrRate * J * 290 : Me.Controls("Text1" & J + 43).Left = Me.Controls("Text1" & J).Left + Me.Controls("Text1" & J).Width
                Me.Controls("Text1" & J + 43).Width = ScrRate2 * 4800 - Me.Controls("Text1" & J + 43).Left : Me.Controls("Text1" & J + 43).Text = ""
            Else
                Me.Controls("Label1" & J).Visible = True : Me.Controls("Label1" & J).Height = ScrRate * 290
                Me.Controls("Label1" & J).Left = ScrRate2 * 4850 : Me.Controls("Label1" & J).Top = ScrRate * 300 + ScrRate * J * 290 - ScrRate * 21 * 290 : Me.Controls("Label1" & J).Width = ScrRate2 * 850
                Me.Controls("Text1" & J).Visible = True : Me.Controls("Text1" & J).Height = ScrRate * 290 : Me.Controls("Text1" & J).Left = ScrRate2 * 5710
                Me.Controls("Text1" & J).Top = ScrRate * 300 + ScrRate * J * 290 - ScrRate * 21 * 290 : Me.Controls("Text1" & J).Width = ScrRate2 * MaxLen * 120 : Me.Controls("Text1" & J).Text = ""
                ' The later assignment wins, so right-column companions end up visible but
                ' disabled, unlike the left column; they fill to 9600 units.
                Me.Controls("Text1" & J + 43).Enabled = True : Me.Controls("Text1" & J + 43).Enabled = False : Me.Controls("Text1" & J + 43).Visible = True : Me.Controls("Text1" & J + 43).TabIndex = 0
                Me.Controls("Text1" & J + 43).Height = ScrRate * 290 : Me.Controls("Text1" & J + 43).Top = ScrRate * 300 + ScrRate * J * 290 - ScrRate * 21 * 290 : Me.Controls("Text1" & J + 43).Left = Me.Controls("Text1" & J).Left + Me.Controls("Text1" & J).Width
                Me.Controls("Text1" & J + 43).Width = ScrRate2 * 9600 - Me.Controls("Text1" & J + 43).Left : Me.Controls("Text1" & J + 43).Text = ""
            End If
        Next
        ' Text140 shows Rs1's record count instead of a reserved value, Text141 is collapsed to
        ' zero width, and Cmd119 sits one row below Text140 for entering volume as length, width
        ' and height.
        Text140.Text = "目前已經有 " & Rs1.RecordCount & " 筆資料 !!" : Text141.Width = 0 : Cmd119.Visible = True : Cmd119.Top = Text140.Top + ScrRate * 300
        Cmd119.Left = Text140.Left : Cmd119.Height = ScrRate * 300 : Cmd119.Width = Text140.Width : Cmd119.BackColor = Color.LightBlue
        Cmd119.Text = "要以長寬高輸入材積者請點此按鈕"
        ' Type 202 is ADO's adVarWChar string type and gets an empty string, any other type gets
        ' 0; Update saves each replacement at once, so opening a record here rewrites its nulls in
        ' the table.
        For J As Integer = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(J).Value) Then
                If Rs1.Fields(J).Type = 202 Then
                    Rs1.Fields(J).Value = "" 'L 傳回的文字資料
                Else
                    Rs1.Fields(J).Value = 0 'L  傳回的數字資料
                End If
                Rs1.Update()
            End If
        Next
        ' OON holds the company number read from Rs1 and is compared with Text11 at the end of
        ' this method.
        Text10.Text = Rs1.Fields("NBR").Value : ONBR = Rs1.Fields("NBR").Value
        Text11.Text = Rs1.Fields("OURNBR").Value : OON = Rs1.Fields("OURNBR").Value : MON = Rs1.Fields("OURNBR").Value
        ' After the loop above, Rs1's fields hold "" or 0 instead of null, so these null checks
        ' keep the boxes filled with the stored values.
        If Not IsDBNull(Rs1.Fields("FCTYNBR").Value) Then Text12.Text = Rs1.Fields("FCTYNBR").Value Else Text12.Text = ""
        If Not IsDBNull(Rs1.Fields("BRAND").Value) Then Text13.Text = Rs1.Fields("BRAND").Value Else Text13.Text = ""
        If Not IsDBNull(Rs1.Fields("MODELA").Value) Then Text14.Text = Rs1.Fields("MODELA").Value Else Text14.Text = ""
        If Not IsDBNull(Rs1.Fields("MODELB").Value) Then Text15.Text = Rs1.Fields("MODELB").Value Else Text15.Text = ""
        If Not IsDBNull(Rs1.Fields("YEA").Value) Then Text16.Text = Rs1.Fields("YEA").Value Else Text16.Text = ""
        If Not IsDBNull(Rs1.Fields("DES1").Value) Then Text17.Text = Rs1.Fields("DES1").Value Else Text17.Text = ""
        If Not IsDBNull(Rs1.Fields("DES2").Value) Then Text18.Text = Rs1.Fields("DES2").Value Else Text18.Text = ""
        If Not IsDBNull(Rs1.Fields("DES3").Value) Then Text19.Text = Rs1.Fields("DES3").Value Else Text19.Text = ""
        If Not IsDBNull(Rs1.Fields("DES4").Value) Then Text110.Text = Rs1.Fields("DES4").Value Else Text110.Text = ""
        If Not IsDBNull(Rs1.Fields("DES5").Value) Then Text111.Text = Rs1.Fields("DES5").Value Else Text111.Text = ""
        If Not IsDBNull(Rs1.Fields("DES6").Value) Then Text112.Text = Rs1.Fields("DES6").Value Else Text112.Text = ""
        If Not IsDBNull(Rs1.Fields("DES7").Value) Then Text113.Text = Rs1.Fields("DES7").Value Else Text113.Text = ""
        If Not IsDBNull(Rs1.Fields("DES8").Value) Then Text114.Text = Rs1.Fields("DES8").Value Else Text114.Text = ""
        If Not IsDBNull(Rs1.Fields("DES9").Value) Then Text115.Text = Rs1.Fields("DES9").Value Else Text115.Text = ""
        If Not IsDBNull(Rs1.Fields("DES10").Value) Then Text116.Text = Rs1.Fields("DES10").Value Else Text116.Text = ""
        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then Text117.Text = Rs1.Fields("UNIT").Value Else Text117.Text = ""
        ' A price that was null is now 0, so it shows as "0" rather than an empty box.
        If Not IsDBNull(Rs1.Fields("NOWPRC").Value) Then Text118.Text = Rs1.Fields("NOWPRC").Value Else Text118.Text = ""
        If Not IsDBNull(Rs1.Fields("QNTY").Value) Then Text119.Text = Rs1.Fields("QNTY").Value Else Text119.Text = ""
        If Not IsDBNull(Rs1.Fields("PACK").Value) Then Text120.Text = Rs1.Fields("PACK").Value Else Text120.Text = ""
        If Not IsDBNull(Rs1.Fields("NW").Value) Then Text121.Text = Rs1.Fields("NW").Value Else Text121.Text = ""
        If Not IsDBNull(Rs1.Fields("GW").Value) Then Text122.Text = Rs1.Fields("GW").Value Else Text122.Text = ""
        If Not IsDBNull(Rs1.Fields("MEA").Value) Then Text123.Text = Rs1.Fields("MEA").Value Else Text123.Text = ""
        If Not IsDBNull(Rs1.Fields("FCTY").Value) Then Text124.Text = Rs1.Fields("FCTY").Value Else Text124.Text = ""
        ' A blank or all-space currency code falls back to MfaDlr, e.g. a PCRY of "   " shows
        ' MfaDlr; HCRY, LCRY and CSTDLR follow the same rule.
        If Not IsDBNull(Rs1.Fields("PCRY").Value) And Trim(Rs1.Fields("PCRY").Value) <> "" Then Text125.Text = Rs1.Fields("PCRY").Value Else Text125.Text = MfaDlr
        ' A null date was saved as 0 above, which reads back as #12/30/1899#, so such a date, like
        ' one stored as that day, shows an empty box.
        If Not IsDBNull(Rs1.Fields("PDTE")) And Rs1.Fields("PDTE").Value <> #12/30/1899# Then Text126.Text = Rs1.Fields("PDTE").Value Else Text126.Text = ""
        If Not IsDBNull(Rs1.Fields("HIPRC").Value) Then Text127.Text = Rs1.Fields("HIPRC").Value Else Text127.Text = ""
        If Not IsDBNull(Rs1.Fields("HCRY").Value) And Trim(Rs1.Fields("HCRY").Value) <> "" Then Text128.Text = Rs1.Fields("HCRY").Value Else Text128.Text = MfaDlr
        If Not IsDBNull(Rs1.Fields("HDTE").Value) And Rs1.Fields("HDTE").Value <> #12/30/1899# Then Text129.Text = Rs1.Fields("HDTE").Value Else Text129.Text = ""
        If Not IsDBNull(Rs1.Fields("BSTPRC").Value) Then Text130.Text = Rs1.Fields("BSTPRC").Value Else Text130.Text = ""
        If Not IsDBNull(Rs1.Fields("LCRY").Value) And Trim(Rs1.Fields("LCRY").Value) <> "" Then Text131.Text = Rs1.Fields("LCRY").Value Else Text131.Text = MfaDlr
        If Not IsDBNull(Rs1.Fields("LDTE").Value) And Rs1.Fields("LDTE").Value <> #12/30/1899# Then Text132.Text = Rs1.Fields("LDTE").Value Else Text132.Text = ""
        If Not IsDBNull(Rs1.Fields("SASONBR").Value) Then Text133.Text = Rs1.Fields("SASONBR").Value Else Text133.Text = ""
        If Not IsDBNull(Rs1.Fields("CSTDLR").Value) And Trim(Rs1.Fields("CSTDLR").Value) <> "" Then Text134.Text = Rs1.Fields("CSTDLR").Value Else Text134.Text = MfaDlr
        ' A blank volume type falls back to MfaMea, the same setting that chose the CBM or CFT
        ' caption.
        If Not IsDBNull(Rs1.Fields("CFTCBM").Value) And Trim(Rs1.Fields("CFTCBM").Value) <> "" Then Text135.Text = Rs1.Fields("CFTCBM").Value Else Text135.Text = MfaMea
        ' Repeats the count and Cmd119 placement done before the fields were loaded, with the same
        ' result apart from a trailing space in the message.
        Text140.Text = "目前已經有 " & Rs1.RecordCount & " 筆資料 !! " : Text141.Width = 0 : Cmd119.Visible = True : Cmd119.Top = Text140.Top + ScrRate * 300
        Cmd119.Left = Text140.Left : Cmd119.Height = ScrRate * 300 : Cmd119.Width = Text140.Width : Cmd119.BackColor = Color.LightBlue
        Cmd119.Text = "要以長寬高輸入材積者請點此按鈕"
        ' RsAuto is requeried for current data, switched to its NBR index, and Seek looks up
        ' TxtNbr0's text; EOF afterwards means no match, leaving Rs1's values in the boxes.
        If CaseType = "XXXXXXXXX" Then
            RsAuto.Requery() : RsAuto.Index = "NBR" : RsAuto.Seek(TxtNbr0.Text)
            If RsAuto.EOF = False Then
                ' On a match the company number, brand, models, year, ten description lines and
                ' unit come from RsAuto, while prices, packing, weights, dates and codes stay as
                ' read from Rs1.
                Text11.Text = RsAuto.Fields("OURNBR").Value
                If Not IsDBNull(RsAuto.Fields("BRAND").Value) Then Text13.Text = RsAuto.Fields("BRAND").Value Else Text13.Text = ""
                If Not IsDBNull(RsAuto.Fields("MODELA").Value) Then Text14.Text = RsAuto.Fields("MODELA").Value Else Text14.Text = ""
                If Not IsDBNull(RsAuto.Fields("MODELB").Value) Then Text15.Text = RsAuto.Fields("MODELB").Value Else Text15.Text = ""
                If Not IsDBNull(RsAuto.Fields("YEA").Value) Then Text16.Text = RsAuto.Fields("YEA").Value Else Text16.Text = ""
                If Not IsDBNull(RsAuto.Fields("DES1").Value) Then Text17.Text = RsAuto.Fields("DES1").Value Else Text17.Text = ""
                If Not IsDBNull(RsAuto.Fields("DES2").Value) Then Text18.Text = RsAuto.Fields("DES2").Value Else Text18.Text = ""
                If Not IsDBNull(RsAuto.Fields("DES3").Value) Then Text19.Text = RsAuto.Fields("DES3").Value Else Text19.Text = ""
                If Not IsDBNull(RsAuto.Fields("DES4").Value) Then Text110.Text = RsAuto.Fields("DES4").Value Else Text110.Text = ""
                If Not IsDBNull(RsAuto.Fields("DES5").Value) Then Text111.Text = RsAuto.Fields("DES5").Value Else Text111.Text = ""
                If Not IsDBNull(RsAuto.Fields("DES6").Value) Then Text112.Text = RsAuto.Fields("DES6").Value Else Text112.Text = ""
                If Not IsDBNull(RsAuto.Fields("DES7").Value) Then Text113.Text = RsAuto.Fields("DES7").Value Else Text113.Text = ""
                If Not IsDBNull(RsAuto.Fields("DES8").Value) Then Text114.Text = RsAuto.Fields("DES8").Value Else Text114.Text = ""
                If Not IsDBNull(RsAuto.Fields("DES9").Value) Then Text115.Text = RsAuto.Fields("DES9").Value Else Text115.Text = ""
                If Not IsDBNull(RsAuto.Fields("DES10").Value) Then Text116.Text = RsAuto.Fields("DES10").Value Else Text116.Text = ""
                If Not IsDBNull(RsAuto.Fields("UNIT").Value) Then Text117.Text = RsAuto.Fields("UNIT").Value Else Text117.Text = ""
            End If
            Text140.Text = "目前已經有 " & Rs1.RecordCount & " 筆資料 !!" : Text141.Width = 0 : Cmd119.Visible = True : Cmd119.Top = Text140.Top + ScrRate * 300
            Cmd119.Left = Text140.Left : Cmd119.Height = ScrRate * 300 : Cmd119.Width = Text140.Width : Cmd119.BackColor = Color.LightBlue
            Cmd119.Text = "要以長寬高輸入材積者請點此按鈕"
        End If
        ' The two option checkboxes and two picture buttons share one row just below Text120, the
        ' last left-column row, at 0, 2400, 4800 and 8000 units across.
        ChkToDbs.Visible = True : ChkToDbs.Top = Text120.Top + ScrRate * 300 : ChkToDbs.Left = Me.Left + 0
        ChkToDbs.Height = ScrRate * 300 : ChkToDbs.Width = ScrRate2 * 2400
        ' ChkToDbs was ticked above, so here it always gets the caption saying this record is
        ' merged into the master database.
        If ChkToDbs.Checked Then ChkToDbs.Text = "此筆資料整合到總資料庫" Else ChkToDbs.Text = "此筆資料[不]整合到總資料庫"
        ChkToDes.Visible = True : ChkToDes.Top = Text120.Top + ScrRate * 300 : ChkToDes.Left = Me.Left + ScrRate2 * 2400
        ChkToDes.Height = ScrRate * 300 : ChkToDes.Width = ScrRate2 * 2400
        ' The caption follows CaseType: HKS gets "replace brand and descriptions in each table
        ' with this record", other types the [not] wording.
        If ChkToDes.Checked Then ChkToDes.Text = "各資料表廠牌品名  以此筆取代" Else ChkToDes.Text = "各資料表廠牌品名[不]以此筆取代"
        CmdPict.Visible = True : CmdPict.Left = Me.Left + ScrRate2 * 4800 : CmdPict.Top = Text120.Top + ScrRate * 300
        CmdPict.Width = ScrRate2 * 1500 : CmdPict.Height = ScrRate * 300 : CmdPict.Text = "顯示圖片請點此"
        Cmd40.Visible = True : Cmd40.Top = Text120.Top + ScrRate * 300 : Cmd40.Left = Me.Left + ScrRate2 * 8000
        Cmd40.Height = ScrRate * 300 : Cmd40.Width = ScrRate2 * 1600 : Cmd40.ForeColor = Color.Red : Cmd40.Text = "圖片作業"
        ' Text11 and OON both come from Rs1's OURNBR, so after trimming they differ only when the
        ' RsAuto branch put a different company number in Text11; the message says the master
        ' database's number will be used.
        If Trim(Text11.Text) <> Trim(OON) Then MsgBox("請注意 ! 此工廠此原廠編號所對應的公司編號是 " & OON & " 與總資料庫所對應的公司編號 " & Trim(Text11.Text) & " 不一樣 !! 系統將以總資料庫的公司編號為準 !!")
        Text10.Focus()
    End Sub
End Class
