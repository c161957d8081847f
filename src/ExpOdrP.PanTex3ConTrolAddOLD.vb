' Builds and fills the order-header editing panel PanText3: PanTex3ConTrolAddOLD creates a save
' button and 50 label/text-box pairs in two columns of 25 rows, but only while
' ExpModule1.Text3ControlAdd is not "N", and keeps them in the shared arrays ExpModule1.Label3 and
' ExpModule1.Text3. Every call then writes captions, loads values from the current record of Rs6
' and sets input limits on those same controls. The two handlers locate their box through
' TabIndex, which is set equal to the array index, so that link must hold. Remark lines (indices
' 20 to 49) get extra handling: the active one is widened over the right column, the labels it
' covers are hidden, and KeyDown trims text whose character count from ExpOdrToHistory.ChrChk
' exceeds 75.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Later calls skip control creation and only refresh captions, values and MaxLength, so the
    ''' arrays in ExpModule1 must still hold the controls built by the first call.
    ''' </summary>
    Public Sub PanTex3ConTrolAddOLD()
        '---------------------------------------------------
        '---------- Text3 訂單基本資料 建立
        '----------------
        Dim NV1 As Integer
        Dim 縮放1 As System.Drawing.GraphicsUnit
        縮放1 = CInt(System.Convert.ToUInt32(QuareTecMdl01.ScrRate))
        Me.AutoSize = True
        Me.Top = 0
        Me.Left = 0
        Me.Width = 1200
        PanText3.AutoSize = True
        PanText3.Visible = True
        PanText3.Top = Me.Top
        ' Because Me.Left was just set to 0, the panel's left edge is ScrRate2 * 1500; a ScrRate2
        ' of 0.1 would place it at 150.
        PanText3.Left = Me.Left + QuareTecMdl01.ScrRate2 * 15 * 100
        PanText3.BorderStyle = BorderStyle.FixedSingle
        PanText3.BackColor = Color.Azure
        PanText3.AutoScroll = True
        Me.AutoScroll = True
        Me.AllowDrop = True
        ' The flag lives in ExpModule1, not on the form, and is set to "N" after the loop, so the
        ' button, labels, boxes and their handlers are created and wired only once.
        If ExpModule1.Text3ControlAdd <> "N" Then

            Dim ButtonX As New Button
            ButtonX.Name = "BtnSave"
            ButtonX.Visible = True
            ButtonX.AutoSize = True
            ButtonX.Text = "修改完您要改的資料後請點此存檔"
            ButtonX.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
            ButtonX.Top = 0
            ButtonX.Left = 100
            ButtonX.Width = 700
            ButtonX.ForeColor = Color.Blue
            PanText3.Controls.Add(ButtonX)
            ' The handler is attached inside the guarded block, so repeated calls do not stack
            ' extra Click handlers.
            AddHandler ButtonX.Click, AddressOf BtnSave_Click

            ' Each pass builds one row: a left pair stored at index NV1 (0 to 24) and a right pair
            ' at NV1 + 25 (25 to 49).
            For NV1 = 0 To 24
                '-------  Text3 Label
                Dim myLabel3 As New Label
                Dim myLabel31 As New Label
                Dim myTextX As New TextBox
                Dim myTextX2 As New TextBox
                myLabel3.Name = "Label" & NV1
                myLabel3.Text = "Label" & NV1
                myLabel3.Visible = True
                myLabel3.AutoSize = True
                ' Top is an Integer, so the Double row offset is rounded to even under Option
                ' Strict Off; row 1 gives 30 + 26.5 = 56.5, stored as 56, while row 3 gives 109.5,
                ' stored as 110.
                myLabel3.Top = PanText3.Top + 30 * 1 + NV1 * 26.5
                myLabel3.Left = 0
                myLabel3.Width = 90
                myLabel3.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 8)
                ' Captions are filled later through this array, so the index must match the row
                ' and column.
                ExpModule1.Label3(NV1) = myLabel3
                PanText3.Controls.Add(myLabel3)
                '---------  Text3  -------
                myTextX.Name = "Text" & NV1
                myTextX.Text = ""
                myTextX.Visible = True
                myTextX.Top = PanText3.Top + 30 * 1 + NV1 * 26.5
                myTextX.Left = 95
                ' The left box spans x 95 to 445, just short of the right-column label at 450; the
                ' handlers widen it to 700, and at that width it covers the right label and box of
                ' its row.
                myTextX.Width = 350
                myTextX.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 8)
                ' Both handlers use TabIndex as the index into ExpModule1.Text3 and Label3, so
                ' TabIndex must equal the array slot.
                myTextX.TabIndex = NV1
                ExpModule1.Text3(NV1) = myTextX
                '-------  Text3 Label
                myLabel31.Name = "Label" & NV1 + 25
                myLabel31.Text = "Label" & NV1 + 25
                myLabel31.Visible = True
                myLabel31.AutoSize = True
                myLabel31.Top = PanText3.Top + 30 * 1 + NV1 * 26.5
                myLabel31.Left = 450
                myLabel31.Width = 90
                myLabel31.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 8)
                ExpModule1.Label3(NV1 + 25) = myLabel31
                PanText3.Controls.Add(myLabel31)
                '---------  Text3  -------
                myTextX2.Name = "Text" & NV1 + 25
                myTextX2.Text = ""
                myTextX2.TabIndex = NV1 + 25
                myTextX2.Visible = True
                myTextX2.Top = PanText3.Top + 30 * 1 + NV1 * 26.5
                myTextX2.Left = 540
                myTextX2.Width = 350
                myTextX2.Font = New System.Drawing.Font("細明體", QuareTecMdl01.FontRate * 9)
                ExpModule1.Text3(NV1 + 25) = myTextX2
                '---------  Add

                PanText3.Controls.Add(myTextX)
                ' Both columns share the same two handlers, which tell the boxes apart only by
                ' TabIndex.
                AddHandler myTextX.KeyDown, AddressOf Text3_KeyDown
                AddHandler myTextX.MouseClick, AddressOf Text3_MouseClick
                PanText3.Controls.Add(myTextX2)
                AddHandler myTextX2.KeyDown, AddressOf Text3_KeyDown
                AddHandler myTextX2.MouseClick, AddressOf Text3_MouseClick
            Next
            ' Marks the controls as built; resetting this flag would make the next call add a
            ' second set to PanText3 and overwrite the array references.
            ExpModule1.Text3ControlAdd = "N"
        End If   '   Text3ControlAdd
        '========   
        '填入 Text3 -- Lable
        ExpModule1.Label3(0).Text = "工廠代碼"
        ExpModule1.Label3(1).Text = "工廠簡名"
        ' Index 2 carries the order alias only for case types ST and RT; otherwise the caption is
        ' a placeholder, and the box is cleared below.
        If QuareTecMdl01.CaseType = "ST" Or QuareTecMdl01.CaseType = "RT" Then
            ExpModule1.Label3(2).Text = "訂單別號"
        Else
            ExpModule1.Label3(2).Text = "無用途" '為了美觀縮小長度用的
        End If
        ExpModule1.Label3(3).Text = "下單日期"
        ExpModule1.Label3(4).Text = "交貨日期"
        ExpModule1.Label3(5).Text = "訂單金額"
        ExpModule1.Label3(6).Text = "幣別"
        ExpModule1.Label3(7).Text = "折扣%"
        ExpModule1.Label3(8).Text = "金額折扣"
        ExpModule1.Label3(9).Text = "預付貨款"
        ExpModule1.Label3(10).Text = "發票開%"
        ExpModule1.Label3(11).Text = "稅金"
        ExpModule1.Label3(12).Text = "扣款名目A"
        ExpModule1.Label3(13).Text = "扣款金額A"
        ExpModule1.Label3(14).Text = "扣款名目B"
        ExpModule1.Label3(15).Text = "扣款金額B"
        ExpModule1.Label3(16).Text = "補款名目A"
        ExpModule1.Label3(17).Text = "補款金額A"
        ExpModule1.Label3(18).Text = "補款名目B"
        ExpModule1.Label3(19).Text = "補款金額B"
        ExpModule1.Label3(20).Text = "附註每行75"
        ExpModule1.Label3(21).Text = "碼,中文只"
        ExpModule1.Label3(22).Text = "能輸37個字"
        ExpModule1.Label3(23).Text = "附註 4行 "
        ExpModule1.Label3(24).Text = "附註 5行 "
        ExpModule1.Label3(25).Text = "附註 6行 "
        ExpModule1.Label3(26).Text = "附註 7行 "
        ExpModule1.Label3(27).Text = "附註 8行 "
        ExpModule1.Label3(28).Text = "附註 9行 "
        ExpModule1.Label3(29).Text = "附註10行 "
        ExpModule1.Label3(30).Text = "附註11行 "
        ExpModule1.Label3(31).Text = "附註12行 "
        ExpModule1.Label3(32).Text = "附註13行 "
        ExpModule1.Label3(33).Text = "附註14行 "
        ExpModule1.Label3(34).Text = "附註15行 "
        ExpModule1.Label3(35).Text = "附註16行 "
        ExpModule1.Label3(36).Text = "附註17行 "
        ExpModule1.Label3(37).Text = "附註18行 "
        ExpModule1.Label3(38).Text = "附註19行 "
        ExpModule1.Label3(39).Text = "附註20行 "
        ExpModule1.Label3(40).Text = "附註21行 "
        ExpModule1.Label3(41).Text = "附註22行 "
        ExpModule1.Label3(42).Text = "附註23行 "
        ExpModule1.Label3(43).Text = "附註24行 "
        ExpModule1.Label3(44).Text = "附註25行 "
        ExpModule1.Label3(45).Text = "附註26行 "
        ExpModule1.Label3(46).Text = "附註27行 "
        ExpModule1.Label3(47).Text = "附註28行 "
        ExpModule1.Label3(48).Text = "附註29行 "
        ExpModule1.Label3(49).Text = "附註30行 "


        '=============================================================================================
        '  填入  Text3 value
        '-- ODR
        ExpModule1.Text3(0).Text = Rs6.Fields("CODE").Value
        ExpModule1.Text3(1).Text = Rs6.Fields("SNME").Value

        If QuareTecMdl01.CaseType = "ST" Or QuareTecMdl01.CaseType = "RT" Then
            ExpModule1.Text3(2).Text = Rs6.Fields("ODRNBR").Value
        Else
            ExpModule1.Text3(2).Text = ""
        End If
        ' #12/30/1899# is the zero date of OLE Automation; a date field holding it counts as
        ' unset, and the value comes from Text80 instead.
        If Rs6.Fields("ODRDTE").Value <> #12/30/1899# Then
            ExpModule1.Text3(3).Text = Rs6.Fields("ODRDTE").Value
        Else
            ExpModule1.Text3(3).Text = Me.Text80.Text
        End If
        ' Same zero-date rule as the order date, falling back to Text81.
        If Rs6.Fields("DELDTE").Value <> #12/30/1899# Then
            ExpModule1.Text3(4).Text = Rs6.Fields("DELDTE").Value
        Else
            ExpModule1.Text3(4).Text = Me.Text81.Text
        End If
        ExpModule1.Text3(5).Text = Rs6.Fields("ODRAMT").Value
        ' A blank currency code defaults by QuareTecMdl01.Version: "CN" gives RMB, any other value
        ' gives NT$.
        If (Trim(Rs6.Fields("CDLR").Value)) = "" Then
            If QuareTecMdl01.Version = "CN" Then
                ExpModule1.Text3(6).Text = "RMB"
            Else
                ExpModule1.Text3(6).Text = "NT$"
            End If
        Else
            ExpModule1.Text3(6).Text = Rs6.Fields("CDLR").Value
        End If
        ExpModule1.Text3(7).Text = Rs6.Fields("DSCNT").Value
        ExpModule1.Text3(8).Text = Rs6.Fields("DSCNTAMT").Value                    'DSCNTAMT    
        ExpModule1.Text3(9).Text = Rs6.Fields("ADVAMT").Value          'ADVAMT
        ' A zero invoice percentage with a blank TAXMARK shows 100; once TAXMARK is non-blank, a
        ' stored 0 is kept as 0.
        If Rs6.Fields("UNPCNT").Value = 0 And Trim(Rs6.Fields("TAXMARK").Value) = "" Then
            ExpModule1.Text3(10).Text = 100
        Else
            ExpModule1.Text3(10).Text = Rs6.Fields("UNPCNT").Value
        End If
        ' Same rule for tax: a zero TAXPCNT with a blank TAXMARK takes the default rate
        ' QuareTecMdl01.Mtax.
        If Rs6.Fields("TAXPCNT").Value = 0 And Trim(Rs6.Fields("TAXMARK").Value) = "" Then
            ExpModule1.Text3(11).Text = QuareTecMdl01.Mtax  'TAXPCNT
        Else
            ExpModule1.Text3(11).Text = Rs6.Fields("TAXPCNT").Value  'TAXPCNT
        End If
        ExpModule1.Text3(12).Text = Rs6.Fields("INARMK").Value      'INARMK 
        ExpModule1.Text3(13).Text = Rs6.Fields("OTINA").Value        'OTINA
        ExpModule1.Text3(14).Text = Rs6.Fields("INBRMK").Value       'INBRMK
        ExpModule1.Text3(15).Text = Rs6.Fields("OTINB").Value         'OTINB
        ExpModule1.Text3(16).Text = Rs6.Fields("OUTARMK").Value       'OUTARMK
        ExpModule1.Text3(17).Text = Rs6.Fields("OTOUTA").Value             'OTOUTA
        ExpModule1.Text3(18).Text = Rs6.Fields("OUTBRMK").Value              'OUTBRMK
        ExpModule1.Text3(19).Text = Rs6.Fields("OTOUTB").Value         'OTOUTB
        ExpModule1.Text3(20).Text = Rs6.Fields("RMK01").Value       'RMK01
        ExpModule1.Text3(21).Text = Rs6.Fields("RMK02").Value       'RMK02
        ExpModule1.Text3(22).Text = Rs6.Fields("RMK03").Value       'RMK03
        ExpModule1.Text3(23).Text = Rs6.Fields("RMK04").Value
        ExpModule1.Text3(24).Text = Rs6.Fields("RMK05").Value
        ExpModule1.Text3(25).Text = Rs6.Fields("RMK06").Value
        ExpModule1.Text3(26).Text = Rs6.Fields("RMK07").Value
        ExpModule1.Text3(27).Text = Rs6.Fields("RMK08").Value
        ExpModule1.Text3(28).Text = Rs6.Fields("RMK09").Value
        ExpModule1.Text3(29).Text = Rs6.Fields("RMK10").Value
        ExpModule1.Text3(30).Text = Rs6.Fields("RMK11").Value
        ExpModule1.Text3(31).Text = Rs6.Fields("RMK12").Value
        ExpModule1.Text3(32).Text = Rs6.Fields("RMK13").Value
        ExpModule1.Text3(33).Text = Rs6.Fields("RMK14").Value
        ExpModule1.Text3(34).Text = Rs6.Fields("RMK15").Value
        ExpModule1.Text3(35).Text = Rs6.Fields("RMK16").Value
        ExpModule1.Text3(36).Text = Rs6.Fields("RMK17").Value
        ExpModule1.Text3(37).Text = Rs6.Fields("RMK18").Value
        ExpModule1.Text3(38).Text = Rs6.Fields("RMK19").Value
        ExpModule1.Text3(39).Text = Rs6.Fields("RMK20").Value
        ExpModule1.Text3(40).Text = Rs6.Fields("RMK21").Value
        ExpModule1.Text3(41).Text = Rs6.Fields("RMK22").Value
        ExpModule1.Text3(42).Text = Rs6.Fields("RMK23").Value
        ExpModule1.Text3(43).Text = Rs6.Fields("RMK24").Value
        ExpModule1.Text3(44).Text = Rs6.Fields("RMK25").Value
        ExpModule1.Text3(45).Text = Rs6.Fields("RMK26").Value
        ExpModule1.Text3(46).Text = Rs6.Fields("RMK27").Value
        ExpModule1.Text3(47).Text = Rs6.Fields("RMK28").Value
        ExpModule1.Text3(48).Text = Rs6.Fields("RMK29").Value
        ExpModule1.Text3(49).Text = Rs6.Fields("RMK30").Value
        ' MaxLength limits only what the user types, not text set from code, so longer values
        ' already loaded above stay intact; indices 0 and 1 keep the default limit.
        ExpModule1.Text3(2).MaxLength = 14
        ExpModule1.Text3(3).MaxLength = 10
        ExpModule1.Text3(4).MaxLength = 10
        ExpModule1.Text3(5).MaxLength = 10
        ExpModule1.Text3(6).MaxLength = 3
        ExpModule1.Text3(7).MaxLength = 5
        ExpModule1.Text3(8).MaxLength = 10
        ExpModule1.Text3(9).MaxLength = 10
        ExpModule1.Text3(10).MaxLength = 6
        ExpModule1.Text3(11).MaxLength = 7
        ExpModule1.Text3(12).MaxLength = 10
        ExpModule1.Text3(13).MaxLength = 10
        ExpModule1.Text3(14).MaxLength = 10
        ExpModule1.Text3(15).MaxLength = 10
        ExpModule1.Text3(16).MaxLength = 10
        ExpModule1.Text3(17).MaxLength = 10
        ExpModule1.Text3(18).MaxLength = 10
        ExpModule1.Text3(19).MaxLength = 10
        ExpModule1.Text3(20).MaxLength = 75
        ExpModule1.Text3(21).MaxLength = 75
        ExpModule1.Text3(22).MaxLength = 75
        ExpModule1.Text3(23).MaxLength = 75
        ExpModule1.Text3(24).MaxLength = 75
        ExpModule1.Text3(25).MaxLength = 75
        ExpModule1.Text3(26).MaxLength = 75
        ExpModule1.Text3(27).MaxLength = 75
        ExpModule1.Text3(28).MaxLength = 75
        ExpModule1.Text3(29).MaxLength = 75
        ExpModule1.Text3(30).MaxLength = 75
        ExpModule1.Text3(31).MaxLength = 75
        ExpModule1.Text3(32).MaxLength = 75
        ExpModule1.Text3(33).MaxLength = 75
        ExpModule1.Text3(34).MaxLength = 75
        ExpModule1.Text3(35).MaxLength = 75
        ExpModule1.Text3(36).MaxLength = 75
        ExpModule1.Text3(37).MaxLength = 75
        ExpModule1.Text3(38).MaxLength = 75
        ExpModule1.Text3(39).MaxLength = 75
        ExpModule1.Text3(40).MaxLength = 75
        ExpModule1.Text3(41).MaxLength = 75
        ExpModule1.Text3(42).MaxLength = 75
        ExpModule1.Text3(43).MaxLength = 75
        ExpModule1.Text3(44).MaxLength = 75
        ExpModule1.Text3(45).MaxLength = 75
        ExpModule1.Text3(46).MaxLength = 75
        ExpModule1.Text3(47).MaxLength = 75
        ExpModule1.Text3(48).MaxLength = 75
        ExpModule1.Text3(49).MaxLength = 75
        ' Focus starts on the factory code box, index 0.
        ExpModule1.Text3(0).Focus()
    End Sub

    Private Sub Text3_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim myText3 As TextBox
        myText3 = CType(sender, System.Windows.Forms.TextBox)
        ' Only remark lines (indices 20 to 49) react to clicks.
        If myText3.TabIndex > 19 Then
            ExpModule1.Text3(myText3.TabIndex).MaxLength = 75
            ' The clicked line is widened to 700 and the line before it is set back to 350, so
            ' normally only one remark box at a time is wide.
            ExpModule1.Text3(myText3.TabIndex).Width = 700
            ExpModule1.Text3(myText3.TabIndex - 1).Width = 350
            ExpModule1.Label3(myText3.TabIndex).Visible = True
            ' For a left-column remark line (20 to 24), the widened box covers its own row's right
            ' label (index + 25) and hides it, while the narrowed box above uncovers the right
            ' label of the previous row (index + 24); clicking 21, for example, hides Label3(46)
            ' and shows Label3(45).
            If myText3.TabIndex <= 24 Then
                ExpModule1.Label3(myText3.TabIndex + 25).Visible = False
                ExpModule1.Label3(myText3.TabIndex + 24).Visible = True
            ElseIf myText3.TabIndex = 25 Then
                ' Index 25 follows 24, the last left box, so narrowing Text3(24) uncovers
                ' Label3(49) in that row.
                ExpModule1.Label3(49).Visible = True
            End If
            ' For remark lines from 24 on, left-column rows 18 to 23 are reset to width 350 and
            ' the right-column labels in those rows are shown.
            If myText3.TabIndex > 23 Then
                ExpModule1.Label3(43).Visible = True
                ExpModule1.Text3(18).Width = 350
                ExpModule1.Label3(44).Visible = True
                ExpModule1.Text3(19).Width = 350
                ExpModule1.Label3(45).Visible = True
                ExpModule1.Text3(20).Width = 350
                ExpModule1.Label3(46).Visible = True
                ExpModule1.Text3(21).Width = 350
                ExpModule1.Label3(47).Visible = True
                ExpModule1.Text3(22).Width = 350
                ExpModule1.Label3(48).Visible = True
                ExpModule1.Text3(23).Width = 350
            End If
        End If
    End Sub
    Private Sub Text3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim myText3 As TextBox
        myText3 = CType(sender, System.Windows.Forms.TextBox)
        ' The length check applies only to remark lines; Back and Delete skip it because they
        ' shorten the text.
        If myText3.TabIndex > 19 Then
            If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                ' KeyDown fires before the pressed key's character is inserted, so the check sees
                ' the text as it was before this keystroke.
                ExpOdrToHistory.CHRTYPE = Trim(ExpModule1.Text3(myText3.TabIndex).Text)
                ExpOdrToHistory.ChrChk()
                ' The sum of CCHI and CENG left by ChrChk is compared with 75, the same limit as
                ' MaxLength on these boxes.
                If (ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG) > 75 Then
                    MsgBox("你的附註條件行有超過 75 個字元的, 中文字是 2 個字元 !")
                    ' When CCHI exceeds 65, it is recomputed as 37 - CENG, so the cut below keeps
                    ' 36 characters; CCHI = 70 with CENG = 6 becomes 31, and Left keeps 31 + 6 - 1
                    ' = 36.
                    If ExpOdrToHistory.CCHI > 65 Then ExpOdrToHistory.CCHI = 37 - ExpOdrToHistory.CENG
                    ' Otherwise the cut keeps one character less than the counted total; CCHI = 10
                    ' with CENG = 66 keeps the first 75 characters. Left counts characters, not
                    ' bytes.
                    ExpModule1.Text3(myText3.TabIndex).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, _
                                                       ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                    ExpModule1.Text3(myText3.TabIndex).Refresh()
                    ExpModule1.Text3(myText3.TabIndex).Focus()
                End If
            End If
        End If
        ' Enter moves to the next index; from 24 it crosses to 25, the first right-column box, and
        ' from 49 it wraps to index 0.
        If e.KeyCode = 13 Then   '  Enter KeyEvent
            If myText3.TabIndex < 49 Then
                If (myText3.Name = "Text" & myText3.TabIndex) Then
                    If myText3.TabIndex > 19 Then
                        ' Moving within remark lines widens the next box and narrows this one, the
                        ' keyboard counterpart of the mouse-click layout.
                        ExpModule1.Text3(myText3.TabIndex + 1).Width = 700
                        ExpModule1.Text3(myText3.TabIndex).Width = 350
                        If myText3.TabIndex <= 24 Then
                            ' Text3(TabIndex + 1) now covers its row's right label (TabIndex +
                            ' 26), and narrowing this box uncovers its own right label (TabIndex +
                            ' 25); from 24 the next box is in the right column, so nothing is
                            ' hidden.
                            If myText3.TabIndex <= 23 Then ExpModule1.Label3(myText3.TabIndex + 26).Visible = False
                            ExpModule1.Label3(myText3.TabIndex + 25).Visible = True
                        End If
                    End If
                    ExpModule1.Text3(myText3.TabIndex + 1).Focus()
                End If
            Else
                ExpModule1.Text3(0).Focus()
            End If
        End If
        ' Down moves exactly as Enter does, except that on the last box, 49, it stays there
        ' instead of wrapping.
        If e.KeyCode = 40 Then   '  40--Down
            If myText3.TabIndex < 49 Then
                If (myText3.Name = "Text" & myText3.TabIndex) Then
                    If myText3.TabIndex > 19 Then
                        ExpModule1.Text3(myText3.TabIndex + 1).Width = 700
                        ExpModule1.Text3(myText3.TabIndex).Width = 350
                        If myText3.TabIndex <= 24 Then
                            If myText3.TabIndex <= 23 Then ExpModule1.Label3(myText3.TabIndex + 26).Visible = False
                            ExpModule1.Label3(myText3.TabIndex + 25).Visible = True
                        End If
                    End If
                    ExpModule1.Text3(myText3.TabIndex + 1).Focus()
                End If
            Else
                ExpModule1.Text3(49).Focus()
            End If
        End If
        ' Up moves to the previous index without changing any widths or label visibility, and on
        ' box 0 it stays there.
        If e.KeyCode = 38 Then   '  38--Up
            If myText3.TabIndex > 0 Then
                If (myText3.Name = "Text" & myText3.TabIndex) Then
                    ExpModule1.Text3(myText3.TabIndex - 1).Focus()
                End If
            Else
                ExpModule1.Text3(0).Focus()
            End If
        End If
    End Sub
End Class
