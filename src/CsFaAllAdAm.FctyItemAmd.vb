' Loads an existing record from Rs1 into this form so it can be edited and then saved or deleted.
' After ControlHide runs, the method lays out 42 label and text-box rows in two columns of 21,
' each row with a companion box beside it, and sizes every text box from its character limit. It
' then copies Rs1's fields into the boxes, filling blank currency and volume-type fields with
' defaults from ExpTableStru. Before the copy, every null field in the current Rs1 record is
' overwritten with an empty string or zero and written back. When CaseType equals the literal
' tested below, the company number and description fields are replaced with values from RsAuto,
' and a warning appears if the company number then differs from the one kept in ExpTableStru.OON.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form
    Sub FctyItemAmd()

        ' ControlHide is called before any control is positioned, and everything below then
        ' switches on only the controls this screen uses.
        ControlHide()
        ' ChkToDes starts checked only when CaseType is "HKS". ChkToDbs always starts checked, and
        ' both captions further down are chosen from these states.
        If (CaseType = "HKS") Then
            ChkToDes.Checked = True
        Else
            ChkToDes.Checked = False
        End If
        ChkToDbs.Checked = True

        ' LblExp0 fills the top strip, ScrRate*300 high, so the field rows below start at
        ' ScrRate*300. Its text tells the user the record already exists and is saved with
        ' PAGEDOWN.
        LblExp0.Visible = True
        LblExp0.Top = 0
        LblExp0.Left = Me.Left + ScrRate2 * 0
        LblExp0.Width = ScrRate2 * 8000
        LblExp0.Height = ScrRate * 300
        LblExp0.Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !!"

        ' Cmd20 sits in the same top strip at the right as the clickable alternative to PAGEDOWN.
        ' Its caption offers deleting when Para2 is "DL" and saving otherwise.
        Cmd20.Visible = True
        Cmd20.Top = LblExp0.Top
        Cmd20.Left = Me.Left + ScrRate2 * 6800
        Cmd20.Height = (ScrRate * 300)
        Cmd20.Width = ScrRate2 * 2500

        Cmd20.ForeColor = Color.Red
        Cmd20.Font = New Font("細明體", CSng(FontRate * 9), FontStyle.Bold)
        If Para2 = "DL" Then
            Cmd20.Text = "或點此按鈕刪除"
        Else
            Cmd20.Text = "或點此按鈕存檔"
        End If

        Dim I As Integer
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
        Label118.Text = "單    價"
        Label119.Text = "一箱數量"
        ' When ExpTableStru.MfaMea is "2", the carton volume is labelled in CBM; any other value
        ' labels it in CFT. The same setting is the fallback value for Text135 below.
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

        ' MaxLength limits only what the user types. Text assigned later from Rs1 or RsAuto is not
        ' cut to these lengths.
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
        Text117.MaxLength = 5
        Text118.MaxLength = 10
        Text119.MaxLength = 5
        Text120.MaxLength = 6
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
        Text136.MaxLength = 30
        Text137.MaxLength = 30
        Text138.MaxLength = 30
        Text139.MaxLength = 30
        Text140.MaxLength = 30
        Text141.MaxLength = 30
        Text142.MaxLength = 30

        ' The widths here must match the MaxLength values set above; the box is 120 units per
        ' character. For example, 22 characters gives ScrRate2 * 2640.
        For I = 0 To 41
            ' MaxLen is not declared in this method, so an index matching none of these tests
            ' would keep the previous index's width. Every index from 0 to 41 is covered, so each
            ' row gets its own value.
            If I = 0 Or I = 1 Or I = 2 Or I = 33 Then
                MaxLen = 22
            End If
            If I = 3 Or I = 4 Or I = 5 Or I = 6 Then
                MaxLen = 15
            End If
            If I >= 7 And I <= 16 Then
                MaxLen = 30
            End If
            If I = 17 Or I = 19 Then
                MaxLen = 5
            End If
            If I = 18 Or I = 26 Or I = 27 Or I = 29 Or I = 30 Or I = 32 Then
                MaxLen = 10
            End If
            If I = 25 Or I = 28 Or I = 31 Or I = 34 Then
                MaxLen = 3
            End If
            If I = 20 Or I = 21 Or I = 22 Then
                MaxLen = 6
            End If
            If I = 23 Or I = 24 Then
                MaxLen = 8
            End If
            If I = 35 Then
                MaxLen = 1
            End If
            If I >= 36 And I <= 42 Then
                MaxLen = 30
            End If

            ' Names are built by concatenation: I = 0 gives "Label10" and "Text10", and I = 10
            ' gives "Label110" and "Text110". The companion box is "Text1" & (I + 43), so I = 0
            ' pairs with Text143 and I = 41 with Text184. Indexes 0 to 20 form the left column,
            ' one row every ScrRate*290.
            If I < 21 Then
                Me.Controls("Label1" & CStr(I)).Visible = True
                Me.Controls("Label1" & CStr(I)).Height = ScrRate * 290
                Me.Controls("Label1" & CStr(I)).Left = ScrRate2 * 50
                Me.Controls("Label1" & CStr(I)).Top = ScrRate * 300 + ScrRate * I * 290
                Me.Controls("Label1" & CStr(I)).Width = ScrRate2 * 850

                Me.Controls("Text1" & CStr(I)).Visible = True
                Me.Controls("Text1" & CStr(I)).Height = ScrRate * 290
                Me.Controls("Text1" & CStr(I)).Left = ScrRate2 * 910
                Me.Controls("Text1" & CStr(I)).Top = ScrRate * 300 + ScrRate * I * 290
                Me.Controls("Text1" & CStr(I)).Width = ScrRate2 * MaxLen * 120
                ' Every box is cleared here, so the record's values have to be copied in after
                ' this loop, not before it.
                Me.Controls("Text1" & CStr(I)).Text = ""

                Me.Controls("Text1" & CStr(I + 43)).Enabled = True
                Me.Controls("Text1" & CStr(I + 43)).Visible = True
                Me.Controls("Text1" & CStr(I + 43)).TabIndex = 0
                Me.Controls("Text1" & CStr(I + 43)).Height = (ScrRate * 290)
                Me.Controls("Text1" & CStr(I + 43)).Top = ScrRate * 300 + ScrRate * I * 290
                ' The companion box starts where its text box ends and stretches to ScrRate2*4800.
                ' For example, I = 3 has MaxLen 15, so Text13 is ScrRate2*1800 wide from
                ' ScrRate2*910. Text146 then starts at ScrRate2*2710 and is ScrRate2*2090 wide.
                Me.Controls("Text1" & CStr(I + 43)).Left = Me.Controls("Text1" & CStr(I)).Left + Me.Controls("Text1" & CStr(I)).Width
                Me.Controls("Text1" & CStr(I + 43)).Width = ScrRate2 * 4800 - Me.Controls("Text1" & CStr(I + 43)).Left
                Me.Controls("Text1" & CStr(I + 43)).Text = ""
            Else
                ' Indexes 21 to 41 form the right column. Subtracting 21 rows puts I = 21 at the
                ' same top as I = 0, and I = 41 in the same row as I = 20.
                Me.Controls("Label1" & CStr(I)).Visible = True
                Me.Controls("Label1" & CStr(I)).Height = ScrRate * 290
                Me.Controls("Label1" & CStr(I)).Left = ScrRate2 * 4850
                Me.Controls("Label1" & CStr(I)).Top = ScrRate * 300 + ScrRate * I * 290 - ScrRate * 21 * 290
                Me.Controls("Label1" & CStr(I)).Width = ScrRate2 * 850

                Me.Controls("Text1" & CStr(I)).Visible = True
                Me.Controls("Text1" & CStr(I)).Height = ScrRate * 290
                Me.Controls("Text1" & CStr(I)).Left = ScrRate2 * 5710
                Me.Controls("Text1" & CStr(I)).Top = ScrRate * 300 + ScrRate * I * 290 - ScrRate * 21 * 290
                Me.Controls("Text1" & CStr(I)).Width = ScrRate2 * MaxLen * 120
                Me.Controls("Text1" & CStr(I)).Text = ""

                Me.Controls("Text1" & CStr(I + 43)).Enabled = True
                ' Companion boxes in the right column are left disabled, so they show but cannot
                ' be edited. They stretch to ScrRate2*9600, the right edge of the layout.
                Me.Controls("Text1" & CStr(I + 43)).Enabled = False
                Me.Controls("Text1" & CStr(I + 43)).Visible = True
                Me.Controls("Text1" & CStr(I + 43)).TabIndex = 0
                Me.Controls("Text1" & CStr(I + 43)).Height = (ScrRate * 290)
                Me.Controls("Text1" & CStr(I + 43)).Top = ScrRate * 300 + ScrRate * I * 290 - ScrRate * 21 * 290
                Me.Controls("Text1" & CStr(I + 43)).Left = Me.Controls("Text1" & CStr(I)).Left + Me.Controls("Text1" & CStr(I)).Width
                Me.Controls("Text1" & CStr(I + 43)).Width = ScrRate2 * 9600 - Me.Controls("Text1" & CStr(I + 43)).Left
                Me.Controls("Text1" & CStr(I + 43)).Text = ""
            End If
        Next I
        ' Text140 shows the current record count. Text141 is shrunk to zero width, leaving the row
        ' under Text140 to Cmd119, which copies Text140's left edge and width. Cmd119's caption
        ' invites entering volume by length, width and height.
        Text140.Text = "目前已經有 " & Rs1.RecordCount & " 筆資料 !!"
        Text141.Width = 0
        Cmd119.Visible = True
        Cmd119.Top = Text140.Top + ScrRate * 300
        Cmd119.Left = Text140.Left
        Cmd119.Height = ScrRate * 300
        Cmd119.Width = Text140.Width
        Cmd119.BackColor = Color.LightBlue
        Cmd119.Text = "要以長寬高輸入材積者請點此按鈕"

        ' Each null field of Rs1's current record gets "" when its type code is 202 and 0
        ' otherwise. Update is called after each change, so the stored record is altered as soon
        ' as this screen opens, even if the user never saves. After this pass, the IsDBNull tests
        ' below serve only as fallbacks.
        For I = 0 To Rs1.Fields.Count - 1
            If IsDBNull(Rs1.Fields(I).Value) Then
                If Rs1.Fields(I).Type = 202 Then
                    Rs1.Fields(I).Value = ""
                Else
                    Rs1.Fields(I).Value = 0
                End If
                Rs1.Update()
            End If
        Next I
        ' NBR and OURNBR are read without a null test, relying on the pass above. ONBR, OON and
        ' MON keep the record's original numbers, and OON is compared with Text11 at the end of
        ' the method.
        Text10.Text = Rs1.Fields("NBR").Value
        ExpTableStru.ONBR = Rs1.Fields("NBR").Value
        Text11.Text = Rs1.Fields("OURNBR").Value
        ExpTableStru.OON = Rs1.Fields("OURNBR").Value
        ExpTableStru.MON = Rs1.Fields("OURNBR").Value
        If Not IsDBNull(Rs1.Fields("FCTYNBR").Value) Then
            Text12.Text = Rs1.Fields("FCTYNBR").Value
        Else
            Text12.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("BRAND").Value) Then
            Text13.Text = Rs1.Fields("BRAND").Value
        Else
            Text13.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("MODELA").Value) Then
            Text14.Text = Rs1.Fields("MODELA").Value
        Else
            Text14.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("MODELB").Value) Then
            Text15.Text = Rs1.Fields("MODELB").Value
        Else
            Text15.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("YEA").Value) Then
            Text16.Text = Rs1.Fields("YEA").Value
        Else
            Text16.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("DES1").Value) Then
            Text17.Text = Rs1.Fields("DES1").Value
        Else
            Text17.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("DES2").Value) Then
            Text18.Text = Rs1.Fields("DES2").Value
        Else
            Text18.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("DES3").Value) Then
            Text19.Text = Rs1.Fields("DES3").Value
        Else
            Text19.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("DES4").Value) Then
            Text110.Text = Rs1.Fields("DES4").Value
        Else
            Text110.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("DES5").Value) Then
            Text111.Text = Rs1.Fields("DES5").Value
        Else
            Text111.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("DES6").Value) Then
            Text112.Text = Rs1.Fields("DES6").Value
        Else
            Text112.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("DES7").Value) Then
            Text113.Text = Rs1.Fields("DES7").Value
        Else
            Text113.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("DES8").Value) Then
            Text114.Text = Rs1.Fields("DES8").Value
        Else
            Text114.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("DES9").Value) Then
            Text115.Text = Rs1.Fields("DES9").Value
        Else
            Text115.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("DES10").Value) Then
            Text116.Text = Rs1.Fields("DES10").Value
        Else
            Text116.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("UNIT").Value) Then
            Text117.Text = Rs1.Fields("UNIT").Value
        Else
            Text117.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("NOWPRC").Value) Then
            Text118.Text = Rs1.Fields("NOWPRC").Value
        Else
            Text118.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("QNTY").Value) Then
            Text119.Text = Rs1.Fields("QNTY").Value
        Else
            Text119.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("PACK").Value) Then
            Text120.Text = Rs1.Fields("PACK").Value
        Else
            Text120.Text = ""
        End If

        If Not IsDBNull(Rs1.Fields("NW").Value) Then
            Text121.Text = Rs1.Fields("NW").Value
        Else
            Text121.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("GW").Value) Then
            Text122.Text = Rs1.Fields("GW").Value
        Else
            Text122.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("MEA").Value) Then
            Text123.Text = Rs1.Fields("MEA").Value
        Else
            Text123.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("FCTY").Value) Then
            Text124.Text = Rs1.Fields("FCTY").Value
        Else
            Text124.Text = ""
        End If
        ' A currency code that is null or only spaces falls back to ExpTableStru.MfaDlr. For
        ' example, PCRY = "   " trims to "", so Text125 shows MfaDlr. HCRY, LCRY and CSTDLR follow
        ' the same rule.
        If Not IsDBNull(Rs1.Fields("PCRY").Value) And Not Trim(Rs1.Fields("PCRY").Value) = "" Then
            Text125.Text = Rs1.Fields("PCRY").Value
        Else
            Text125.Text = ExpTableStru.MfaDlr
        End If
        ' A date equal to #12/30/1899#, day zero of the OLE Automation date scale and what a date
        ' holding 0 reads as, is shown blank. HDTE and LDTE below are treated the same way.
        If Not IsDBNull(Rs1.Fields("PDTE")) And Rs1.Fields("PDTE").Value <> #12/30/1899# Then
            Text126.Text = Rs1.Fields("PDTE").Value
        Else
            Text126.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("HIPRC").Value) Then
            Text127.Text = Rs1.Fields("HIPRC").Value
        Else
            Text127.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("HCRY").Value) And Not Trim(Rs1.Fields("HCRY").Value) = "" Then
            Text128.Text = Rs1.Fields("HCRY").Value
        Else
            Text128.Text = ExpTableStru.MfaDlr
        End If
        If Not IsDBNull(Rs1.Fields("HDTE").Value) And Rs1.Fields("HDTE").Value <> #12/30/1899# Then
            Text129.Text = Rs1.Fields("HDTE").Value
        Else
            Text129.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("BSTPRC").Value) Then
            Text130.Text = Rs1.Fields("BSTPRC").Value
        Else
            Text130.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("LCRY").Value) And Not Trim(Rs1.Fields("LCRY").Value) = "" Then
            Text131.Text = Rs1.Fields("LCRY").Value
        Else
            Text131.Text = ExpTableStru.MfaDlr
        End If
        If Not IsDBNull(Rs1.Fields("LDTE").Value) And Rs1.Fields("LDTE").Value <> #12/30/1899# Then
            Text132.Text = Rs1.Fields("LDTE").Value
        Else
            Text132.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("SASONBR").Value) Then
            Text133.Text = Rs1.Fields("SASONBR").Value
        Else
            Text133.Text = ""
        End If
        If Not IsDBNull(Rs1.Fields("CSTDLR").Value) And Not Trim(Rs1.Fields("CSTDLR").Value) = "" Then
            Text134.Text = Rs1.Fields("CSTDLR").Value
        Else
            Text134.Text = ExpTableStru.MfaDlr
        End If
        ' A blank CFTCBM falls back to MfaMea, so Text135 holds the same code that chose the CBM
        ' or CFT label above.
        If Not IsDBNull(Rs1.Fields("CFTCBM").Value) And Not Trim(Rs1.Fields("CFTCBM").Value) = "" Then
            Text135.Text = Rs1.Fields("CFTCBM").Value
        Else
            Text135.Text = ExpTableStru.MfaMea
        End If

        ' The count text and Cmd119's placement and caption are set again after the fields are
        ' loaded.
        Text140.Text = "目前已經有 " & Rs1.RecordCount & " 筆資料 !! "
        Text141.Width = 0
        Cmd119.Visible = True
        Cmd119.Top = Text140.Top + ScrRate * 300
        Cmd119.Left = Text140.Left
        Cmd119.Height = ScrRate * 300
        Cmd119.Width = Text140.Width
        Cmd119.BackColor = Color.LightBlue
        Cmd119.Text = "要以長寬高輸入材積者請點此按鈕"

        ' This lookup runs only when CaseType equals this literal. RsAuto is requeried, switched
        ' to its NBR index and searched for TxtNbr0.Text. On a match, the company number, brand,
        ' both models, year, ten description lines and unit are replaced. Factory number, prices,
        ' packing, weights, dates and currencies keep Rs1's values.
        If CaseType = "XXXXXXXXX" Then
            RsAuto.Requery()
            RsAuto.Index = "NBR"
            RsAuto.Seek(TxtNbr0.Text)
            If Not RsAuto.EOF Then
                ' RsAuto's OURNBR is assigned without a null test, unlike the fields that follow
                ' it.
                Text11.Text = RsAuto.Fields("OURNBR").Value
                If Not IsDBNull(RsAuto.Fields("BRAND").Value) Then
                    Text13.Text = RsAuto.Fields("BRAND").Value
                Else
                    Text13.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("MODELA").Value) Then
                    Text14.Text = RsAuto.Fields("MODELA").Value
                Else
                    Text14.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("MODELB").Value) Then
                    Text15.Text = RsAuto.Fields("MODELB").Value
                Else
                    Text15.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("YEA").Value) Then
                    Text16.Text = RsAuto.Fields("YEA").Value
                Else
                    Text16.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("DES1").Value) Then
                    Text17.Text = RsAuto.Fields("DES1").Value
                Else
                    Text17.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("DES2").Value) Then
                    Text18.Text = RsAuto.Fields("DES2").Value
                Else
                    Text18.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("DES3").Value) Then
                    Text19.Text = RsAuto.Fields("DES3").Value
                Else
                    Text19.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("DES4").Value) Then
                    Text110.Text = RsAuto.Fields("DES4").Value
                Else
                    Text110.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("DES5").Value) Then
                    Text111.Text = RsAuto.Fields("DES5").Value
                Else
                    Text111.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("DES6").Value) Then
                    Text112.Text = RsAuto.Fields("DES6").Value
                Else
                    Text112.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("DES7").Value) Then
                    Text113.Text = RsAuto.Fields("DES7").Value
                Else
                    Text113.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("DES8").Value) Then
                    Text114.Text = RsAuto.Fields("DES8").Value
                Else
                    Text114.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("DES9").Value) Then
                    Text115.Text = RsAuto.Fields("DES9").Value
                Else
                    Text115.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("DES10").Value) Then
                    Text116.Text = RsAuto.Fields("DES10").Value
                Else
                    Text116.Text = ""
                End If
                If Not IsDBNull(RsAuto.Fields("UNIT").Value) Then
                    Text117.Text = RsAuto.Fields("UNIT").Value
                Else
                    Text117.Text = ""
                End If
            End If
            ' The count text and Cmd119 are set once more at the end of the lookup branch.
            Text140.Text = "目前已經有 " & Rs1.RecordCount & " 筆資料 !!"
            Text141.Width = 0
            Cmd119.Visible = True
            Cmd119.Top = Text140.Top + ScrRate * 300
            Cmd119.Left = Text140.Left
            Cmd119.Height = ScrRate * 300
            Cmd119.Width = Text140.Width
            Cmd119.BackColor = Color.LightBlue
            Cmd119.Text = "要以長寬高輸入材積者請點此按鈕"
        End If

        ' ChkToDbs, ChkToDes and CmdPict share one row, ScrRate*300 below Text120, the last row of
        ' the left column. Each is ScrRate2*3200 wide and they sit side by side at offsets 0, 3200
        ' and 6400 from the form's Left.
        ChkToDbs.Visible = True
        ChkToDbs.Top = Text120.Top + ScrRate * 300
        ChkToDbs.Left = Me.Left + 0
        ChkToDbs.Height = (ScrRate * 300)
        ChkToDbs.Width = ScrRate2 * 3200
        ' Nothing in this method unchecks ChkToDbs after it is set at the start, so its caption
        ' here reads as integrating this record into the master database, unless an event changed
        ' it in between.
        If ChkToDbs.Checked Then
            ChkToDbs.Text = "此筆資料整合到總資料庫"
        Else
            ChkToDbs.Text = "此筆資料[不]整合到總資料庫"
        End If

        ChkToDes.Visible = True
        ChkToDes.Top = Text120.Top + ScrRate * 300
        ChkToDes.Left = Me.Left + ScrRate2 * 3200
        ChkToDes.Height = (ScrRate * 300)
        ChkToDes.Width = ScrRate2 * 3200
        ' The caption states whether the brand and description in each table will be replaced by
        ' this record, following the CaseType test at the start.
        If ChkToDes.Checked Then
            ChkToDes.Text = "各資料表廠牌品名  以此筆取代"
        Else
            ChkToDes.Text = "各資料表廠牌品名[不]以此筆取代"
        End If

        ' CmdPict's caption says one click shows the picture and a second click hides it. That
        ' toggling is handled outside this method.
        CmdPict.Visible = True
        CmdPict.Left = Me.Left + ScrRate2 * 6400
        CmdPict.Top = Text120.Top + ScrRate * 300
        CmdPict.Width = ScrRate2 * 3200
        CmdPict.Height = (ScrRate * 300)
        CmdPict.Text = "要顯示圖片請點此按鈕 !! 再點一次可將圖片隱藏 !!"

        ' Text11 and OON are both loaded from OURNBR, so they differ only when the RsAuto branch
        ' has replaced Text11. The message then tells the user the master database's company
        ' number will be used, and Text11 keeps that value.
        If Trim(Text11.Text) <> Trim(ExpTableStru.OON) Then
            MsgBox("請注意 ! 此工廠此原廠編號所對應的公司編號是 " & ExpTableStru.OON & " 與總資料庫所對應的公司編號 " & Trim(Text11.Text) & " 不一樣 !! 系統將以總資料庫的公司編號為準 !!")
        End If

        ' The cursor starts in the first field, the original factory number.
        Text10.Focus()

    End Sub
End Class
