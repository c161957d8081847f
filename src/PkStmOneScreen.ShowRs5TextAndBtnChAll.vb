' Lays out extra input controls on PanelRs5Pi below the grid DGd5, in one of two modes, and undoes
' them again. ShowRs5TextForInput shows seven label/text pairs for typing values.
' ShowChooseBtnChAll shows two option frames, a suffix text box and the action buttons. Both modes
' disable BtnChRs5Size, enlarge the panel, shrink the grid and hide the LblPiExp labels. Sizes are
' scaled by the shared ScrRate (heights), ScrRate2 (widths) and FontRate. BtnUnDo_Click resets
' MergeQty and ChAllRs5Size, closes Rs5 and Conn5, then reloads through CallRs5PiFile and
' PiItemShow.
Imports ADODB
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Private Sub DGd5_CellMouseEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd5.CellMouseEnter
    End Sub
    ''' <summary>
    ''' Hides the frames, LabelPkTL, TextPkTL and both buttons, but leaves visible any
    ''' Rs5Label1x/Rs5Text1x controls that ShowRs5TextForInput turned on.
    ''' </summary>
    Public Sub HideBtnChAll()
        FramePkgNo.Visible = False
        FrameRest.Visible = False
        LabelPkTL.Visible = False
        TextPkTL.Visible = False
        BtnDoToPk.Visible = False
        BtnUnDo.Visible = False
    End Sub
    Public Sub ShowRs5TextForInput()
        Dim I As Integer
        BtnChRs5Size.Enabled = False
        ' The panel grows to 8000 scaled units while the grid drops to 4000, which leaves the
        ' space below the grid free for the controls placed next.
        PanelRs5Pi.Height = ScrRate * 8000
        DGd5.Height = ScrRate * 4000
        LabelProcessPi.Visible = False
        LabelRs5NoStd.Visible = False

        For I = 0 To 5
            ' Controls are found by name, so a missing or renamed control makes the lookup return
            ' Nothing and this line throws.
            PanelRs5Pi.Controls("LblPiExp" & I).Visible = False
        Next

        ' Indexes 0 to 3 fill the left column and 4 to 6 fill the right column, one row every 300
        ' scaled units starting 50 below the grid. For I = 2 the row top is DGd5.Top + DGd5.Height
        ' + 50*ScrRate + 600*ScrRate.
        For I = 0 To 6
            PanelRs5Pi.Controls("Rs5Label1" & I).AutoSize = False
            If I <= 3 Then
                PanelRs5Pi.Controls("Rs5Label1" & I).Visible = True
                PanelRs5Pi.Controls("Rs5Label1" & I).Font = New Font("細明體", FontRate * 9)
                PanelRs5Pi.Controls("Rs5Label1" & I).Top = DGd5.Top + DGd5.Height + ScrRate * 50 + I * ScrRate * 300
                PanelRs5Pi.Controls("Rs5Label1" & I).Left = DGd5.Left + ScrRate2 * 100
                PanelRs5Pi.Controls("Rs5Label1" & I).Height = ScrRate * 300
                PanelRs5Pi.Controls("Rs5Label1" & I).Width = ScrRate2 * 900
                PanelRs5Pi.Controls("Rs5Text1" & I).Visible = True
                PanelRs5Pi.Controls("Rs5Text1" & I).Top = PanelRs5Pi.Controls("Rs5Label1" & I).Top
                ' Each text box starts where its label ends. In the left column the label sits at
                ' +100 and is 900 wide, so the text box sits at +1000 and ends at +1800.
                PanelRs5Pi.Controls("Rs5Text1" & I).Left = PanelRs5Pi.Controls("Rs5Label1" & I).Left + PanelRs5Pi.Controls("Rs5Label1" & I).Width
                PanelRs5Pi.Controls("Rs5Text1" & I).Height = ScrRate * 300
                PanelRs5Pi.Controls("Rs5Text1" & I).Width = ScrRate2 * 800
                PanelRs5Pi.Controls("Rs5Text1" & I).Font = New Font("細明體", FontRate * 9)
                PanelRs5Pi.Controls("Rs5Text1" & I).Text = ""
            End If
            ' The row index here is I - 4, so Rs5Label14 lines up with Rs5Label10. Labels sit at
            ' +2300 and text boxes at +3200.
            If I > 3 And I <= 6 Then
                PanelRs5Pi.Controls("Rs5Label1" & I).Visible = True
                PanelRs5Pi.Controls("Rs5Label1" & I).Font = New Font("細明體", FontRate * 9)
                PanelRs5Pi.Controls("Rs5Label1" & I).Top = DGd5.Top + DGd5.Height + ScrRate * 50 + (I - 4) * ScrRate * 300
                PanelRs5Pi.Controls("Rs5Label1" & I).Left = DGd5.Left + ScrRate2 * 2300
                PanelRs5Pi.Controls("Rs5Label1" & I).Height = ScrRate * 300
                PanelRs5Pi.Controls("Rs5Label1" & I).Width = ScrRate2 * 900
                PanelRs5Pi.Controls("Rs5Text1" & I).Visible = True
                PanelRs5Pi.Controls("Rs5Text1" & I).Top = DGd5.Top + DGd5.Height + ScrRate * 50 + (I - 4) * ScrRate * 300
                PanelRs5Pi.Controls("Rs5Text1" & I).Left = DGd5.Left + ScrRate2 * 3200
                PanelRs5Pi.Controls("Rs5Text1" & I).Height = ScrRate * 300
                PanelRs5Pi.Controls("Rs5Text1" & I).Width = ScrRate2 * 800
                PanelRs5Pi.Controls("Rs5Text1" & I).Font = New Font("細明體", FontRate * 9)
                PanelRs5Pi.Controls("Rs5Text1" & I).Text = ""
            End If

            If I = 3 Then
            End If

        Next
        Rs5Label10.Text = "  箱號 1"
        Rs5Label11.Text = "  保持 0"
        Rs5Label12.Text = "  保持 0"
        Rs5Label13.Text = "一箱淨重"
        Rs5Label14.Text = "一箱毛重"
        Rs5Label15.Text = "一箱材積"
        Rs5Label16.Text = "附加字母"

        ' The number offered is LASTPKG + 1, so LASTPKG 12 shows "13". The number is converted to
        ' text implicitly.
        Rs5Text10.Text = LASTPKG + 1
        Rs5Text11.Text = 0
        Rs5Text12.Text = 0
        BtnUnDo.Visible = True
        ' The buttons go below Rs5Text13, the fourth and lowest row. The right column has only
        ' three rows.
        BtnUnDo.Top = Rs5Text13.Top + Rs5Text13.Height + ScrRate * 100
        BtnUnDo.Left = DGd5.Left + ScrRate2 * 100
        BtnUnDo.Height = ScrRate * 400
        BtnUnDo.Width = ScrRate2 * 1400
        BtnUnDo.Text = "先不要做, 要重選"

        BtnDoToPk.Visible = True
        BtnDoToPk.Top = BtnUnDo.Top
        BtnDoToPk.Left = BtnUnDo.Left + BtnUnDo.Width + ScrRate2 * 50
        BtnDoToPk.Height = ScrRate * 400
        BtnDoToPk.Width = ScrRate2 * 2700
        ' The caption embeds the current MergeQty count.
        BtnDoToPk.Text = "將所選的 " & MergeQty & " 筆轉入裝箱單"
    End Sub
    Public Sub ShowChooseBtnChAll()
        Dim I As Integer
        BtnChRs5Size.Enabled = False
        PanelRs5Pi.Height = ScrRate * 8000
        DGd5.Height = ScrRate * 4000
        LabelProcessPi.Visible = False
        LabelRs5NoStd.Visible = False

        For I = 0 To 5
            PanelRs5Pi.Controls("LblPiExp" & I).Visible = False
        Next

        FramePkgNo.Visible = True
        ' The controls stack downward: FramePkgNo sits 50 below the grid, FrameRest 100 below
        ' that, then LabelPkTL, then the buttons, each 100 lower.
        FramePkgNo.Top = DGd5.Top + DGd5.Height + ScrRate * 50
        FramePkgNo.Left = DGd5.Left
        FramePkgNo.Height = ScrRate * 400
        FramePkgNo.Width = DGd5.Width
        FramePkgNo.BackColor = Color.Pink
        FramePkgNo.Text = "編箱號方式"
        OptPkNo1.Visible = True
        OptPkNo1.Top = ScrRate * 150
        ' The options sit at one half and three quarters of the frame width. FrameRest's options
        ' also use FramePkgNo.Width, which matches because both frames take DGd5.Width.
        OptPkNo1.Left = FramePkgNo.Width / 4 * 2
        OptPkNo1.Width = ScrRate2 * 1000
        OptPkNo1.Text = "從尾箱繼續編"

        OptPkNo2.Visible = True
        OptPkNo2.Top = ScrRate * 150
        OptPkNo2.Left = FramePkgNo.Width / 4 * 3
        OptPkNo2.Width = ScrRate2 * 1000
        OptPkNo2.Text = "從1號開始編"

        ' Default choices are OptPkNo1 and OptRest2.
        OptPkNo1.Checked = True

        FrameRest.Visible = True
        FrameRest.Top = FramePkgNo.Top + FramePkgNo.Height + ScrRate * 100
        FrameRest.Left = DGd5.Left
        FrameRest.Height = ScrRate * 400
        FrameRest.Width = DGd5.Width
        FrameRest.BackColor = Color.AliceBlue
        FrameRest.Text = "餘數處理方式"
        OptRest1.Visible = True
        OptRest1.Top = ScrRate * 150
        OptRest1.Left = FramePkgNo.Width / 4 * 2
        OptRest1.Width = ScrRate2 * 1000
        OptRest1.Text = "當做一箱處理"

        OptRest2.Visible = True
        OptRest2.Top = ScrRate * 150
        OptRest2.Left = FramePkgNo.Width / 4 * 3
        OptRest2.Width = ScrRate2 * 1000
        OptRest2.Text = "以後手動處理"
        OptRest2.Checked = True


        LabelPkTL.Visible = True
        LabelPkTL.Top = FrameRest.Top + FrameRest.Height + ScrRate * 100
        LabelPkTL.Left = DGd5.Left
        LabelPkTL.Height = ScrRate * 300
        LabelPkTL.Width = ScrRate2 * 1500
        LabelPkTL.Text = "箱號的附加字母:"
        TextPkTL.Visible = True
        TextPkTL.Top = LabelPkTL.Top
        TextPkTL.Left = LabelPkTL.Left + LabelPkTL.Width
        TextPkTL.Height = ScrRate * 300
        TextPkTL.Width = ScrRate2 * 500
        TextPkTL.Text = ""

        BtnUnDo.Visible = True
        BtnUnDo.Top = LabelPkTL.Top + LabelPkTL.Height + ScrRate * 100
        BtnUnDo.Left = DGd5.Left
        BtnUnDo.Height = ScrRate * 300
        BtnUnDo.Width = ScrRate2 * 1500
        BtnUnDo.Text = "先不要做, 返回"

        BtnDoToPk.Visible = True
        BtnDoToPk.Top = LabelPkTL.Top + LabelPkTL.Height + ScrRate * 100
        BtnDoToPk.Left = BtnUnDo.Left + BtnUnDo.Width + ScrRate2 * 50
        BtnDoToPk.Height = ScrRate * 300
        BtnDoToPk.Width = ScrRate2 * 1500
        BtnDoToPk.Text = "正式轉入裝箱單 "
    End Sub

    Private Sub BtnUnDo_Click(sender As Object, e As EventArgs) Handles BtnUnDo.Click
        Para2 = ""
        BtnChRs5Size.Enabled = True
        ' The grid returns to 4800 scaled units, not the 4000 used by both layouts.
        DGd5.Height = ScrRate * 4800
        ChAllRs5Size = "N"
        MergeQty = 0
        ' The recordset is closed before its connection. This assumes both are open, since ADO
        ' raises an error when Close is called on a closed object.
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        ' RsOp5 is set to "N" before the reload runs, and PiItemShow runs after CallRs5PiFile.
        CallRs5PiFile()
        PiItemShow()

    End Sub

End Class
