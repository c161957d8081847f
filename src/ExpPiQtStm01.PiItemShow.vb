' Lays out and fills the item-entry screen of the form. PiItemShow captions forty label/text-box
' pairs, caps their input lengths and places them in two columns of twenty rows. Each left-column
' entry box gets a disabled hint box beside it. The shared flags CHK, NewAdd and FAMEA choose the
' branch: PNHAVE/ONHAVE new entries are cleared and filled from the current RsAuto record and
' ExpTableStru, NOHAVE seeds its first rows from Text20–Text22, and when NewAdd is not "Y" most
' typed values are kept. Sizes scale by ScrRate vertically and ScrRate2 horizontally, and NOHAVE
' mode adds two extra rows and moves focus to Text10.
Partial Public Class ExpPiQtStm
    Inherits Form

    ''' <summary>
    ''' Expects CHK, NewAdd, FAMEA and the ExpTableStru values to be set before it runs. On the
    ''' PNHAVE/ONHAVE new-entry path, RsAuto must be on a record, because its NBR, OURNBR, BRAND,
    ''' MODELA, MODELB, YEA, UNIT and DES1–DES10 columns are read from it.
    ''' </summary>
    Sub PiItemShow()
        Dim I As Integer
        ' Runs before any layout. Every control this routine uses is afterwards made visible
        ' explicitly, so controls not handled here keep whatever state this call leaves.
        ControlHide()
        ' The window title embeds the current PINO from ExpTableStru.
        Me.Text = "官票資料 " & ExpTableStru.PINO & " 添加, 修改, 刪項, 插項, 印表"
        ' Outer gate: CNHAVE and FNHAVE only receive the form size, captions and MaxLength
        ' settings below. Layout and data filling happen only in the PNHAVE/ONHAVE and NOHAVE
        ' branches.
        If CHK = "PNHAVE" Or CHK = "ONHAVE" Or CHK = "CNHAVE" Or CHK = "FNHAVE" Or CHK = "NOHAVE" Then
            ' ScrRate scales vertical design units (Top, Height) and ScrRate2 horizontal ones
            ' (Left, Width), so the form becomes ScrRate × 7200 high and ScrRate2 × 9600 wide.
            Me.Top = ScrRate * 0
            Me.Left = Me.Left + ScrRate2 * 0
            Me.Height = ScrRate * 7200
            Me.Width = ScrRate2 * 9600
            ' Captions match their text boxes by suffix: Label10–Label19 go with Text10–Text19 and
            ' Label110–Label139 with Text110–Text139. Label19 and Label18 are set out of order
            ' here, but each still captions its own box.
            Label10.Text = "原廠編號"
            Label11.Text = "公司編號"
            Label12.Text = "客戶編號"
            Label13.Text = "工廠編號"
            Label14.Text = "廠    牌"
            Label15.Text = "文字型式"
            Label16.Text = "數字型式"
            Label17.Text = "年    份"
            Label19.Text = "產品單位"
            Label18.Text = "訂購數量"
            Label110.Text = "利潤% 比"
            Label111.Text = "直接報價"
            Label112.Text = "工廠代碼"
            Label113.Text = "報價成本"
            Label114.Text = "採購成本"
            Label115.Text = "單位材積"
            Label116.Text = "一箱/PCS"
            ' FRTCAC "2" selects the CBM caption for the per-carton volume row; any other value,
            ' including empty, shows CFT.
            If ExpTableStru.FRTCAC = "2" Then
                Label117.Text = "一箱/CBM"
            Else
                Label117.Text = "一箱/CFT"
            End If
            ' These captions are padded to eight characters so all labels in a column read at the
            ' same width.
            Label118.Text = "一箱/NW "
            Label119.Text = "一箱/GW "
            Label120.Text = "下訂單用"
            ' The description prompt is spread across Label121–Label123 because each caption holds
            ' eight characters. It states 10 lines and 300 characters, which matches
            ' Text120–Text129 at MaxLength 30 each (10 × 30 = 300).
            Label121.Text = "品名: 共"
            Label122.Text = "10行 300"
            Label123.Text = "個位元. "
            ' Blank captions keep Label124–Label129 present but empty beside the remaining
            ' description boxes.
            Label124.Text = "        "
            Label125.Text = "        "
            Label126.Text = "        "
            Label127.Text = "        "
            Label128.Text = "        "
            Label129.Text = "        "

            ' ProSinMdl01.Para "ODAD" or "ODAM" switches the caption of the second description
            ' block; any other value uses the quotation caption.
            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                Label130.Text = "P/I 用品"
            Else
                Label130.Text = "報價單品"
            End If
            ' The rest of the second prompt continues across Label131–Label133 and again matches
            ' ten boxes of 30 characters.
            Label131.Text = "名: 共10"
            Label132.Text = "行 300個"
            Label133.Text = "位元.   "
            Label134.Text = "        "
            Label135.Text = "        "
            Label136.Text = "        "
            Label137.Text = "        "
            Label138.Text = "        "
            Label139.Text = "        "

            ' MaxLength limits what can be typed. The loops below use MaxLen only to size each
            ' box's width, so changing one does not change the other.
            Text10.MaxLength = 22
            Text11.MaxLength = 22
            Text12.MaxLength = 22
            Text13.MaxLength = 22
            Text14.MaxLength = 15
            Text15.MaxLength = 15
            Text16.MaxLength = 15
            Text17.MaxLength = 15
            Text19.MaxLength = 5
            Text18.MaxLength = 7
            Text110.MaxLength = 5
            Text111.MaxLength = 10
            Text112.MaxLength = 8
            Text113.MaxLength = 10
            Text114.MaxLength = 10
            Text115.MaxLength = 8
            Text116.MaxLength = 6
            Text117.MaxLength = 6
            Text118.MaxLength = 6
            Text119.MaxLength = 6
            Text120.MaxLength = 30
            Text121.MaxLength = 30
            Text122.MaxLength = 30
            Text123.MaxLength = 30
            Text124.MaxLength = 30
            Text125.MaxLength = 30
            Text126.MaxLength = 30
            Text127.MaxLength = 30
            Text128.MaxLength = 30
            Text129.MaxLength = 30
            Text130.MaxLength = 30
            Text131.MaxLength = 30
            Text132.MaxLength = 30
            Text133.MaxLength = 30
            Text134.MaxLength = 30
            Text135.MaxLength = 30
            Text136.MaxLength = 30
            Text137.MaxLength = 30
            Text138.MaxLength = 30
            Text139.MaxLength = 30

            ' On this path, NewAdd "Y" clears every box and refills it from RsAuto and
            ' ExpTableStru. Any other value redoes only the layout and keeps the current text.
            If CHK = "PNHAVE" Or CHK = "ONHAVE" Then
                If NewAdd = "Y" Then
                    ' Rows 0–19 form the left column and 20–39 the right. No clause matches I =
                    ' 12, so MaxLen keeps 10 from I = 11. Row 12 therefore gets width ScrRate2 ×
                    ' 1200 + 30 even though Text112.MaxLength is 8.
                    For I = 0 To 39
                        If I = 0 Or I = 1 Or I = 2 Or I = 3 Then MaxLen = 22
                        If I = 4 Or I = 5 Or I = 6 Or I = 7 Then MaxLen = 15
                        If I = 8 Then MaxLen = 7
                        If I = 9 Or I = 10 Then MaxLen = 5
                        If I = 11 Or I = 13 Or I = 14 Then MaxLen = 10
                        If I = 15 Then MaxLen = 8
                        If I = 16 Or I = 17 Or I = 18 Or I = 19 Then MaxLen = 6
                        If I >= 20 Then MaxLen = 30
                        ' Only left-column rows get a hint box; the right-column description boxes
                        ' have none.
                        If I < 20 Then
                            ' Concatenation builds the control names: I = 0 gives Label10 and
                            ' Text10, and I = 15 gives Label115 and Text115, matching the captions
                            ' set above.
                            Me.Controls("Label1" & I).Visible = True
                            Me.Controls("Label1" & I).Height = ScrRate * 290
                            Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 50
                            ' Rows are 290 units apart, starting at 100 before scaling. I = 0
                            ' gives 100 and I = 19 gives 100 + 5510 = 5610.
                            Me.Controls("Label1" & I).Top = ScrRate * (100 + I * 290)
                            Me.Controls("Label1" & I).Width = ScrRate2 * 850
                            Me.Controls("Text1" & I).Visible = True
                            Me.Controls("Text1" & I).Height = ScrRate * 290
                            Me.Controls("Text1" & I).Left = Me.Left + ScrRate2 * 910
                            Me.Controls("Text1" & I).Top = ScrRate * (100 + I * 290)
                            ' Width grows by 120 per allowed character, and the +30 margin is
                            ' added after scaling. For example, MaxLen 22 gives ScrRate2 × 2640 +
                            ' 30.
                            Me.Controls("Text1" & I).Width = ScrRate2 * MaxLen * 120 + 30
                            Me.Controls("Text1" & I).Text = ""
                            ' & binds looser than +, so "Text1" & I + 70 means "Text1" & (I + 70).
                            ' I = 0 names Text170 and I = 19 names Text189; these are disabled,
                            ' non-tab-stop hint boxes.
                            Me.Controls("Text1" & I + 70).Enabled = False
                            Me.Controls("Text1" & I + 70).Visible = True
                            Me.Controls("Text1" & I + 70).TabStop = False
                            Me.Controls("Text1" & I + 70).Height = ScrRate * 290
                            Me.Controls("Text1" & I + 70).Top = ScrRate * (100 + I * 290)
                            ' The hint box starts at the entry box's right edge, so the entry
                            ' box's Left and Width must be set first. It stretches to ScrRate2 ×
                            ' 4800, so it narrows as the entry box widens.
                            Me.Controls("Text1" & I + 70).Left = Me.Controls("Text1" & I).Left + Me.Controls("Text1" & I).Width
                            Me.Controls("Text1" & I + 70).Width = ScrRate2 * 4800 - Me.Controls("Text1" & I + 70).Left
                            Me.Controls("Text1" & I + 70).Text = ""
                        Else
                            Me.Controls("Label1" & I).Visible = True
                            Me.Controls("Label1" & I).Height = ScrRate * 290
                            Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 4850
                            ' Subtracting 5800 (20 rows × 290) moves rows 20–39 up to line up with
                            ' rows 0–19. I = 20 gives 100 and I = 39 gives 5610.
                            Me.Controls("Label1" & I).Top = ScrRate * (100 + I * 290 - 5800)
                            Me.Controls("Label1" & I).Width = ScrRate2 * 850
                            Me.Controls("Text1" & I).Visible = True
                            Me.Controls("Text1" & I).Height = ScrRate * 290
                            Me.Controls("Text1" & I).Left = Me.Left + ScrRate2 * 5710
                            Me.Controls("Text1" & I).Top = ScrRate * (100 + I * 290 - 5800)
                            ' Right-column boxes start at ScrRate2 × 5710 and use a +130 margin
                            ' instead of +30.
                            Me.Controls("Text1" & I).Width = ScrRate2 * MaxLen * 120 + 130
                            Me.Controls("Text1" & I).Text = ""
                        End If
                    Next
                    ' MPFT is written after the loop because the loop has just blanked Text110.
                    Text110.Text = ExpTableStru.MPFT

                    ' NBR and OURNBR are assigned straight from the record. The later columns go
                    ' through IsDBNull, so a null shows as empty text, and they are trimmed.
                    Text10.Text = RsAuto.Fields("NBR").Value     '--主檔工廠序號--
                    Text11.Text = RsAuto.Fields("OURNBR").Value  '--隊碼序號--

                    ' With FAMEA "Y", rows 2 and 3 take PIN and FNBR from ExpTableStru; otherwise
                    ' both stay empty.
                    If FAMEA = "Y" Then
                        Text12.Text = ExpTableStru.PIN
                        Text13.Text = ExpTableStru.FNBR
                    Else
                        Text12.Text = ""
                        Text13.Text = ""
                    End If

                    ' Each optional column follows the same pattern: trimmed value if present,
                    ' empty string if the database value is null.
                    If Not IsDBNull(RsAuto.Fields("BRAND").Value) Then
                        Text14.Text = Trim(RsAuto.Fields("BRAND").Value)
                    Else
                        Text14.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("MODELA").Value) Then
                        Text15.Text = Trim(RsAuto.Fields("MODELA").Value)
                    Else
                        Text15.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("MODELB").Value) Then
                        Text16.Text = Trim(RsAuto.Fields("MODELB").Value)
                    Else
                        Text16.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("YEA").Value) Then
                        Text17.Text = Trim(RsAuto.Fields("YEA").Value)
                    Else
                        Text17.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("UNIT").Value) Then
                        Text19.Text = Trim(RsAuto.Fields("UNIT").Value)
                    Else
                        Text19.Text = ""
                    End If

                    ' DES1–DES10 map in order onto Text120–Text129, the first description block.
                    If Not IsDBNull(RsAuto.Fields("DES1").Value) Then
                        Text120.Text = Trim(RsAuto.Fields("DES1").Value)
                    Else
                        Text120.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("DES2").Value) Then
                        Text121.Text = Trim(RsAuto.Fields("DES2").Value)
                    Else
                        Text121.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("DES3").Value) Then
                        Text122.Text = Trim(RsAuto.Fields("DES3").Value)
                    Else
                        Text122.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("DES4").Value) Then
                        Text123.Text = Trim(RsAuto.Fields("DES4").Value)
                    Else
                        Text123.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("DES5").Value) Then
                        Text124.Text = Trim(RsAuto.Fields("DES5").Value)
                    Else
                        Text124.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("DES6").Value) Then
                        Text125.Text = Trim(RsAuto.Fields("DES6").Value)
                    Else
                        Text125.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("DES7").Value) Then
                        Text126.Text = Trim(RsAuto.Fields("DES7").Value)
                    Else
                        Text126.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("DES8").Value) Then
                        Text127.Text = Trim(RsAuto.Fields("DES8").Value)
                    Else
                        Text127.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("DES9").Value) Then
                        Text128.Text = Trim(RsAuto.Fields("DES9").Value)
                    Else
                        Text128.Text = ""
                    End If

                    If Not IsDBNull(RsAuto.Fields("DES10").Value) Then
                        Text129.Text = Trim(RsAuto.Fields("DES10").Value)
                    Else
                        Text129.Text = ""
                    End If

                    ' With FAMEA "Y", MQUP through MGW fill Text111–Text119 and MDP1–MDP10 fill
                    ' Text130–Text139. Without it, those boxes stay blank from the loop, while
                    ' Text110 keeps MPFT and row 8 (Text18) is filled by neither source.
                    If FAMEA = "Y" Then
                        Text111.Text = ExpTableStru.MQUP
                        Text112.Text = ExpTableStru.MFA
                        Text113.Text = ExpTableStru.MPIC
                        Text114.Text = ExpTableStru.MC
                        Text115.Text = ExpTableStru.MMEA
                        Text116.Text = ExpTableStru.MPQ
                        Text117.Text = ExpTableStru.MCFT
                        Text118.Text = ExpTableStru.MNW
                        Text119.Text = ExpTableStru.MGW
                        Text130.Text = ExpTableStru.MDP1
                        Text131.Text = ExpTableStru.MDP2
                        Text132.Text = ExpTableStru.MDP3
                        Text133.Text = ExpTableStru.MDP4
                        Text134.Text = ExpTableStru.MDP5
                        Text135.Text = ExpTableStru.MDP6
                        Text136.Text = ExpTableStru.MDP7
                        Text137.Text = ExpTableStru.MDP8
                        Text138.Text = ExpTableStru.MDP9
                        Text139.Text = ExpTableStru.MDP10
                    End If

                Else
                    ' Re-layout for an existing entry uses the same geometry as the new-entry
                    ' loop. The difference is that each box's text is assigned back to itself, so
                    ' typed values survive.
                    For I = 0 To 39
                        If I = 0 Or I = 1 Or I = 2 Or I = 3 Then MaxLen = 22
                        If I = 4 Or I = 5 Or I = 6 Or I = 7 Then MaxLen = 15
                        If I = 8 Then MaxLen = 7
                        If I = 9 Or I = 10 Then MaxLen = 5
                        If I = 11 Or I = 13 Or I = 14 Then MaxLen = 10
                        If I = 15 Then MaxLen = 8
                        If I = 16 Or I = 17 Or I = 18 Or I = 19 Then MaxLen = 6
                        If I >= 20 Then MaxLen = 30
                        If I < 20 Then
                            Me.Controls("Label1" & I).Visible = True
                            Me.Controls("Label1" & I).Height = ScrRate * 290
                            Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 50
                            Me.Controls("Label1" & I).Top = ScrRate * (100 + I * 290)
                            Me.Controls("Label1" & I).Width = ScrRate2 * 850
                            Me.Controls("Text1" & I).Visible = True
                            Me.Controls("Text1" & I).Height = ScrRate * 290
                            Me.Controls("Text1" & I).Left = Me.Left + ScrRate2 * 910
                            Me.Controls("Text1" & I).Top = ScrRate * (100 + I * 290)
                            Me.Controls("Text1" & I).Width = ScrRate2 * MaxLen * 120 + 30
                            ' Assigning the text to itself leaves the typed value unchanged while
                            ' the box is moved and resized.
                            Me.Controls("Text1" & I).Text = Me.Controls("Text1" & I).Text
                            Me.Controls("Text1" & I + 70).Enabled = False
                            Me.Controls("Text1" & I + 70).Visible = True
                            Me.Controls("Text1" & I + 70).TabStop = False
                            Me.Controls("Text1" & I + 70).Height = ScrRate * 290
                            Me.Controls("Text1" & I + 70).Top = ScrRate * (100 + I * 290)
                            Me.Controls("Text1" & I + 70).Left = Me.Controls("Text1" & I).Left + Me.Controls("Text1" & I).Width
                            Me.Controls("Text1" & I + 70).Width = ScrRate2 * 4800 - Me.Controls("Text1" & I + 70).Left
                            ' Hint boxes are still cleared on this path, so any hint shown in
                            ' Text170–Text189 is gone after re-layout.
                            Me.Controls("Text1" & I + 70).Text = ""
                        Else
                            Me.Controls("Label1" & I).Visible = True
                            Me.Controls("Label1" & I).Height = ScrRate * 290
                            Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 4850
                            Me.Controls("Label1" & I).Top = ScrRate * (100 + I * 290 - 5800)
                            Me.Controls("Label1" & I).Width = ScrRate2 * 850
                            Me.Controls("Text1" & I).Visible = True
                            Me.Controls("Text1" & I).Height = ScrRate * 290
                            Me.Controls("Text1" & I).Left = Me.Left + ScrRate2 * 5710
                            Me.Controls("Text1" & I).Top = ScrRate * (100 + I * 290 - 5800)
                            Me.Controls("Text1" & I).Width = ScrRate2 * MaxLen * 120 + 130
                            Me.Controls("Text1" & I).Text = Me.Controls("Text1" & I).Text
                        End If
                    Next
                End If
                If MAUT = "1" Then
                Else
                    If CHK = "CNHAVE" Then

                    End If
                End If
            End If
            ' On the NOHAVE path, rows 0–2 are seeded from Text20–Text22, row 10 gets MPFT and row
            ' 9 keeps a real unit value. The two NewAdd branches differ only in whether the other
            ' boxes are blanked or kept.
            If CHK = "NOHAVE" Then
                If NewAdd = "Y" Then
                    For I = 0 To 39
                        If I = 0 Or I = 1 Or I = 2 Or I = 3 Then MaxLen = 22
                        If I = 4 Or I = 5 Or I = 6 Or I = 7 Then MaxLen = 15
                        If I = 8 Then MaxLen = 7
                        If I = 9 Or I = 10 Then MaxLen = 5
                        If I = 11 Or I = 13 Or I = 14 Then MaxLen = 10
                        If I = 15 Then MaxLen = 8
                        If I = 16 Or I = 17 Or I = 18 Or I = 19 Then MaxLen = 6
                        If I >= 20 Then MaxLen = 30
                        If I < 20 Then
                            Me.Controls("Label1" & I).Visible = True
                            Me.Controls("Label1" & I).Height = ScrRate * 290
                            Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 50
                            Me.Controls("Label1" & I).Top = ScrRate * (100 + I * 290)
                            Me.Controls("Label1" & I).Width = ScrRate2 * 850
                            Me.Controls("Text1" & I).Visible = True
                            Me.Controls("Text1" & I).Height = ScrRate * 290
                            Me.Controls("Text1" & I).Left = Me.Left + ScrRate2 * 910
                            Me.Controls("Text1" & I).Top = ScrRate * (100 + I * 290)
                            Me.Controls("Text1" & I).Width = ScrRate2 * MaxLen * 120 + 30
                            ' Row 0 always takes Text20. Rows 1 and 2 fall back to Text20 when
                            ' Text21 or Text22 is empty. For example, Text21 "" with Text20 "A12"
                            ' gives Text11 "A12".
                            If I = 0 Then
                                Me.Controls("Text1" & I).Text = Text20.Text
                            Else
                                If I = 1 Then
                                    If Text21.Text = "" Then
                                        Text11.Text = Text20.Text
                                    Else
                                        Text11.Text = Text21.Text
                                    End If
                                Else
                                    If I = 2 Then
                                        If Text22.Text = "" Then
                                            Text12.Text = Text20.Text
                                        Else
                                            Text12.Text = Text22.Text
                                        End If

                                    Else
                                        If I = 10 Then
                                            Text110.Text = ExpTableStru.MPFT
                                        Else
                                            If I = 9 Then
                                                ' Row 9 keeps its unit only if it is non-blank after
                                                ' trimming and is not the literal "TextBox1".
                                                ' Whitespace-only text and that literal are both
                                                ' cleared.
                                                If Trim(Text19.Text) <> "" And Text19.Text <> "TextBox1" Then
                                                    Text19.Text = Text19.Text
                                                Else
                                                    Text19.Text = ""
                                                End If
                                            Else
                                                ' With NewAdd "Y", every left-column box other than
                                                ' rows 0, 1, 2, 9 and 10 is blanked.
                                                Me.Controls("Text1" & I).Text = ""
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            Me.Controls("Text1" & I + 70).Enabled = False
                            Me.Controls("Text1" & I + 70).Visible = True
                            Me.Controls("Text1" & I + 70).TabStop = False
                            Me.Controls("Text1" & I + 70).Height = ScrRate * 290
                            Me.Controls("Text1" & I + 70).Top = ScrRate * (100 + I * 290)
                            Me.Controls("Text1" & I + 70).Left = Me.Controls("Text1" & I).Left + Me.Controls("Text1" & I).Width
                            Me.Controls("Text1" & I + 70).Width = ScrRate2 * 4800 - Me.Controls("Text1" & I + 70).Left
                            Me.Controls("Text1" & I + 70).Text = ""
                        Else
                            Me.Controls("Label1" & I).Visible = True
                            Me.Controls("Label1" & I).Height = ScrRate * 290
                            Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 4850
                            Me.Controls("Label1" & I).Top = ScrRate * (100 + I * 290 - 5800)
                            Me.Controls("Label1" & I).Width = ScrRate2 * 850
                            Me.Controls("Text1" & I).Visible = True
                            Me.Controls("Text1" & I).Height = ScrRate * 290
                            Me.Controls("Text1" & I).Left = Me.Left + ScrRate2 * 5710
                            Me.Controls("Text1" & I).Top = ScrRate * (100 + I * 290 - 5800)
                            Me.Controls("Text1" & I).Width = ScrRate2 * MaxLen * 120 + 130
                            ' All right-column description boxes start empty for a new NOHAVE
                            ' entry.
                            Me.Controls("Text1" & I).Text = ""
                        End If
                    Next
                Else
                    ' For an existing NOHAVE entry, rows 0–2, 9 and 10 are still re-seeded from
                    ' Text20–Text22, MPFT and the unit check each time this runs. The other boxes
                    ' keep their text.
                    For I = 0 To 39
                        If I = 0 Or I = 1 Or I = 2 Or I = 3 Then MaxLen = 22
                        If I = 4 Or I = 5 Or I = 6 Or I = 7 Then MaxLen = 15
                        If I = 8 Then MaxLen = 7
                        If I = 9 Or I = 10 Then MaxLen = 5
                        If I = 11 Or I = 13 Or I = 14 Then MaxLen = 10
                        If I = 15 Then MaxLen = 8
                        If I = 16 Or I = 17 Or I = 18 Or I = 19 Then MaxLen = 6
                        If I >= 20 Then MaxLen = 30
                        If I < 20 Then
                            Me.Controls("Label1" & I).Visible = True
                            Me.Controls("Label1" & I).Height = ScrRate * 290
                            Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 50
                            Me.Controls("Label1" & I).Top = ScrRate * (100 + I * 290)
                            Me.Controls("Label1" & I).Width = ScrRate2 * 850
                            Me.Controls("Text1" & I).Visible = True
                            Me.Controls("Text1" & I).Height = ScrRate * 290
                            Me.Controls("Text1" & I).Left = Me.Left + ScrRate2 * 910
                            Me.Controls("Text1" & I).Top = ScrRate * (100 + I * 290)
                            Me.Controls("Text1" & I).Width = ScrRate2 * MaxLen * 120 + 30
                            If I = 0 Then
                                Me.Controls("Text1" & I).Text = Text20.Text
                            Else
                                If I = 1 Then
                                    If Text21.Text = "" Then
                                        Text11.Text = Text20.Text
                                    Else
                                        Text11.Text = Text21.Text
                                    End If
                                Else
                                    If I = 2 Then
                                        If Text22.Text = "" Then
                                            Text12.Text = Text20.Text
                                        Else
                                            Text12.Text = Text22.Text
                                        End If

                                    Else
                                        If I = 10 Then
                                            Text110.Text = ExpTableStru.MPFT
                                        Else
                                            If I = 9 Then
                                                If Trim(Text19.Text) <> "" And Text19.Text <> "TextBox1" Then
                                                    Text19.Text = Text19.Text
                                                Else
                                                    Text19.Text = ""
                                                End If
                                            Else
                                                Me.Controls("Text1" & I).Text = Me.Controls("Text1" & I).Text
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            Me.Controls("Text1" & I + 70).Enabled = False
                            Me.Controls("Text1" & I + 70).Visible = True
                            Me.Controls("Text1" & I + 70).TabStop = False
                            Me.Controls("Text1" & I + 70).Height = ScrRate * 290
                            Me.Controls("Text1" & I + 70).Top = ScrRate * (100 + I * 290)
                            Me.Controls("Text1" & I + 70).Left = Me.Controls("Text1" & I).Left + Me.Controls("Text1" & I).Width
                            Me.Controls("Text1" & I + 70).Width = ScrRate2 * 4800 - Me.Controls("Text1" & I + 70).Left
                            Me.Controls("Text1" & I + 70).Text = ""
                        Else
                            Me.Controls("Label1" & I).Visible = True
                            Me.Controls("Label1" & I).Height = ScrRate * 290
                            Me.Controls("Label1" & I).Left = Me.Left + ScrRate2 * 4850
                            Me.Controls("Label1" & I).Top = ScrRate * (100 + I * 290 - 5800)
                            Me.Controls("Label1" & I).Width = ScrRate2 * 850
                            Me.Controls("Text1" & I).Visible = True
                            Me.Controls("Text1" & I).Height = ScrRate * 290
                            Me.Controls("Text1" & I).Left = Me.Left + ScrRate2 * 5710
                            Me.Controls("Text1" & I).Top = ScrRate * (100 + I * 290 - 5800)
                            Me.Controls("Text1" & I).Width = ScrRate2 * MaxLen * 120 + 130
                            ' Right-column descriptions keep their existing text on this path.
                            Me.Controls("Text1" & I).Text = Me.Controls("Text1" & I).Text

                        End If
                    Next

                End If
                ' Hints are written after the loops because the loops blank Text170–Text189. They
                ' appear on rows 8, 10, 11 and 13–19. Text185 (row 15) asks for a number, or 0 to
                ' let the system compute the value.
                Text178.Text = "此欄位請輸數字"
                Text180.Text = "此欄位請輸數字"
                Text181.Text = "此欄位請輸數字"
                Text183.Text = "此欄位請輸數字"
                Text184.Text = "此欄位請輸數字"
                Text185.Text = "請輸數字,如要系統算, 輸 0"
                Text186.Text = "此欄位請輸數字"
                Text187.Text = "此欄位請輸數字"
                Text188.Text = "此欄位請輸數字"
                Text189.Text = "此欄位請輸數字"

                ' Label140 extends the right column by one row under Label139. With Label139 at
                ' 5610, it lands at 5900 before scaling.
                Label140.Visible = True
                Label140.Height = ScrRate * 290
                Label140.Left = Me.Left + ScrRate2 * 4850
                Label140.Top = Label139.Top + ScrRate * 290
                Label140.Width = ScrRate2 * 850
                Label140.Text = "客單序號"

                ' MaxLength must be set before Width, because the width is computed from it: 8 ×
                ' 120 gives ScrRate2 × 960 + 30.
                Text140.Visible = True
                Text140.MaxLength = 8
                Text140.Height = ScrRate * 290
                Text140.Left = Me.Left + ScrRate2 * 5710
                Text140.Top = Text139.Top + ScrRate * 290
                Text140.Width = ScrRate2 * Text140.MaxLength * 120 + 30
                Text140.Text = ""

                ' Text190 is the disabled hint box for Text140. It runs to ScrRate2 × 9600, the
                ' full form width, rather than 4800 like the left-column hints.
                Text190.Visible = True
                Text190.Enabled = False
                Text190.TabStop = False
                Text190.Height = ScrRate * 290
                Text190.Top = Text139.Top + ScrRate * 290
                Text190.Left = Text140.Left + Text140.Width
                Text190.Width = ScrRate2 * 9600 - Text190.Left
                Text190.Text = ""

                ' Label141 adds a 21st left-column row directly under Label119.
                Label141.Visible = True
                Label141.Height = ScrRate * 290
                Label141.Left = Me.Left + ScrRate2 * 50
                Label141.Top = Label119.Top + ScrRate * 290
                Label141.Width = ScrRate2 * 850
                Label141.Text = "工廠廠牌"

                ' Text141 has a fixed width of ScrRate2 × 3890, independent of its MaxLength of
                ' 10, and has no hint box.
                Text141.Visible = True
                Text141.Height = ScrRate * 290
                Text141.Left = Me.Left + ScrRate2 * 910
                Text141.Top = Text119.Top + ScrRate * 290
                Text141.Width = ScrRate2 * 3890
                Text141.Text = ""
                Text141.MaxLength = 10

                ' Focus moves to the first entry box only in NOHAVE mode; other modes leave focus
                ' where it was.
                Text10.Focus()
            End If
        End If

    End Sub
End Class
