' Builds the packing-entry screen for an order line marked as a remark rather than a stocked item,
' and fills its summary labels from the totals TTMEA, TTGW, LASTPKG and TTPKG. Every size and
' position is a design-unit number scaled by ScrRate (vertical) and ScrRate2 (horizontal). Each
' column is placed relative to controls set earlier, so the steps must keep their order. The Para2
' mode ("AM" or "DL"), CaseType and the ExpTableStru fields FRTCAC and PINO decide which inputs
' are enabled, which captions appear and which packing option starts checked.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    Public Sub PkItemShowForParts()

        ControlHide()
        ControlHide2()

        Label210.Text = "訂單筆號:  此筆屬附註說明"
        Label211.Text = "原廠編號: "
        Label212.Text = "公司編號: "
        Label213.Text = "客戶編號: "
        Label214.Text = "工廠編號: "
        Label215.Text = "訂購數量: "
        Label216.Text = "總出貨量: "
        Label217.Text = "本批出貨: "
        Label218.Text = "一箱數量: "
        Label219.Text = "一箱材積: "
        Label220.Text = "一箱淨重: "
        Label221.Text = "一箱毛重: "
        ' Only the unit suffix depends on FRTCAC. The value is formatted the same either way, so
        ' 1234.5 shows as "1,234.50".
        If ExpTableStru.FRTCAC = "2" Then
            Label222.Text = "總材積: " + Format(TTMEA, "##,##0.00") + " CBM"
        Else
            Label222.Text = "總材積: " + Format(TTMEA, "##,##0.00") + " 材"
        End If
        Label223.Text = "總毛重: " + Format(TTGW, "###,##0.00") + " KGS"
        ' LASTPKG is formatted without decimals, while TTPKG is appended through & as it stands.
        Label224.Text = "尾箱號/總箱數: " + Format(LASTPKG, "##,##0") + " / " & TTPKG

        TXT1SHOW = "1"

        ' The form is pinned to the top-left corner and sized at 9600 by 7200 units before
        ' scaling.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        FrameItemType.Top = ScrRate * 200
        FrameItemType.Left = ScrRate2 * 0
        FrameItemType.Height = ScrRate * 6000
        FrameItemType.Width = ScrRate2 * 2100

        Dim E As Integer
        ' Labels are found by name, so E = 10 gives "Label210". The string indexer searches only
        ' the form's own Controls collection. A renamed or re-parented label comes back as Nothing
        ' and fails on the next property access.
        For E = 10 To 14
            Me.Controls("Label2" & E).Visible = True
            ' Rows are 300 units apart, so Label212 (E = 12) lands at 300 + 2 * 300 = 900.
            Me.Controls("Label2" & E).Top = ScrRate * 300 + ScrRate * (E - 10) * 300
            Me.Controls("Label2" & E).Left = FrameItemType.Left + FrameItemType.Width + ScrRate2 * 150
            Me.Controls("Label2" & E).Height = ScrRate * 300
            Me.Controls("Label2" & E).Width = ScrRate2 * 3000
        Next

        ' This column sits to the right of Label210, so it relies on the previous loop having
        ' already placed and sized Label210.
        For E = 15 To 17
            Me.Controls("Label2" & E).Visible = True
            Me.Controls("Label2" & E).Top = ScrRate * 300 + ScrRate * (E - 15) * 300
            Me.Controls("Label2" & E).Left = Label210.Left + ScrRate2 * 150 + Label210.Width + ScrRate2 * 50
            Me.Controls("Label2" & E).Height = ScrRate * 300
            Me.Controls("Label2" & E).Width = ScrRate2 * 1500
        Next

        ' The third column is measured from Label215, which the loop just above positions.
        For E = 18 To 21
            Me.Controls("Label2" & E).Visible = True
            Me.Controls("Label2" & E).Top = ScrRate * 300 + ScrRate * (E - 18) * 300
            Me.Controls("Label2" & E).Left = Label215.Left + ScrRate2 * 150 + Label215.Width + ScrRate2 * 100
            Me.Controls("Label2" & E).Height = ScrRate * 300
            Me.Controls("Label2" & E).Width = ScrRate2 * 1500
        Next

        ' All three totals share one Top, 900 units below Label221, so they form a single row.
        ' Each is 2300 units wide and starts 2300 units after the previous one, so they sit edge
        ' to edge.
        For E = 22 To 24
            Me.Controls("Label2" & E).Visible = True
            Me.Controls("Label2" & E).Top = ScrRate * 300 + Label221.Top + ScrRate * 600
            Label222.Left = Label210.Left
            Label223.Left = Label210.Left + ScrRate2 * 2300
            Label224.Left = Label210.Left + ScrRate2 * 4600
            Me.Controls("Label2" & E).Height = ScrRate * 280
            Me.Controls("Label2" & E).Width = ScrRate2 * 2300
        Next

        Label10.Text = "從那一箱開始"
        Label11.Text = "到那一箱為止"
        Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重"
        Label14.Text = "每一箱的毛重"
        Label15.Text = "每一箱的材積"
        Label16.Text = "箱號附加字母"
        If CaseType = "RT" Then
            Label17.Text = "裝箱單REMARK"
        Else
            Label17.Text = "無用途"
        End If

        ' Label10 to Label17 pair with Text10 to Text17 in eight rows. E = 3 gives a Top of
        ' Label221.Top + 1500 + 900.
        For E = 0 To 7
            Me.Controls("Label1" & E).Visible = True
            Me.Controls("Label1" & E).Enabled = True
            Me.Controls("Label1" & E).Top = Label221.Top + ScrRate * 1500 + ScrRate * E * 300
            Me.Controls("Label1" & E).Left = Label210.Left
            Me.Controls("Label1" & E).Height = ScrRate * 300
            Me.Controls("Label1" & E).Width = ScrRate2 * 1500

            Me.Controls("Text1" & E).Visible = True
            Me.Controls("Text1" & E).Enabled = True
            ' In delete mode all eight entry boxes end up disabled, overriding the Enabled = True
            ' set just above.
            If Para2 = "DL" Then
                Me.Controls("Text1" & E).Enabled = False
            Else
                Me.Controls("Text1" & E).Enabled = True
            End If
            Me.Controls("Text1" & E).Top = Me.Controls("Label1" & E).Top
            Me.Controls("Text1" & E).Left = Me.Controls("Label1" & E).Left + Me.Controls("Label1" & E).Width + ScrRate2 * 20
            Me.Controls("Text1" & E).Height = ScrRate * 300
            Me.Controls("Text1" & E).Width = ScrRate2 * 1500
        Next

        ' These limits cap how many characters each packing field accepts, from 2 for the
        ' box-letter suffix up to 12 for the remark.
        Text10.MaxLength = 5
        Text11.MaxLength = 5
        Text12.MaxLength = 7
        Text13.MaxLength = 6
        Text14.MaxLength = 6
        Text15.MaxLength = 7
        Text16.MaxLength = 2
        Text17.MaxLength = 12

        ' The delivery frame and both of its options are disabled with OptFcty checked, so the
        ' source is shown but cannot be changed here.
        FrameDelivery.Visible = True
        FrameDelivery.Top = Label17.Top + ScrRate * 300
        FrameDelivery.Left = Label17.Left
        FrameDelivery.Height = ScrRate * 900
        FrameDelivery.Width = Label17.Width + Text17.Width + ScrRate2 * 50
        FrameDelivery.Enabled = False
        FrameDelivery.Text = "由何處出貨"

        OptWhouse.Visible = True
        ' Offsets such as Top = 200 are measured inside FrameDelivery, not the form.
        OptWhouse.Top = ScrRate * 200
        OptWhouse.Left = ScrRate2 * 100
        OptWhouse.Height = ScrRate * 250
        OptWhouse.Width = FrameDelivery.Width - ScrRate2 * 200
        OptWhouse.Enabled = False
        OptWhouse.Text = "從我方倉庫出"

        OptFcty.Checked = True
        OptFcty.Visible = True
        OptFcty.Top = OptWhouse.Top + ScrRate * 300
        OptFcty.Left = ScrRate2 * 100
        OptFcty.Height = ScrRate * 250
        OptFcty.Width = FrameDelivery.Width - ScrRate2 * 200
        OptFcty.Enabled = False
        OptFcty.Text = "由工廠直接出"

        ' The standard-packing frame is stacked just below the delivery frame at the same size,
        ' and it stays enabled so the user can pick an option.
        FrameStdPk.Visible = True

        FrameStdPk.Top = FrameDelivery.Top + FrameDelivery.Height + ScrRate * 50
        FrameStdPk.Left = FrameDelivery.Left
        FrameStdPk.Width = FrameDelivery.Width
        FrameStdPk.Height = FrameDelivery.Height
        FrameStdPk.Enabled = True
        FrameStdPk.Text = "標準包裝選定"

        OptStdPk.Visible = True
        OptStdPk.Top = ScrRate * 200
        OptStdPk.Left = ScrRate2 * 100
        OptStdPk.Height = ScrRate * 250
        OptStdPk.Width = FrameStdPk.Width - ScrRate2 * 200
        OptStdPk.Enabled = True
        OptStdPk.Text = "是標準包裝"

        OptNoStd.Visible = True
        OptNoStd.Top = OptStdPk.Top + ScrRate * 300
        OptNoStd.Left = ScrRate2 * 100
        OptNoStd.Height = ScrRate * 250
        OptNoStd.Width = FrameStdPk.Width - ScrRate2 * 200
        OptNoStd.Enabled = True
        OptNoStd.Text = "非標準包裝"

        ' Only case type "ELBEFEN" defaults to standard packing. All others start as non-standard,
        ' and the user may switch.
        If CaseType = "ELBEFEN" Then
            OptStdPk.Checked = True
        Else
            OptNoStd.Checked = True
        End If

        Label18.Visible = True
        Label18.Top = Label10.Top
        Label18.Left = Text10.Left + Text10.Width + ScrRate2 * 50
        Label18.Width = ScrRate2 * 4500
        Label18.Height = ScrRate * 300
        Label18.Text = "零件分裝或多樣多箱之敘述欄位:"

        ' Once ExpTableStru.PINO holds a value, the description heading and its boxes are
        ' disabled. They are editable only while PINO is empty.
        If ExpTableStru.PINO = "" Then
            Label18.Enabled = True
        Else
            Label18.Enabled = False
        End If

        ' E = 8 yields "Text18" and E = 17 yields "Text117", giving ten description rows that
        ' start one row below Label18.
        For E = 8 To 17
            Me.Controls("Text1" & E).Visible = True
            Me.Controls("Text1" & E).Top = Label18.Top + ScrRate * 300 + ScrRate * (E - 8) * 300
            Me.Controls("Text1" & E).Left = Text10.Left + Text10.Width + ScrRate2 * 50
            Me.Controls("Text1" & E).Height = ScrRate * 300
            Me.Controls("Text1" & E).Width = ScrRate2 * 4500
            If ExpTableStru.PINO <> "" Then
                Me.Controls("Text1" & E).Enabled = False
            Else
                Me.Controls("Text1" & E).Enabled = True
            End If

        Next

        ' The return button is positioned from Text116, so moving the description boxes shifts it
        ' too.
        CmdReturn3.Visible = True
        CmdReturn3.Top = Text116.Top + ScrRate * 400
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = ScrRate * 600

        ' Edit mode sets BgnPinbrChs to "N" before focusing the first box. Other code of this form
        ' reads that flag.
        If Para2 = "AM" Then
            CmdReturn3.Text = "請按 PAGEDOWN 完成修改 !!!  點此處返回前一畫面 !!"
            BgnPinbrChs = "N"
            Text10.Focus()
        End If
        ' Delete mode disables Text10 to Text14 again and aims focus at Text15. The Text10.Focus
        ' call at the end still runs afterwards in every mode.
        If Para2 = "DL" Then
            CmdReturn3.Text = "請按 PAGEDOWN 刪掉此項 !!!  點此處返回前一畫面 !!"
            Text10.Enabled = False
            Text11.Enabled = False
            Text12.Enabled = False
            Text13.Enabled = False
            Text14.Enabled = False
            Text15.Focus()
        End If
        Cmd21.Visible = True

        Cmd21.Top = CmdReturn3.Top + CmdReturn3.Height + ScrRate * 50
        Cmd21.Left = CmdReturn3.Left
        Cmd21.Height = CmdReturn3.Height
        Cmd21.Width = CmdReturn3.Width
        ' The font size scales with FontRate, the same way positions scale with ScrRate.
        Cmd21.Font = New Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        Cmd21.ForeColor = Color.Red
        Cmd21.Text = "或點此或點此存檔"


        ' T1 is reset to zero each time this layout is built.
        T1 = 0
        Text10.Focus()

    End Sub

End Class
