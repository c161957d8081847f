' Prepares the PkFromPi2 form for entering a new packing entry. It sizes the packing panel, its
' grid and the side panel, all scaled by ScrRate2 horizontally and ScrRate vertically. It then
' stacks eighteen label and text box rows beside the grid and clears every box. It sets the
' captions, pre-fills the next package number and places the confirm button under the last row.
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form


    Public Sub PkPartsDesAdd()
        PanelRs1Pk.Left = Me.Left
        PanelRs1Pk.Width = Me.Left + ScrRate2 * 8500
        DGd1.Left = PanelRs1Pk.Left
        DGd1.Width = ScrRate2 * 4800
        PanelRs5Pi.Left = Me.Left + ScrRate2 * 8500
        PanelRs5Pi.Width = ScrRate2 * 1000
        DGd5.Width = ScrRate2 * 1000
        ' Controls are looked up by name, so J from 0 to 17 yields Label10 through Label117 and
        ' Text10 through Text117. Each row is ScrRate*250 high from ScrRate*1000, so row 17 starts
        ' at ScrRate*5250.
        For J As Integer = 0 To 17
            PanelRs1Pk.Controls("Label1" & J).Visible = True
            PanelRs1Pk.Controls("Label1" & J).Top = ScrRate * 1000 + ScrRate * J * 250
            PanelRs1Pk.Controls("Label1" & J).Left = DGd1.Left + DGd1.Width + ScrRate2 * 100
            PanelRs1Pk.Controls("Label1" & J).Height = ScrRate * 250
            PanelRs1Pk.Controls("Label1" & J).Width = ScrRate2 * 600

            PanelRs1Pk.Controls("Text1" & J).Visible = True
            PanelRs1Pk.Controls("Text1" & J).Top = ScrRate * 1000 + ScrRate * J * 250
            PanelRs1Pk.Controls("Text1" & J).Left = DGd1.Left + DGd1.Width + ScrRate2 * 750
            PanelRs1Pk.Controls("Text1" & J).Height = ScrRate * 250
            ' Text10 through Text17 get narrow boxes, while Text18 through Text117 are five times
            ' wider.
            If J <= 7 Then
                PanelRs1Pk.Controls("Text1" & J).Width = ScrRate2 * 600
            Else
                PanelRs1Pk.Controls("Text1" & J).Width = ScrRate2 * 3000
            End If
            ' Clearing here happens before Text10 is pre-filled below, so only that box starts
            ' non-empty.
            PanelRs1Pk.Controls("Text1" & J).Text = ""
        Next
        ' The numeric LASTPKG + 1 is converted implicitly to text.
        Text10.Text = LASTPKG + 1
        Text11.Enabled = True
        Text12.Enabled = True
        Label10.Text = "箱號1"
        Label11.Text = "箱號2"
        Label12.Text = "不用填"

        Label13.Text = "淨重"
        Label14.Text = "毛重"
        ' FRTCAC "2" shows CBM, and any other value shows CFT.
        If ExpTableStru.FRTCAC = "2" Then Label15.Text = "CBM" Else Label15.Text = "CFT"
        Label16.Text = "附字母"
        Label17.Text = "無用途"
        Label18.Text = ""
        Label19.Text = "主項多少"
        Label110.Text = "數量說明"
        Label111.Text = "共 10 列"
        Label112.Text = "例如P/I"
        Label113.Text = "第幾筆"
        Label114.Text = "@裝多少"
        Label115.Text = "...."
        Label116.Text = ""

        Label117.Text = ""

        BtnCfmDo.Visible = True
        ' The button sits ScrRate*150 below the last row and spans its label plus text box.
        BtnCfmDo.Top = Label117.Top + Label117.Height + ScrRate * 150
        BtnCfmDo.Left = Label117.Left
        BtnCfmDo.Height = ScrRate * 600
        BtnCfmDo.Width = Label117.Width + Text117.Width
        BtnCfmDo.ForeColor = Color.Blue
        BtnCfmDo.Text = "請按 PageDown 或點此按鈕 儲存到裝箱單 ! "

        Text10.Focus()
    End Sub
End Class
