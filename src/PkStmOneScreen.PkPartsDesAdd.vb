' Turns PanelRs1Pk into a blank entry form for one packing record. It sizes the panels and grids,
' then stacks 18 label and text box pairs in a column to the right of DGd1, clearing every box. It
' then seeds Text10 from LASTPKG and sets the label captions. It places the confirm button under
' the last row and puts the cursor in Text10.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Sub PkPartsDesAdd()
        PanelRs1Pk.Left = Me.Left
        PanelRs1Pk.Width = Me.Left + ScrRate2 * 8500
        DGd1.Left = PanelRs1Pk.Left
        DGd1.Width = ScrRate2 * 4800
        PanelRs5Pi.Left = Me.Left + ScrRate2 * 8500
        PanelRs5Pi.Width = ScrRate2 * 1000
        DGd5.Width = ScrRate2 * 1000
        ' Each row is found by the name "Label1" or "Text1" plus ii, so Label10 through Label117
        ' and Text10 through Text117 must exist in PanelRs1Pk. Rows step by their own 250-unit
        ' height, so they touch; for example, row 3 has its top at ScrRate * 1750.
        For ii = 0 To 17
            PanelRs1Pk.Controls("Label1" & CStr(ii)).Visible = True
            PanelRs1Pk.Controls("Label1" & CStr(ii)).Top = ScrRate * 1000 + ScrRate * ii * 250
            PanelRs1Pk.Controls("Label1" & CStr(ii)).Left = DGd1.Left + DGd1.Width + ScrRate2 * 100
            PanelRs1Pk.Controls("Label1" & CStr(ii)).Height = ScrRate * 250
            PanelRs1Pk.Controls("Label1" & CStr(ii)).Width = ScrRate2 * 600

            PanelRs1Pk.Controls("Text1" & CStr(ii)).Visible = True

            PanelRs1Pk.Controls("Text1" & CStr(ii)).Top = ScrRate * 1000 + ScrRate * ii * 250
            ' A label starts 100 units past DGd1 and is 600 wide, so its box at 750 leaves a
            ' 50-unit gap.
            PanelRs1Pk.Controls("Text1" & CStr(ii)).Left = DGd1.Left + DGd1.Width + ScrRate2 * 750
            PanelRs1Pk.Controls("Text1" & CStr(ii)).Height = ScrRate * 250
            If ii <= 7 Then
                PanelRs1Pk.Controls("Text1" & CStr(ii)).Width = ScrRate2 * 600
            Else
                PanelRs1Pk.Controls("Text1" & CStr(ii)).Width = ScrRate2 * 3000
            End If
            PanelRs1Pk.Controls("Text1" & CStr(ii)).Text = ""
        Next

        ' The next package number is one past LASTPKG: for example, 12 gives "13".
        Text10.Text = LASTPKG + 1
        Text11.Enabled = True
        Text12.Enabled = True

        Label10.Text = "箱號1"
        Label11.Text = "箱號2"
        Label12.Text = "不用填"
        Label13.Text = "淨重"
        Label14.Text = "毛重"

        ' Only the code "2" selects CBM; any other value shows CFT.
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
        BtnCfmDo.Top = Label117.Top + Label117.Height + ScrRate * 150
        BtnCfmDo.Left = Label117.Left
        BtnCfmDo.Height = ScrRate * 600
        ' The button spans row 17's label (600) and its wide text box (3000), 3600 units in all.
        BtnCfmDo.Width = Label117.Width + Text117.Width

        BtnCfmDo.ForeColor = Color.Blue
        BtnCfmDo.Text = "請按 PageDown 或點此按鈕 儲存到裝箱單 ! "
        Text10.Focus()
    End Sub
End Class
