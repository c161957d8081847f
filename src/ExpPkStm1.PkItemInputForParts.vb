' Sets up the packing-list entry screen for an item shipped as separate parts, then records which
' packing layout the user picks. PkItemInputForParts places the controls, fills the summary labels
' from the running totals TTMEA, TTGW, LASTPKG and TTPKG, and shows the box-range, weight, measure
' and ten description inputs. Every position and size is a base number times ScrRate for vertical
' values or ScrRate2 for horizontal ones. The OptItem click handlers share HelpCode and the
' Opt7True and Opt8True flags with the rest of the form, and each ends by calling SendKeyProcedure
' with SendKeyCode "0002".
Imports System.data.OleDb
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TTGW, TTMEA and TTPKG take Double from the shared As clause; they and LASTPKG are only read
    ''' here, to fill the summary labels, so they must be set before PkItemInputForParts runs.
    ''' PkTailChr seeds the box-number suffix box Text16.
    ''' </summary>
    Dim TXT1SHOW As Object, TTGW, TTMEA, TTPKG As Double, LASTPKG, MORE$, PkTailChr$
    ''' <summary>
    ''' The OptItem7 and OptItem8 handlers each set their own flag to "Y" and blank the other, so
    ''' right after either click only one of the two is "Y".
    ''' </summary>
    Dim Opt7True$, Opt8True$
    ''' <summary>
    ''' Blanks every entry box except the suffix box, selects OptItem8, resets T1 and leaves focus
    ''' on Text10, so it must run before the user starts typing.
    ''' </summary>
    Sub PkItemInputForParts()
        Dim Idx As Integer
        ' Opt8True "Y" here matches OptItem8 being checked at the end of this method.
        TXT1SHOW = "2"
        Opt8True = "Y"
        ' ScrRate * 0 pins the form to the top-left corner; its size uses the same scaling as
        ' every control below.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 8000
        Me.Width = ScrRate2 * 10000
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
        ' FRTCAC "2" selects cubic metres (CBM); any other value shows cubic feet (CFT). The same
        ' test recurs for the total-measure label and the per-box row label.
        If FRTCAC = "2" Then
            Label219.Text = "一箱CBM: "
        Else
            Label219.Text = "一箱CFT: "
        End If
        Label220.Text = "一箱淨重: "
        Label221.Text = "一箱毛重: "
        If FRTCAC = "2" Then
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"
        Else
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & "CFT"
        End If
        Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS"
        ' LASTPKG gets thousands separators but TTPKG is appended as is: with 1200 and 1500 the
        ' label reads "尾箱號/總箱數: 1,200 / 1500".
        Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & TTPKG
        ' FrameItemType fills the left column; CmdItemType sits 10 units below it at the same
        ' width, so resizing the frame moves the button too.
        FrameItemType.Visible = True
        FrameItemType.Top = ScrRate * 200
        FrameItemType.Left = ScrRate2 * 0
        FrameItemType.Height = ScrRate * 5100
        FrameItemType.Width = ScrRate2 * 2200
        FrameItemType.Text = "要裝之貨屬下列那一種"
        CmdItemType.Visible = True
        CmdItemType.Top = FrameItemType.Top + FrameItemType.Height + ScrRate * 10
        CmdItemType.Left = ScrRate2 * 0
        CmdItemType.Width = FrameItemType.Width
        CmdItemType.Height = ScrRate * 900
        CmdItemType.Text = "要看說明請將游標移至選項處按 F1 ,選好後請在此點一下或按 ENTER !"
        ' "Label2" & Idx builds Label210 to Label214, not Label20. Rows are 280 units apart, e.g.
        ' Idx 13 gives Top ScrRate * (100 + 3 * 280) = ScrRate * 940.
        For Idx = 10 To 14
            Me.Controls("Label2" & Idx).Visible = True
            Me.Controls("Label2" & Idx).Top = ScrRate * 100 + ScrRate * (Idx - 10) * 280
            Me.Controls("Label2" & Idx).Left = FrameItemType.Left + FrameItemType.Width + ScrRate2 * 150
            Me.Controls("Label2" & Idx).Height = ScrRate * 280
            Me.Controls("Label2" & Idx).Width = ScrRate2 * 3000
        Next
        'Label15 / 16 /17   L-R / T/b
        For Idx = 15 To 17
            ' This column's Left depends on Label210's width, which the previous loop has just set
            ' to 3000 units, so the loops must stay in this order.
            Me.Controls("Label2" & Idx).Visible = True
            Me.Controls("Label2" & Idx).Top = ScrRate * 100 + ScrRate * (Idx - 15) * 280
            Me.Controls("Label2" & Idx).Left = Label210.Left + ScrRate2 * 150 + Label210.Width + ScrRate2 * 50
            Me.Controls("Label2" & Idx).Height = ScrRate * 280
            Me.Controls("Label2" & Idx).Width = ScrRate2 * 1500
        Next
        For Idx = 18 To 21
            Me.Controls("Label2" & Idx).Visible = True
            Me.Controls("Label2" & Idx).Top = ScrRate * 100 + ScrRate * (Idx - 18) * 280
            ' This column is placed from Label215's position and width, set by the previous loop.
            Me.Controls("Label2" & Idx).Left = Label215.Left + ScrRate2 * 150 + Label215.Width + ScrRate2 * 100
            Me.Controls("Label2" & Idx).Height = ScrRate * 280
            Me.Controls("Label2" & Idx).Width = ScrRate2 * 2000
        Next
        ''Label22
        For Idx = 22 To 24
            ' Labels 222 to 224 share one row 600 units below Label221's top, which the previous
            ' loop has set. They start at Label210's left and step 2300 units, matching their 2300
            ' width, so they sit edge to edge.
            Me.Controls("Label2" & Idx).Visible = True
            Me.Controls("Label2" & Idx).Top = ScrRate * 100 + Label221.Top + ScrRate * 500
            Label222.Left = Label210.Left
            Label223.Left = Label210.Left + ScrRate2 * 2300
            Label224.Left = Label210.Left + ScrRate2 * 4600
            Me.Controls("Label2" & Idx).Height = ScrRate * 280
            Me.Controls("Label2" & Idx).Width = ScrRate2 * 2300
        Next
        Label10.Text = "從那一箱開始": Label11.Text = "到那一箱為止": Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重": Label14.Text = "每一箱的毛重"
        If FRTCAC = "2" Then
            Label15.Text = "每一箱的CBM"
        Else
            Label15.Text = "每一箱的CFT"
        End If
        Label16.Text = "箱號附加字母"
        ' Only CaseType "RT" gives the last entry row a remark purpose; otherwise it is captioned
        ' unused but still shown.
        If CaseType = "RT" Then
            Label17.Text = "裝箱單REMARK"
        Else
            Label17.Text = "無用途"
        End If
        ' Pairs Label1n with Text1n for n = 0 to 7, each box 20 units right of its label. The rows
        ' start 1500 units below Label221, so row 7 lands at Label221.Top + ScrRate * 3460.
        For Idx = 0 To 7
            Me.Controls("Label1" & Idx).Visible = True
            Me.Controls("Label1" & Idx).Top = Label221.Top + ScrRate * 1500 + ScrRate * Idx * 280
            Me.Controls("Label1" & Idx).Left = Label210.Left
            Me.Controls("Label1" & Idx).Height = ScrRate * 280
            Me.Controls("Label1" & Idx).Width = ScrRate2 * 1500
            Me.Controls("Text1" & Idx).Visible = True
            Me.Controls("Text1" & Idx).Top = Me.Controls("Label1" & Idx).Top
            Me.Controls("Text1" & Idx).Left = Me.Controls("Label1" & Idx).Left + Me.Controls("Label1" & Idx).Width + ScrRate2 * 20
            Me.Controls("Text1" & Idx).Height = ScrRate * 280
            Me.Controls("Text1" & Idx).Width = ScrRate2 * 1500
            ' Only Text16, the box-number suffix, is prefilled from PkTailChr. The other seven
            ' boxes are blanked, so an earlier entry does not carry over.
            If Idx = 6 Then
                Me.Controls("Text1" & Idx).Text = Trim(PkTailChr)
            Else
                Me.Controls("Text1" & Idx).Text = ""
            End If
            ' Clears a leftover "Text1" caption from Text17.
            If Trim(Text17.Text) = "Text1" Then Text17.Text = ""
            ' These limits are reapplied on each pass with the same values: box numbers 5
            ' characters, quantity and measure 7, weights 6, suffix 2, remark 12.
            Text10.MaxLength = 5
            Text11.MaxLength = 5
            Text12.MaxLength = 7
            Text13.MaxLength = 6
            Text14.MaxLength = 6
            Text15.MaxLength = 7
            Text16.MaxLength = 2
            Text17.MaxLength = 12
        Next
        ' Per-box quantity cannot be typed on this parts screen.
        Text12.Enabled = False
        ' The delivery-source and standard-pack frames are placed under Label17 but left hidden
        ' and disabled. Their defaults still hold: OptFcty unchecked and OptNoStd checked.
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
        ' FrameStdPk stacks 50 units below FrameDelivery at the same size, so FrameDelivery must
        ' be placed first.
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
        Label18.Visible = True
        Label18.Top = Label10.Top
        Label18.Left = Text10.Left + Text10.Width + ScrRate2 * 50
        Label18.Width = ScrRate2 * 4500
        Label18.Height = ScrRate * 300
        Label18.Text = "零件分裝或多樣多箱之敘述欄位:"
        ' Idx 8 to 17 give Text18, Text19, then Text110 to Text117, which are separate from Text10
        ' to Text17. These ten description lines stack under Label18, to the right of the entry
        ' boxes.
        For Idx = 8 To 17
            Me.Controls("Text1" & Idx).Visible = True
            Me.Controls("Text1" & Idx).Top = Label18.Top + ScrRate * 300 + ScrRate * (Idx - 8) * 280
            Me.Controls("Text1" & Idx).Left = Text10.Left + Text10.Width + ScrRate2 * 50
            Me.Controls("Text1" & Idx).Height = ScrRate * 280
            Me.Controls("Text1" & Idx).Width = ScrRate2 * 4500
            Me.Controls("Text1" & Idx).Text = ""
        Next
        ' Each description line holds at most 30 characters.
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
        ' The button sits 400 units below the last description line. Its caption says PageDown
        ' finishes the insert and that leaving all ten lines blank stops inserting.
        CmdReturn3.Top = Text117.Top + ScrRate * 400
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = ScrRate * 600
        CmdReturn3.Text = "請按 PAGEDOWN 完成插項 ! 如果不要繼續插項 ! 就請讓敘述欄全部空白 !"
        ' Only OptItem8, parts split, is made visible, so no other layout can be picked here. All
        ' nine keep their 450-unit slots, putting OptItem8 at Top ScrRate * 3900 near the bottom
        ' of the 5100-unit frame.
        For Idx = 0 To 8
            If Idx = 8 Then
                Me.FrameItemType.Controls("OptItem" & Idx).Visible = True
            Else
                Me.FrameItemType.Controls("OptItem" & Idx).Visible = False
            End If
            Me.FrameItemType.Controls("OptItem" & Idx).Left = ScrRate2 * 100
            Me.FrameItemType.Controls("OptItem" & Idx).Height = ScrRate * 450
            Me.FrameItemType.Controls("OptItem" & Idx).Width = ScrRate2 * 2000
            Me.FrameItemType.Controls("OptItem" & Idx).Top = ScrRate * 300 + ScrRate * Idx * 450
        Next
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
        T1 = 0
        Text10.Focus()
    End Sub
    ''' <summary>
    ''' Each handler checks its option, stores a HelpCode naming that layout, and sets SendKeyCode
    ''' just before calling SendKeyProcedure. Options 0 to 6 leave Opt7True and Opt8True unchanged.
    ''' </summary>
    Private Sub OptItem0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptItem0.Click
        OptItem0.Checked = True
        HelpCode = "1to1"
        SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub
    Private Sub OptItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptItem1.Click
        OptItem1.Checked = True
        HelpCode = "3to1-1"
        SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub
    Private Sub OptItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptItem2.Click
        OptItem2.Checked = True
        HelpCode = "3to1-2"
        SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub
    Private Sub OptItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptItem3.Click
        OptItem3.Checked = True
        HelpCode = "3to1-3"
        SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub
    Private Sub OptItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptItem4.Click
        OptItem4.Checked = True
        HelpCode = "1to3"
        SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub
    Private Sub OptItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptItem5.Click
        OptItem5.Checked = True
        HelpCode = "3to3-1"
        SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub
    Private Sub OptItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptItem6.Click
        OptItem6.Checked = True
        HelpCode = "3to3-2"
        SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub
    Private Sub OptItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptItem7.Click
        OptItem7.Checked = True
        HelpCode = "3to3-3"
        ' Switches the mode flags to the multi-item, multi-box last-item case.
        Opt7True = "Y"
        Opt8True = ""
        SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub
    Private Sub OptItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptItem8.Click
        OptItem8.Checked = True
        HelpCode = "parts"
        ' Restores the parts mode set by PkItemInputForParts and undoes an earlier OptItem7
        ' choice.
        Opt8True = "Y"
        Opt7True = ""
        SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub
End Class
