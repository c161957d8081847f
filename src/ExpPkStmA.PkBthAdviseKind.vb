' Sets up the option screens that decide how shipping notices are printed or exported to Excel,
' and opens the order database table those routines read. AdviseChoose and PkBthAdviseKind place
' and caption frames, radio buttons and two buttons, with sizes scaled by ScrRate (vertical) and
' ScrRate2 (horizontal). CmdPrt_Click then reads the chosen options and the PRTFORM mode to pick
' the routine that builds the output. OpenRs16 opens a Jet database named after PINO and sets
' RsOp16 to "Y" once the table is open.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

#Region "Windows 窗體設計工具產生的程式碼 "
#End Region

    ''' <summary>
    ''' Shows only the grouping frame and the two buttons over the current form. The frame caption
    ''' depends on Para2, while PkBthAdviseKind checks PRTFORM for the same choice.
    ''' </summary>
    Public Sub AdviseChoose()
        FramKind.Visible = True
        FramKind.Top = ScrRate * 1000
        FramKind.Left = ScrRate2 * 0
        FramKind.Height = ScrRate * 1000
        FramKind.Width = ScrRate2 * 9600
        If Para2 = "ADVISEXLS" Then
            FramKind.Text = "你要以那種方式來轉 出貨通知 "
        Else
            FramKind.Text = "你要以那種方式來印 出貨通知 "
        End If
        OptKind0.Visible = True
        OptKind0.Top = ScrRate * 300
        OptKind0.Left = ScrRate2 * 500
        OptKind0.Height = ScrRate * 300
        OptKind0.Width = ScrRate2 * 8500
        OptKind0.Text = "將所選出的訂單中, 相同的工廠合在一張出貨通知中來催貨 !!"
        OptKind1.Visible = True
        OptKind1.Top = ScrRate * 600
        OptKind1.Left = ScrRate2 * 500
        OptKind1.Height = ScrRate * 300
        OptKind1.Width = ScrRate2 * 8500
        OptKind1.Text = "將所選出的訂單中, 就算相同的工廠也是一張訂單一張出貨通知來催貨 !!"
        ' Only "HKS" defaults to one notice per factory; every other CaseType defaults to one
        ' notice per order. Checking one radio button clears the other button in the same frame.
        If CaseType = "HKS" Then OptKind0.Checked = True Else OptKind1.Checked = True
        CmdPrt.Visible = True
        CmdPrt.Top = ScrRate * 3000
        CmdPrt.Left = ScrRate2 * 0
        CmdPrt.Width = ScrRate2 * 4800
        CmdPrt.Height = ScrRate * 400
        CmdPrt.Text = "選好以後請點此按鈕繼續"
        CmdEnd.Visible = True
        CmdEnd.Top = ScrRate * 3000
        CmdEnd.Left = ScrRate2 * 4800
        CmdEnd.Width = ScrRate2 * 4800
        CmdEnd.Height = ScrRate * 400
        CmdEnd.Text = "不做事,請點此按鈕返回"
    End Sub

    ''' <summary>
    ''' The two PRTFORM tests are separate, so at most one block runs, and any other mode does
    ''' nothing. In "ADVISEXLS" mode, either grouping option leads to DeliveryListDoKinds, while
    ''' OptKind2 leads to DeliveryListShow.
    ''' </summary>
    Private Sub CmdPrt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrt.Click
        If (PRTFORM = "ADVISEXLS") Then
            If OptKind0.Checked = True Or OptKind1.Checked = True Then
                DeliveryListDoKinds()
            End If
            If OptKind2.Checked = True Then
                DeliveryListShow()
            End If
        End If

        If PRTFORM = "PKBTHXLS" Then
            ' Controls are hidden before the export starts. OptDes0, the "print box numbers and
            ' packing detail" choice, selects the detailed export; any other state selects the
            ' version without detail.
            Call ControlHide()
            If OptDes0.Checked = True Then
                Call PkBthAdviseToExcel()
            Else
                Call PkBthAdviseToExcelNoDetail()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the full packing-notice option screen from scratch. It hides everything first and
    ''' sizes the form to 9600 by 7200 scaled units, so nothing from a previous screen stays
    ''' visible.
    ''' </summary>
    Public Sub PkBthAdviseKind()
        Call ControlHide()
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        Label10.Visible = True
        Label10.Top = ScrRate * 100
        Label10.Left = ScrRate2 * 0
        Label10.Height = ScrRate * 300
        Label10.Width = ScrRate2 * 7000
        Label10.Text = "系統內定交貨地點如右, 如要改交其他地點, 請修改代碼 !!"
        Text60.Visible = True
        Text60.Top = Label10.Top
        ' The code box sits directly right of the label, at Left = 7000·ScrRate2. Its default
        ' "HOUSE" can be replaced with up to 8 characters.
        Text60.Left = Label10.Left + Label10.Width
        Text60.Height = ScrRate * 300
        Text60.Width = ScrRate2 * 1500
        Text60.MaxLength = 8 : Text60.Text = "HOUSE"
        FramDes.Visible = True
        FramDes.Top = ScrRate * 450
        FramDes.Left = ScrRate2 * 0
        FramDes.Height = ScrRate * 500
        FramDes.Width = ScrRate2 * 9600
        FramDes.Text = "箱號明細選項"
        OptDes0.Visible = True
        OptDes0.Top = ScrRate * 100
        OptDes0.Left = ScrRate2 * 500
        OptDes0.Height = ScrRate * 300
        OptDes0.Width = ScrRate2 * 4000
        OptDes0.Text = "要印箱號及裝箱明細"
        OptDes0.Checked = True
        OptDes1.Visible = True
        OptDes1.Top = ScrRate * 100
        OptDes1.Left = ScrRate2 * 5300
        OptDes1.Height = ScrRate * 300
        OptDes1.Width = ScrRate2 * 4000
        OptDes1.Text = "不要印箱號及裝箱明細"

        FramKind.Visible = True
        FramKind.Top = ScrRate * 1000
        FramKind.Left = ScrRate2 * 0
        FramKind.Height = ScrRate * 1000
        FramKind.Width = ScrRate2 * 9600
        If PRTFORM = "PKBTHXLS" Then
            FramKind.Text = "你要以那種方式來轉 出貨通知 "
        Else
            FramKind.Text = "你要以那種方式來印 出貨通知 "
        End If
        OptKind0.Visible = True
        OptKind0.Top = ScrRate * 300
        OptKind0.Left = ScrRate2 * 500
        OptKind0.Height = ScrRate * 300
        OptKind0.Width = ScrRate2 * 8500
        OptKind0.Text = "將所選出的訂單中, 相同的工廠合在一張出貨通知中來催貨 !!"
        OptKind1.Visible = True
        OptKind1.Top = ScrRate * 600
        OptKind1.Left = ScrRate2 * 500
        OptKind1.Height = ScrRate * 300
        OptKind1.Width = ScrRate2 * 8500
        OptKind1.Text = "將所選出的訂單中, 就算相同的工廠也是一張訂單一張出貨通知來催貨 !!"
        If CaseType = "HKS" Then OptKind0.Checked = True Else OptKind1.Checked = True


        FramBnd.Visible = True
        FramBnd.Top = ScrRate * 2100
        FramBnd.Left = ScrRate2 * 0
        FramBnd.Height = ScrRate * 1000
        FramBnd.Width = ScrRate2 * 9600
        FramBnd.Text = "你要以那種報表來給工廠"
        OptBnd1.Visible = True
        OptBnd1.Top = ScrRate * 300
        OptBnd1.Left = ScrRate2 * 500
        OptBnd1.Height = ScrRate * 300
        OptBnd1.Width = ScrRate2 * 8500
        OptBnd1.Text = "將所選出的訂單中, 相同的工廠合在一張出貨通知中來催貨 !!"
        OptBnd2.Visible = True
        OptBnd2.Top = ScrRate * 600
        OptBnd2.Left = ScrRate2 * 500
        OptBnd2.Height = ScrRate * 300
        OptBnd2.Width = ScrRate2 * 8500
        OptBnd2.Text = "將所選出的訂單中, 就算相同的工廠也是一張訂單一張出貨通知來催貨 !!"
        OptBnd1.Checked = True
        FramNbr.Visible = True
        ' Frames are stacked from earlier values: FramNbr.Top = (2100 + 1000 + 100)·ScrRate =
        ' 3200·ScrRate, and CmdPrt later lands at (3200 + 2000 + 500)·ScrRate = 5700·ScrRate,
        ' inside the 7200-unit form.
        FramNbr.Top = FramBnd.Top + FramBnd.Height + ScrRate * 100
        FramNbr.Left = FramBnd.Left
        FramNbr.Height = ScrRate * 2000
        FramNbr.Width = FramBnd.Width
        FramNbr.Text = "選擇列印編號'"
        ' Lays out ten number options in two columns of five. For example, i = 7 gives Top = (300
        ' + 2·250)·ScrRate = 800·ScrRate and Left = 2800·ScrRate2. Each button is looked up by the
        ' name "OptNbr" & i, so every one must be a direct child of FramNbr under that name.
        For i = 0 To 9
            FramNbr.Controls("OptNbr" & i).Visible = True
            If i <= 4 Then
                FramNbr.Controls("OptNbr" & i).Top = ScrRate * 300 + ScrRate * i * 250
                FramNbr.Controls("OptNbr" & i).Left = ScrRate2 * 0
            Else
                FramNbr.Controls("OptNbr" & i).Top = ScrRate * 300 + ScrRate * (i - 5) * 250
                FramNbr.Controls("OptNbr" & i).Left = ScrRate2 * 2800
            End If
            FramNbr.Controls("OptNbr" & i).Height = ScrRate * 250
            FramNbr.Controls("OptNbr" & i).Width = ScrRate2 * 2800
        Next i
        OptNbr0.Text = "原廠編號"
        OptNbr1.Text = "公司編號"
        OptNbr2.Text = "工廠編號"
        OptNbr3.Text = ""
        OptNbr4.Text = "客戶編號"
        OptNbr5.Text = "原廠+公司編號"
        OptNbr6.Text = "原廠+工廠編號"
        OptNbr7.Text = ""
        OptNbr8.Text = "原廠+客戶編號"
        OptNbr9.Text = "客戶+工廠編號"
        OptNbr0.Checked = True
        CmdPrt.Visible = True
        CmdPrt.Top = FramNbr.Top + FramNbr.Height + ScrRate * 500
        CmdPrt.Left = ScrRate2 * 0
        CmdPrt.Width = ScrRate2 * 4800
        CmdPrt.Height = ScrRate * 400
        CmdPrt.Text = "選好以後請點此按鈕繼續"

        CmdEnd.Visible = True
        CmdEnd.Top = CmdPrt.Top
        CmdEnd.Left = ScrRate2 * 4800
        CmdEnd.Width = ScrRate2 * 4800
        CmdEnd.Height = ScrRate * 400
        CmdEnd.Text = "不做事,請點此按鈕返回"
    End Sub
    Public Sub OpenRs16()
        ' TODES is set before AdoOdrAcnt is called, so the value is already in place during that
        ' call.
        TODES = "ODR"
        Call AdoOdrAcnt()
        Conn16 = New ADODB.Connection
        Rs16 = New ADODB.Recordset
        ' The trailing semicolon ends the Data Source part, so the password clause can follow
        ' directly in the connection string.
        Mdb16 = OOdrAcntDir & Trim(PINO) & ".MDB;"

        Conn16.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb16 & " Jet OLEDB:Database Password=" & PSWD & ";")

        ' ADO supports Index and Seek only with a server-side cursor on a table opened with
        ' adCmdTableDirect. The keyset cursor with optimistic locking lets records be edited.
        Rs16.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs16.Index = "CODE"
        SqlString16 = "TABLE1"
        Call Rs16.Open(SqlString16, Conn16, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' The flag is set only after Open returns; if opening fails with an exception, RsOp16
        ' keeps its previous value.
        RsOp16 = "Y"
    End Sub

End Class
