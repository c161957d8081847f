' Prepares the packing-report form for entering one item whose product is packed as separate
' parts, and handles clicks on the item-type option buttons. PkItemInputForParts hides the form's
' other controls and lays out the rest, scaling each position by ProSinMdl01.ScrRate for tops and
' heights and mostly by ScrRate2 for lefts and widths. It then writes the captions, clears the
' entry boxes and leaves only the parts option visible and checked. Each OptItem click handler
' stores a help code on ExpBrarorexA, sets SendKeyCode to "0002" and calls SendKeyProcedure.
' OptItem7 and OptItem8 also set one of the shared Opt7True/Opt8True flags to "Y" and clear the
' other.
Option Strict Off
Option Explicit On

Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    Dim TXT1SHOW As Object
    ''' <summary>
    ''' Totals for gross weight, measurement and package count. This method only reads them for the
    ''' summary labels, so those labels show whatever values the fields hold when it runs.
    ''' </summary>
    Dim TTGW As Double
    Dim TTMEA As Double
    Dim TTPKG As Double
    Dim LASTPKG As Object
    Dim MORE As String

    Friend WithEvents Label219 As System.Windows.Forms.Label
    Friend WithEvents Label218 As System.Windows.Forms.Label
    Friend WithEvents Label217 As System.Windows.Forms.Label
    Friend WithEvents Label216 As System.Windows.Forms.Label
    Friend WithEvents Label214 As System.Windows.Forms.Label
    Friend WithEvents Label213 As System.Windows.Forms.Label
    Friend WithEvents Label212 As System.Windows.Forms.Label
    Friend WithEvents Label211 As System.Windows.Forms.Label

    Public Sub PkItemInputForParts()
        TXT1SHOW = "2"
        Opt8True = "Y"

        ' The form is pinned to the top-left corner and sized from a fixed 6800 by 9600 base; for
        ' example, a ScrRate of 0.1 gives a height of 680.
        Me.Top = CInt(0 * ProSinMdl01.ScrRate)
        Me.Left = CInt(0 * ProSinMdl01.ScrRate2)
        Me.Height = CInt(6800 * ProSinMdl01.ScrRate)
        Me.Width = CInt(9600 * ProSinMdl01.ScrRate2)
        ' Both hide routines run before anything is shown, so only the controls this method sets
        ' Visible appear afterwards.
        ControlHide()
        ControlHide2()
        '====2000/03/29
        CmdMore.Visible = False
        ' MORE is set to "N" together with hiding CmdMore, so no further input is offered for this
        ' item.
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
        ' FRTCAC "2" selects cubic metres and any other value selects cubic feet; the same test is
        ' repeated for Label222 and Label15 so all measurement captions agree.
        If ExpTableStru.FRTCAC = "2" Then
            Label219.Text = "一箱CBM: "
        Else
            Label219.Text = "一箱CFT: "
        End If
        Label220.Text = "一箱淨重: "
        Label221.Text = "一箱毛重: "
        If ExpTableStru.FRTCAC = "2" Then
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"
        Else
            Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & "CFT"
        End If
        Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS"
        ' LASTPKG is formatted with digit grouping, while TTPKG is appended as it stands.
        Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & TTPKG

        FrameItemType.Visible = True
        FrameItemType.Top = CInt(200 * ProSinMdl01.ScrRate)
        FrameItemType.Left = CInt(0 * ProSinMdl01.ScrRate2)
        FrameItemType.Height = CInt(5100 * ProSinMdl01.ScrRate)
        FrameItemType.Width = CInt(2200 * ProSinMdl01.ScrRate2)
        FrameItemType.Text = "要裝之貨屬下列那一種"

        CmdItemType.Visible = True
        ' The command button sits 10 scaled units under the item-type frame and takes the frame's
        ' width, so it moves whenever the frame does.
        CmdItemType.Top = CInt(FrameItemType.Top + FrameItemType.Height + 10 * ProSinMdl01.ScrRate)
        CmdItemType.Left = CInt(0 * ProSinMdl01.ScrRate2)
        CmdItemType.Width = FrameItemType.Width
        CmdItemType.Height = CInt(900 * ProSinMdl01.ScrRate)
        CmdItemType.Text = "要看說明請將游標移至選項處按 F1 ,選好後請在此點一下或按 ENTER !"

        Dim i As Integer

        ' Control names are built by string concatenation, so i = 10 gives "Label210". Rows are
        ' 280 scaled units apart; for example, i = 12 gets a top of 100*r + 560*r = 660*r.
        For i = 10 To 14
            Controls("Label2" & i).Visible = True
            Controls("Label2" & i).Top = CInt(100 * ProSinMdl01.ScrRate + 280 * ProSinMdl01.ScrRate * (i - 10))
            Controls("Label2" & i).Left = CInt(FrameItemType.Left + FrameItemType.Width + 150 * ProSinMdl01.ScrRate2)
            Controls("Label2" & i).Height = CInt(280 * ProSinMdl01.ScrRate)
            Controls("Label2" & i).Width = CInt(3000 * ProSinMdl01.ScrRate2)
        Next i
        For i = 15 To 17
            Controls("Label2" & i).Visible = True
            Controls("Label2" & i).Top = CInt(100 * ProSinMdl01.ScrRate + 280 * ProSinMdl01.ScrRate * (i - 15))
            ' The second column starts right of Label210. Label210 has already been placed by the
            ' first loop, so this loop must run after it.
            Controls("Label2" & i).Left = CInt(Label210.Left + 150 * ProSinMdl01.ScrRate + Label210.Width + 50 * ProSinMdl01.ScrRate2)
            Controls("Label2" & i).Height = CInt(280 * ProSinMdl01.ScrRate)
            Controls("Label2" & i).Width = CInt(1500 * ProSinMdl01.ScrRate2)
        Next i
        For i = 18 To 21
            Controls("Label2" & i).Visible = True
            Controls("Label2" & i).Top = CInt(100 * ProSinMdl01.ScrRate + 280 * ProSinMdl01.ScrRate * (i - 18))
            ' The third column is placed from Label215, which the previous loop positions, so the
            ' order of these loops matters.
            Controls("Label2" & i).Left = CInt(Label215.Left + 150 * ProSinMdl01.ScrRate + Label215.Width + 100 * ProSinMdl01.ScrRate2)
            Controls("Label2" & i).Height = CInt(280 * ProSinMdl01.ScrRate)
            Controls("Label2" & i).Width = CInt(2000 * ProSinMdl01.ScrRate2)
        Next i
        For i = 22 To 24
            Controls("Label2" & i).Visible = True
            ' All three summary labels share one top, 600 scaled units below Label221, and are
            ' spread horizontally at offsets of 0, 2300 and 4600 from Label210.
            Controls("Label2" & i).Top = CInt(100 * ProSinMdl01.ScrRate + Label221.Top + 500 * ProSinMdl01.ScrRate)
            Label222.Left = Label210.Left
            Label223.Left = CInt(Label210.Left + 2300 * ProSinMdl01.ScrRate2)
            Label224.Left = CInt(Label210.Left + 4600 * ProSinMdl01.ScrRate2)
            Controls("Label2" & i).Height = CInt(280 * ProSinMdl01.ScrRate)
            Controls("Label2" & i).Width = CInt(2300 * ProSinMdl01.ScrRate2)
        Next i

        Label10.Text() = "從那一箱開始"
        Label11.Text() = "到那一箱為止"
        Label12.Text() = "每一箱裝多少"
        Label13.Text() = "每一箱的淨重"
        Label14.Text() = "每一箱的毛重"

        If ExpTableStru.FRTCAC = "2" Then
            Label15.Text() = "每一箱的CBM"
        Else
            Label15.Text() = "每一箱的CFT"
        End If
        Label16.Text() = "箱號附加字母"
        ' Only CaseType "RT" gives the last input box a packing-list remark meaning; in any other
        ' case its caption marks it as unused.
        If ProSinMdl01.CaseType = "RT" Then
            Label17.Text() = "裝箱單REMARK"
        Else
            Label17.Text() = "無用途"
        End If
        For i = 0 To 7
            ' "Label1" & i with i = 0..7 yields Label10..Label17, each paired with the text box of
            ' the same suffix to its right.
            Controls("Label1" & i).Visible = True
            Controls("Label1" & i).Top = CInt(Label221.Top + 1500 * ProSinMdl01.ScrRate + 280 * ProSinMdl01.ScrRate * i)
            Controls("Label1" & i).Left = Label210.Left
            Controls("Label1" & i).Height = CInt(280 * ProSinMdl01.ScrRate)
            Controls("Label1" & i).Width = CInt(1500 * ProSinMdl01.ScrRate2)

            Controls("Text1" & i).Visible = True
            Controls("Text1" & i).Top = Controls("Label1" & i).Top
            Controls("Text1" & i).Left = CInt(Controls("Label1" & i).Left + Controls("Label1" & i).Width + 20 * ProSinMdl01.ScrRate2)
            Controls("Text1" & i).Height = CInt(280 * ProSinMdl01.ScrRate)
            Controls("Text1" & i).Width = CInt(1500 * ProSinMdl01.ScrRate2)
            If i = 6 Then
                ' Only Text16, the case-number suffix, is prefilled, from the trimmed PkTailChr;
                ' every other entry box starts empty.
                Controls("Text1" & i).Text = Trim(PkTailChr)
            Else
                Controls("Text1" & i).Text = ""
            End If
            ' Text17 is cleared if it still holds the text "Text1".
            If Trim(Text17.Text) = "Text1" Then Text17.Text = ""
            ' These MaxLength values are the same on every pass, so the limits apply once the loop
            ' ends.
            Text10.MaxLength = 5
            Text11.MaxLength = 5
            Text12.MaxLength = 7
            Text13.MaxLength = 6
            Text14.MaxLength = 6
            Text15.MaxLength = 7
            Text16.MaxLength = 2
            Text17.MaxLength = 12    '03/06/19

        Next i

        ' Text12, the per-case quantity, is disabled for this entry mode and cannot be typed into.
        Text12.Enabled = False

        ' The delivery-source frame and its options are positioned but stay hidden and disabled in
        ' this mode.
        FrameDelivery.Visible = False
        FrameDelivery.Top = CInt(Label17.Top + 300 * ProSinMdl01.ScrRate)
        FrameDelivery.Left = Label17.Left
        FrameDelivery.Height = CInt(900 * ProSinMdl01.ScrRate)
        FrameDelivery.Width = CInt(Label17.Width + Text17.Width + 50 * ProSinMdl01.ScrRate2)
        FrameDelivery.Enabled = False
        FrameDelivery.Text = "由何處出貨"

        OptWhouse.Visible = False
        OptWhouse.Top = CInt(200 * ProSinMdl01.ScrRate)
        OptWhouse.Left = CInt(100 * ProSinMdl01.ScrRate2)
        OptWhouse.Height = CInt(250 * ProSinMdl01.ScrRate)
        OptWhouse.Width = CInt(FrameDelivery.Width - 200 * ProSinMdl01.ScrRate2)
        OptWhouse.Enabled = False
        OptWhouse.Text = "從我方倉庫出"

        OptFcty.Checked = False
        OptFcty.Visible = False
        OptFcty.Top = CInt(OptWhouse.Top + 300 * ProSinMdl01.ScrRate)
        OptFcty.Left = CInt(100 * ProSinMdl01.ScrRate2)
        OptFcty.Height = CInt(250 * ProSinMdl01.ScrRate)
        OptFcty.Width = CInt(FrameDelivery.Width - 200 * ProSinMdl01.ScrRate2)
        OptFcty.Enabled = False
        OptFcty.Text = "由工廠直接出"

        ' The standard-packing frame is stacked under the delivery frame with the same size; it is
        ' hidden and disabled, with the non-standard option checked.
        FrameStdPk.Visible = False
        FrameStdPk.Top = CInt(FrameDelivery.Top + FrameDelivery.Height + 50 * ProSinMdl01.ScrRate)
        FrameStdPk.Left = FrameDelivery.Left
        FrameStdPk.Width = FrameDelivery.Width
        FrameStdPk.Height = FrameDelivery.Height
        FrameStdPk.Enabled = False
        FrameStdPk.Text = "標準包裝選定"
        OptStdPk.Visible = False
        OptStdPk.Top = CInt(200 * ProSinMdl01.ScrRate)
        OptStdPk.Left = CInt(100 * ProSinMdl01.ScrRate2)
        OptStdPk.Height = CInt(250 * ProSinMdl01.ScrRate)
        OptStdPk.Width = CInt(FrameStdPk.Width - 200 * ProSinMdl01.ScrRate2)
        OptStdPk.Text = "是標準包裝"
        OptNoStd.Visible = False
        OptNoStd.Top = CInt(OptStdPk.Top + 300 * ProSinMdl01.ScrRate)
        OptNoStd.Left = CInt(100 * ProSinMdl01.ScrRate2)
        OptNoStd.Height = CInt(250 * ProSinMdl01.ScrRate)
        OptNoStd.Width = CInt(FrameStdPk.Width - 200 * ProSinMdl01.ScrRate2)
        OptNoStd.Text = "非標準包裝"
        OptNoStd.Checked = True
        '03/01/28
        Label18.Visible = True
        Label18.Top = Label10.Top
        Label18.Left = CInt(Text10.Left + Text10.Width + 50 * ProSinMdl01.ScrRate2)
        Label18.Width = CInt(4500 * ProSinMdl01.ScrRate2)
        Label18.Height = CInt(300 * ProSinMdl01.ScrRate)
        Label18.Text = "零件分裝或多樣多箱之敘述欄位:"
        ' For i = 8..17 the concatenation yields Text18, Text19, then Text110 through Text117 (not
        ' Text20 onward), stacked one row apart beside the entry column.
        For i = 8 To 17
            Controls("Text1" & i).Visible = True
            Controls("Text1" & i).Top = CInt(Label18.Top + 300 * ProSinMdl01.ScrRate + 280 * ProSinMdl01.ScrRate * (i - 8))
            Controls("Text1" & i).Left = CInt(Text10.Left + Text10.Width + 50 * ProSinMdl01.ScrRate2)
            Controls("Text1" & i).Height = CInt(280 * ProSinMdl01.ScrRate)
            Controls("Text1" & i).Width = CInt(4500 * ProSinMdl01.ScrRate2)
            Controls("Text1" & i).Text = ""
        Next i
        ' Each description line accepts up to 30 characters.
        Text18.MaxLength = 30     '03/06/19 L1~L9為說明欄(Text1)+裝箱單REMARK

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
        ' The return button sits under the last description box; its caption tells the user to
        ' leave every description empty to stop inserting items.
        CmdReturn3.Top = CInt(Text117.Top + 400 * ProSinMdl01.ScrRate)
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = CInt(600 * ProSinMdl01.ScrRate)
        CmdReturn3.Text = "請按 PAGEDOWN 完成插項 ! 如果不要繼續插項 ! 就請讓敘述欄全部空白 !"

        ' Only OptItem8 (parts) is shown. The others are still laid out at 300 + 450*i scaled
        ' units, so OptItem8 lands at 3900*r, inside the 5100*r frame.
        For i = 0 To 8
            If i = 8 Then
                FrameItemType.Controls("OptItem" & i).Visible = True
            Else
                FrameItemType.Controls("OptItem" & i).Visible = False
            End If
            FrameItemType.Controls("OptItem" & i).Left = CInt(100 * ProSinMdl01.ScrRate2)
            FrameItemType.Controls("OptItem" & i).Height = CInt(450 * ProSinMdl01.ScrRate)
            FrameItemType.Controls("OptItem" & i).Width = CInt(2000 * ProSinMdl01.ScrRate2)
            FrameItemType.Controls("OptItem" & i).Top = CInt(300 * ProSinMdl01.ScrRate + 450 * ProSinMdl01.ScrRate * i)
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
        ' Setting Checked in code does not raise the Click event, so OptItem8_Click does not
        ' run here. Opt8True is set directly at the top of this method, and ExpBrarorexA.HelpCode
        ' keeps whatever value it had.
        OptItem8.Checked = True
        ' T1 is reset to 0, and focus goes to the first-case box so entry starts there.
        T1 = 0
        Text10.Focus()
    End Sub

    ''' <summary>
    ''' OptItem0 through OptItem6 differ only in the help code they store. Each re-checks its own
    ''' button, posts code "0002" and calls SendKeyProcedure, leaving Opt7True and Opt8True
    ''' unchanged.
    ''' </summary>
    Private Sub OptItem0_Click(sender As Object, e As EventArgs) Handles OptItem0.Click
        OptItem0.Checked = True
        ExpBrarorexA.HelpCode = "1to1"
        ExpBrarorexA.SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub

    Private Sub OptItem1_Click(sender As Object, e As EventArgs) Handles OptItem1.Click
        OptItem1.Checked = True
        ExpBrarorexA.HelpCode = "3to1-1"
        ExpBrarorexA.SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub

    Private Sub OptItem2_Click(sender As Object, e As EventArgs) Handles OptItem2.Click
        OptItem2.Checked = True
        ExpBrarorexA.HelpCode = "3to1-2"
        ExpBrarorexA.SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub

    Private Sub OptItem3_Click(sender As Object, e As EventArgs) Handles OptItem3.Click
        OptItem3.Checked = True
        ExpBrarorexA.HelpCode = "3to1-3"
        ExpBrarorexA.SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub

    Private Sub OptItem4_Click(sender As Object, e As EventArgs) Handles OptItem4.Click
        OptItem4.Checked = True
        ExpBrarorexA.HelpCode = "1to3"
        ExpBrarorexA.SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub

    Private Sub OptItem5_Click(sender As Object, e As EventArgs) Handles OptItem5.Click
        OptItem5.Checked = True
        ExpBrarorexA.HelpCode = "3to3-1"
        ExpBrarorexA.SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub

    Private Sub OptItem6_Click(sender As Object, e As EventArgs) Handles OptItem6.Click
        OptItem6.Checked = True
        ExpBrarorexA.HelpCode = "3to3-2"
        ExpBrarorexA.SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub

    Private Sub OptItem7_Click(sender As Object, e As EventArgs) Handles OptItem7.Click
        ' Choosing the last item of a multi-item, multi-case group sets Opt7True to "Y" and clears
        ' Opt8True before the key code is sent.
        OptItem7.Checked = True
        ExpBrarorexA.HelpCode = "3to3-3"
        Opt7True = "Y"
        Opt8True = ""
        ExpBrarorexA.SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub

    Private Sub OptItem8_Click(sender As Object, e As EventArgs) Handles OptItem8.Click
        ' Choosing parts sets Opt8True to "Y" and clears Opt7True, the reverse of OptItem7. This
        ' is the same flag state that PkItemInputForParts sets directly at its start, except that
        ' PkItemInputForParts does not clear Opt7True.
        OptItem8.Checked = True
        ExpBrarorexA.HelpCode = "parts"
        Opt8True = "Y"
        Opt7True = ""
        ExpBrarorexA.SendKeyCode = "0002"
        SendKeyProcedure()
    End Sub
End Class
