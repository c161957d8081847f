' Builds and fills an order-editing panel on the ExpOdrPrt form: one save button and fifty
' label/text-box pairs laid out in two columns of 25 rows, backed by the shared Label3 and Text3
' arrays. PanTex3ConTrolAdd creates the controls only on its first call, guarded by the
' Text3ControlAdd flag. On every call it rewrites the captions and loads the current Rs6 record
' into the boxes, filling in defaults for empty dates, currency and rates. Text3_MouseClick then
' resizes the remark boxes and toggles labels when one is clicked, finding the clicked box's array
' slot through its TabIndex.
Imports ADODB
Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Panel that hosts every control created below; the form and the panel both scroll, so the 25
    ''' rows can be taller than the visible area.
    ''' </summary>
    Friend WithEvents PanText3 As System.Windows.Forms.Panel

    ''' <summary>
    ''' The arrays Label3 and Text3 must already hold at least 50 slots, and Rs6 must be on the
    ''' record to edit before this runs.
    ''' </summary>
    Public Sub PanTex3ConTrolAdd()
        Dim I As Integer

        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2, so the whole layout
        ' follows those two factors.
        Me.AutoSize = False
        Me.AutoScroll = True
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 9000
        Me.Width = ScrRate2 * 10000

        PanText3.AutoSize = False
        PanText3.AutoScroll = True
        PanText3.Visible = True
        ' Me.Top was just set to 0, so the panel's top is also 0 and each row's top is relative to
        ' that.
        PanText3.Top = Me.Top
        PanText3.Left = Me.Left + ScrRate2 * 15 * 100
        PanText3.Height = ScrRate * 8500
        PanText3.Width = ScrRate2 * 9000
        PanText3.BorderStyle = BorderStyle.FixedSingle
        PanText3.BackColor = Color.Azure

        ' Controls are built only once; Text3ControlAdd is set to "N" at the end of this block, so
        ' later calls skip straight to refreshing captions and values.
        If Text3ControlAdd <> "N" Then
            Dim BtmPrt As New Button
            BtmPrt.Name = "BtnSave"
            BtmPrt.Visible = True
            BtmPrt.AutoSize = True
            BtmPrt.Text = "修改完您要改的資料後請點此存檔"
            BtmPrt.Font = New Font("細明體", CSng(FontRate * 9))
            BtmPrt.Top = 0
            BtmPrt.Left = ScrRate * 1500
            BtmPrt.Width = ScrRate2 * 7000
            BtmPrt.ForeColor = Color.Blue
            PanText3.Controls.Add(BtmPrt)
            ' Saving runs in BtnSave_Click, which is wired here because the button is created in
            ' code rather than in the designer.
            AddHandler BtmPrt.Click, AddressOf BtnSave_Click


            For I = 0 To 24
                Dim TL1 As New Label
                Dim TL2 As New Label
                Dim TT1 As New TextBox
                Dim TT2 As New TextBox
                TL1.Name = "Label" + CStr(I)
                TL1.Text = "Label" + CStr(I)
                TL1.Visible = True
                ' Row top is 30 plus ScrRate*I*275; for I=3 that gives 30 + ScrRate*825, and all
                ' four controls of a row use the same value.
                TL1.Top = PanText3.Top + 30 + ScrRate * I * 275
                TL1.Left = 0
                TL1.Height = ScrRate * 275
                TL1.Width = ScrRate2 * 1000
                TL1.Font = New Font("細明體", CSng(FontRate * 8))
                Label3(I) = TL1
                PanText3.Controls.Add(TL1)

                TT1.Name = "Text" + CStr(I)
                TT1.Text = ""
                TT1.Visible = True
                TT1.Top = PanText3.Top + 30 + ScrRate * I * 275
                TT1.Left = ScrRate2 * 1000
                TT1.Height = ScrRate * 275
                TT1.Width = ScrRate2 * 3000
                TT1.Font = New Font("細明體", CSng(FontRate * 8))
                TT1.TabIndex = I
                Text3(I) = TT1

                TL2.Name = "Label" + CStr(I + 25)
                TL2.Text = "Label" + CStr(I + 25)
                TL2.Visible = True
                TL2.Top = PanText3.Top + 30 + ScrRate * I * 275
                TL2.Height = ScrRate * 275
                TL2.Left = ScrRate2 * 4000
                TL2.Width = ScrRate2 * 1000
                TL2.Font = New Font("細明體", CSng(FontRate * 8))
                Label3(I + 25) = TL2
                PanText3.Controls.Add(TL2)

                TT2.Name = "Text" + CStr(I + 25)
                TT2.Text = ""
                TT2.TabIndex = I + 25
                TT2.Visible = True
                TT2.Top = PanText3.Top + 30 + ScrRate * I * 275
                TT2.Height = ScrRate * 275
                TT2.Left = ScrRate2 * 5000
                TT2.Width = ScrRate2 * 3000
                TT2.Font = New Font("細明體", CSng(FontRate * 9))
                Text3(I + 25) = TT2
                ' Both boxes of a row share the same KeyDown and MouseClick handlers, which tell
                ' the boxes apart only by sender.
                PanText3.Controls.Add(TT1)
                AddHandler TT1.KeyDown, AddressOf Text3_KeyDown
                AddHandler TT1.MouseClick, AddressOf Text3_MouseClick

                PanText3.Controls.Add(TT2)
                AddHandler TT2.KeyDown, AddressOf Text3_KeyDown
                AddHandler TT2.MouseClick, AddressOf Text3_MouseClick
            Next I
            Text3ControlAdd = "N"
        End If
        ' Captions are reset on every call because caption 2 depends on CaseType, which can differ
        ' between calls.
        Label3(0).Text = "工廠代碼"
        Label3(1).Text = "工廠簡名"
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

        ' Values come from the current row of Rs6, so moving that recordset before this call
        ' changes what is shown.
        Text3(0).Text = Rs6!CODE
        Text3(1).Text = Rs6!SNME

        ' Box 2 holds the order number only for case types ST and RT; for any other type it is
        ' cleared and its label reads as unused.
        If CaseType = "ST" Or CaseType = "RT" Then                  'RT  客訂整機S沙一購入SM
            Text3(2).Text = Rs6!ODRNBR
        Else
            Text3(2).Text = ""
        End If

        ' The compared literal is the zero date of an OLE date field, treated here as "no date",
        ' so the box falls back to Text80 instead of showing that value.
        If Rs6!ODRDTE <> #12/30/1899# Then
            Text3(3).Text = Rs6!ODRDTE
        Else
            '要求開啟時就顯視出來下單日  107.01.11
            Text3(3).Text = Text80.Text
        End If

        If Rs6!DELDTE <> #12/30/1899# Then
            Text3(4).Text = Rs6!DELDTE
        Else
            ' Same fallback for the delivery date, taken from Text81.
            Text3(4).Text = Text81.Text
        End If
        Text3(5).Text = Rs6!ODRAMT

        ' A blank currency defaults to RMB when Version is "CN" and to NT$ for any other version.
        If Trim(Rs6!CDLR) = "" Then
            If Version = "CN" Then
                Text3(6).Text = "RMB"
            Else
                Text3(6).Text = "NT$"
            End If
        Else
            Text3(6).Text = Rs6!CDLR
        End If
        Text3(7).Text = Rs6!DSCNT
        Text3(8).Text = Rs6!DSCNTAMT
        Text3(9).Text = Rs6!ADVAMT
        ' A zero rate with a blank TAXMARK counts as never set and defaults to 100; if TAXMARK has
        ' any text, a stored zero is kept as zero.
        If Rs6!UNPCNT = 0 And Trim(Rs6!TAXMARK) = "" Then
            Text3(10).Text = 100
        Else
            Text3(10).Text = Rs6!UNPCNT
        End If

        ' The tax rate uses the same rule but defaults to Mtax.
        If Rs6!TAXPCNT = 0 And Trim(Rs6!TAXMARK) = "" Then
            Text3(11).Text = Mtax
        Else
            Text3(11).Text = Rs6!TAXPCNT
        End If

        Text3(12).Text = Rs6!INARMK
        Text3(13).Text = Rs6!OTINA
        Text3(14).Text = Rs6!INBRMK
        Text3(15).Text = Rs6!OTINB
        Text3(16).Text = Rs6!OUTARMK
        Text3(17).Text = Rs6!OTOUTA
        Text3(18).Text = Rs6!OUTBRMK
        Text3(19).Text = Rs6!OTOUTB
        '附註開始一行每75碼,英文一個字為一碼,中文一個字為二碼,8個字空出,共輸入37個字即可.
        Text3(20).Text = Rs6!RMK01
        Text3(21).Text = Rs6!RMK02
        Text3(22).Text = Rs6!RMK03
        Text3(23).Text = Rs6!RMK04
        Text3(24).Text = Rs6!RMK05
        Text3(25).Text = Rs6!RMK06
        Text3(26).Text = Rs6!RMK07
        Text3(27).Text = Rs6!RMK08
        Text3(28).Text = Rs6!RMK09
        Text3(29).Text = Rs6!RMK10
        Text3(30).Text = Rs6!RMK11
        Text3(31).Text = Rs6!RMK12
        Text3(32).Text = Rs6!RMK13
        Text3(33).Text = Rs6!RMK14
        Text3(34).Text = Rs6!RMK15
        Text3(35).Text = Rs6!RMK16
        Text3(36).Text = Rs6!RMK17
        Text3(37).Text = Rs6!RMK18
        Text3(38).Text = Rs6!RMK19
        Text3(39).Text = Rs6!RMK20
        Text3(40).Text = Rs6!RMK21
        Text3(41).Text = Rs6!RMK22
        Text3(42).Text = Rs6!RMK23
        Text3(43).Text = Rs6!RMK24
        Text3(44).Text = Rs6!RMK25
        Text3(45).Text = Rs6!RMK26
        Text3(46).Text = Rs6!RMK27
        Text3(47).Text = Rs6!RMK28
        Text3(48).Text = Rs6!RMK29
        Text3(49).Text = Rs6!RMK30
        ' Boxes 0 and 1 get no limit here; the remaining limits cap what can be typed before
        ' saving.
        Text3(2).MaxLength = 14
        Text3(3).MaxLength = 10
        Text3(4).MaxLength = 10
        Text3(5).MaxLength = 10
        Text3(6).MaxLength = 3
        Text3(7).MaxLength = 5
        Text3(8).MaxLength = 10
        Text3(9).MaxLength = 10
        Text3(10).MaxLength = 6
        Text3(11).MaxLength = 7
        Text3(12).MaxLength = 10
        Text3(13).MaxLength = 10
        Text3(14).MaxLength = 10
        Text3(15).MaxLength = 10
        Text3(16).MaxLength = 10
        Text3(17).MaxLength = 10
        Text3(18).MaxLength = 10
        Text3(19).MaxLength = 10

        ' The 30 remark lines, boxes 20 to 49, each allow at most 75 characters.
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


        ' Focus goes to the first box so entry starts at the factory code.
        Text3(0).Focus()


    End Sub


    ''' <summary>
    ''' Adjusts widths and label visibility when a remark box is clicked; other boxes are left
    ''' unchanged.
    ''' </summary>
    Private Sub Text3_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim txt As TextBox
        txt = CType(sender, TextBox)
        ' Only boxes with TabIndex 20 and above, the remark lines, react to a click.
        If txt.TabIndex > 19 Then
            Text3(txt.TabIndex).MaxLength = 75
            ' These widths are fixed pixel values, not scaled by ScrRate2 like the initial layout;
            ' the box just before the clicked one in index order is narrowed to 350.
            Text3(txt.TabIndex).Width = 700
            Text3(txt.TabIndex - 1).Width = 350  '跟著一起縮小
            Label3(txt.TabIndex).Visible = True
            ' Indexes 20 to 23 are left-column rows. For example, clicking box 21 hides
            ' Label3(46), the right-column label on row 21, and shows Label3(45), the right-column
            ' label on row 20.
            If txt.TabIndex <= 23 Then
                Label3(txt.TabIndex + 25).Visible = False
                Label3(txt.TabIndex + 24).Visible = True
            End If
            ' For a click on 24 or later, labels 18, 19 and 45 to 48 are shown again and boxes 18 to
            ' 23 are set back to 350 wide. This undoes an earlier widening in the left column.
            If txt.TabIndex > 23 Then
                Label3(18).Visible = True
                Text3(18).Width = 350
                Label3(19).Visible = True
                Text3(19).Width = 350
                Label3(45).Visible = True
                Text3(20).Width = 350
                Label3(46).Visible = True
                Text3(21).Width = 350
                Label3(47).Visible = True
                Text3(22).Width = 350
                Label3(48).Visible = True
                Text3(23).Width = 350
            End If
        End If
    End Sub


End Class
