' Applies a chosen currency and measurement unit to a factory's records. Cmd015 first finds the
' currency's rate in Rs100, then compares up to 20 existing Rs1 records with the chosen currency
' and unit. It stores the result in the shared values DlrSet, MeaSet, OldMfaDlr, OldMfaMea and
' MeaKind. Those values decide which option buttons appear and which one is preselected; Cmd016
' then passes the currency to ExchangeMfaDlrMea. When Rs1 has no records, the choice is written
' straight to the Rs12 record keyed by ExpTableStru.MFA and the form is reset, so Cmd015 must run
' before Cmd016.
Imports ADODB
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reset to 0 whenever Text60 is clicked.
    ''' </summary>
    Dim T1 As Integer
    ''' <summary>
    ''' Set to "Y" before the Rs1 scan and to "N" as soon as a scanned record is incomplete or
    ''' differs from the chosen currency or unit.
    ''' </summary>
    Dim OldFaDlrExchange As String
    ''' <summary>
    ''' Unit name of the existing records: "CBM" when their CFTCBM is "2", otherwise "CFT". It is
    ''' the source unit in the option texts.
    ''' </summary>
    Dim MeaKind As String
    ''' <summary>
    ''' Unit name chosen on this form, derived from Text61 by the same rule; it is the target unit
    ''' in the option texts.
    ''' </summary>
    Dim MeaKind2 As String
    Private Sub Cmd015_Click(sender As System.Object, e As System.EventArgs) Handles Cmd015.Click
        ' A blank or whitespace-only currency skips every lookup and only resets the form.
        If Trim(Text60.Text) <> "" Then
            ' Requery runs before Seek so the rate comes from the table's current contents. The
            ' DLR index makes Seek match on the currency code, and EOF afterwards means there was
            ' no exact match.
            Rs100.Requery()
            Rs100.Index = "DLR"
            Rs100.Seek(Text60.Text, SeekEnum.adSeekFirstEQ)
            If Rs100.EOF Then
                ' With an unknown currency there is no rate to convert with, so connections are
                ' closed and control returns to EXPALL.
                MsgBox("你的多幣別設定中沒有 " & Text60.Text & " 這個幣別 ! 請先到主畫面 [系統] 中的 [多幣別...設定] 中去設定好再來做 !!! !!")
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
                Return
            End If
            ExpTableStru.MfaDlrRate = Rs100.Fields("RATE").Value
            ' Both flags start as SAME and keep that value only if every scanned record already
            ' uses the chosen currency and unit.
            DlrSet = "SAME"
            MeaSet = "SAME"
            If Trim(Text61.Text) = "2" Then
                MeaKind2 = "CBM"
            Else
                MeaKind2 = "CFT"
            End If
            ' When records exist they are compared with the choice and the user decides how to
            ' convert them. With no records there is nothing to convert, so the else branch only
            ' stores the setting.
            If Rs1.RecordCount > 0 Then
                GG1 = 1
                OldFaDlrExchange = "Y"
                Rs1.Requery()
                Rs1.Index = "NBR"
                Rs1.MoveFirst()
                Dim X, Y As Integer
                ' GG1 counts the records checked, and at most 20 are compared. Every exit forces
                ' EOF with MoveLast followed by MoveNext, so the first differing record ends the
                ' scan and its values are kept.
                While Not Rs1.EOF                               '100/09/15
                    X = Rs1.Fields.Count - 1
                    ' Null fields are filled before the comparison so that Trim and the numeric
                    ' test below get real values: type 202 fields get an empty string and all
                    ' others get 0.
                    For Y = 0 To X
                        If IsDBNull(Rs1.Fields(Y).Value) Then
                            If Rs1.Fields(Y).Type = 202 Then
                                Rs1.Fields(Y).Value = ""
                            Else
                                Rs1.Fields(Y).Value = 0
                            End If
                        End If
                        Rs1.Update()
                    Next Y
                    If GG1 <= 20 Then
                        ' An empty currency, a zero rate or an empty unit marks the factory as not
                        ' yet set up, which gives the N state for both flags.
                        If (Trim(Rs1.Fields("CSTDLR").Value) = "") Or (Rs1.Fields("HQRAT").Value = 0) Or (Trim(Rs1.Fields("CFTCBM").Value) = "") Then
                            OldFaDlrExchange = "N"
                            DlrSet = "N"
                            MeaSet = "N"
                            OldMfaDlr = OldMfaDlr
                            OldMfaMea = Trim(Rs1.Fields("CFTCBM").Value)
                            ' This branch reads OldMfaMea from the record. MeaKind follows its
                            ' value, and an empty value gives CFT.
                            If Trim(OldMfaMea) = "2" Then
                                MeaKind = "CBM"
                            Else
                                MeaKind = "CFT"
                            End If
                            GG1 = 21
                            Rs1.MoveLast()
                            Rs1.MoveNext()
                        Else
                            ' Example: the choice is USD with Text61 "2". A record with CSTDLR
                            ' "NTD" and CFTCBM "1" sets DlrSet and MeaSet to NOTSAME, OldMfaDlr to
                            ' NTD and MeaKind to CFT, so option 1 offers conversion from NTD and
                            ' from CFT to CBM.
                            If (Trim(Rs1.Fields("CSTDLR").Value) <> Text60.Text) Or (Trim(Rs1.Fields("CFTCBM").Value) <> Text61.Text) Then
                                OldFaDlrExchange = "N"
                                If Trim(Rs1.Fields("CSTDLR").Value) <> Text60.Text Then
                                    DlrSet = "NOTSAME"
                                Else
                                    DlrSet = "SAME"
                                End If

                                If Trim(Rs1.Fields("CFTCBM").Value) <> Text61.Text Then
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
                                Rs1.MoveLast()      '離開此筆 !! 
                                Rs1.MoveNext()
                            Else
                                ' A matching record: advance and keep scanning.
                                Rs1.MoveNext()
                                GG1 = GG1 + 1
                            End If
                        End If
                    Else
                        ' Reached after 20 matching records; OldMfaMea keeps its earlier value.
                        OldMfaDlr = OldMfaDlr
                        OldMfaMea = OldMfaMea
                        If Trim(OldMfaMea) = "2" Then
                            MeaKind = "CBM"
                        Else
                            MeaKind = "CFT"
                        End If
                        GG1 = 21
                        Rs1.MoveLast()      '離開此筆 !! 
                        Rs1.MoveNext()
                    End If
                End While   '100/09/15

                ' ScrRate scales vertical sizes and ScrRate2 scales horizontal ones.
                ControlHide()
                FrameItemType.Visible = True                 '110/12/04
                FrameItemType.Font = New System.Drawing.Font("細明體", CSng(FontRate * 12))
                FrameItemType.Top = ScrRate * 500
                FrameItemType.Left = ScrRate2 * 0
                FrameItemType.Height = ScrRate * 5000
                FrameItemType.Width = ScrRate2 * 9600
                FrameItemType.Text = "系統中已經有 " & ExpTableStru.MFA & " 這個工廠了,  請問您要以何種方式處理 !!"
                ' OptItem0 to OptItem8 are stacked 500 units apart, starting at 500. With ScrRate
                ' 1, OptItem8 sits at 4500, inside the 5000-high frame.
                For dn As Integer = 0 To 8
                    FrameItemType.Controls("OptItem" & dn).Font = New System.Drawing.Font("細明體", CSng(FontRate * 10))
                    FrameItemType.Controls("OptItem" & dn).Top = ScrRate * 500 + (ScrRate * dn * 500)
                    FrameItemType.Controls("OptItem" & dn).Left = ScrRate2 * 300
                    FrameItemType.Controls("OptItem" & dn).Height = ScrRate * 500
                    FrameItemType.Controls("OptItem" & dn).Width = ScrRate2 * 9600
                Next                                     '110/12/06
                ' Each DlrSet/MeaSet pair shows its own options and preselects one of them.
                ' OptItem8, the do-nothing choice, is shown in every case.
                If DlrSet = "NOTSAME" And MeaSet = "NOTSAME" Then
                    OptItem0.Visible = True
                    OptItem0.Text = "1. 將工廠幣別從 " & OldMfaDlr & " 以 " & ExpTableStru.MfaDlrRate & " 換成 " & Text60.Text & ", 將 " & MeaKind & " 換算成 " & MeaKind2
                    OptItem0.Checked = True
                    OptItem1.Visible = True
                    OptItem1.Text = "2. 將工廠幣別從 " & OldMfaDlr & " 以 " & ExpTableStru.MfaDlrRate & " 換成 " & Text60.Text & ", 材積不動, 只將種類改成 " & MeaKind2
                End If
                If DlrSet = "NOTSAME" And MeaSet = "SAME" Then
                    OptItem0.Visible = True
                    OptItem0.Text = "1. 將工廠幣別從 " & OldMfaDlr & " 以 " & ExpTableStru.MfaDlrRate & " 換成 " & Text60.Text & ", 將 " & MeaKind & " 換算成 " & MeaKind2
                    OptItem1.Visible = True
                    OptItem1.Text = "2. 將工廠幣別從 " & OldMfaDlr & " 以 " & ExpTableStru.MfaDlrRate & " 換成 " & Text60.Text & ", 材積不動, 只將種類改成 " & MeaKind2
                    OptItem1.Checked = True
                End If
                ' SAME/SAME shows no conversion options, only OptItem8, and preselects it.
                If DlrSet = "SAME" And MeaSet = "SAME" Then OptItem8.Checked = True
                If DlrSet = "SAME" And MeaSet = "NOTSAME" Then
                    OptItem2.Visible = True
                    OptItem2.Text = "3. 此工廠幣別已經是 " & Text60.Text & ", 只要將 " & MeaKind & " 換算成 " & MeaKind2
                    OptItem2.Checked = True
                    OptItem3.Visible = True
                    OptItem3.Text = "4. 此工廠幣別尚未設定, 將以 " & Text60.Text & " 及兌換率 " & ExpTableStru.MfaDlrRate & " 替換,  材積不動, 只將種類改成  " & MeaKind2
                End If
                If DlrSet = "N" And MeaSet = "N" Then
                    OptItem4.Visible = True
                    OptItem4.Text = "5. 此工廠幣別尚未設定將以 " & Text60.Text & " 及兌換率 " & ExpTableStru.MfaDlrRate & " 替換, 材積不動, 只將種類改成  " & MeaKind2
                    OptItem4.Checked = True
                    ' OptItem5 converts the volume, so it is offered here only when the records'
                    ' unit differs from the chosen one.
                    If MeaKind <> MeaKind2 Then
                        OptItem5.Visible = True
                        OptItem5.Text = "6. 此工廠幣別尚未設定, 將以 " & Text60.Text & " 及兌換率 " & ExpTableStru.MfaDlrRate & " 替換,  將 " & MeaKind & " 換算成 " & MeaKind2
                    End If
                End If
                If DlrSet = "N" And MeaSet = "SAME" Then
                    OptItem4.Visible = True
                    OptItem4.Text = "5. 此工廠幣別尚未設定將以 " & Text60.Text & " 及兌換率 " & ExpTableStru.MfaDlrRate & " 替換, 材積不動, 只將種類改成  " & MeaKind2
                    OptItem4.Checked = True
                    OptItem5.Visible = True
                    OptItem5.Text = "6. 此工廠幣別尚未設定, 將以 " & Text60.Text & " 及兌換率 " & ExpTableStru.MfaDlrRate & " 替換,  將 " & MeaKind & " 換算成 " & MeaKind2
                End If
                If DlrSet = "N" And MeaSet = "NOTSAME" Then
                    OptItem4.Visible = True
                    OptItem4.Text = "5. 此工廠幣別尚未設定將以 " & Text60.Text & " 及兌換率 " & ExpTableStru.MfaDlrRate & " 替換, 材積不動, 只將種類改成  " & MeaKind2
                    OptItem5.Visible = True
                    OptItem5.Text = "6. 此工廠幣別尚未設定, 將以 " & Text60.Text & " 及兌換率 " & ExpTableStru.MfaDlrRate & " 替換,  將 " & MeaKind & " 換算成 " & MeaKind2
                    OptItem5.Checked = True
                End If
                OptItem8.Visible = True
                If DlrSet = "SAME" And MeaSet = "SAME" Then
                    OptItem8.Text = "此工廠的幣別和材積計算方式以前就設定好了 !!"
                Else
                    OptItem8.Text = "都不要做 !! 以後再決定要如何設定 !!!"
                End If
                Cmd016.Font = New System.Drawing.Font("細明體", CSng(FontRate * 12))
                Cmd016.Visible = True
                ' Places the button 100 units below the frame; with ScrRate 1 that is 500 + 5000 +
                ' 100 = 5600.
                Cmd016.Top = ScrRate * 100 + FrameItemType.Top + FrameItemType.Height   '110/11/06 110/12/06
                Cmd016.Left = ScrRate2 * 0
                Cmd016.Height = ScrRate * 500
                Cmd016.Width = ScrRate2 * 9600
                ' In tutorial mode the pointer is moved onto Cmd016 and Timer1 is stopped.
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    Cmd016.Text = "教學模式下請直接點此處繼續處理您選的項目 !!"
                    Cmd016.Cursor = System.Windows.Forms.Cursors.Hand
                    pt01 = New Point(Cmd016.Left + 200, Cmd016.Top + 10)
                    pts1 = Me.PointToScreen(pt01)
                    Screen1 = Screen.GetBounds(pts1)
                    ' Scales the screen point to a 0–65535 range across the screen bounds; an x of
                    ' 960 on a screen 1920 wide gives about 32767.
                    x1 = pts1.X * 65535 / Screen1.Width
                    y1 = pts1.Y * 65535 / Screen1.Height
                    mouse_event(32769, x1, y1, 0, 0)
                    Timer1.Stop()
                    Timer1.Enabled = False
                    TimerClose = "Y"
                Else
                    Cmd016.Text = "選好後請點此處繼續處理您選的項目 !!"
                End If
            Else                                                '100/02/11
                Rs12.Requery()
                Rs12.Index = "CODE"
                ' Looks up the factory's own record by its code.
                Rs12.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                If Rs12.EOF Then
                    ' New record: every field is preset so none is left null, then the code,
                    ' currency, unit and name are taken from the form.
                    Rs12.AddNew()
                    For x As Integer = 0 To Rs12.Fields.Count - 1
                        If Rs12.Fields(x).Type = 202 Then
                            Rs12.Fields(x).Value = ""
                        Else
                            Rs12.Fields(x).Value = 0
                        End If
                    Next x
                    Rs12.Fields("CODE").Value = ExpTableStru.MFA
                    Rs12.Fields("CSTDLR").Value = Trim(Text60.Text)
                    Rs12.Fields("CFTCBM").Value = Trim(Text61.Text)
                    Rs12.Fields("SNME").Value = Trim(Text62.Text)
                    Rs12.Update()
                Else
                    For x As Integer = 0 To Rs12.Fields.Count - 1
                        ' Existing record: only null fields are filled, by the same type 202 rule.
                        If IsDBNull(Rs12.Fields(x).Value) Then
                            If Rs12.Fields(x).Type = 202 Then
                                Rs12.Fields(x).Value = ""
                            Else
                                Rs12.Fields(x).Value = 0
                            End If
                            Rs12.Update()
                        End If
                    Next x
                    ' A stored name is kept and Text62 fills it only when blank, while the
                    ' currency and unit are always overwritten.
                    If Trim(Rs12.Fields("SNME").Value) = "" Then Rs12.Fields("SNME").Value = Trim(Text62.Text)
                    Rs12.Fields("CSTDLR").Value = Trim(Text60.Text)
                    Rs12.Fields("CFTCBM").Value = Trim(Text61.Text)
                    Rs12.Update()
                End If
                FormReNew()
            End If
        Else
            MsgBox("未選幣別, 不會做任何轉換動作 !!!")
            FormReNew()
        End If
    End Sub

    ''' <summary>
    ''' Cmd016 is made visible by Cmd015's existing-records path. It stores the chosen currency in
    ''' ExpTableStru.MfaDlr before ExchangeMfaDlrMea runs.
    ''' </summary>
    Private Sub Cmd016_Click(sender As System.Object, e As System.EventArgs) Handles Cmd016.Click
        ExpTableStru.MfaDlr = Text60.Text
        ExchangeMfaDlrMea()
    End Sub

    Private Sub Text60_Click(sender As System.Object, e As System.EventArgs) Handles Text60.Click
        T1 = 0
    End Sub


    Private Sub Text60_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text60.KeyDown, Text61.KeyDown, Text62.KeyDown
    End Sub


End Class
