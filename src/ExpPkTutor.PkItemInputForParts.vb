' Sets up the packing-entry screen for an order item whose product is split into parts that are
' packed separately. PkItemInputForParts must run before entry starts. It hides other controls and
' writes TTMEA, TTGW, LASTPKG and TTPKG into the summary labels. It then lays out the item-type
' frame with only the parts option shown and checked, and arranges the box-range and description
' text boxes. The OptItem click handlers store the chosen packing kind in ExpBrarorexA.HelpCode
' for F1 help, and OptItem7 and OptItem8 also set the shared Opt7True/Opt8True flags so that the
' last of those two clicked holds "Y" and the other is empty.
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label219 As System.Windows.Forms.Label
    Friend WithEvents Label218 As System.Windows.Forms.Label
    Friend WithEvents Label217 As System.Windows.Forms.Label
    Friend WithEvents Label216 As System.Windows.Forms.Label
    Friend WithEvents Label214 As System.Windows.Forms.Label
    Friend WithEvents Label213 As System.Windows.Forms.Label
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents Label211 As System.Windows.Forms.Label

    ''' <summary>
    ''' Totals shown in the summary row: TTMEA is total volume in CBM or CFT, TTGW is gross weight
    ''' in KGS and TTPKG is the box count. Nothing in this file assigns them, so the labels show
    ''' whatever values they hold when the layout method runs.
    ''' </summary>
    Dim TTGW, TTMEA, TTPKG As Double
    ''' <summary>
    ''' Declared without a type, so it is an Object. Format renders it with "##,##0" as the last box
    ''' number, so 12 with TTPKG 40 gives "12 / 40".
    ''' </summary>
    Dim LASTPKG
    ''' <summary>
    ''' Set to "N" each time the parts layout is built, at the same point that CmdMore is hidden.
    ''' </summary>
    Dim MORE As String
    ''' <summary>
    ''' Builds the layout in a fixed order, because later blocks take their positions from controls
    ''' placed by earlier ones. Top and height values are mostly scaled by ScrRate, and left and
    ''' width values by ScrRate2.
    ''' </summary>
    Public Sub PkItemInputForParts()
        Dim i As Integer
        ' TXT1SHOW "2" and Opt8True "Y" record parts mode for other code. Opt8True matches
        ' OptItem8, which is checked at the end of this method.
        TXT1SHOW = "2"
        Opt8True = "Y"
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 6800
        Me.Width = ScrRate2 * 9600
        ' Both hide routines run first, so only the controls this method turns visible remain on
        ' screen.
        ControlHide()
        ControlHide2()
        CmdMore.Visible = False
        MORE = "N"
        Label210.Text = "訂單筆號:  此筆屬附註說明"
        Label211.Text = "原廠編號: "
        Label212.Text = "公司編號: "
        Label213.Text = "客戶編號: "
        Label214.Text = "工廠編號: "
        Label215.Text = "訂購數量: "
        Label216.Text = "總出貨量: "
        Label217.Text = "本批出貨: "
        Label218.Text = "一箱數量: "
        ' An FRTCAC of "2" labels volumes as CBM, and any other value labels them as CFT. The same
        ' test repeats for Label222 and Label15.
        If ExpTableStru.FRTCAC = "2" Then
            Label219.Text = "一箱CBM: "
        Else
            Label219.Text = "一箱CFT: "
        End If
        Label220.Text = "一箱淨重: "
        Label221.Text = "一箱毛重: "
        If ExpTableStru.FRTCAC = "2" Then
            ' The pattern "##,##0.00" adds thousands separators and two decimals, so 1234.5
            ' becomes "1,234.50".
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"
        Else
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & "CFT"
        End If
        Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS"
        Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & CStr(TTPKG)

        '開放item 的type 輸入選項
        FrameItemType.Visible = True
        ' The frame is 5100 units tall so all nine option slots fit inside it. The lowest slot,
        ' OptItem8, starts at 300 + 8 × 450 = 3900 and ends at 4350.
        FrameItemType.Top = ScrRate * 200
        FrameItemType.Left = ScrRate2 * 0
        FrameItemType.Height = ScrRate * 5100
        FrameItemType.Width = ScrRate2 * 2200
        FrameItemType.Text = "要裝之貨屬下列那一種"
        CmdItemType.Visible = True
        ' The button sits 10 units under the frame and matches its width, so its top is 200 + 5100
        ' + 10 = 5310 before scaling.
        CmdItemType.Top = FrameItemType.Top + FrameItemType.Height + ScrRate * 10
        CmdItemType.Left = ScrRate2 * 0
        CmdItemType.Width = FrameItemType.Width
        CmdItemType.Height = ScrRate * 900
        CmdItemType.Text = "要看說明請將游標移至選項處按 F1 ,選好後請在此點一下或按 ENTER !"

        ' Controls are looked up by composed name, so Label210 to Label214 must be direct children
        ' of the form. This column must be placed first, because the next loops take their left
        ' edges from Label210 and Label215. Rows are 280 high starting at 100, so Label212 lands
        ' at 100 + 2 × 280 = 660.
        For i = 10 To 14
            Me.Controls("Label2" & CStr(i)).Visible = True
            Me.Controls("Label2" & CStr(i)).Top = ScrRate * 100 + ScrRate * (i - 10) * 280
            Me.Controls("Label2" & CStr(i)).Left = FrameItemType.Left + FrameItemType.Width + ScrRate2 * 150
            Me.Controls("Label2" & CStr(i)).Height = ScrRate * 280
            Me.Controls("Label2" & CStr(i)).Width = ScrRate2 * 3000
        Next i
        ' The second column has three rows with the same spacing and sits to the right of
        ' Label210.
        For i = 15 To 17
            Me.Controls("Label2" & CStr(i)).Visible = True
            Me.Controls("Label2" & CStr(i)).Top = ScrRate * 100 + ScrRate * (i - 15) * 280
            Me.Controls("Label2" & CStr(i)).Left = Label210.Left + ScrRate * 150 + Label210.Width + ScrRate2 * 50
            Me.Controls("Label2" & CStr(i)).Height = ScrRate * 280
            Me.Controls("Label2" & CStr(i)).Width = ScrRate2 * 1500
        Next i
        ' The third column has four rows and sits to the right of Label215. Label221 ends up in
        ' row 3 at 100 + 3 × 280 = 940, and the totals row and the input fields below use that
        ' position as their anchor.
        For i = 18 To 21
            Me.Controls("Label2" & CStr(i)).Visible = True
            Me.Controls("Label2" & CStr(i)).Top = ScrRate * 100 + ScrRate * (i - 18) * 280
            Me.Controls("Label2" & CStr(i)).Left = Label215.Left + ScrRate * 150 + Label215.Width + ScrRate2 * 100
            Me.Controls("Label2" & CStr(i)).Height = ScrRate * 280
            Me.Controls("Label2" & CStr(i)).Width = ScrRate2 * 2000
        Next i
        ' All three totals labels share one top of 100 + 940 + 500 = 1540. They are spread across
        ' the row in fixed 2300-unit steps from Label210.
        For i = 22 To 24
            Me.Controls("Label2" & CStr(i)).Visible = True
            Me.Controls("Label2" & CStr(i)).Top = ScrRate * 100 + Label221.Top + ScrRate * 500
            Label222.Left = Label210.Left
            Label223.Left = Label210.Left + ScrRate2 * 2300
            Label224.Left = Label210.Left + ScrRate2 * 4600
            Me.Controls("Label2" & CStr(i)).Height = ScrRate * 280
            Me.Controls("Label2" & CStr(i)).Width = ScrRate2 * 2300
        Next i

        Label10.Text = "從那一箱開始"
        Label11.Text = "到那一箱為止"
        Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重"
        Label14.Text = "每一箱的毛重"
        If ExpTableStru.FRTCAC = "2" Then
            Label15.Text = "每一箱的CBM"
        Else
            Label15.Text = "每一箱的CFT"
        End If
        Label16.Text = "箱號附加字母"
        ' Only case type "RT" uses Text17 as a packing-list remark; for any other case type its
        ' caption marks it as unused.
        If CaseType = "RT" Then
            Label17.Text = "裝箱單REMARK"
        Else
            Label17.Text = "無用途"
        End If
        ' Each caption sits at Label221.Top + 1500 + i × 280, so Label10 lands at 940 + 1500 =
        ' 2440, and its text box sits right beside it. Every box is cleared except Text16, which
        ' is preloaded with the trimmed PkTailChr as the box-number letter suffix.
        For i = 0 To 7
            Me.Controls("Label1" & CStr(i)).Visible = True
            Me.Controls("Label1" & CStr(i)).Top = Label221.Top + ScrRate * 1500 + ScrRate * i * 280
            Me.Controls("Label1" & CStr(i)).Left = Label210.Left
            Me.Controls("Label1" & CStr(i)).Height = ScrRate * 280
            Me.Controls("Label1" & CStr(i)).Width = ScrRate2 * 1500
            Me.Controls("Text1" & CStr(i)).Visible = True
            Me.Controls("Text1" & CStr(i)).Top = Me.Controls("Label1" & CStr(i)).Top
            Me.Controls("Text1" & CStr(i)).Left = Me.Controls("Label1" & CStr(i)).Left + Me.Controls("Label1" & CStr(i)).Width + ScrRate2 * 20
            Me.Controls("Text1" & CStr(i)).Height = ScrRate * 280
            Me.Controls("Text1" & CStr(i)).Width = ScrRate2 * 1500
            If i = 6 Then
                Me.Controls("Text1" & CStr(i)).Text = Trim(PkTailChr)
            Else
                Me.Controls("Text1" & CStr(i)).Text = ""
            End If
            If Trim(Text17.Text) = "Text1" Then
                Text17.Text = ""
            End If
            ' These limits cap box numbers at 5 characters, quantity and volume at 7, weights at
            ' 6, the suffix at 2 and the remark at 12.
            Text10.MaxLength = 5
            Text11.MaxLength = 5
            Text12.MaxLength = 7
            Text13.MaxLength = 6
            Text14.MaxLength = 6
            Text15.MaxLength = 7
            Text16.MaxLength = 2
            Text17.MaxLength = 12
        Next i
        ' The quantity per box cannot be typed in parts mode.
        Text12.Enabled = False
        ' The delivery-source and standard-packing frames are positioned but left hidden and
        ' disabled. OptNoStd is still checked below, so non-standard packing is the default state.
        FrameDelivery.Visible = False
        FrameDelivery.Top = Label17.Top + ScrRate * 300
        FrameDelivery.Left = Label17.Left
        FrameDelivery.Height = ScrRate * 900
        FrameDelivery.Width = Label17.Width + Text17.Width + ScrRate2 * 50
        FrameDelivery.Enabled = False
        FrameDelivery.Text = "由何處出貨"
        OptWhouse.Visible = False
        OptWhouse.Top = ScrRate * 200
        OptWhouse.Left = ScrRate2 * 100
        OptWhouse.Height = ScrRate * 250
        OptWhouse.Width = FrameDelivery.Width - ScrRate2 * 200
        OptWhouse.Enabled = False
        OptWhouse.Text = "從我方倉庫出"

        OptFcty.Checked = False
        OptFcty.Visible = False
        OptFcty.Top = OptWhouse.Top + ScrRate * 300
        OptFcty.Left = ScrRate2 * 100
        OptFcty.Height = ScrRate * 250
        OptFcty.Width = FrameDelivery.Width - ScrRate2 * 200
        OptFcty.Enabled = False
        OptFcty.Text = "由工廠直接出"

        FrameStdPk.Visible = False
        FrameStdPk.Top = FrameDelivery.Top + FrameDelivery.Height + ScrRate * 50
        FrameStdPk.Left = FrameDelivery.Left
        FrameStdPk.Width = FrameDelivery.Width
        FrameStdPk.Height = FrameDelivery.Height
        FrameStdPk.Enabled = False
        FrameStdPk.Text = "標準包裝選定"
        OptStdPk.Visible = False
        OptStdPk.Top = ScrRate * 200
        OptStdPk.Left = ScrRate2 * 100
        OptStdPk.Height = ScrRate * 250
        OptStdPk.Width = FrameStdPk.Width - ScrRate2 * 200
        OptStdPk.Text = "是標準包裝"

        OptNoStd.Visible = False
        OptNoStd.Top = OptStdPk.Top + ScrRate * 300
        OptNoStd.Left = ScrRate2 * 100
        OptNoStd.Height = ScrRate * 250
        OptNoStd.Width = FrameStdPk.Width - ScrRate2 * 200
        OptNoStd.Text = "非標準包裝"
        OptNoStd.Checked = True

        ' Label18 heads the description column, level with Label10 and just right of Text10.
        Label18.Visible = True
        Label18.Top = Label10.Top
        Label18.Left = Text10.Left + Text10.Width + ScrRate2 * 50
        Label18.Width = ScrRate2 * 4500
        Label18.Height = ScrRate * 300
        Label18.Text = "零件分裝或多樣多箱之敘述欄位:"
        ' Because the names are built by concatenation, i from 8 to 17 addresses Text18, Text19
        ' and then Text110 through Text117. These form ten description lines of 30 characters
        ' each, stacked at 280-unit steps below Label18.
        For i = 8 To 17
            Me.Controls("Text1" & CStr(i)).Visible = True
            Me.Controls("Text1" & CStr(i)).Top = Label18.Top + ScrRate * 300 + ScrRate * (i - 8) * 280
            Me.Controls("Text1" & CStr(i)).Left = Text10.Left + Text10.Width + ScrRate2 * 50
            Me.Controls("Text1" & CStr(i)).Height = ScrRate * 280
            Me.Controls("Text1" & CStr(i)).Width = ScrRate2 * 4500
            Me.Controls("Text1" & CStr(i)).Text = ""
        Next i
        Text18.MaxLength = 30
        Text19.MaxLength = 30
        Text110.MaxLength = 30
        Text111.MaxLength = 30
        Text112.MaxLength = 30
        Text113.MaxLength = 30
        Text114.MaxLength = 30
        Text115.MaxLength = 30
        Text116.MaxLength = 30
        Text117.MaxLength = 30
        CmdReturn3.Visible = True
        ' The button sits below Text117 and lines up with Text116, so moving the description
        ' lines moves it too.
        CmdReturn3.Top = Text117.Top + ScrRate * 400
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = ScrRate * 600
        ' According to the button text, leaving every description line blank means no further
        ' items are inserted.
        CmdReturn3.Text = "請按 PAGEDOWN 完成插項 ! 如果不要繼續插項 ! 就請讓敘述欄全部空白 !"

        ' Only OptItem8 is made visible, but every option keeps its own slot at 300 + i × 450
        ' inside the frame.
        For i = 0 To 8
            If i = 8 Then
                FrameItemType.Controls("OptItem" & CStr(i)).Visible = True
            Else
                FrameItemType.Controls("OptItem" & CStr(i)).Visible = False
            End If
            FrameItemType.Controls("OptItem" & CStr(i)).Left = ScrRate2 * 100
            FrameItemType.Controls("OptItem" & CStr(i)).Height = ScrRate * 450
            FrameItemType.Controls("OptItem" & CStr(i)).Width = ScrRate2 * 2000
            FrameItemType.Controls("OptItem" & CStr(i)).Top = ScrRate * 300 + ScrRate * i * 450
        Next i
        OptItem0.Text = "只裝一樣也只有一箱"
        OptItem1.Text = "多樣一箱之第一項"
        OptItem2.Text = "多樣一箱之中間項"
        OptItem3.Text = "多樣一箱之最後一項"
        OptItem4.Text = "一樣裝兩箱或更多箱"
        OptItem5.Text = "多樣多箱之第一項"
        OptItem6.Text = "多樣多箱之中間項"
        OptItem7.Text = "多樣多箱之最後一項"
        OptItem8.Text = "產品拆成零件分裝"

        OptItem8.Checked = True
        ' T1 is reset and focus goes to Text10, so entry starts with the first box number.
        T1 = 0
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' Each option handler checks its own button and stores a key in HelpCode for the F1 help on
    ''' packing kinds; for example, "3to1-1" is the first item of a multi-item single box. Only the
    ''' OptItem7 and OptItem8 handlers touch the Opt flags.
    ''' </summary>
    Private Sub OptItem0_Click(sender As Object, e As EventArgs) Handles OptItem0.Click
        OptItem0.Checked = True
        ExpBrarorexA.HelpCode = "1to1"
    End Sub

    Private Sub OptItem1_Click(sender As Object, e As EventArgs) Handles OptItem1.Click
        OptItem1.Checked = True
        ExpBrarorexA.HelpCode = "3to1-1"
    End Sub

    Private Sub OptItem2_Click(sender As Object, e As EventArgs) Handles OptItem2.Click
        OptItem2.Checked = True
        ExpBrarorexA.HelpCode = "3to1-2"
    End Sub

    Private Sub OptItem3_Click(sender As Object, e As EventArgs) Handles OptItem3.Click
        OptItem3.Checked = True
        ExpBrarorexA.HelpCode = "3to1-3"
    End Sub

    Private Sub OptItem4_Click(sender As Object, e As EventArgs) Handles OptItem4.Click
        OptItem4.Checked = True
        ExpBrarorexA.HelpCode = "1to3"
    End Sub

    Private Sub OptItem5_Click(sender As Object, e As EventArgs) Handles OptItem5.Click
        OptItem5.Checked = True
        ExpBrarorexA.HelpCode = "3to3-1"
    End Sub

    Private Sub OptItem6_Click(sender As Object, e As EventArgs) Handles OptItem6.Click
        OptItem6.Checked = True
        ExpBrarorexA.HelpCode = "3to3-2"
    End Sub

    ''' <summary>
    ''' Choosing the last item of a multi-item, multi-box set turns Opt7True on and clears Opt8True.
    ''' </summary>
    Private Sub OptItem7_Click(sender As Object, e As EventArgs) Handles OptItem7.Click
        OptItem7.Checked = True
        ExpBrarorexA.HelpCode = "3to3-3"
        Opt7True = "Y"
        Opt8True = ""
    End Sub

    ''' <summary>
    ''' Choosing parts packing turns Opt8True on and clears Opt7True, the reverse of OptItem7.
    ''' </summary>
    Private Sub OptItem8_Click(sender As Object, e As EventArgs) Handles OptItem8.Click
        OptItem8.Checked = True
        ExpBrarorexA.HelpCode = "parts"
        Opt8True = "Y"
        Opt7True = ""
    End Sub
End Class
