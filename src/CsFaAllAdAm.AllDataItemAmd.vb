' Loads the current row of the shared recordset RsAuto into the form's text boxes and lays the
' screen out for a record that already exists, with the prompt and action button worded by the
' mode in Para2 ("AM", "CK" or "DL"). Every field is read first, then one loop over ez from 0 to
' 16 sizes and places the labels and boxes by building control names from a prefix plus a number.
' That numbering of Text40 to Text452 and Label10 to Label114 is what ties each database column to
' its screen position. Vertical values are scaled by ScrRate, horizontal ones by ScrRate2, and
' lefts are offset from Me.Left. The method ends by focusing the first box.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects RsAuto to sit on the record to show and Para2 to hold the mode before the call; its
    ''' own statements only read from RsAuto and never write to it.
    ''' </summary>
    Public Sub AllDataItemAmd()
        Dim ez As Integer
        ' Both calls run before anything below is made visible, so every control this method shows
        ' is shown after them.
        Call ControlHide()
        Call CloseAutoSize()
        '----------------------- 插入功能 ------------
        LblExp0.Visible = True
        LblExp0.Top = 0
        LblExp0.Left = Me.Left + 1000
        ' Widths and lefts are multiplied by ScrRate2 and heights and tops by ScrRate, the split
        ' kept throughout this method.
        LblExp0.Width = ScrRate2 * 8000
        LblExp0.Height = ScrRate * 300
        ' A Para2 other than AM, CK or DL matches none of these three tests and leaves the label's
        ' text as it was.
        If Para2 = "AM" Then LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"
        If Para2 = "CK" Then LblExp0.Text = "這筆資料已經建檔, 查完後按 PAGEDOWN 鍵 !!"
        If Para2 = "DL" Then LblExp0.Text = "如確定要刪除這筆資料, 請按按 PAGEDOWN 鍵刪除 !! 不要請按 F4 鍵 !! "
        ' The button shares the prompt's top, so it sits on the same first row.
        Cmd20.Visible = True
        Cmd20.Top = LblExp0.Top
        Cmd20.Left = Me.Left + ScrRate2 * 6800
        Cmd20.Height = ScrRate * 300
        Cmd20.Width = ScrRate2 * 2500
        Cmd20.ForeColor = Color.Red
        Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        ' Only DL gets the delete caption; AM, CK and any other value fall to the Else and get the
        ' save caption.
        If Para2 = "DL" Then Cmd20.Text = "或點此按鈕刪除" Else Cmd20.Text = "或點此按鈕存檔"
        '----------------------- 原廠編號 ------------
        Text40.Text = Trim(RsAuto.Fields("NBR").Value)
        ' MNBR and ONBR receive the same trimmed number as the box, so both start equal to what
        ' was loaded; MON and OON get the same treatment from OURNBR below.
        MNBR = Trim(RsAuto.Fields("NBR").Value)
        ONBR = Trim(RsAuto.Fields("NBR").Value)
        ' MaxLength limits only what the user types; a longer stored value assigned above stays
        ' whole in the box.
        Text40.MaxLength = 22
        '----------------------- 公司編號 ------------
        Text41.Text = Trim(RsAuto.Fields("OURNBR").Value)
        Text41.MaxLength = 22
        MON = Trim(RsAuto.Fields("OURNBR").Value)
        OON = Trim(RsAuto.Fields("OURNBR").Value)
        '----------------------- 廠    牌 ------------
        If Not IsDBNull(RsAuto.Fields("BRAND").Value) Then
            Text42.Text = Trim(RsAuto.Fields("BRAND").Value)
        Else
            Text42.Text = ""
        End If
        Text42.MaxLength = 15
        '----------------------- 文字型式 ------------
        If Not IsDBNull(RsAuto.Fields("MODELA").Value) Then
            Text43.Text = Trim(RsAuto.Fields("MODELA").Value)
        Else
            Text43.Text = ""
        End If
        Text43.MaxLength = 15
        '----------------------- 數字型式 ------------
        If Not IsDBNull(RsAuto.Fields("MODELB").Value) Then
            Text44.Text = Trim(RsAuto.Fields("MODELB").Value)
        Else
            Text44.Text = ""
        End If
        Text44.MaxLength = 15
        '----------------------- 年    份 ------------
        If Not IsDBNull(RsAuto.Fields("YEA").Value) Then
            Text45.Text = Trim(RsAuto.Fields("YEA").Value)
        Else
            Text45.Text = ""
        End If
        Text45.MaxLength = 15
        '----------------------- 單    位 ------------
        If Not IsDBNull(RsAuto.Fields("UNIT").Value) Then
            Text46.Text = Trim(RsAuto.Fields("UNIT").Value)
        Else
            Text46.Text = ""
        End If
        Text46.MaxLength = 5
        '----------------------- 產品說明 ------------
        If Not IsDBNull(RsAuto.Fields("DES1").Value) Then
            Text47.Text = Trim(RsAuto.Fields("DES1").Value)
        Else
            Text47.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES2").Value) Then
            Text48.Text = Trim(RsAuto.Fields("DES2").Value)
        Else
            Text48.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES3").Value) Then
            Text49.Text = Trim(RsAuto.Fields("DES3").Value)
        Else
            Text49.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES4").Value) Then
            Text410.Text = Trim(RsAuto.Fields("DES4").Value)
        Else
            Text410.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES5").Value) Then
            Text411.Text = Trim(RsAuto.Fields("DES5").Value)
        Else
            Text411.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES6").Value) Then
            Text412.Text = Trim(RsAuto.Fields("DES6").Value)
        Else
            Text412.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES7").Value) Then
            Text413.Text = Trim(RsAuto.Fields("DES7").Value)
        Else
            Text413.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES8").Value) Then
            Text414.Text = Trim(RsAuto.Fields("DES8").Value)
        Else
            Text414.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES9").Value) Then
            Text415.Text = Trim(RsAuto.Fields("DES9").Value)
        Else
            Text415.Text = ""
        End If
        If Not IsDBNull(RsAuto.Fields("DES10").Value) Then
            Text416.Text = Trim(RsAuto.Fields("DES10").Value)
        Else
            Text416.Text = ""
        End If
        '----------------------- 超連結網址 ------------
        If Not IsDBNull(RsAuto.Fields("HPLINKADD").Value) Then
            Text460.Text = Trim(RsAuto.Fields("HPLINKADD").Value)
        Else
            Text460.Text = ""
        End If

        Text47.MaxLength = 30 : Text48.MaxLength = 30 : Text49.MaxLength = 30 : Text410.MaxLength = 30
        Text411.MaxLength = 30 : Text412.MaxLength = 30 : Text413.MaxLength = 30 : Text414.MaxLength = 30
        Text415.MaxLength = 30 : Text416.MaxLength = 30

        ' Combined with Multiline after the loop, the 200-character link gets a box three rows
        ' tall.
        Text460.MaxLength = 200

        '-------------------- 第一工廠 -----------------
        '----------------------- 代  碼 ------------
        If Not IsDBNull(RsAuto.Fields("FCTY1").Value) Then
            Text417.Text = Trim(RsAuto.Fields("FCTY1").Value)
        Else
            Text417.Text = ""
        End If
        Text417.MaxLength = 8
        '----------------------- 料 號 ------------
        If Not IsDBNull(RsAuto.Fields("FANBR").Value) Then
            Text418.Text = Trim(RsAuto.Fields("FANBR").Value)
        Else
            Text418.Text = ""
        End If
        Text418.MaxLength = 22
        '----------------------- 單    價 ------------
        If Not IsDBNull(RsAuto.Fields("COST1").Value) Then
            Text419.Text = Trim(RsAuto.Fields("COST1").Value)
        Else
            Text419.Text = 0
        End If
        '----------------------- 一箱裝 ------------
        If Not IsDBNull(RsAuto.Fields("AQNTY").Value) Then
            Text420.Text = Trim(RsAuto.Fields("AQNTY").Value)
        Else
            Text420.Text = 0
        End If
        '----------------------- 體    積 ------------
        If Not IsDBNull(RsAuto.Fields("APACK").Value) Then
            Text421.Text = Trim(RsAuto.Fields("APACK").Value)
        Else
            Text421.Text = 0
        End If
        '----------------------- 淨    重 ------------
        If Not IsDBNull(RsAuto.Fields("ANW").Value) Then
            Text422.Text = Trim(RsAuto.Fields("ANW").Value)
        Else
            Text422.Text = 0
        End If
        '----------------------- 毛    重 ------------
        If Not IsDBNull(RsAuto.Fields("AGW").Value) Then
            Text423.Text = Trim(RsAuto.Fields("AGW").Value)
        Else
            Text423.Text = 0
        End If

        '-------------------- 第二工廠 -----------------
        '----------------------- 代  碼 ------------
        If Not IsDBNull(RsAuto.Fields("FCTY2").Value) Then
            Text424.Text = Trim(RsAuto.Fields("FCTY2").Value)
        Else
            Text424.Text = ""
        End If
        Text424.MaxLength = 8
        '----------------------- 料 號 ------------
        If Not IsDBNull(RsAuto.Fields("FBNBR").Value) Then
            Text425.Text = Trim(RsAuto.Fields("FBNBR").Value)
        Else
            Text425.Text = ""
        End If
        Text425.MaxLength = 22
        '----------------------- 單    價 ------------
        If Not IsDBNull(RsAuto.Fields("COST2").Value) Then
            Text426.Text = Trim(RsAuto.Fields("COST2").Value)
        Else
            Text426.Text = 0
        End If
        '----------------------- 一箱裝 ------------
        If Not IsDBNull(RsAuto.Fields("BQNTY").Value) Then
            Text427.Text = Trim(RsAuto.Fields("BQNTY").Value)
        Else
            Text427.Text = 0
        End If
        '----------------------- 體    積 ------------
        If Not IsDBNull(RsAuto.Fields("BPACK").Value) Then
            Text428.Text = Trim(RsAuto.Fields("BPACK").Value)
        Else
            Text428.Text = 0
        End If
        '----------------------- 淨    重 ------------
        If Not IsDBNull(RsAuto.Fields("BNW").Value) Then
            Text429.Text = Trim(RsAuto.Fields("BNW").Value)
        Else
            Text429.Text = 0
        End If
        '----------------------- 毛    重 ------------
        If Not IsDBNull(RsAuto.Fields("BGW").Value) Then
            Text430.Text = Trim(RsAuto.Fields("BGW").Value)
        Else
            Text430.Text = 0
        End If

        '-------------------- 第三工廠 -----------------
        '----------------------- 代  碼 ------------
        If Not IsDBNull(RsAuto.Fields("FCTY3").Value) Then
            Text431.Text = Trim(RsAuto.Fields("FCTY3").Value)
        Else
            Text431.Text = ""
        End If
        Text431.MaxLength = 8
        '----------------------- 料 號 ------------
        If Not IsDBNull(RsAuto.Fields("FCNBR").Value) Then
            Text432.Text = Trim(RsAuto.Fields("FCNBR").Value)
        Else
            Text432.Text = ""
        End If
        Text432.MaxLength = 22
        '----------------------- 單    價 ------------
        If Not IsDBNull(RsAuto.Fields("COST3").Value) Then
            Text433.Text = Trim(RsAuto.Fields("COST3").Value)
        Else
            Text433.Text = 0
        End If
        '----------------------- 一箱裝 ------------
        If Not IsDBNull(RsAuto.Fields("CQNTY").Value) Then
            Text434.Text = Trim(RsAuto.Fields("CQNTY").Value)
        Else
            Text434.Text = 0
        End If
        '----------------------- 體    積 ------------
        If Not IsDBNull(RsAuto.Fields("CPACK").Value) Then
            Text435.Text = Trim(RsAuto.Fields("CPACK").Value)
        Else
            Text435.Text = 0
        End If
        '----------------------- 淨    重 ------------
        If Not IsDBNull(RsAuto.Fields("CNW").Value) Then
            Text436.Text = Trim(RsAuto.Fields("CNW").Value)
        Else
            Text436.Text = 0
        End If
        '----------------------- 毛    重 ------------
        If Not IsDBNull(RsAuto.Fields("CGW").Value) Then
            Text437.Text = Trim(RsAuto.Fields("CGW").Value)
        Else
            Text437.Text = 0
        End If

        '-------------------- 第四工廠 -----------------
        '----------------------- 代  碼 ------------
        If Not IsDBNull(RsAuto.Fields("FCTY4").Value) Then
            Text438.Text = Trim(RsAuto.Fields("FCTY4").Value)
        Else
            Text438.Text = ""
        End If
        Text438.MaxLength = 8
        '----------------------- 料 號 ------------
        If Not IsDBNull(RsAuto.Fields("FDNBR").Value) Then
            Text439.Text = Trim(RsAuto.Fields("FDNBR").Value)
        Else
            Text439.Text = ""
        End If
        Text439.MaxLength = 22
        '----------------------- 單    價 ------------
        If Not IsDBNull(RsAuto.Fields("COST4").Value) Then
            Text440.Text = Trim(RsAuto.Fields("COST4").Value)
        Else
            Text440.Text = 0
        End If
        '----------------------- 一箱裝 ------------
        If Not IsDBNull(RsAuto.Fields("DQNTY").Value) Then
            Text441.Text = Trim(RsAuto.Fields("DQNTY").Value)
        Else
            Text441.Text = 0
        End If
        '----------------------- 體    積 ------------
        If Not IsDBNull(RsAuto.Fields("DPACK").Value) Then
            Text442.Text = Trim(RsAuto.Fields("DPACK").Value)
        Else
            Text442.Text = 0
        End If
        '----------------------- 淨    重 ------------
        If Not IsDBNull(RsAuto.Fields("DNW").Value) Then
            Text443.Text = Trim(RsAuto.Fields("DNW").Value)
        Else
            Text443.Text = 0
        End If
        '----------------------- 毛    重 ------------
        If Not IsDBNull(RsAuto.Fields("DGW").Value) Then
            Text444.Text = Trim(RsAuto.Fields("DGW").Value)
        Else
            Text444.Text = 0
        End If

        '-------------------- 第五工廠 -----------------
        '----------------------- 代  碼 ------------
        If Not IsDBNull(RsAuto.Fields("FCTY5").Value) Then
            Text445.Text = Trim(RsAuto.Fields("FCTY5").Value)
        Else
            Text445.Text = ""
        End If
        Text445.MaxLength = 8
        '----------------------- 料 號 ------------
        If Not IsDBNull(RsAuto.Fields("FENBR").Value) Then
            Text446.Text = Trim(RsAuto.Fields("FENBR").Value)
        Else
            Text446.Text = ""
        End If
        Text446.MaxLength = 22
        '----------------------- 單    價 ------------
        If Not IsDBNull(RsAuto.Fields("COST5").Value) Then
            Text447.Text = Trim(RsAuto.Fields("COST5").Value)
        Else
            Text447.Text = 0
        End If
        '----------------------- 一箱裝 ------------
        If Not IsDBNull(RsAuto.Fields("EQNTY").Value) Then
            Text448.Text = Trim(RsAuto.Fields("EQNTY").Value)
        Else
            Text448.Text = 0
        End If
        '----------------------- 體    積 ------------
        If Not IsDBNull(RsAuto.Fields("EPACK").Value) Then
            Text449.Text = Trim(RsAuto.Fields("EPACK").Value)
        Else
            Text449.Text = 0
        End If
        '----------------------- 淨    重 ------------
        If Not IsDBNull(RsAuto.Fields("ENW").Value) Then
            Text450.Text = Trim(RsAuto.Fields("ENW").Value)
        Else
            Text450.Text = 0
        End If
        '----------------------- 毛    重 ------------
        If Not IsDBNull(RsAuto.Fields("EGW").Value) Then
            Text451.Text = Trim(RsAuto.Fields("EGW").Value)
        Else
            Text451.Text = 0
        End If
        '----------------------- 建議售價 ------------
        If Not IsDBNull(RsAuto.Fields("MEA").Value) Then
            Text452.Text = Trim(RsAuto.Fields("MEA").Value)
        Else
            Text452.Text = 0
        End If
        ' Captions go by number so that Label10 to Label16 head the left-column rows, Label17 the
        ' description column and Label18 to Label114 the factory grid, matching the index the loop
        ' uses.
        Label10.Text = "原廠編號"
        Label11.Text = "公司編號"
        Label12.Text = "廠    牌"
        Label13.Text = "文字型式"
        Label14.Text = "數字型式"
        Label15.Text = "年    份"
        Label16.Text = "單    位"
        Label17.Text = "品    名"
        Label18.Text = "工廠代碼"
        Label19.Text = "產品編號"
        Label110.Text = "成本 NT$"
        Label111.Text = "一箱裝"
        Label112.Text = "材 積"
        Label113.Text = "淨 重"
        Label114.Text = "毛 重"
        Label148.Text = "---------- 五 家 工 廠 資 訊 ----------"
        Label149.Text = "---------- 產 品 基 本 資 料 ----------"
        ' One pass per index 0 to 16, the count of Text40 to Text416. Names are built by
        ' concatenation, and since & binds looser than +, "Text4" & ez + 17 means "Text4" & (ez +
        ' 17), so ez = 3 reaches Text420.
        For ez = 0 To 16
            ' Both section headings get the same position on every pass: Label149 at the top above
            ' the record fields, Label148 at 4000 just above the factory header row at 4500.
            Label149.Visible = True
            Label149.Top = ScrRate * 200
            Label149.Left = Me.Left + ScrRate2 * 3500
            Label149.Height = ScrRate * 400
            Label149.Width = ScrRate2 * 4000
            Label148.Visible = True
            Label148.Top = ScrRate * 4000
            Label148.Left = Me.Left + ScrRate2 * 3500
            Label148.Height = ScrRate * 400
            Label148.Width = ScrRate2 * 4000
            ' Every box from Text40 to Text416 is shown; in CK mode each is also enabled, and no
            ' other mode changes Enabled here.
            Controls("Text4" & ez).Visible = True
            If Para2 = "CK" Then Controls("Text4" & ez).Enabled = True
            If ez > 16 Then GoTo ExitFori
            ' Labels exist only for ez 0 to 14 (Label10 to Label114); ez 15 and 16 have
            ' description boxes but no label, so no Label115 or Label116 is looked up.
            If ez <= 14 Then Controls("Label1" & ez).Visible = True
            Controls("Text4" & ez).Visible = True '--- 精靈模式時, 將所有傳入資料先顯示
            '------------------------------- 原   廠  資  料 -------------------------------
            If ez >= 8 And ez <= 14 Then
                Controls("Label1" & ez).Visible = True
                Controls("Label1" & ez).Top = ScrRate * 4500
                Controls("Label1" & ez).Height = ScrRate * 300
                Label18.Left = Me.Left + ScrRate2 * 200
                Label18.Width = ScrRate2 * 1000
                Label19.Left = Me.Left + ScrRate2 * 1200
                Label19.Width = ScrRate2 * 2500
                Label110.Left = Me.Left + ScrRate2 * 3700
                Label110.Width = ScrRate2 * 1500
                If ez >= 11 Then
                    Controls("Label1" & ez).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 11) * 1000
                    Controls("Label1" & ez).Width = ScrRate2 * 1000
                End If
            End If
            ' Indexes 0 to 6 do two jobs: they place row ez of the left column and column ez in
            ' all five factory rows.
            If ez <= 6 Then
                Controls("Label1" & ez).Visible = True
                ' Row top is 700 + ez × 300, so at ScrRate 1 ez = 0 sits at 700 and ez = 6 at
                ' 2500, with each label beside its box on the same top.
                Controls("Label1" & ez).Top = ScrRate * 700 + ScrRate * ez * 300
                Controls("Label1" & ez).Height = ScrRate * 300
                Controls("Label1" & ez).Left = Me.Left + 0
                Controls("Label1" & ez).Width = ScrRate2 * 800
                Controls("Text4" & ez).Top = ScrRate * 700 + ScrRate * ez * 300
                Controls("Text4" & ez).Height = ScrRate * 300
                ' The box starts at 810 and is 3990 wide, ending at 4800, where Label17 of the
                ' right column begins.
                Controls("Text4" & ez).Left = Me.Left + ScrRate2 * 810
                Controls("Text4" & ez).Width = ScrRate2 * 3990
                ' ez + 17 is factory one's field ez on the row at 4800: ez = 0 is the code at 200,
                ' 1 the part number at 1200, 2 the cost at 3700, and 3 to 6 the four measures at
                ' 5200 + (ez − 3) × 1000, so ez = 6 puts gross weight at 8200.
                Controls("Text4" & ez + 17).Visible = True
                If Para2 = "CK" Then Controls("Text4" & ez + 17).Enabled = True
                Controls("Text4" & ez + 17).Top = ScrRate * 4800
                Controls("Text4" & ez + 17).Height = ScrRate * 300
                If ez = 0 Then Controls("Text4" & ez + 17).Width = ScrRate2 * 1000
                If ez = 0 Then Controls("Text4" & ez + 17).Left = Me.Left + ScrRate2 * 200
                If ez = 1 Then Controls("Text4" & ez + 17).Width = ScrRate2 * 2500
                If ez = 1 Then Controls("Text4" & ez + 17).Left = Me.Left + ScrRate2 * 1200
                If ez = 2 Then Controls("Text4" & ez + 17).Width = ScrRate2 * 1500
                If ez = 2 Then Controls("Text4" & ez + 17).Left = Me.Left + ScrRate2 * 3700
                If ez >= 3 Then Controls("Text4" & ez + 17).Width = ScrRate2 * 1000
                If ez >= 3 Then Controls("Text4" & ez + 17).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 3) * 1000
                ' The same column rules repeat for factories two to five with offsets 24, 31, 38
                ' and 45 and rows at 5100, 5400, 5700 and 6000; a change to a column's position
                ' has to be made in all five blocks and in the header labels above.
                Controls("Text4" & ez + 24).Visible = True
                If Para2 = "CK" Then Controls("Text4" & ez + 24).Enabled = True
                Controls("Text4" & ez + 24).Top = ScrRate * 5100
                Controls("Text4" & ez + 24).Height = ScrRate * 300
                If ez = 0 Then Controls("Text4" & ez + 24).Width = ScrRate2 * 1000
                If ez = 0 Then Controls("Text4" & ez + 24).Left = Me.Left + ScrRate2 * 200
                If ez = 1 Then Controls("Text4" & ez + 24).Width = ScrRate2 * 2500
                If ez = 1 Then Controls("Text4" & ez + 24).Left = Me.Left + ScrRate2 * 1200
                If ez = 2 Then Controls("Text4" & ez + 24).Width = ScrRate2 * 1500
                If ez = 2 Then Controls("Text4" & ez + 24).Left = Me.Left + ScrRate2 * 3700
                If ez >= 3 Then Controls("Text4" & ez + 24).Width = ScrRate2 * 1000
                If ez >= 3 Then Controls("Text4" & ez + 24).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 3) * 1000
                Controls("Text4" & ez + 31).Visible = True
                If Para2 = "CK" Then Controls("Text4" & ez + 31).Enabled = True
                Controls("Text4" & ez + 31).Top = ScrRate * 5400
                Controls("Text4" & ez + 31).Height = ScrRate * 300
                If ez = 0 Then Controls("Text4" & ez + 31).Width = ScrRate2 * 1000
                If ez = 0 Then Controls("Text4" & ez + 31).Left = Me.Left + ScrRate2 * 200
                If ez = 1 Then Controls("Text4" & ez + 31).Width = ScrRate2 * 2500
                If ez = 1 Then Controls("Text4" & ez + 31).Left = Me.Left + ScrRate2 * 1200
                If ez = 2 Then Controls("Text4" & ez + 31).Width = ScrRate2 * 1500
                If ez = 2 Then Controls("Text4" & ez + 31).Left = Me.Left + ScrRate2 * 3700
                If ez >= 3 Then Controls("Text4" & ez + 31).Width = ScrRate2 * 1000
                If ez >= 3 Then Controls("Text4" & ez + 31).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 3) * 1000
                Controls("Text4" & ez + 38).Visible = True
                If Para2 = "CK" Then Controls("Text4" & ez + 38).Enabled = True
                Controls("Text4" & ez + 38).Top = ScrRate * 5700
                Controls("Text4" & ez + 38).Height = ScrRate * 300
                If ez = 0 Then Controls("Text4" & ez + 38).Width = ScrRate2 * 1000
                If ez = 0 Then Controls("Text4" & ez + 38).Left = Me.Left + ScrRate2 * 200
                If ez = 1 Then Controls("Text4" & ez + 38).Width = ScrRate2 * 2500
                If ez = 1 Then Controls("Text4" & ez + 38).Left = Me.Left + ScrRate2 * 1200
                If ez = 2 Then Controls("Text4" & ez + 38).Width = ScrRate2 * 1500
                If ez = 2 Then Controls("Text4" & ez + 38).Left = Me.Left + ScrRate2 * 3700
                If ez >= 3 Then Controls("Text4" & ez + 38).Width = ScrRate2 * 1000
                If ez >= 3 Then Controls("Text4" & ez + 38).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 3) * 1000
                Controls("Text4" & ez + 45).Visible = True
                If Para2 = "CK" Then Controls("Text4" & ez + 45).Enabled = True
                Controls("Text4" & ez + 45).Top = ScrRate * 6000
                Controls("Text4" & ez + 45).Height = ScrRate * 300
                If ez = 0 Then Controls("Text4" & ez + 45).Width = ScrRate2 * 1000
                If ez = 0 Then Controls("Text4" & ez + 45).Left = Me.Left + ScrRate2 * 200
                If ez = 1 Then Controls("Text4" & ez + 45).Width = ScrRate2 * 2500
                If ez = 1 Then Controls("Text4" & ez + 45).Left = Me.Left + ScrRate2 * 1200
                If ez = 2 Then Controls("Text4" & ez + 45).Width = ScrRate2 * 1500
                If ez = 2 Then Controls("Text4" & ez + 45).Left = Me.Left + ScrRate2 * 3700
                If ez >= 3 Then Controls("Text4" & ez + 45).Width = ScrRate2 * 1000
                If ez >= 3 Then Controls("Text4" & ez + 45).Left = Me.Left + ScrRate2 * 5200 + ScrRate2 * (ez - 3) * 1000
            End If

            ' Indexes 7 to 16 are the ten description boxes, stacked from 700 in steps of 300, so
            ' ez = 16 lands at 3400. This range and the ez <= 6 range never overlap, so each pass
            ' runs only one of the two blocks.
            If ez > 6 And ez <= 16 Then
                Label17.Top = ScrRate * 700
                Label17.Height = ScrRate * 300
                Label17.Width = ScrRate2 * 800
                Label17.Left = Me.Left + ScrRate2 * 4800
                Controls("Text4" & ez).Top = ScrRate * 700 + ScrRate * (ez - 7) * 300
                Controls("Text4" & ez).Height = ScrRate * 300
                ' Left 5610 sits just past Label17's right edge (4800 + 800), and the width 3990
                ' ends the column at 9600, the same width CmdPict spans.
                Controls("Text4" & ez).Left = Me.Left + ScrRate2 * 5610
                Controls("Text4" & ez).Width = ScrRate2 * 3990
            End If
ExitFori:
        Next ez
        Label160.Visible = True
        ' The link label hangs off Label16, the last left-column row, so at ScrRate 1 it starts at
        ' 2500 + 300 = 2800; moving Label16 moves this label and the box under it.
        Label160.Top = Label16.Top + Label16.Height
        Label160.Left = ScrRate2 * 0
        Label160.Height = Label16.Height
        Label160.Width = ScrRate2 * 1500
        Label160.Text = "超連結網址"
        Text460.Visible = True
        ' Text460 stacks under its label: top 3100 and height 900 at ScrRate 1, so it ends at
        ' 4000, where Label148 begins.
        Text460.Top = Label160.Top + Label160.Height
        Text460.Left = 0
        Text460.Height = ScrRate * 900
        Text460.Width = ScrRate2 * 4800
        ' Multiline lets a long link wrap across the three-row height instead of running on a
        ' single line.
        Text460.Multiline = True
        CmdPict.Visible = True
        CmdPict.Left = Me.Left + ScrRate2 * 0
        ' Top 6400 falls below the fifth factory row, which ends at 6000 + 300, and the 9600 width
        ' spans the whole layout out to the right edge of the description boxes.
        CmdPict.Top = ScrRate * 6400
        CmdPict.Width = ScrRate2 * 9600
        CmdPict.Height = ScrRate * 400
        CmdPict.Text = "要顯示圖片請點此按鈕 !!!! 圖片出現後再點一次圖片就可將圖片隱藏 !!"
        ' Focus goes to the first box, the one filled from NBR.
        Text40.Focus()
    End Sub
End Class
