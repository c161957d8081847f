' Builds and fills a two-column editing panel for one order-header record on this form. On the
' first call, PanTex3ConTrolAddOLD creates a save button and 25 rows of label and text-box pairs
' in PanText3, stores them in Label3 and Text3 at slots 0–24 (left column) and 25–49 (right
' column), and then sets Text3ControlAdd to "N" so later calls reuse them. Every call then resets
' the captions, copies fields of the current Rs6 record into the boxes (with fallbacks for empty
' dates, currency and percentages), and sets the length limits. Text3_MouseClick relies on each
' box's TabIndex equalling its slot, so it can widen the clicked remark box and hide or show the
' labels that box would overlap.
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Public Sub PanTex3ConTrolAddOLD()

        Dim X As Integer
        Dim ScaleTypeRate As System.Drawing.GraphicsUnit = Convert.ToUInt32(ScrRate)
        Dim Command1 As Button

        ' Pins the form at the screen origin with a fixed width of 1200, while AutoSize lets it
        ' grow to fit the panel.
        Me.AutoSize = True
        Me.Top = 0
        Me.Left = 0
        Me.Width = 1200

        Me.PanText3.AutoSize = True
        Me.PanText3.Visible = True
        Me.PanText3.Top = Me.Top
        ' The panel's horizontal offset scales with ScrRate2; for example, a ScrRate2 of 0.5 gives
        ' 0.5 × 15 × 100 = 750 pixels from the form's left edge.
        Me.PanText3.Left = Me.Left + ScrRate2 * 15 * 100
        PanText3.BorderStyle = BorderStyle.FixedSingle
        Me.PanText3.BackColor = Color.Azure

        PanText3.AutoScroll = True
        Me.AutoScroll = True

        Me.AllowDrop = True

        ' The controls are built only while the flag is not "N", so a second call does not add a
        ' second set of controls or attach duplicate handlers.
        If Text3ControlAdd <> "N" Then
            '    以下為增加一個 CommandButton

            Command1 = New Button
            Command1.Name = "BtnSave"
            Command1.Visible = True
            Command1.AutoSize = True
            Command1.Text = "修改完您要改的資料後請點此存檔"
            ' Font sizes scale with FontRate; for example, a FontRate of 1.25 makes this 9 × 1.25
            ' = 11.25 points.
            Command1.Font = New Font("細明體", CSng(9 * FontRate))
            Command1.Top = 0
            Command1.Left = 100
            Command1.Width = 700
            Command1.ForeColor = Color.Blue
            PanText3.Controls.Add(Command1)
            AddHandler Command1.Click, AddressOf Me.BtnSave_Click

            ' Each pass builds one row of 25: a left label and box for slot X, and a right label
            ' and box for slot X + 25, so Label3 and Text3 must hold indices 0 through 49.
            For X = 0 To 24
                Dim Label3X As New Label()
                Dim Label3XX As New Label()
                Dim Text3X As New TextBox()
                Dim Text3XX As New TextBox()

                Label3X.Name = "Label" & Convert.ToString(X)
                Label3X.Text = "Label" & Convert.ToString(X)
                Label3X.Visible = True
                Label3X.AutoSize = True
                ' Rows start 30 pixels below the button and are spaced 26.5 apart; the Double
                ' result is rounded to an Integer, so X = 1 gives 56.5, which becomes 56, and X =
                ' 3 gives 109.5, which becomes 110.
                Label3X.Top = Me.PanText3.Top + 30 + X * 26.5
                Label3X.Left = 0
                Label3X.Width = 90
                Label3X.Font = New Font("細明體", CSng(8 * FontRate))

                Label3(X) = Label3X
                PanText3.Controls.Add(Label3X)

                Text3X.Name = "Text" & Convert.ToString(X)
                Text3X.Text = ""
                Text3X.Visible = True
                Text3X.Top = Me.PanText3.Top + 30 + X * 26.5
                Text3X.Left = 95
                Text3X.Width = 350
                Text3X.Font = New Font("細明體", CSng(8 * FontRate))
                ' TabIndex is set equal to the array slot because Text3_MouseClick uses it
                ' directly as the index into Text3 and Label3.
                Text3X.TabIndex = X

                Text3(X) = Text3X

                Label3XX.Name = "Label" & Convert.ToString(X + 25)
                Label3XX.Text = "Label" & Convert.ToString(X + 25)
                Label3XX.Visible = True
                Label3XX.AutoSize = True
                Label3XX.Top = Me.PanText3.Top + 30 + X * 26.5
                Label3XX.Left = 450
                Label3XX.Width = 90
                Label3XX.Font = New Font("細明體", CSng(8 * FontRate))

                Label3(X + 25) = Label3XX
                PanText3.Controls.Add(Label3XX)

                Text3XX.Name = "Text" & Convert.ToString(X + 25)
                Text3XX.Text = ""
                Text3XX.TabIndex = X + 25
                Text3XX.Visible = True
                Text3XX.Top = Me.PanText3.Top + 30 + X * 26.5
                Text3XX.Left = 540
                Text3XX.Width = 350
                Text3XX.Font = New Font("細明體", CSng(9 * FontRate))

                Text3(X + 25) = Text3XX

                ' The boxes are added after both labels of their row, so they sit below those
                ' labels in z-order; a widened left box would be covered by the right label at
                ' 450, which the click handler hides.
                PanText3.Controls.Add(Text3X)
                ' Both columns share the same KeyDown and MouseClick handlers, which tell boxes
                ' apart only through TabIndex.
                AddHandler Text3X.KeyDown, AddressOf Me.Text3_KeyDown
                AddHandler Text3X.MouseClick, AddressOf Me.Text3_MouseClick

                PanText3.Controls.Add(Text3XX)
                AddHandler Text3XX.KeyDown, AddressOf Me.Text3_KeyDown
                AddHandler Text3XX.MouseClick, AddressOf Me.Text3_MouseClick

            Next
            ' Marks the controls as built; later calls skip straight to refreshing captions and
            ' values.
            Text3ControlAdd = "N"


        End If
        ' Captions are reassigned on every call, so a change in CaseType between calls relabels
        ' slot 2.
        Label3(0).Text = "工廠代碼"
        Label3(1).Text = "工廠簡名"
        ' Slot 2 holds the order number only for the ST and RT case types; otherwise it is
        ' captioned as unused and left blank.
        If CaseType = "ST" Or CaseType = "RT" Then
            Label3(2).Text = "訂單別號"
        Else
            Label3(2).Text = "無用途"
        End If

        Label3(3).Text = "下單日期"
        Label3(4).Text = "交貨日期"
        Label3(5).Text = "訂單金額"
        Label3(6).Text = "幣別"
        Label3(7).Text = "折扣%"
        Label3(8).Text = "金額折扣"
        Label3(9).Text = "預付貨款"
        Label3(10).Text = "發票開%"
        Label3(11).Text = "稅金"
        Label3(12).Text = "扣款名目A"
        Label3(13).Text = "扣款金額A"
        Label3(14).Text = "扣款名目B"
        Label3(15).Text = "扣款金額B"
        Label3(16).Text = "補款名目A"
        Label3(17).Text = "補款金額A"
        Label3(18).Text = "補款名目B"
        Label3(19).Text = "補款金額B"
        ' Captions 20–22 together read as one note about the 75-character limit per remark line
        ' set below.
        Label3(20).Text = "附註每行75"
        Label3(21).Text = "碼,中文只"
        Label3(22).Text = "能輸37個字"
        Label3(23).Text = "附註 4行 "
        Label3(24).Text = "附註 5行 "
        Label3(25).Text = "附註 6行 "
        Label3(26).Text = "附註 7行 "
        Label3(27).Text = "附註 8行 "
        Label3(28).Text = "附註 9行 "
        Label3(29).Text = "附註10行 "
        Label3(30).Text = "附註11行 "
        Label3(31).Text = "附註12行 "
        Label3(32).Text = "附註13行 "
        Label3(33).Text = "附註14行 "
        Label3(34).Text = "附註15行 "
        Label3(35).Text = "附註16行 "
        Label3(36).Text = "附註17行 "
        Label3(37).Text = "附註18行 "
        Label3(38).Text = "附註19行 "
        Label3(39).Text = "附註20行 "
        Label3(40).Text = "附註21行 "
        Label3(41).Text = "附註22行 "
        Label3(42).Text = "附註23行 "
        Label3(43).Text = "附註24行 "
        Label3(44).Text = "附註25行 "
        Label3(45).Text = "附註26行 "
        Label3(46).Text = "附註27行 "
        Label3(47).Text = "附註28行 "
        Label3(48).Text = "附註29行 "
        Label3(49).Text = "附註30行 "

        Text3(0).Text = Rs6.Fields("CODE").Value
        Text3(1).Text = Rs6.Fields("SNME").Value

        If CaseType = "ST" Or CaseType = "RT" Then
            Text3(2).Text = Rs6.Fields("ODRNBR").Value
        Else
            Text3(2).Text = ""
        End If

        ' A stored date equal to 12/30/1899, the zero value of OLE Automation dates, counts as no
        ' date, and the value already in Text80 is shown instead.
        If Rs6.Fields("ODRDTE").Value <> #12/30/1899# Then
            Text3(3).Text = Rs6.Fields("ODRDTE").Value
        Else
            Text3(3).Text = Text80.Text
        End If

        ' The delivery date uses the same rule, falling back to Text81.
        If Rs6.Fields("DELDTE").Value <> #12/30/1899# Then
            Text3(4).Text = Rs6.Fields("DELDTE").Value
        Else
            Text3(4).Text = Text81.Text
        End If

        Text3(5).Text = Rs6.Fields("ODRAMT").Value
        ' A blank currency code defaults to RMB when Version is "CN" and to NT$ for any other
        ' Version.
        If Trim(Rs6.Fields("CDLR").Value) <> "" Then
            Text3(6).Text = Rs6.Fields("CDLR").Value
        Else
            If Version = "CN" Then
                Text3(6).Text = "RMB"
            Else
                Text3(6).Text = "NT$"
            End If

        End If
        Text3(7).Text = Rs6.Fields("DSCNT").Value
        Text3(8).Text = Rs6.Fields("DSCNTAMT").Value
        Text3(9).Text = Rs6.Fields("ADVAMT").Value
        ' A zero invoice percentage with a blank TAXMARK shows 100; if TAXMARK has any text, a
        ' stored 0 is shown as 0.
        If (Rs6.Fields("UNPCNT").Value = 0) And Trim(Rs6.Fields("TAXMARK").Value) = "" Then
            Text3(10).Text = 100
        Else
            Text3(10).Text = Rs6.Fields("UNPCNT").Value
        End If
        ' The tax field follows the same rule, falling back to Mtax instead of 100; for example,
        ' TAXPCNT 0 with TAXMARK "Y" shows 0, not Mtax.
        If (Rs6.Fields("TAXPCNT").Value = 0) And Trim(Rs6.Fields("TAXMARK").Value) = "" Then
            Text3(11).Text = Mtax
        Else
            Text3(11).Text = Rs6.Fields("TAXPCNT").Value
        End If
        Text3(12).Text = Rs6.Fields("INARMK").Value
        Text3(13).Text = Rs6.Fields("OTINA").Value
        Text3(14).Text = Rs6.Fields("INBRMK").Value
        Text3(15).Text = Rs6.Fields("OTINB").Value
        Text3(16).Text = Rs6.Fields("OUTARMK").Value
        Text3(17).Text = Rs6.Fields("OTOUTA").Value
        Text3(18).Text = Rs6.Fields("OUTBRMK").Value
        Text3(19).Text = Rs6.Fields("OTOUTB").Value

        ' Remark fields RMK01–RMK30 map in order onto slots 20–49, so RMKnn lands in slot nn + 19.
        Text3(20).Text = Rs6.Fields("RMK01").Value
        Text3(21).Text = Rs6.Fields("RMK02").Value
        Text3(22).Text = Rs6.Fields("RMK03").Value
        Text3(23).Text = Rs6.Fields("RMK04").Value
        Text3(24).Text = Rs6.Fields("RMK05").Value
        Text3(25).Text = Rs6.Fields("RMK06").Value
        Text3(26).Text = Rs6.Fields("RMK07").Value
        Text3(27).Text = Rs6.Fields("RMK08").Value
        Text3(28).Text = Rs6.Fields("RMK09").Value
        Text3(29).Text = Rs6.Fields("RMK10").Value
        Text3(30).Text = Rs6.Fields("RMK11").Value
        Text3(31).Text = Rs6.Fields("RMK12").Value
        Text3(32).Text = Rs6.Fields("RMK13").Value
        Text3(33).Text = Rs6.Fields("RMK14").Value
        Text3(34).Text = Rs6.Fields("RMK15").Value
        Text3(35).Text = Rs6.Fields("RMK16").Value
        Text3(36).Text = Rs6.Fields("RMK17").Value
        Text3(37).Text = Rs6.Fields("RMK18").Value
        Text3(38).Text = Rs6.Fields("RMK19").Value
        Text3(39).Text = Rs6.Fields("RMK20").Value
        Text3(40).Text = Rs6.Fields("RMK21").Value
        Text3(41).Text = Rs6.Fields("RMK22").Value
        Text3(42).Text = Rs6.Fields("RMK23").Value
        Text3(43).Text = Rs6.Fields("RMK24").Value
        Text3(44).Text = Rs6.Fields("RMK25").Value
        Text3(45).Text = Rs6.Fields("RMK26").Value
        Text3(46).Text = Rs6.Fields("RMK27").Value
        Text3(47).Text = Rs6.Fields("RMK28").Value
        Text3(48).Text = Rs6.Fields("RMK29").Value
        Text3(49).Text = Rs6.Fields("RMK30").Value

        ' Slots 0 and 1 get no limit here, and the limits are reapplied on every call along with
        ' the values.
        Text3(2).MaxLength = 14 '2
        Text3(3).MaxLength = 10 '3
        Text3(4).MaxLength = 10 '4
        Text3(5).MaxLength = 10 '5
        Text3(6).MaxLength = 3
        Text3(7).MaxLength = 5
        Text3(8).MaxLength = 10
        Text3(9).MaxLength = 10
        Text3(10).MaxLength = 6
        Text3(11).MaxLength = 7
        Text3(12).MaxLength = 10 '12
        Text3(13).MaxLength = 10 '13
        Text3(14).MaxLength = 10 '14
        Text3(15).MaxLength = 10 '15
        Text3(16).MaxLength = 10 '16
        Text3(17).MaxLength = 10 '17
        Text3(18).MaxLength = 10 '18
        Text3(19).MaxLength = 10 '19
        Text3(20).MaxLength = 75
        Text3(21).MaxLength = 75
        Text3(22).MaxLength = 75
        Text3(23).MaxLength = 75
        Text3(24).MaxLength = 75
        Text3(25).MaxLength = 75
        Text3(26).MaxLength = 75
        Text3(27).MaxLength = 75
        Text3(28).MaxLength = 75
        Text3(29).MaxLength = 75
        Text3(30).MaxLength = 75
        Text3(31).MaxLength = 75
        Text3(32).MaxLength = 75
        Text3(33).MaxLength = 75
        Text3(34).MaxLength = 75
        Text3(35).MaxLength = 75
        Text3(36).MaxLength = 75
        Text3(37).MaxLength = 75
        Text3(38).MaxLength = 75
        Text3(39).MaxLength = 75
        Text3(40).MaxLength = 75
        Text3(41).MaxLength = 75
        Text3(42).MaxLength = 75
        Text3(43).MaxLength = 75
        Text3(44).MaxLength = 75
        Text3(45).MaxLength = 75
        Text3(46).MaxLength = 75
        Text3(47).MaxLength = 75
        Text3(48).MaxLength = 75
        Text3(49).MaxLength = 75

        ' Puts the caret in the factory code box after each load.
        Text3(0).Focus()

    End Sub

    ''' <summary>
    ''' The clicked box's TabIndex serves as its slot in Text3 and Label3, so this handler only
    ''' works for boxes built by PanTex3ConTrolAddOLD.
    ''' </summary>
    Private Sub Text3_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Text3XTab As TextBox
        Text3XTab = CType(sender, TextBox)
        ' Only remark slots 20–49 react; clicks on slots 0–19 change nothing.
        If Text3XTab.TabIndex > 19 Then
            Text3(Text3XTab.TabIndex).MaxLength = 75
            ' Widening to 700 makes a left box at 95 reach 795, past the right label at 450 and
            ' the right box at 540, and a right box at 540 reach 1240.
            Text3(Text3XTab.TabIndex).Width = 700
            ' Shrinks the previous slot's box back to 350; for example, clicking 21 narrows 20 if
            ' an earlier click on 20 had widened it.
            Text3(Text3XTab.TabIndex - 1).Width = 350
            ' Shows this box's own label again; for example, clicking 45 reveals label 45, which a
            ' click on slot 20 had hidden.
            Label3(Text3XTab.TabIndex).Visible = True
            ' Only slots 20–24 have a right-column label at slot+25 to hide. Slot+24 is the right
            ' label of the row above, which is shown again.
            If Not Text3XTab.TabIndex > 24 Then
                Label3(Text3XTab.TabIndex + 25).Visible = False
                Label3(Text3XTab.TabIndex + 24).Visible = True
            End If
            ' Clicks on slot 24 or any right-column box put slots 18–23 back to width 350 and show
            ' their labels and right labels 45–48 again, undoing earlier widening.
            If Text3XTab.TabIndex > 23 Then
                Label3(18).Visible = True
                Text3(18).Width = 350
                Label3(19).Visible = True
                Text3(19).Width = 350
                Label3(20).Visible = True
                Text3(20).Width = 350
                Label3(21).Visible = True
                Text3(21).Width = 350
                Label3(22).Visible = True
                Text3(22).Width = 350
                Label3(23).Visible = True
                Text3(23).Width = 350
                Label3(45).Visible = True
                Label3(46).Visible = True
                Label3(47).Visible = True
                Label3(48).Visible = True

            End If
        End If

    End Sub


End Class
