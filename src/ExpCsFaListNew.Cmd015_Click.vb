' Sets a factory's currency and volume unit. Cmd015 first checks the chosen currency against the
' currency table. If the factory has no items, it saves the settings straight into the factory
' record; otherwise it compares them with the factory's existing items. The scan result is kept in
' the shared DlrSet, MeaSet, OldMfaDlr, OldMfaMea and MeaKind values, which decide which
' conversion options are shown and preselected, and Cmd016 then passes the chosen currency on to
' ExchangeMfaDlrMea. A unit code of "2" is read as CBM and any other code as CFT.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Private T1 As Integer
    ''' <summary>
    ''' Set to "Y" before the item scan and to "N" as soon as an item is found unset or differing
    ''' from the chosen currency or unit.
    ''' </summary>
    Private OldFaDlrExchange As String
    ''' <summary>
    ''' Unit label (CBM or CFT) of the factory's existing items, used in the option texts.
    ''' </summary>
    Private MeaKind As String
    ''' <summary>
    ''' Unit label for the unit the user chose in Text61.
    ''' </summary>
    Private MeaKind2 As String

    Private Sub Cmd015_Click(sender As Object, e As EventArgs) Handles Cmd015.Click
        ' With no currency chosen nothing is converted, and the form is reset instead.
        If Trim(Text60.Text) = "" Then
            MsgBox("未選幣別, 不會做任何轉換動作 !!!")
            FormReNew()
            Exit Sub
        End If
        ' The currency is sought on Rs100's DLR index for the first exact match. EOF means it was
        ' never set up, so the recordsets and this form are closed and EXPALL is shown again.
        Rs100.Requery()
        Rs100.Index = "DLR"
        Rs100.Seek(Text60.Text, ADODB.SeekEnum.adSeekFirstEQ)
        If Rs100.EOF Then
            MsgBox("你的多幣別設定中沒有 " & Text60.Text & " 這個幣別 ! 請先到主畫面 [系統] 中的 [多幣別...設定] 中去設定好再來做 !!! !!")
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If
        ' This rate feeds every option text below. DlrSet and MeaSet start at SAME and only the
        ' item scan changes them.
        MfaDlrRate = Rs100.Fields("RATE").Value
        DlrSet = "SAME"
        MeaSet = "SAME"
        If Trim(Text61.Text) = "2" Then
            MeaKind2 = "CBM"
        Else
            MeaKind2 = "CFT"
        End If
        ' With no items for this factory there is nothing to convert, so only the factory record
        ' in Rs12, found by MFA on the CODE index, is created or updated before the form is reset.
        If Rs1.RecordCount <= 0 Then
            Rs12.Requery()
            Rs12.Index = "CODE"
            Rs12.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs12.EOF Then
                ' For a new record every field first gets a default, "" for ADO type 202
                ' (variable-length Unicode string) and 0 otherwise, so no field stays null before
                ' the four known fields are set.
                Rs12.AddNew()
                For I As Integer = 0 To Rs12.Fields.Count - 1
                    If Rs12.Fields(I).Type = 202 Then
                        Rs12.Fields(I).Value = ""
                    Else
                        Rs12.Fields(I).Value = 0
                    End If
                Next
                Rs12.Fields("CODE").Value = MFA
                Rs12.Fields("CSTDLR").Value = Trim(Text60.Text)
                Rs12.Fields("CFTCBM").Value = Trim(Text61.Text)
                Rs12.Fields("SNME").Value = Trim(Text62.Text)
                Rs12.Update()
            Else
                ' For an existing record only null fields are defaulted. The short name is kept
                ' unless it is blank, while currency and unit are always overwritten.
                For I As Integer = 0 To Rs12.Fields.Count - 1
                    If IsDBNull(Rs12.Fields(I).Value) Then
                        If Rs12.Fields(I).Type = 202 Then
                            Rs12.Fields(I).Value = ""
                        Else
                            Rs12.Fields(I).Value = 0
                        End If
                        Rs12.Update()
                    End If
                Next
                If Trim(Rs12.Fields("SNME").Value) = "" Then
                    Rs12.Fields("SNME").Value = Trim(Text62.Text)
                End If
                Rs12.Fields("CSTDLR").Value = Trim(Text60.Text)
                Rs12.Fields("CFTCBM").Value = Trim(Text61.Text)
                Rs12.Update()
            End If
            Call FormReNew()
            Exit Sub
        End If
        ' GG1 counts the items checked, and at most 20 items in NBR order are compared.
        GG1 = 1
        OldFaDlrExchange = "Y"
        Rs1.Requery()
        Rs1.Index = "NBR"
        Rs1.MoveFirst()
        Do While Not Rs1.EOF
            ' Null item fields are defaulted the same way, so the Trim and zero comparisons below
            ' never meet a null.
            For I As Integer = 0 To Rs1.Fields.Count - 1
                If IsDBNull(Rs1.Fields(I).Value) Then
                    If Rs1.Fields(I).Type = 202 Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If
                End If
                Rs1.Update()
            Next
            If GG1 <= 20 Then
                ' An item with no currency, a zero HQRAT or no unit counts as unset ("N").
                ' OldMfaDlr then keeps whatever it held before; OldMfaMea is read from the item.
                If Trim(Rs1.Fields("CSTDLR").Value) = "" Or Rs1.Fields("HQRAT").Value = 0 Or Trim(Rs1.Fields("CFTCBM").Value) = "" Then
                    OldFaDlrExchange = "N"
                    DlrSet = "N"
                    MeaSet = "N"
                    OldMfaDlr = OldMfaDlr
                    OldMfaMea = Trim(Rs1.Fields("CFTCBM").Value)
                    If Trim(OldMfaMea) = "2" Then
                        MeaKind = "CBM"
                    Else
                        MeaKind = "CFT"
                    End If
                    GG1 = 21
                    Rs1.MoveLast()
                    Rs1.MoveNext()
                Else
                    ' Example: choosing USD with unit 2 (CBM) against an item holding NTD and 2
                    ' gives DlrSet NOTSAME and MeaSet SAME, and OldMfaDlr becomes NTD.
                    If (Trim(Rs1.Fields("CSTDLR").Value) <> Trim(Text60.Text) Or Trim(Rs1.Fields("CFTCBM").Value) <> Trim(Text61.Text)) Then
                        OldFaDlrExchange = "N"
                        If Trim(Rs1.Fields("CSTDLR").Value) <> Trim(Text60.Text) Then
                            DlrSet = "NOTSAME"
                        Else
                            DlrSet = "SAME"
                        End If
                        If Trim(Rs1.Fields("CFTCBM").Value) <> Trim(Text61.Text) Then
                            MeaSet = "NOTSAME"
                        Else
                            MeaSet = "SAME"
                        End If
                        OldMfaDlr = Trim(Rs1.Fields("CSTDLR").Value)
                        OldMfaMea = Trim(Rs1.Fields("CFTCBM").Value)
                        If Trim(OldMfaMea) = "2" Then
                            MeaKind = "CBM"
                        Else
                            MeaKind = "CFT"
                        End If
                        GG1 = 21
                        ' MoveLast followed by MoveNext forces EOF, ending the scan at the first
                        ' differing item.
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    Else
                        Rs1.MoveNext()
                        GG1 = GG1 + 1
                    End If
                End If
            Else
                ' When twenty items have all matched, DlrSet and MeaSet stay SAME and the earlier
                ' OldMfaMea decides MeaKind.
                OldMfaDlr = OldMfaDlr
                OldMfaMea = OldMfaMea
                If Trim(OldMfaMea) = "2" Then
                    MeaKind = "CBM"
                Else
                    MeaKind = "CFT"
                End If
                GG1 = 21
                Rs1.MoveLast()
                Rs1.MoveNext()
            End If
        Loop
        ' Sizes are multiplied by ScrRate and ScrRate2 so the layout scales with the screen.
        Call ControlHide()
        FrameItemType.Visible = True
        FrameItemType.Font = New System.Drawing.Font("細明體", FontRate * 12)
        FrameItemType.Top = ScrRate * 500
        FrameItemType.Left = ScrRate2 * 0
        FrameItemType.Height = ScrRate * 5000
        FrameItemType.Width = ScrRate2 * 9600
        FrameItemType.Text = "系統中已經有 " & MFA & " 這個工廠了,  請問您要以何種方式處理 !!"
        ' The nine options are stacked 500 units apart starting at 500, so OptItem3 sits at
        ' ScrRate*2000.
        For Dn As Integer = 0 To 8
            FrameItemType.Controls("OptItem" & Dn).Font = New System.Drawing.Font("細明體", FontRate * 10)
            FrameItemType.Controls("OptItem" & Dn).Top = ScrRate * 500 + ScrRate * Dn * 500
            FrameItemType.Controls("OptItem" & Dn).Left = ScrRate2 * 300
            FrameItemType.Controls("OptItem" & Dn).Height = ScrRate * 500
            FrameItemType.Controls("OptItem" & Dn).Width = ScrRate2 * 9600
        Next
        ' Each DlrSet and MeaSet pair shows its own options and preselects one. In the example
        ' above (NOTSAME, SAME), options 1 and 2 appear with option 2 checked.
        If DlrSet = "NOTSAME" And MeaSet = "NOTSAME" Then
            OptItem0.Visible = True
            OptItem0.Text = "1. 將工廠幣別從 " & OldMfaDlr & " 以 " & MfaDlrRate & " 換成 " & Text60.Text & ", 將 " & MeaKind & " 換算成 " & MeaKind2
            OptItem0.Checked = True
            OptItem1.Visible = True
            OptItem1.Text = "2. 將工廠幣別從 " & OldMfaDlr & " 以 " & MfaDlrRate & " 換成 " & Text60.Text & ", 材積不動, 只將種類改成 " & MeaKind2
        End If
        If DlrSet = "NOTSAME" And MeaSet = "SAME" Then
            OptItem0.Visible = True
            OptItem0.Text = "1. 將工廠幣別從 " & OldMfaDlr & " 以 " & MfaDlrRate & " 換成 " & Text60.Text & ", 將 " & MeaKind & " 換算成 " & MeaKind2
            OptItem1.Visible = True
            OptItem1.Text = "2. 將工廠幣別從 " & OldMfaDlr & " 以 " & MfaDlrRate & " 換成 " & Text60.Text & ", 材積不動, 只將種類改成 " & MeaKind2
            OptItem1.Checked = True
        End If
        If DlrSet = "SAME" And MeaSet = "SAME" Then
            OptItem8.Checked = True
        End If
        If DlrSet = "SAME" And MeaSet = "NOTSAME" Then
            OptItem2.Visible = True
            OptItem2.Text = "3. 此工廠幣別已經是 " & Text60.Text & ", 只要將 " & MeaKind & " 換算成 " & MeaKind2
            OptItem2.Checked = True
            OptItem3.Visible = True
            OptItem3.Text = "4. 此工廠幣別尚未設定, 將以 " & Text60.Text & " 及兌換率 " & MfaDlrRate & " 替換,  材積不動, 只將種類改成  " & MeaKind2
        End If
        ' Unset items show option 5, and option 6 appears only when the existing unit label
        ' differs from the chosen one.
        If DlrSet = "N" And MeaSet = "N" Then
            OptItem4.Visible = True
            OptItem4.Text = "5. 此工廠幣別尚未設定將以 " & Text60.Text & " 及兌換率 " & MfaDlrRate & " 替換, 材積不動, 只將種類改成  " & MeaKind2
            OptItem4.Checked = True
            If MeaKind <> MeaKind2 Then
                OptItem5.Visible = True
                OptItem5.Text = "6. 此工廠幣別尚未設定, 將以 " & Text60.Text & " 及兌換率 " & MfaDlrRate & " 替換,  將 " & MeaKind & " 換算成 " & MeaKind2
            End If
        End If
        If DlrSet = "N" And MeaSet = "SAME" Then
            OptItem4.Visible = True
            OptItem4.Text = "5. 此工廠幣別尚未設定將以 " & Text60.Text & " 及兌換率 " & MfaDlrRate & " 替換, 材積不動, 只將種類改成  " & MeaKind2
            OptItem4.Checked = True
            OptItem5.Visible = True
            OptItem5.Text = "6. 此工廠幣別尚未設定, 將以 " & Text60.Text & " 及兌換率 " & MfaDlrRate & " 替換,  將 " & MeaKind & " 換算成 " & MeaKind2
        End If
        If DlrSet = "N" And MeaSet = "NOTSAME" Then
            OptItem4.Visible = True
            OptItem4.Text = "5. 此工廠幣別尚未設定將以 " & Text60.Text & " 及兌換率 " & MfaDlrRate & " 替換, 材積不動, 只將種類改成  " & MeaKind2
            OptItem5.Visible = True
            OptItem5.Text = "6. 此工廠幣別尚未設定, 將以 " & Text60.Text & " 及兌換率 " & MfaDlrRate & " 替換,  將 " & MeaKind & " 換算成 " & MeaKind2
            OptItem5.Checked = True
        End If
        ' OptItem8, the do-nothing choice, is always shown, and its wording tells whether the
        ' settings already match.
        OptItem8.Visible = True
        If DlrSet = "SAME" And MeaSet = "SAME" Then
            OptItem8.Text = "此工廠的幣別和材積計算方式以前就設定好了 !!"
        Else
            OptItem8.Text = "都不要做 !! 以後再決定要如何設定 !!!"
        End If
        Cmd016.Font = New System.Drawing.Font("細明體", FontRate * 12)
        Cmd016.Visible = True
        Cmd016.Top = ScrRate * 100 + FrameItemType.Top + FrameItemType.Height
        Cmd016.Left = ScrRate2 * 0
        Cmd016.Height = ScrRate * 500
        Cmd016.Width = ScrRate2 * 9600
        ' In tutorial mode the pointer is moved onto Cmd016, 200 right and 10 down from its
        ' corner. The point is converted to screen coordinates and scaled to the 0 to 65535 range
        ' used by absolute mouse_event moves (32769 combines the move and absolute flags), so x
        ' 960 on a 1920-wide screen becomes about 32767.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            Cmd016.Text = "教學模式下請直接點此處繼續處理您選的項目 !!"
            Cmd016.Cursor = Cursors.Hand
            pt01 = New Drawing.Point(Cmd016.Left + 200, Cmd016.Top + 10)
            pts1 = PointToScreen(pt01)
            Screen1 = Screen.GetBounds(pts1)
            x1 = pts1.X * 65535 / Screen1.Width
            y1 = pts1.Y * 65535 / Screen1.Height
            Call mouse_event(32769, x1, y1, 0, 0)
            Timer1.Stop()
            Timer1.Enabled = False
            TimerClose = "Y"
        Else
            Cmd016.Text = "選好後請點此處繼續處理您選的項目 !!"
        End If
    End Sub

    Private Sub Cmd016_Click(sender As Object, e As EventArgs) Handles Cmd016.Click
        ' The currency text is stored untrimmed in MfaDlr before ExchangeMfaDlrMea is called.
        MfaDlr = Text60.Text
        Call ExchangeMfaDlrMea()
    End Sub

    Private Sub Text60_Click(sender As Object, e As EventArgs) Handles Text60.Click
        T1 = 0
    End Sub

    Private Sub Text60_KeyDown(sender As Object, e As KeyEventArgs) Handles Text62.KeyDown, Text61.KeyDown, Text60.KeyDown
    End Sub

End Class
