' Lays out and initialises the packing-item entry screen on this form, then chooses an item type
' or hands control on. PkItemInput hides everything through ControlHide and ControlHide2, then
' shows and places each control it needs, scaling vertical values by ProSinMdl01.ScrRate and
' horizontal values by ScrRate2. Many controls are placed relative to others, so the order of the
' blocks matters: Label210 and Label215 anchor the label columns, Label221 anchors the rows below
' it, and Label17 and Text117 anchor the frames and button. After layout it reads
' OptItem0/OptItem4, CaseType and BoxQty to set the default radio choices and focus, and it may go
' on to MouseClickProcedore or to PkaddItemValue and PkgMethodFocus.
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without a type, so it is Object and the test at the item-type choice below is
    ''' late-bound.
    ''' </summary>
    Dim BoxQty

    ''' <summary>
    ''' Both labels are declared as fields because the label-column loops read their Left and Width
    ''' directly.
    ''' </summary>
    Friend WithEvents Label215 As System.Windows.Forms.Label
    Friend WithEvents Label210 As System.Windows.Forms.Label

    Public Sub PkItemInput()
        Dim CtlNo As Integer
        TXT1SHOW = "1"
        Me.Top = ProSinMdl01.ScrRate * 0
        Me.Left = ProSinMdl01.ScrRate2 * 0
        Me.Height = ProSinMdl01.ScrRate * 8000
        Me.Width = ProSinMdl01.ScrRate2 * 10000
        ControlHide()
        ControlHide2()
        CmdMore.Visible = False
        FrameItemType.Visible = True
        FrameItemType.Top = ProSinMdl01.ScrRate * 200
        FrameItemType.Left = ProSinMdl01.ScrRate2 * 0
        FrameItemType.Height = ProSinMdl01.ScrRate * 5100
        FrameItemType.Width = ProSinMdl01.ScrRate2 * 2200
        FrameItemType.Text = "要裝之貨屬下列那一種"
        CmdItemType.Visible = True
        CmdItemType.Top = FrameItemType.Top + FrameItemType.Height + ProSinMdl01.ScrRate * 10
        CmdItemType.Left = ProSinMdl01.ScrRate2 * 0
        CmdItemType.Width = FrameItemType.Width
        CmdItemType.Height = ProSinMdl01.ScrRate * 900
        CmdItemType.ForeColor = Color.Red
        CmdItemType.Text = "如果上面的選項不是你要的, 可以直接點你要的那一個. 裝箱種類可點[查閱裝箱單範本]去看."
        ' Controls("Label2" & CtlNo) looks a control up by name among the form's direct children,
        ' so CtlNo 10 gives "Label210". Each row is 280 units tall, e.g. Label212.Top =
        ' ScrRate*(100 + 2*280) = ScrRate*660.
        For CtlNo = 10 To 14
            Controls("Label2" & CtlNo).Visible = True
            Controls("Label2" & CtlNo).Top = ProSinMdl01.ScrRate * 100 + ProSinMdl01.ScrRate * (CtlNo - 10) * 280
            Controls("Label2" & CtlNo).Left = FrameItemType.Left + FrameItemType.Width + ProSinMdl01.ScrRate2 * 150
            Controls("Label2" & CtlNo).Height = ProSinMdl01.ScrRate * 280
            Controls("Label2" & CtlNo).Width = ProSinMdl01.ScrRate2 * 3000
        Next CtlNo
        ' This column sits right of Label210, which the loop above has just placed, so it must run
        ' after that loop.
        For CtlNo = 15 To 17
            Controls("Label2" & CtlNo).Visible = True
            Controls("Label2" & CtlNo).Top = ProSinMdl01.ScrRate * 100 + ProSinMdl01.ScrRate * (CtlNo - 15) * 280
            Controls("Label2" & CtlNo).Left = Label210.Left + ProSinMdl01.ScrRate2 * 150 + Label210.Width + ProSinMdl01.ScrRate2 * 50
            Controls("Label2" & CtlNo).Height = ProSinMdl01.ScrRate * 280
            Controls("Label2" & CtlNo).Width = ProSinMdl01.ScrRate2 * 1500
        Next CtlNo
        ' This column is anchored on Label215, which the previous loop places.
        For CtlNo = 18 To 21
            Controls("Label2" & CtlNo).Visible = True
            Controls("Label2" & CtlNo).Top = ProSinMdl01.ScrRate * 100 + ProSinMdl01.ScrRate * (CtlNo - 18) * 280
            Controls("Label2" & CtlNo).Left = Label215.Left + ProSinMdl01.ScrRate2 * 150 + Label215.Width + ProSinMdl01.ScrRate2 * 100
            Controls("Label2" & CtlNo).Height = ProSinMdl01.ScrRate * 280
            Controls("Label2" & CtlNo).Width = ProSinMdl01.ScrRate2 * 2000
        Next CtlNo
        ' The three labels share one Top below Label221, set by the previous loop. The Left lines
        ' set three columns 2300 units apart from Label210, and the same values are written on
        ' every pass.
        For CtlNo = 22 To 24
            Controls("Label2" & CtlNo).Visible = True
            Controls("Label2" & CtlNo).Top = ProSinMdl01.ScrRate * 100 + Label221.Top + ProSinMdl01.ScrRate * 500
            Label222.Left = Label210.Left
            Label223.Left = Label210.Left + ProSinMdl01.ScrRate2 * 2300
            Label224.Left = Label210.Left + ProSinMdl01.ScrRate2 * 4600
            Controls("Label2" & CtlNo).Height = ProSinMdl01.ScrRate * 280
            Controls("Label2" & CtlNo).Width = ProSinMdl01.ScrRate2 * 2300
        Next CtlNo
        Label10.Text = "從那一箱開始"
        Label11.Text = "到那一箱為止"
        Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重"
        Label14.Text = "每一箱的毛重"
        ' FRTCAC "2" makes the per-box volume field read CBM; any other value shows CFT.
        If ExpTableStru.FRTCAC = "2" Then
            Label15.Text = "每一箱的CBM"
        Else
            Label15.Text = "每一箱的CFT"
        End If
        Label16.Text = "箱號附加字母"
        If ProSinMdl01.CaseType = "RT" Then
            Label17.Text = "裝箱單REMARK"
        Else
            Label17.Text = "無用途"
        End If
        ' "Label1" & CtlNo gives Label10..Label17 and Text10..Text17. Rows start 1500 units below
        ' Label221, and each text box sits 20 units right of its label.
        For CtlNo = 0 To 7
            Controls("Label1" & CtlNo).Visible = True
            Controls("Label1" & CtlNo).Visible = True
            Controls("Label1" & CtlNo).Enabled = False
            Controls("Label1" & CtlNo).Top = Label221.Top + ProSinMdl01.ScrRate * 1500 + ProSinMdl01.ScrRate * CtlNo * 280
            Controls("Label1" & CtlNo).Left = Label210.Left
            Controls("Label1" & CtlNo).Height = ProSinMdl01.ScrRate * 280
            Controls("Label1" & CtlNo).Width = ProSinMdl01.ScrRate2 * 1500
            Controls("Text1" & CtlNo).Visible = True
            Controls("Text1" & CtlNo).Enabled = False
            Controls("Text1" & CtlNo).Top = Controls("Label1" & CtlNo).Top
            Controls("Text1" & CtlNo).Left = Controls("Label1" & CtlNo).Left + Controls("Label1" & CtlNo).Width + ProSinMdl01.ScrRate2 * 20
            Controls("Text1" & CtlNo).Height = ProSinMdl01.ScrRate * 280
            Controls("Text1" & CtlNo).Width = ProSinMdl01.ScrRate2 * 1500
            ' Index 6 is the box-number suffix field, so it is prefilled from PkTailChr.
            If CtlNo = 6 Then
                Controls("Text1" & CtlNo).Text = Trim(PkTailChr)
            Else
            End If
            ' A Text17 that holds the literal "Text1" is cleared.
            If Trim(Text17.Text) = "Text1" Then
                Text17.Text = ""
            End If
            ' The length limits are fixed per field and are set again on each pass of the loop.
            Text10.MaxLength = 5
            Text11.MaxLength = 5
            Text12.MaxLength = 7
            Text13.MaxLength = 6
            Text14.MaxLength = 6
            Text15.MaxLength = 7
            Text16.MaxLength = 2
            Text17.MaxLength = 12
        Next CtlNo
        FrameDelivery.Visible = True
        ' Placed under Label17, so this must follow the loop that positions the label rows.
        FrameDelivery.Top = Label17.Top + ProSinMdl01.ScrRate * 300
        FrameDelivery.Left = Label17.Left
        FrameDelivery.Height = ProSinMdl01.ScrRate * 900
        FrameDelivery.Width = Label17.Width + Text17.Width + ProSinMdl01.ScrRate2 * 50
        FrameDelivery.Enabled = False
        FrameDelivery.Text = "由何處出貨"
        OptWhouse.Visible = True
        OptWhouse.Top = ProSinMdl01.ScrRate * 200
        OptWhouse.Left = ProSinMdl01.ScrRate2 * 100
        OptWhouse.Height = ProSinMdl01.ScrRate * 250
        OptWhouse.Width = FrameDelivery.Width - ProSinMdl01.ScrRate2 * 200
        OptWhouse.Enabled = False
        OptWhouse.Text = "從我方倉庫出"
        ' The factory option starts checked, and the whole frame is disabled, so the user cannot
        ' change it here.
        OptFcty.Checked = True
        OptFcty.Visible = True
        OptFcty.Top = OptWhouse.Top + ProSinMdl01.ScrRate * 300
        OptFcty.Left = ProSinMdl01.ScrRate2 * 100
        OptFcty.Height = ProSinMdl01.ScrRate * 250
        OptFcty.Width = FrameDelivery.Width - ProSinMdl01.ScrRate2 * 200
        OptFcty.Enabled = False
        OptFcty.Text = "由工廠直接出"
        FrameStdPk.Visible = True
        FrameStdPk.Top = FrameDelivery.Top + FrameDelivery.Height + ProSinMdl01.ScrRate * 50
        FrameStdPk.Left = FrameDelivery.Left
        FrameStdPk.Width = FrameDelivery.Width
        FrameStdPk.Height = FrameDelivery.Height
        FrameStdPk.Enabled = False
        FrameStdPk.Text = "標準包裝選定"
        OptStdPk.Visible = True
        OptStdPk.ForeColor = Color.Blue
        OptStdPk.Top = ProSinMdl01.ScrRate * 200
        OptStdPk.Left = ProSinMdl01.ScrRate2 * 100
        OptStdPk.Height = ProSinMdl01.ScrRate * 250
        OptStdPk.Width = FrameStdPk.Width - ProSinMdl01.ScrRate2 * 200
        OptStdPk.Text = "點標準包裝會灌回工廠檔"
        ' OptItem4 (one item packed in two or more boxes) makes standard packing the default.
        If OptItem4.Checked = True Then
            OptStdPk.Checked = True
        Else
            OptStdPk.Checked = False
        End If
        OptNoStd.Visible = True
        OptNoStd.Top = OptStdPk.Top + ProSinMdl01.ScrRate * 300
        OptNoStd.Left = ProSinMdl01.ScrRate2 * 100
        OptNoStd.Height = ProSinMdl01.ScrRate * 250
        OptNoStd.Width = FrameStdPk.Width - ProSinMdl01.ScrRate2 * 200
        OptNoStd.Text = "非標準包裝"
        ' OptStdPk and OptNoStd share FrameStdPk, so checking one radio button clears the other.
        ' CaseType "SAYO" forces standard packing. Otherwise unchecking OptNoStd for OptItem4
        ' leaves the choice made above.
        If ProSinMdl01.CaseType = "SAYO" Then
            OptStdPk.Checked = True
        Else
            If OptItem4.Checked = True Then
                OptNoStd.Checked = False
            Else
                OptNoStd.Checked = True
            End If
        End If
        Label18.Visible = True
        Label18.Top = Label10.Top
        Label18.Left = Text10.Left + Text10.Width + ProSinMdl01.ScrRate2 * 50
        Label18.Width = ProSinMdl01.ScrRate2 * 4500
        Label18.Height = ProSinMdl01.ScrRate * 300
        Label18.Text = "零件分裝或多樣多箱之敘述欄位:"
        ' CtlNo 8..17 gives Text18..Text117: ten cleared, disabled description lines stacked 280
        ' units apart under Label18.
        For CtlNo = 8 To 17
            Controls("Text1" & CtlNo).Visible = True
            Controls("Text1" & CtlNo).Top = Label18.Top + ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * (CtlNo - 8) * 280
            Controls("Text1" & CtlNo).Left = Text10.Left + Text10.Width + ProSinMdl01.ScrRate2 * 50
            Controls("Text1" & CtlNo).Height = ProSinMdl01.ScrRate * 280
            Controls("Text1" & CtlNo).Width = ProSinMdl01.ScrRate2 * 4500
            Controls("Text1" & CtlNo).Text = ""
            Controls("Text1" & CtlNo).Enabled = False
        Next CtlNo
        ' CmdReturn3 is placed under Text117, which only the loop above positions.
        CmdReturn3.Visible = True
        CmdReturn3.Top = Text117.Top + ProSinMdl01.ScrRate * 400
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = ProSinMdl01.ScrRate * 600
        CmdReturn3.Text = "返回前一畫面"
        ' The OptItem buttons are children of FrameItemType, so they are looked up in its
        ' Controls, not the form's. Tops step by 450 units, so OptItem8 sits at ScrRate*(300 +
        ' 8*450) = ScrRate*3900, inside the frame's 5100 height.
        For CtlNo = 0 To 8
            FrameItemType.Controls("OptItem" & CtlNo).Visible = True
            FrameItemType.Controls("OptItem" & CtlNo).Left = ProSinMdl01.ScrRate2 * 100
            FrameItemType.Controls("OptItem" & CtlNo).Height = ProSinMdl01.ScrRate * 450
            FrameItemType.Controls("OptItem" & CtlNo).Width = ProSinMdl01.ScrRate2 * 2000
            FrameItemType.Controls("OptItem" & CtlNo).Top = ProSinMdl01.ScrRate * 300 + ProSinMdl01.ScrRate * CtlNo * 450
        Next CtlNo
        OptItem0.Text = "只裝一樣也只有一箱"
        OptItem1.Text = "多樣一箱之第一項"
        OptItem2.Text = "多樣一箱之中間項"
        OptItem3.Text = "多樣一箱之最後一項"
        OptItem4.Text = "一樣裝兩箱或更多箱"
        OptItem5.Text = "多樣多箱之第一項"
        OptItem6.Text = "多樣多箱之中間項"
        OptItem7.Text = "多樣多箱之最後一項"
        OptItem8.Text = "產品拆成零件分裝"
        ' When BoxQty is above zero, both branches set T1 to 0 and FlashObj to "PKITEMINPUT"
        ' before calling MouseClickProcedore, so OptItem0's state makes no difference here.
        If BoxQty > 0 Then
            If OptItem0.Checked = True Then
                T1 = 0
                ExpBrarorexA.FlashObj = "PKITEMINPUT"
                Call MouseClickProcedore()
            Else
                T1 = 0
                ExpBrarorexA.FlashObj = "PKITEMINPUT"
                Call MouseClickProcedore()
            End If
        Else
            ' With no positive BoxQty, focus goes to OptItem0 if it is checked. Otherwise standard
            ' packing is forced and focus moves to OptItem4.
            If OptItem0.Checked = True Then
                T1 = 0
                OptItem0.Focus()
            Else
                OptStdPk.Checked = True
                T1 = 0
                OptItem4.Focus()
            End If
        End If
        Cmd120.Visible = True
        Cmd120.ForeColor = Color.Blue
        ' Me.Top was set to 0 at the start, so these buttons land 500 and 1000 scaled units from
        ' the form's top, aligned with Label224.
        Cmd120.Top = Me.Top + ProSinMdl01.ScrRate * 500
        Cmd120.Left = Label224.Left
        Cmd120.Height = ProSinMdl01.ScrRate * 400
        Cmd120.Width = ProSinMdl01.ScrRate2 * 1500
        Cmd120.Text = "查閱裝箱單範本"
        Cmd119.Visible = True
        Cmd119.ForeColor = Color.Blue
        Cmd119.Top = Me.Top + ProSinMdl01.ScrRate * 1000
        Cmd119.Left = Label224.Left
        Cmd119.Height = ProSinMdl01.ScrRate * 400
        Cmd119.Width = ProSinMdl01.ScrRate2 * 1500
        Cmd119.Text = "查閱Invoice 範本"
        ' In tutor mode ("Y" or "X") PkaddItemValue runs before PkgMethodFocus, after all the
        ' controls have been laid out.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            Call PkaddItemValue()
            Call PkgMethodFocus()
        End If
    End Sub

End Class
