' Lays out the entry form for adding a new package: the two panels and grids are sized with
' ScrRate2 for horizontal and ScrRate for vertical measures, then 18 label and textbox pairs are
' stacked to the right of DGd1 and cleared. Text10 is pre-filled with the next package number
' after LASTPKG, and the labels get their captions. The confirm button is placed under the last
' row, and focus goes to Text10.
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form


    Public Sub PkPartsDesAdd()
        PanelRs1Pk.Left = Me.Left
        PanelRs1Pk.Width = (Me.Left + ScrRate2 * 8500)

        DGd1.Left = PanelRs1Pk.Left
        DGd1.Width = ScrRate2 * 4800

        PanelRs5Pi.Left = (Me.Left + ScrRate2 * 8500)
        PanelRs5Pi.Width = ScrRate2 * 1000
        DGd5.Width = ScrRate2 * 1000

        ' II is appended to "Label1"/"Text1" as text, so II=10 names Label110. Each row sits 250
        ' units below the last, so II=2 gets Top ScrRate*1500.
        For II As Integer = 0 To 17
            PanelRs1Pk.Controls("Label1" & II).Visible = True
            PanelRs1Pk.Controls("Label1" & II).Top = ScrRate * 1000 + ScrRate * II * 250
            PanelRs1Pk.Controls("Label1" & II).Left = DGd1.Left + DGd1.Width + ScrRate2 * 100
            PanelRs1Pk.Controls("Label1" & II).Height = ScrRate * 250
            PanelRs1Pk.Controls("Label1" & II).Width = ScrRate2 * 600
            PanelRs1Pk.Controls("Text1" & II).Visible = True
            PanelRs1Pk.Controls("Text1" & II).Top = ScrRate * 1000 + ScrRate * II * 250
            PanelRs1Pk.Controls("Text1" & II).Left = DGd1.Left + DGd1.Width + ScrRate2 * 750
            PanelRs1Pk.Controls("Text1" & II).Height = ScrRate * 250
            ' Text10 to Text17 stay narrow at 600, and Text18 to Text117 get 3000.
            If II <= 7 Then
                PanelRs1Pk.Controls("Text1" & II).Width = ScrRate2 * 600
            Else
                PanelRs1Pk.Controls("Text1" & II).Width = ScrRate2 * 3000
            End If
            PanelRs1Pk.Controls("Text1" & II).Text = ""
        Next

        Text10.Text = LASTPKG + 1
        Text11.Enabled = True
        Text12.Enabled = True
        Label10.Text = "箱號1"
        Label11.Text = "箱號2"
        Label12.Text = "不用填"
        Label13.Text = "淨重"
        Label14.Text = "毛重"
        ' FRTCAC "2" selects the CBM caption, and any other value selects CFT.
        If ExpTableStru.FRTCAC = "2" Then
            Label15.Text = "CBM"
        Else
            Label15.Text = "CFT"
        End If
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
        ' The last row is Label117, so the button goes 150 below it and spans the label and
        ' Text117 widths.
        BtnCfmDo.Top = (Label117.Top + Label117.Height + ScrRate * 150)
        BtnCfmDo.Left = Label117.Left
        BtnCfmDo.Height = ScrRate * 600
        BtnCfmDo.Width = Label117.Width + Text117.Width
        BtnCfmDo.ForeColor = Color.Blue
        BtnCfmDo.Text = "請按 PageDown 或點此按鈕 儲存到裝箱單 ! "
        Text10.Focus()
    End Sub

End Class
