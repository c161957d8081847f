' Lays out and fills one item-entry screen on a Windows Forms form, with two columns of caption
' and text box pairs found by name through Me.Controls. The vertical sizes scale by ScrRate and
' the horizontal ones by ScrRate2. The mode code in CHK selects the branch, and NewAdd = "Y"
' decides whether fields are refilled or keep their current text. Values come from the current
' RsAuto record, from ExpTableStru and from Text20 to Text22. The layout loops write the shared
' MaxLen field. The extra controls at the bottom are placed only after the loop has positioned
' Text119 and Text139, because their Top is read from those two.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Same geometry in every branch: 20 rows per column, 290 units per row, 100 units of top
    ''' margin. Left column captions are at x 50 and boxes at x 910. Right column captions are at x
    ''' 4850 and boxes at x 5710. Any CHK value other than the five listed changes only the form
    ''' caption.
    ''' </summary>
    Sub PiItemShow()
        ' Loop index: T2 selects Label1{T2} and Text1{T2}, so T2 = 0 gives Label10 and Text10, and
        ' T2 = 25 gives Label125 and Text125. For the left column it also selects the companion
        ' box Text1{T2 + 70}, which runs from Text170 to Text189.
        Dim T2 As Integer
        ControlHide()
        ' PINO is concatenated into the window title on every call, before any mode check.
        Me.Text = "官票資料 " + PINO + " 添加, 修改, 刪項, 插項, 印表"
        ' NOHAVE passes this test too, so it also gets the captions and MaxLength values set here
        ' before the separate NOHAVE block further down. The other four codes get no explicit
        ' field text from this method for their NewAdd cases, except PNHAVE and ONHAVE.
        If CHK = "PNHAVE" Or CHK = "ONHAVE" Or CHK = "CNHAVE" Or CHK = "FNHAVE" Or CHK = "NOHAVE" Then
            ' Top becomes 0 and Left + 0 leaves the horizontal position unchanged. The form is
            ' 7200 units tall and 9600 units wide, each scaled by its own rate.
            Me.Top = ScrRate * 0
            Me.Left = Me.Left + ScrRate2 * 0
            Me.Height = ScrRate * 7200
            Me.Width = ScrRate2 * 9600
            ' Captions Label10 to Label19 and Label110 to Label139 are set in the same index order
            ' the layout loops use. Label19 and Label18 are assigned out of numeric order, but
            ' each still sits on its own T2 row.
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
            ' FRTCAC = "2" switches the per-carton volume caption to the cubic-metre wording. Any
            ' other value, including an empty one, gives the cubic-feet wording.
            If ExpTableStru.FRTCAC = "2" Then
                Label117.Text = "一箱/CBM"
            Else
                Label117.Text = "一箱/CFT"
            End If

            Label118.Text = "一箱/NW "
            Label119.Text = "一箱/GW "
            Label120.Text = "下訂單用"
            ' The multi-line caption text is split into fixed eight-character pieces across
            ' consecutive labels, with blank padding labels filling the rest of the column.
            Label121.Text = "品名: 共"
            Label122.Text = "10行 300"
            Label123.Text = "個位元. "
            Label124.Text = "        "
            Label125.Text = "        "
            Label126.Text = "        "
            Label127.Text = "        "
            Label128.Text = "        "
            Label129.Text = "        "
            ' Para values ODAD and ODAM pick one caption for the second description block in the
            ' right column; any other value picks the other caption.
            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                Label130.Text = "P/I 用品"
            Else
                Label130.Text = "報價單品"
            End If
            Label131.Text = "名: 共10"
            Label132.Text = "行 300個"
            Label133.Text = "位元.   "
            Label134.Text = "        "
            Label135.Text = "        "
            Label136.Text = "        "
            Label137.Text = "        "
            Label138.Text = "        "
            Label139.Text = "        "
            ' These MaxLength values match the MaxLen table in the loops, with one difference.
            ' Text112 allows 8 characters, but its row is laid out with the MaxLen left over from
            ' T2 = 11, which is 10.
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
            ' Only PNHAVE and ONHAVE reach this inner layout. CNHAVE and FNHAVE keep the captions
            ' above but get no row positioning from this method.
            If CHK = "PNHAVE" Or CHK = "ONHAVE" Then
                If NewAdd = "Y" Then
                    ' The layout covers 40 fields, rows 0 to 19 in the left column and rows 20 to
                    ' 39 in the right column.
                    For T2 = 0 To 39
                        ' MaxLen sets each box's display width. T2 = 12 matches no rule, so it
                        ' keeps the 10 assigned when T2 = 11 on the same pass. T2 = 0 always sets
                        ' a value first, so the loop never begins from a stale value.
                        If T2 = 0 Or T2 = 1 Or T2 = 2 Or T2 = 3 Then MaxLen = 22
                        If T2 = 4 Or T2 = 5 Or T2 = 6 Or T2 = 7 Then MaxLen = 15
                        If T2 = 8 Then MaxLen = 7
                        If T2 = 9 Or T2 = 10 Then MaxLen = 5
                        If T2 = 11 Or T2 = 13 Or T2 = 14 Then MaxLen = 10
                        If T2 = 15 Then MaxLen = 8
                        If T2 = 16 Or T2 = 17 Or T2 = 18 Or T2 = 19 Then MaxLen = 6
                        If T2 >= 20 Then MaxLen = 30
                        ' Left-column row, made of a caption, an input box, and a disabled
                        ' companion box placed to its right.
                        If T2 < 20 Then
                            Me.Controls("Label1" + CStr(T2)).Visible = True
                            Me.Controls("Label1" + CStr(T2)).Height = ScrRate * 290
                            Me.Controls("Label1" + CStr(T2)).Left = ScrRate2 * 50
                            ' Row top is 100 + T2 * 290. For example, T2 = 3 gives ScrRate * 970,
                            ' and T2 = 19 gives ScrRate * 5610.
                            Me.Controls("Label1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290))
                            Me.Controls("Label1" + CStr(T2)).Width = ScrRate2 * 850
                            Me.Controls("Text1" + CStr(T2)).Visible = True
                            Me.Controls("Text1" + CStr(T2)).Height = ScrRate * 290
                            Me.Controls("Text1" + CStr(T2)).Left = ScrRate2 * 910
                            Me.Controls("Text1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290))
                            ' Width is 120 units per allowed character. For MaxLen 22 it is
                            ' ScrRate2 * 2640 + 30; the 30 is added after scaling, so it does not
                            ' grow with ScrRate2.
                            Me.Controls("Text1" + CStr(T2)).Width = ScrRate2 * MaxLen * 120 + 30
                            Me.Controls("Text1" + CStr(T2)).Text = ""
                            ' The companion box Text1{T2 + 70} is disabled and kept out of the tab
                            ' order, so keyboard entry moves only between the input boxes.
                            Me.Controls("Text1" + CStr(T2 + 70)).Enabled = False
                            Me.Controls("Text1" + CStr(T2 + 70)).Visible = True
                            Me.Controls("Text1" + CStr(T2 + 70)).TabStop = False
                            Me.Controls("Text1" + CStr(T2 + 70)).Height = ScrRate * 290
                            Me.Controls("Text1" + CStr(T2 + 70)).Top = ScrRate * (100 + (T2 * 290))
                            ' The companion box starts at the input box's right edge. The input's
                            ' Left and Width must therefore be set first on the same pass.
                            Me.Controls("Text1" + CStr(T2 + 70)).Left = Me.Controls("Text1" + CStr(T2)).Left + Me.Controls("Text1" + CStr(T2)).Width
                            ' The companion box stretches to x = 4800, so every left row ends at
                            ' the same edge whatever MaxLen is. For MaxLen 22 the width is 4800 *
                            ' ScrRate2 - (910 * ScrRate2 + 2640 * ScrRate2 + 30).
                            Me.Controls("Text1" + CStr(T2 + 70)).Width = ScrRate2 * 4800 - Me.Controls("Text1" + CStr(T2 + 70)).Left
                            Me.Controls("Text1" + CStr(T2 + 70)).Text = ""
                        Else
                            ' Right-column rows have no companion box.
                            Me.Controls("Label1" + CStr(T2)).Visible = True
                            Me.Controls("Label1" + CStr(T2)).Height = ScrRate * 290
                            Me.Controls("Label1" + CStr(T2)).Left = ScrRate2 * 4850
                            ' Subtracting 5800 (20 rows × 290) puts T2 = 20 at top 100, level with
                            ' row 0, and T2 = 39 at 5610, level with row 19.
                            Me.Controls("Label1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290 - 5800))
                            Me.Controls("Label1" + CStr(T2)).Width = ScrRate2 * 850
                            Me.Controls("Text1" + CStr(T2)).Visible = True
                            Me.Controls("Text1" + CStr(T2)).Height = ScrRate * 290
                            Me.Controls("Text1" + CStr(T2)).Left = ScrRate2 * 5710
                            Me.Controls("Text1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290 - 5800))
                            ' Right-column boxes add 130 instead of 30. With MaxLen 30 a box spans
                            ' from 5710 to 9310 scaled units plus 130, inside the 9600-wide form.
                            Me.Controls("Text1" + CStr(T2)).Width = ScrRate2 * MaxLen * 120 + 130
                            Me.Controls("Text1" + CStr(T2)).Text = ""
                        End If
                    Next

                    ' A new entry starts with the profit percentage taken from ExpTableStru.MPFT.
                    Text110.Text = ExpTableStru.MPFT

                    ' The two item numbers are copied straight from the current RsAuto row, so
                    ' RsAuto must already be positioned on a record.
                    Text10.Text = RsAuto.Fields("NBR").Value
                    Text11.Text = RsAuto.Fields("OURNBR").Value
                    ' FAMEA = "Y" carries over the customer and factory numbers from ExpTableStru.
                    ' Otherwise both boxes start empty.
                    If FAMEA = "Y" Then
                        Text12.Text = ExpTableStru.PIN
                        Text13.Text = ExpTableStru.FNBR
                    Else
                        Text12.Text = ""
                        Text13.Text = ""
                    End If
                    ' Each nullable column is trimmed when present. A DBNull value becomes an
                    ' empty box rather than an error.
                    If Not IsDBNull(RsAuto.Fields("BRAND").Value) Then Text14.Text = Trim(RsAuto.Fields("BRAND").Value) Else Text14.Text = ""
                    If Not IsDBNull(RsAuto.Fields("MODELA").Value) Then Text15.Text = Trim(RsAuto.Fields("MODELA").Value) Else Text15.Text = ""
                    If Not IsDBNull(RsAuto.Fields("MODELB").Value) Then Text16.Text = Trim(RsAuto.Fields("MODELB").Value) Else Text16.Text = ""
                    If Not IsDBNull(RsAuto.Fields("YEA").Value) Then Text17.Text = Trim(RsAuto.Fields("YEA").Value) Else Text17.Text = ""
                    If Not IsDBNull(RsAuto.Fields("UNIT").Value) Then Text19.Text = Trim(RsAuto.Fields("UNIT").Value) Else Text19.Text = ""
                    ' Description lines DES1 to DES10 go into the first ten right-column boxes,
                    ' Text120 to Text129.
                    If Not IsDBNull(RsAuto.Fields("DES1").Value) Then Text120.Text = Trim(RsAuto.Fields("DES1").Value) Else Text120.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES2").Value) Then Text121.Text = Trim(RsAuto.Fields("DES2").Value) Else Text121.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES3").Value) Then Text122.Text = Trim(RsAuto.Fields("DES3").Value) Else Text122.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES4").Value) Then Text123.Text = Trim(RsAuto.Fields("DES4").Value) Else Text123.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES5").Value) Then Text124.Text = Trim(RsAuto.Fields("DES5").Value) Else Text124.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES6").Value) Then Text125.Text = Trim(RsAuto.Fields("DES6").Value) Else Text125.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES7").Value) Then Text126.Text = Trim(RsAuto.Fields("DES7").Value) Else Text126.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES8").Value) Then Text127.Text = Trim(RsAuto.Fields("DES8").Value) Else Text127.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES9").Value) Then Text128.Text = Trim(RsAuto.Fields("DES9").Value) Else Text128.Text = ""
                    If Not IsDBNull(RsAuto.Fields("DES10").Value) Then Text129.Text = Trim(RsAuto.Fields("DES10").Value) Else Text129.Text = ""
                    ' Only when FAMEA = "Y" are price, cost, packing and the second description
                    ' block filled from ExpTableStru. Otherwise these boxes keep the empty text
                    ' set by the loop.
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
                        ' MDP1 to MDP10 fill Text130 to Text139, the right-column rows 30 to 39.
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
                    ' Re-layout for an existing entry. Geometry is identical to the new-entry
                    ' pass, but the typed text is left in place.
                    For T2 = 0 To 39
                        If T2 = 0 Or T2 = 1 Or T2 = 2 Or T2 = 3 Then MaxLen = 22
                        If T2 = 4 Or T2 = 5 Or T2 = 6 Or T2 = 7 Then MaxLen = 15
                        If T2 = 8 Then MaxLen = 7
                        If T2 = 9 Or T2 = 10 Then MaxLen = 5
                        If T2 = 11 Or T2 = 13 Or T2 = 14 Then MaxLen = 10
                        If T2 = 15 Then MaxLen = 8
                        If T2 = 16 Or T2 = 17 Or T2 = 18 Or T2 = 19 Then MaxLen = 6
                        If T2 >= 20 Then MaxLen = 30
                        If T2 < 20 Then
                            Me.Controls("Label1" + CStr(T2)).Visible = True
                            Me.Controls("Label1" + CStr(T2)).Height = ScrRate * 290
                            Me.Controls("Label1" + CStr(T2)).Left = ScrRate2 * 50
                            Me.Controls("Label1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290))
                            Me.Controls("Label1" + CStr(T2)).Width = ScrRate2 * 850
                            Me.Controls("Text1" + CStr(T2)).Visible = True
                            Me.Controls("Text1" + CStr(T2)).Height = ScrRate * 290
                            Me.Controls("Text1" + CStr(T2)).Left = ScrRate2 * 910
                            Me.Controls("Text1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290))
                            Me.Controls("Text1" + CStr(T2)).Width = ScrRate2 * MaxLen * 120 + 30
                            ' Assigning the box's own text back leaves its content unchanged. Only
                            ' the companion boxes are cleared on this path.
                            Me.Controls("Text1" + CStr(T2)).Text = Me.Controls("Text1" + CStr(T2)).Text
                            Me.Controls("Text1" + CStr(T2 + 70)).Enabled = False
                            Me.Controls("Text1" + CStr(T2 + 70)).Visible = True
                            Me.Controls("Text1" + CStr(T2 + 70)).TabStop = False
                            Me.Controls("Text1" + CStr(T2 + 70)).Height = ScrRate * 290
                            Me.Controls("Text1" + CStr(T2 + 70)).Top = ScrRate * (100 + (T2 * 290))
                            Me.Controls("Text1" + CStr(T2 + 70)).Left = Me.Controls("Text1" + CStr(T2)).Left + Me.Controls("Text1" + CStr(T2)).Width
                            Me.Controls("Text1" + CStr(T2 + 70)).Width = ScrRate2 * 4800 - Me.Controls("Text1" + CStr(T2 + 70)).Left
                            Me.Controls("Text1" + CStr(T2 + 70)).Text = ""
                        Else
                            Me.Controls("Label1" + CStr(T2)).Visible = True
                            Me.Controls("Label1" + CStr(T2)).Height = ScrRate * 290
                            Me.Controls("Label1" + CStr(T2)).Left = ScrRate2 * 4850
                            Me.Controls("Label1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290 - 5800))
                            Me.Controls("Label1" + CStr(T2)).Width = ScrRate2 * 850
                            Me.Controls("Text1" + CStr(T2)).Visible = True
                            Me.Controls("Text1" + CStr(T2)).Height = ScrRate * 290
                            Me.Controls("Text1" + CStr(T2)).Left = ScrRate2 * 5710
                            Me.Controls("Text1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290 - 5800))
                            Me.Controls("Text1" + CStr(T2)).Width = ScrRate2 * MaxLen * 120 + 130
                            Me.Controls("Text1" + CStr(T2)).Text = Me.Controls("Text1" + CStr(T2)).Text
                        End If
                    Next

                End If
            End If
            If MAUT <> "1" Then
                If CHK = "CNHAVE" Then
                End If
            End If
        End If
        ' Second NOHAVE pass. It runs after the caption setup above and is the only path that
        ' places the extra bottom row and moves focus.
        If CHK = "NOHAVE" Then
            If NewAdd = "Y" Then
                ' New NOHAVE entry: rows are laid out as before, but a few values are seeded from
                ' Text20 to Text22 and ExpTableStru.
                For T2 = 0 To 39
                    If T2 = 0 Or T2 = 1 Or T2 = 2 Or T2 = 3 Then MaxLen = 22
                    If T2 = 4 Or T2 = 5 Or T2 = 6 Or T2 = 7 Then MaxLen = 15
                    If T2 = 8 Then MaxLen = 7
                    If T2 = 9 Or T2 = 10 Then MaxLen = 5
                    If T2 = 11 Or T2 = 13 Or T2 = 14 Then MaxLen = 10
                    If T2 = 15 Then MaxLen = 8
                    If T2 = 16 Or T2 = 17 Or T2 = 18 Or T2 = 19 Then MaxLen = 6
                    If T2 >= 20 Then MaxLen = 30
                    If T2 < 20 Then
                        Me.Controls("Label1" + CStr(T2)).Visible = True
                        Me.Controls("Label1" + CStr(T2)).Height = ScrRate * 290
                        Me.Controls("Label1" + CStr(T2)).Left = ScrRate2 * 50
                        Me.Controls("Label1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290))
                        Me.Controls("Label1" + CStr(T2)).Width = ScrRate2 * 850
                        Me.Controls("Text1" + CStr(T2)).Visible = True
                        Me.Controls("Text1" + CStr(T2)).Height = ScrRate * 290
                        Me.Controls("Text1" + CStr(T2)).Left = ScrRate2 * 910
                        Me.Controls("Text1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290))
                        Me.Controls("Text1" + CStr(T2)).Width = ScrRate2 * MaxLen * 120 + 30

                        ' Row 0 copies Text20. Rows 1 and 2 fill Text11 and Text12 directly rather
                        ' than through Me.Controls, which gives the same boxes for T2 = 1 and T2 =
                        ' 2.
                        If T2 = 0 Then
                            Me.Controls("Text1" + CStr(T2)).Text = Text20.Text
                        ElseIf T2 = 1 Then
                            ' An empty Text21 falls back to Text20. For example, Text20 = "A1" and
                            ' Text21 = "" give Text11 = "A1".
                            If Text21.Text = "" Then
                                Text11.Text = Text20.Text
                            Else
                                Text11.Text = Text21.Text
                            End If
                        ElseIf T2 = 2 Then
                            ' Same fallback for the customer number: an empty Text22 makes Text12
                            ' repeat Text20.
                            If Text22.Text = "" Then
                                Text12.Text = Text20.Text
                            Else
                                Text12.Text = Text22.Text
                            End If
                        ElseIf T2 = 10 Then
                            ' Row 10 always gets the profit percentage from ExpTableStru.MPFT,
                            ' whatever the box held before.
                            Text110.Text = ExpTableStru.MPFT
                        Else
                            If T2 = 9 Then
                                ' The unit box keeps its text unless that text is blank or is
                                ' exactly "TextBox1", in which case it is cleared.
                                If Trim(Text19.Text) <> "" And Text19.Text <> "TextBox1" Then
                                    Text19.Text = Text19.Text
                                Else
                                    Text19.Text = ""
                                End If
                            Else
                                ' Every other left-column row, Text13 included, is emptied for the
                                ' new entry.
                                Me.Controls("Text1" + CStr(T2)).Text = ""
                            End If
                        End If
                        Me.Controls("Text1" + CStr(T2 + 70)).Enabled = False
                        Me.Controls("Text1" + CStr(T2 + 70)).Visible = True
                        Me.Controls("Text1" + CStr(T2 + 70)).TabStop = False
                        Me.Controls("Text1" + CStr(T2 + 70)).Height = ScrRate * 290
                        Me.Controls("Text1" + CStr(T2 + 70)).Top = ScrRate * (100 + (T2 * 290))
                        Me.Controls("Text1" + CStr(T2 + 70)).Left = Me.Controls("Text1" + CStr(T2)).Left + Me.Controls("Text1" + CStr(T2)).Width
                        Me.Controls("Text1" + CStr(T2 + 70)).Width = ScrRate2 * 4800 - Me.Controls("Text1" + CStr(T2 + 70)).Left
                        Me.Controls("Text1" + CStr(T2 + 70)).Text = ""
                    Else
                        Me.Controls("Label1" + CStr(T2)).Visible = True
                        Me.Controls("Label1" + CStr(T2)).Height = ScrRate * 290
                        Me.Controls("Label1" + CStr(T2)).Left = ScrRate2 * 4850
                        Me.Controls("Label1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290 - 5800))
                        Me.Controls("Label1" + CStr(T2)).Width = ScrRate2 * 850
                        Me.Controls("Text1" + CStr(T2)).Visible = True
                        Me.Controls("Text1" + CStr(T2)).Height = ScrRate * 290
                        Me.Controls("Text1" + CStr(T2)).Left = ScrRate2 * 5710
                        Me.Controls("Text1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290 - 5800))
                        Me.Controls("Text1" + CStr(T2)).Width = ScrRate2 * MaxLen * 120 + 130
                        ' All right-column description boxes start empty for a new NOHAVE entry.
                        Me.Controls("Text1" + CStr(T2)).Text = ""
                    End If
                Next

            Else
                ' NOHAVE edit pass: same seeding for rows 0, 1, 2, 9 and 10, while every other box
                ' keeps its current text.
                For T2 = 0 To 39
                    If T2 = 0 Or T2 = 1 Or T2 = 2 Or T2 = 3 Then MaxLen = 22
                    If T2 = 4 Or T2 = 5 Or T2 = 6 Or T2 = 7 Then MaxLen = 15
                    If T2 = 8 Then MaxLen = 7
                    If T2 = 9 Or T2 = 10 Then MaxLen = 5
                    If T2 = 11 Or T2 = 13 Or T2 = 14 Then MaxLen = 10
                    If T2 = 15 Then MaxLen = 8
                    If T2 = 16 Or T2 = 17 Or T2 = 18 Or T2 = 19 Then MaxLen = 6
                    If T2 >= 20 Then MaxLen = 30
                    If T2 < 20 Then
                        Me.Controls("Label1" + CStr(T2)).Visible = True
                        Me.Controls("Label1" + CStr(T2)).Height = ScrRate * 290
                        Me.Controls("Label1" + CStr(T2)).Left = ScrRate2 * 50
                        Me.Controls("Label1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290))
                        Me.Controls("Label1" + CStr(T2)).Width = ScrRate2 * 850
                        Me.Controls("Text1" + CStr(T2)).Visible = True
                        Me.Controls("Text1" + CStr(T2)).Height = ScrRate * 290
                        Me.Controls("Text1" + CStr(T2)).Left = ScrRate2 * 910
                        Me.Controls("Text1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290))
                        Me.Controls("Text1" + CStr(T2)).Width = ScrRate2 * MaxLen * 120 + 30
                        If T2 = 0 Then
                            Me.Controls("Text1" + CStr(T2)).Text = Text20.Text
                        ElseIf T2 = 1 Then
                            If Text21.Text = "" Then
                                Text11.Text = Text20.Text
                            Else
                                Text11.Text = Text21.Text
                            End If
                        ElseIf T2 = 2 Then
                            If Text22.Text = "" Then
                                Text12.Text = Text20.Text
                            Else
                                Text12.Text = Text22.Text
                            End If
                        ElseIf T2 = 10 Then
                            Text110.Text = ExpTableStru.MPFT
                        Else
                            If T2 = 9 Then
                                If Trim(Text19.Text) <> "" And Text19.Text <> "TextBox1" Then
                                    Text19.Text = Text19.Text
                                Else
                                    Text19.Text = ""
                                End If
                            Else
                                ' Self-assignment keeps the existing value for the remaining
                                ' left-column rows.
                                Me.Controls("Text1" + CStr(T2)).Text = Me.Controls("Text1" + CStr(T2)).Text
                            End If
                        End If
                        Me.Controls("Text1" + CStr(T2 + 70)).Enabled = False
                        Me.Controls("Text1" + CStr(T2 + 70)).Visible = True
                        Me.Controls("Text1" + CStr(T2 + 70)).TabStop = False
                        Me.Controls("Text1" + CStr(T2 + 70)).Height = ScrRate * 290
                        Me.Controls("Text1" + CStr(T2 + 70)).Top = ScrRate * (100 + (T2 * 290))
                        Me.Controls("Text1" + CStr(T2 + 70)).Left = Me.Controls("Text1" + CStr(T2)).Left + Me.Controls("Text1" + CStr(T2)).Width
                        Me.Controls("Text1" + CStr(T2 + 70)).Width = ScrRate2 * 4800 - Me.Controls("Text1" + CStr(T2 + 70)).Left
                        Me.Controls("Text1" + CStr(T2 + 70)).Text = ""
                    Else
                        Me.Controls("Label1" + CStr(T2)).Visible = True
                        Me.Controls("Label1" + CStr(T2)).Height = ScrRate * 290
                        Me.Controls("Label1" + CStr(T2)).Left = ScrRate2 * 4850
                        ' This regrouping gives the same top as the other branches: 100 + T2 * 290
                        ' - 5800.
                        Me.Controls("Label1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290) - 5800)
                        Me.Controls("Label1" + CStr(T2)).Width = ScrRate2 * 850
                        Me.Controls("Text1" + CStr(T2)).Visible = True
                        Me.Controls("Text1" + CStr(T2)).Height = ScrRate * 290
                        Me.Controls("Text1" + CStr(T2)).Left = ScrRate2 * 5710
                        Me.Controls("Text1" + CStr(T2)).Top = ScrRate * (100 + (T2 * 290 - 5800))
                        Me.Controls("Text1" + CStr(T2)).Width = ScrRate2 * MaxLen * 120 + 130
                        Me.Controls("Text1" + CStr(T2)).Text = Me.Controls("Text1" + CStr(T2)).Text
                    End If
                Next
            End If
            ' Hints are written into the disabled companion boxes beside the numeric rows 8, 10,
            ' 11 and 13 to 19. Text179 and Text182, beside the unit and factory-code rows, stay
            ' blank.
            Text178.Text = "此欄位請輸數字"
            Text180.Text = "此欄位請輸數字"
            Text181.Text = "此欄位請輸數字"
            Text183.Text = "此欄位請輸數字"
            Text184.Text = "此欄位請輸數字"
            ' Row 15's hint differs from the others: entering 0 asks the system to calculate this
            ' value.
            Text185.Text = "請輸數字,如要系統算, 輸 0"
            Text186.Text = "此欄位請輸數字"
            Text187.Text = "此欄位請輸數字"
            Text188.Text = "此欄位請輸數字"
            Text189.Text = "此欄位請輸數字"

            ' The bottom row must be placed after the loop, because its Top is read from Label139,
            ' Text139, Label119 and Text119.
            Label140.Visible = True
            Label140.Height = ScrRate * 290
            Label140.Left = ScrRate2 * 4850
            ' Label139 sits at ScrRate * 5610, so Label140 lands at ScrRate * 5900, one row below
            ' the right column.
            Label140.Top = Label139.Top + ScrRate * 290
            Label140.Width = ScrRate2 * 850
            Label140.Text = "客單序號"
            Text140.Visible = True
            Text140.MaxLength = 8
            Text140.Height = ScrRate * 290
            Text140.Left = ScrRate2 * 5710
            Text140.Top = Text139.Top + ScrRate * 290
            ' The width uses the same 120-units-per-character rule with MaxLength 8, giving
            ' ScrRate2 * 960 + 30.
            Text140.Width = ScrRate2 * Text140.MaxLength * 120 + 30
            Text140.Text = ""


            ' Text190 is a disabled companion for Text140, out of the tab order, starting at
            ' Text140's right edge.
            Text190.Visible = True
            Text190.Enabled = False
            Text190.TabStop = False
            Text190.Height = ScrRate * 290
            Text190.Top = Text139.Top + ScrRate * 290
            Text190.Left = Text140.Left + Text140.Width
            ' Text190 stretches to the form's full width of 9600, not to 4800 as the left-column
            ' companions do.
            Text190.Width = ScrRate2 * 9600 - Text190.Left
            Text190.Text = ""

            ' Label141 is placed one row below row 19 in the left column, at the same height as
            ' Label140.
            Label141.Visible = True
            Label141.Height = ScrRate * 290
            Label141.Left = ScrRate2 * 50
            Label141.Top = Label119.Top + ScrRate * 290
            Label141.Width = ScrRate2 * 850
            Label141.Text = "工廠廠牌"
            Text141.Visible = True
            Text141.Height = ScrRate * 290
            Text141.Left = ScrRate2 * 910
            ' Text119 is at ScrRate * 5610, so Text141 lands at ScrRate * 5900, level with
            ' Text140.
            Text141.Top = Text119.Top + ScrRate * 290
            ' The fixed width of 3890 ends at x = 910 + 3890 = 4800, the same right edge as the
            ' left-column companions.
            Text141.Width = ScrRate2 * 3890
            Text141.Text = ""
            ' MaxLength is set after the box is cleared. This limits only later typing and does
            ' not trim existing text.
            Text141.MaxLength = 10

            ' Focus goes to the first item-number box so that entry starts at row 0.
            Text10.Focus()
        End If
    End Sub
End Class
