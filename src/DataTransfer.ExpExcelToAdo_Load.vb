' Builds the opening screen for Excel import. On load it calls ControlHide with FormBgn set to
' "Y", then sizes the form and three top buttons using ScrRate and ScrRate2. It then fills nine
' stacked labels with instructions whose wording depends on ExpTableStru.PIQT. Clicking Cmd40
' hides the controls again and, for the customer or factory modes, shows a prompt, an empty input
' box and the CmdChoose0 button below them.
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    Dim g As Drawing.Graphics

    Private Sub ExpExcelToAdo_Load(sender As System.Object, e As System.EventArgs)
        g = Pic1.CreateGraphics()
        ' FormBgn is "Y" only while ControlHide runs and goes back to "N" right after it.
        FormBgn = "Y"
        ControlHide()
        FormBgn = "N"
        Me.ImeMode = Windows.Forms.ImeMode.Alpha
        EXPALL.Visible = False
        ' ScrRate scales vertical values and ScrRate2 horizontal ones, so the form becomes 9600 by
        ' 7200 base units.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600

        Cmd40.Visible = True
        Cmd40.Top = ScrRate * 0
        Cmd40.Left = ScrRate2 * 0
        Cmd40.Height = ScrRate * 600
        Cmd40.Width = ScrRate2 * 4000
        Cmd40.Text = "設定修改 EXCEL 欄位對應表"

        Cmd41.Visible = True
        Cmd41.Top = ScrRate * 0
        ' The three buttons sit side by side: Cmd40 spans 0–4000, Cmd41 spans 4000–8000 and CmdEnd
        ' spans 8000–9600, which fills the form width.
        Cmd41.Left = ScrRate2 * 4000
        Cmd41.Height = ScrRate * 600
        Cmd41.Width = ScrRate2 * 4000
        ' For these three PIQT values the caption is emptied; for any other value Cmd41 keeps its
        ' current text.
        If ExpTableStru.PIQT = "CSXLSINPI" Then Cmd41.Text = ""
        If ExpTableStru.PIQT = "CSXLSINQT" Then Cmd41.Text = ""
        If ExpTableStru.PIQT = "FAXLSTOSTM" Then Cmd41.Text = ""

        CmdEnd.Visible = True
        CmdEnd.Top = ScrRate * 0
        CmdEnd.Left = ScrRate2 * 8000
        CmdEnd.Height = ScrRate * 600
        CmdEnd.Width = ScrRate2 * 1600
        CmdEnd.Text = "離  開"

        ' Labels LblExp0 to LblExp8 are found by name, so each must be a direct child of the form,
        ' or Controls returns Nothing and the property access throws. Each label sits 300 units
        ' below the previous one, for example s=0 gives a top of ScrRate*900 and s=8 gives
        ' ScrRate*3300.
        For s As Integer = 0 To 8
            Me.Controls("LblExp" & CStr(s)).Visible = True
            Me.Controls("LblExp" & CStr(s)).Top = Cmd40.Top + Cmd40.Height + ScrRate * (300 + 300 * s)
            Me.Controls("LblExp" & CStr(s)).Left = Cmd40.Left
            Me.Controls("LblExp" & CStr(s)).Height = ScrRate * 300
            Me.Controls("LblExp" & CStr(s)).Width = ScrRate2 * 9600
        Next s
        LblExp0.Text = "EXCEL 表要設定轉入以前,  請先將 EXCEL 還原成最單純的表. 1. 不要含有巨集  2. 所有合併格 "
        LblExp1.Text = "取消   3. 不等寬的格位如 - 公司台頭, 地址, 交易條件 ....等, 要刪除掉. 通常這些格位都放 "
        LblExp2.Text = "在頁首.  4. 非 EXCEL 內定的分隔頁要刪除.  5. 請將 EXCEL 表設定到 最適欄寬及欄高."
        LblExp3.Text = " "
        LblExp4.Text = "最單純的 EXCEL 工作表在轉換的過程中失誤率最小."
        LblExp5.Text = ""
        ' Only FAXLSTOSTM gets the factory wording; every other PIQT value gets the customer
        ' wording.
        If ExpTableStru.PIQT = "FAXLSTOSTM" Then
            LblExp6.Text = "某一工廠通常有固定格式的 EXCEL 工作表. 設定工廠 EXCEL 欄位對應表可以將 EXCEL 中 A,B,C,"
            LblExp7.Text = "D,E,F,G...對應到我們那個欄位記錄下來, 以後該工廠的 EXCEL 就可直接轉入總檔及工廠檔中了 !"
        Else
            LblExp6.Text = "某一客戶通常有固定格式的 EXCEL 工作表. 設定客戶 EXCEL 欄位對應表可以將 EXCEL 中 A,B,C,"
            LblExp7.Text = "D,E,F,G...對應到我們那個欄位記錄下來, 以後該客戶的 EXCEL 就可直接轉入報價單或 P/I 了 !"
        End If
        LblExp8.Text = ""

    End Sub

    Private Sub Cmd40_Click1(sender As System.Object, e As System.EventArgs) Handles Cmd40.Click
        ControlHide()
        ' Both customer modes share one prompt. If PIQT matches none of the three values, the
        ' click leaves the screen with the controls hidden.
        If ExpTableStru.PIQT = "CSXLSINPI" Or ExpTableStru.PIQT = "CSXLSINQT" Then
            Label40.Visible = True
            Label40.Top = ScrRate * 1000
            Label40.Left = ScrRate2 * 0
            Label40.Height = ScrRate * 300
            Label40.Width = ScrRate2 * 7600
            Label40.Text = "請輸入客戶簡名, 此簡名要和你在客戶名址資料中的一樣 !! 不能用 ,()~!#@%$ 等通用字元 !!"

            ' The box shares the label's top and starts where the label ends (7600 + 2000 = 9600).
            ' It is cleared so each click starts empty.
            Text40.Visible = True
            Text40.Top = ScrRate * 1000
            Text40.Left = ScrRate2 * 7600
            Text40.Height = ScrRate * 300
            Text40.Width = ScrRate2 * 2000
            Text40.Text = ""
            CmdChoose0.Visible = True
            CmdChoose0.Top = ScrRate * 2000
            CmdChoose0.Left = ScrRate2 * 0
            CmdChoose0.Height = ScrRate * 600
            CmdChoose0.Width = ScrRate2 * 9600
            CmdChoose0.Text = "輸好客戶簡名後, 請點此一下 !! 以便將你設定或修改的對應欄位存入此客戶檔 !!!"
        End If
        ' The factory mode uses the same layout; only the texts ask for a factory code.
        If ExpTableStru.PIQT = "FAXLSTOSTM" Then
            Label40.Visible = True
            Label40.Top = ScrRate * 1000
            Label40.Left = ScrRate2 * 0
            Label40.Height = ScrRate * 300
            Label40.Width = ScrRate2 * 7600
            Label40.Text = "請輸入工廠代碼, 此代碼要和你在工廠名址資料中的一樣 !! 不能用 ,()~!#@%$ 等通用字元 !!"
            Text40.Visible = True
            Text40.Top = ScrRate * 1000
            Text40.Left = ScrRate2 * 7600
            Text40.Height = ScrRate * 300
            Text40.Width = ScrRate2 * 2000
            Text40.Text = ""
            CmdChoose0.Visible = True
            CmdChoose0.Top = ScrRate * 2000
            CmdChoose0.Left = ScrRate2 * 0
            CmdChoose0.Height = ScrRate * 600
            CmdChoose0.Width = ScrRate2 * 9600
            CmdChoose0.Text = "輸好工廠代碼後, 請點此一下 !! 以便將你設定或修改的對應欄位存入此工廠產品檔 !!!"
        End If
    End Sub
End Class
