' Builds the on-screen layouts of this form for three tasks: a factory record screen and two
' print-option screens. FctyListItemAmd fills thirty text boxes from the current row of Rs1 and
' arranges them in two columns, each with a caption and a length hint. When ScreenTurns is "2" it
' passes control to OdrRmkItemAmd instead. FctylistPrtKind and MatListPrtKind first hide controls
' through ControlHide and then show radio-button frames with a print button and a return button.
' All sizes are base numbers multiplied by ScrRate for vertical values and ScrRate2 for horizontal
' values.
Partial Public Class FrmSfaLcsList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call first hides controls, so only the controls this screen sets Visible stay shown. If
    ''' ScreenTurns is neither "1" nor "2", the form is left with those controls hidden.
    ''' </summary>
    Public Sub FctyListItemAmd()
        Dim I As Integer
        Call ControlHide()
        Call ControlHide2()
        ' The message depends on Para2. If Para2 is none of AM, DL or CK, LblExp(0) keeps whatever
        ' text it had before.
        If ScreenTurns = "1" Then
            LblExp(0).Visible = True
            LblExp(0).Top = 0
            LblExp(0).Left = 1000
            LblExp(0).Width = 9600 * ScrRate2
            LblExp(0).Height = 300 * ScrRate
            If Para2 = "AM" Then LblExp(0).Text = "這筆資料已經建檔, 可於此修改, 改完後按 PAGEDOWN 鍵存檔 !! "
            If Para2 = "DL" Then LblExp(0).Text = "如要刪除這筆資料, 請按 PAGEDOWN 鍵 !! 不要刪除請按 F4 鍵 !! "
            If Para2 = "CK" Then LblExp(0).Text = "這筆資料已經調出,  看完後按 PAGEDOWN 鍵 !! "
            ' Rs1 must already be positioned on a row. The index of each Text1 box fixes which
            ' column it shows, and the captions, MaxLength and width blocks below use the same
            ' index order.
            Text1(0).Text = Rs1("CODE").Value
            Text1(1).Text = Rs1("SNME").Value
            Text1(2).Text = Rs1("NAME").Value
            Text1(3).Text = Rs1("ADD1").Value
            Text1(4).Text = Rs1("ADD2").Value
            Text1(5).Text = Rs1("MAILCODE").Value
            Text1(6).Text = Rs1("TEL1").Value
            Text1(7).Text = Rs1("TEL2").Value
            Text1(8).Text = Rs1("FAX1").Value
            Text1(9).Text = Rs1("FAX2").Value
            Text1(10).Text = Rs1("EMAIL1").Value
            Text1(11).Text = Rs1("EMAIL2").Value
            Text1(12).Text = Rs1("REGISNBR").Value
            Text1(13).Text = Rs1("UNINBR").Value
            Text1(14).Text = Rs1("PROD").Value
            Text1(15).Text = Rs1("BOSS").Value
            Text1(16).Text = Rs1("OPER").Value
            Text1(17).Text = Rs1("ASIT").Value
            Text1(18).Text = Rs1("SHIP").Value
            Text1(19).Text = Rs1("SUBNAME").Value
            Text1(20).Text = Rs1("SUBADD1").Value
            Text1(21).Text = Rs1("SUBADD2").Value
            Text1(22).Text = Rs1("SUBTEL1").Value
            Text1(23).Text = Rs1("SUBTEL2").Value
            Text1(24).Text = Rs1("SUBFAX1").Value
            Text1(25).Text = Rs1("SUBFAX2").Value
            Text1(26).Text = Rs1("SUBEMAIL1").Value
            Text1(27).Text = Rs1("SUBEMAIL2").Value
            Text1(28).Text = Rs1("SUBOPER").Value
            Text1(29).Text = Rs1("SCSTDLR").Value
            For I = 0 To 14
                Label1(I).Visible = True
                Label1(I).Top = 1000 * ScrRate + (300 * ScrRate) * I
                Label1(I).Left = 0 * ScrRate2
                Label1(I).Width = 800 * ScrRate2
                Label1(I).Height = 300 * ScrRate
                Text1(I).Visible = True
                Text1(I).Top = 1000 * ScrRate + (300 * ScrRate) * I
                Text1(I).Left = Label1(I).Left + Label1(I).Width
                ' This width is provisional. The width block further down overrides it for every
                ' box from 0 to 29.
                Text1(I).Width = 3000 * ScrRate2
                Text1(I).Height = 300 * ScrRate
            Next I
            ' Right column of rows 15–29 begins at 4800. Subtracting 15 puts row 15 level with row
            ' 0.
            For I = 15 To 29
                Label1(I).Visible = True
                Label1(I).Top = 1000 * ScrRate + (300 * ScrRate) * (I - 15)
                Label1(I).Left = 4800 * ScrRate2
                Label1(I).Width = 800 * ScrRate2
                Label1(I).Height = 300 * ScrRate
                Text1(I).Visible = True
                Text1(I).Top = Label1(I).Top
                Text1(I).Left = Label1(I).Left + Label1(I).Width
                Text1(I).Width = 3000 * ScrRate2
                Text1(I).Height = 300 * ScrRate
            Next I
            Label1(0).Text = "工廠代碼"
            Label1(1).Text = "工廠簡名"
            Label1(2).Text = "工廠全名"
            Label1(3).Text = "地址1 行"
            Label1(4).Text = "地止2 行"
            Label1(5).Text = "郵遞區號"
            Label1(6).Text = "電話   1"
            Label1(7).Text = "電話   2"
            Label1(8).Text = "傳真   1"
            Label1(9).Text = "傳真   2"
            Label1(10).Text = "EMAIL  1"
            Label1(11).Text = "EMAIL  2"
            Label1(12).Text = "登記證號"
            Label1(13).Text = "統一編號"
            Label1(14).Text = "產品項目"
            Label1(15).Text = "  負責人"
            Label1(16).Text = "業務經辦"
            Label1(17).Text = "助理人員"
            Label1(18).Text = "船務人員"
            Label1(19).Text = "分廠全名"
            Label1(20).Text = "分廠地址"
            Label1(21).Text = "地址2 行"
            Label1(22).Text = "分廠電話"
            Label1(23).Text = "電話   2"
            Label1(24).Text = "分廠傳真"
            Label1(25).Text = "傳真   2"
            Label1(26).Text = "分廠EMAIL"
            Label1(27).Text = "EMAIL  2"
            Label1(28).Text = "分廠經辦"
            Label1(29).Text = "交易幣別"

            ' MaxLength limits what the user can type into each box. Hint labels 70–99 display the
            ' same limits as text.
            Text1(0).MaxLength = 8
            Text1(1).MaxLength = 8
            Text1(2).MaxLength = 30
            Text1(3).MaxLength = 30
            Text1(4).MaxLength = 30
            Text1(5).MaxLength = 7
            Text1(6).MaxLength = 30
            Text1(7).MaxLength = 30
            Text1(8).MaxLength = 20
            Text1(9).MaxLength = 20
            Text1(10).MaxLength = 40
            Text1(11).MaxLength = 40
            Text1(12).MaxLength = 12
            Text1(13).MaxLength = 10
            Text1(14).MaxLength = 30
            Text1(15).MaxLength = 30
            Text1(16).MaxLength = 30
            Text1(17).MaxLength = 30
            Text1(18).MaxLength = 30
            Text1(19).MaxLength = 30
            Text1(20).MaxLength = 30
            Text1(21).MaxLength = 30
            Text1(22).MaxLength = 15
            Text1(23).MaxLength = 15
            Text1(24).MaxLength = 15
            Text1(25).MaxLength = 15
            Text1(26).MaxLength = 30
            Text1(27).MaxLength = 30
            Text1(28).MaxLength = 30
            Text1(29).MaxLength = 3

            ' These final widths must be set before the hint-label loops run, because those loops
            ' position each hint from its box's width.
            Text1(0).Width = 1400 * ScrRate2
            Text1(1).Width = 1400 * ScrRate2
            Text1(2).Width = 3000 * ScrRate2
            Text1(3).Width = 3000 * ScrRate2
            Text1(4).Width = 3000 * ScrRate2
            Text1(5).Width = 1400 * ScrRate2
            Text1(6).Width = 3000 * ScrRate2
            Text1(7).Width = 3000 * ScrRate2
            Text1(8).Width = 2500 * ScrRate2
            Text1(9).Width = 2500 * ScrRate2
            Text1(10).Width = 3600 * ScrRate2
            Text1(11).Width = 3600 * ScrRate2
            Text1(12).Width = 1800 * ScrRate2
            Text1(13).Width = 1800 * ScrRate2
            Text1(14).Width = 3000 * ScrRate2
            Text1(15).Width = 3000 * ScrRate2
            Text1(16).Width = 3000 * ScrRate2
            Text1(17).Width = 3000 * ScrRate2
            Text1(18).Width = 3000 * ScrRate2
            Text1(19).Width = 3000 * ScrRate2
            Text1(20).Width = 3000 * ScrRate2
            Text1(21).Width = 3000 * ScrRate2
            Text1(22).Width = 2000 * ScrRate2
            Text1(23).Width = 2000 * ScrRate2
            Text1(24).Width = 2000 * ScrRate2
            Text1(25).Width = 2000 * ScrRate2
            Text1(26).Width = 3000 * ScrRate2
            Text1(27).Width = 3000 * ScrRate2
            Text1(28).Width = 3000 * ScrRate2
            Text1(29).Width = 400 * ScrRate2
            For I = 70 To 84
                Label1(I).Visible = True
                Label1(I).Top = Label1(I - 70).Top
                Label1(I).Left = Label1(I - 70).Left + Label1(I - 70).Width + Text1(I - 70).Width
                Label1(I).Width = 4800 * ScrRate2 - Label1(I).Left
                Label1(I).Height = 300 * ScrRate
            Next I
            ' Same rule for the right column, which stretches to 9600. Label 99 gets Left
            ' 4800+800+400 = 6000 and Width 3600, and label 85 gets Left 8600 and Width 1000.
            For I = 85 To 99
                Label1(I).Visible = True
                Label1(I).Top = Label1(I - 70).Top
                Label1(I).Left = Label1(I - 70).Left + Label1(I - 70).Width + Text1(I - 70).Width
                Label1(I).Width = 9600 * ScrRate2 - Label1(I).Left
                Label1(I).Height = 300 * ScrRate
            Next I
            Label1(70).Text = "最多8碼"
            Label1(71).Text = "最多8碼,中文4字"
            Label1(72).Text = "最多30碼"
            Label1(73).Text = "最多30碼"
            Label1(74).Text = "最多30碼"
            Label1(75).Text = "最多7碼"
            Label1(76).Text = "最多30碼"
            Label1(77).Text = "最多30碼"
            Label1(78).Text = "最多20碼"
            Label1(79).Text = "最多20碼"
            Label1(80).Text = "40碼"
            Label1(81).Text = "40碼"
            Label1(82).Text = "最多12碼"
            Label1(83).Text = "最多10碼"
            Label1(84).Text = "最多30碼"
            Label1(85).Text = "最多30碼"
            Label1(86).Text = "最多30碼"
            Label1(87).Text = "最多30碼"
            Label1(88).Text = "最多30碼"
            Label1(89).Text = "最多30碼"
            Label1(90).Text = "最多30碼"
            Label1(91).Text = "最多30碼"
            Label1(92).Text = "最多15碼"
            Label1(93).Text = "最多15碼"
            Label1(94).Text = "最多15碼"
            Label1(95).Text = "最多15碼"
            Label1(96).Text = "最多30碼"
            Label1(97).Text = "最多30碼"
            Label1(98).Text = "最多30碼"
            Label1(99).Text = "3碼, NT$,US$,RMB..."
            ' Puts the cursor in the code field so the user can type straight away.
            Text1(0).Focus()
        End If
        '如果有第二頁表單, 
        If ScreenTurns = "2" Then
            ' The second screen is handled entirely by OdrRmkItemAmd, and none of the layout above
            ' runs.
            Call OdrRmkItemAmd()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the other two routines, this one also moves and resizes the form itself, to 6600 by
    ''' 3600 before scaling. It calls only ControlHide, not ControlHide2.
    ''' </summary>
    Public Sub FctylistPrtKind()
        Dim I As Integer
        Call ControlHide()
        Me.Top = 1500 * ScrRate
        Me.Left = 1500 * ScrRate2
        Me.Height = 3600 * ScrRate
        Me.Width = 6600 * ScrRate2
        FramKind.Visible = True
        FramKind.Top = 300 * ScrRate
        FramKind.Left = 300 * ScrRate2
        FramKind.Height = 2400 * ScrRate
        FramKind.Width = 2900 * ScrRate2
        FramKind.Text = "列印種類選項"
        ' The option buttons are found by name in the frame's Controls collection, so controls
        ' named OptKind0 to OptKind2 must be children of FramKind. A missing name returns Nothing,
        ' and setting a property on it throws. With scale 1 the Tops are 500, 1000 and 1500, which
        ' fit inside the 2400-high frame.
        For I = 0 To 2
            FramKind.Controls("OptKind" & CStr(I)).Visible = True
            FramKind.Controls("OptKind" & CStr(I)).Top = 500 * ScrRate + 500 * ScrRate * I
            FramKind.Controls("OptKind" & CStr(I)).Left = 500 * ScrRate2
            FramKind.Controls("OptKind" & CStr(I)).Width = 2300 * ScrRate2
            FramKind.Controls("OptKind" & CStr(I)).Height = 400 * ScrRate
        Next
        ' The first option in each frame is checked by default, so a selection always exists when
        ' the print button is pressed.
        OptKind0.Checked = True
        OptKind0.Text = "普通型 [一家 2 行]"
        OptKind1.Text = "詳細型 [一家 3 行]"
        OptKind2.Text = "簡單型 [一家 1 行]"
        FramIndex.Visible = True
        FramIndex.Top = 300 * ScrRate
        ' FramIndex sits 200 to the right of FramKind: 300+2900+200 = 3400. Its right edge, 6300,
        ' stays inside the 6600-wide form.
        FramIndex.Left = FramKind.Left + FramKind.Width + 200 * ScrRate2
        FramIndex.Height = 2400 * ScrRate
        FramIndex.Width = 2900 * ScrRate2
        FramIndex.Text = "排序種類選項"
        ' The same name lookup applies here, so OptIndex0 to OptIndex2 must be children of
        ' FramIndex.
        For I = 0 To 2
            FramIndex.Controls("OptIndex" & CStr(I)).Visible = True
            FramIndex.Controls("OptIndex" & CStr(I)).Top = 500 * ScrRate + 500 * ScrRate * I
            FramIndex.Controls("OptIndex" & CStr(I)).Left = 500 * ScrRate2
            FramIndex.Controls("OptIndex" & CStr(I)).Width = 2300 * ScrRate2
            FramIndex.Controls("OptIndex" & CStr(I)).Height = 400 * ScrRate
        Next
        OptIndex0.Checked = True
        OptIndex0.Text = "依地址順序排列"
        OptIndex1.Text = "依公司名順序排列"
        OptIndex2.Text = "依代碼順序排列"

        CmdPrt.Visible = True
        ' Both buttons sit 100 below the frames at 300+2400+100 = 2800. CmdReturn(0) starts where
        ' CmdPrt ends, at 300+3000 = 3300.
        CmdPrt.Top = FramKind.Top + FramKind.Height + 100 * ScrRate
        CmdPrt.Left = FramKind.Left
        CmdPrt.Width = 3000 * ScrRate2
        CmdPrt.Height = 500 * ScrRate
        CmdPrt.Text = "點此處開始印表"
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = FramKind.Top + FramKind.Height + 100 * ScrRate
        CmdReturn(0).Left = CmdPrt.Left + CmdPrt.Width
        CmdReturn(0).Width = 3000 * ScrRate2
        CmdReturn(0).Height = 500 * ScrRate
        CmdReturn(0).Text = "結          束"
    End Sub
    '廠商商品印表形式
    Public Sub MatListPrtKind()
        Dim I As Integer
        Call ControlHide()
        Call ControlHide2()
        FramKind.Visible = True
        FramKind.Top = 1000 * ScrRate
        FramKind.Left = 1000 * ScrRate2
        FramKind.Height = 1000 * ScrRate
        FramKind.Width = 7600 * ScrRate2
        FramKind.Text = "選擇列印種類"
        ' Only OptKind0 and OptKind1 are placed, at Left 1000 and 3800 with scale 1. OptKind2 and
        ' FramIndex get no settings here.
        For I = 0 To 1
            FramKind.Controls("OptKind" & CStr(I)).Visible = True
            FramKind.Controls("OptKind" & CStr(I)).Top = 300 * ScrRate
            FramKind.Controls("OptKind" & CStr(I)).Left = 1000 * ScrRate2 + 2800 * ScrRate2 * I
            FramKind.Controls("OptKind" & CStr(I)).Height = 400 * ScrRate
            FramKind.Controls("OptKind" & CStr(I)).Width = 2800 * ScrRate2
        Next
        OptKind0.Text = "選某幾筆印表"
        OptKind1.Text = "全部一起印"
        ' The first option starts checked, so a choice is always set before the print button is
        ' clicked.
        OptKind0.Checked = True
        CmdPrt.Visible = True
        ' The buttons use fixed Tops of 3500 and 4500, not offsets from the frame. Moving FramKind
        ' therefore does not move them.
        CmdPrt.Top = 3500 * ScrRate
        CmdPrt.Left = 1000 * ScrRate2
        CmdPrt.Height = 600 * ScrRate
        CmdPrt.Width = 7600 * ScrRate2
        CmdPrt.Text = "選好以後請點此處一下以便選項及列印工作 !!!! "
        CmdReturn(0).Visible = True
        CmdReturn(0).Top = 4500 * ScrRate
        CmdReturn(0).Left = 1000 * ScrRate2
        CmdReturn(0).Height = 600 * ScrRate
        CmdReturn(0).Width = 7600 * ScrRate2
        CmdReturn(0).Text = "不要印表, 請點此處一下返回 !!!! "
    End Sub
End Class
