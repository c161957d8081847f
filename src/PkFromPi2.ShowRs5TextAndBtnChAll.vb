' Lays out the area under the grid DGd5 on this form in one of two modes, and undoes either.
' ShowRs5TextForInput shows seven label and textbox pairs in two columns, with the start box
' number filled in from LASTPKG. ShowChooseBtnChAll instead shows two option frames and a suffix
' textbox. Both modes disable BtnChRs5Size, shrink DGd5 to ScrRate*4000, hide the LblPiExp labels
' and show BtnUnDo and BtnDoToPk. BtnUnDo_Click restores the grid height and resets the shared
' flags, then closes Rs5 and Conn5 before calling CallRs5PiFile and PiItemShow.
Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Private Sub DGd5_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DGd5.CellMouseEnter

    End Sub
    ''' <summary>
    ''' Hides only what ShowChooseBtnChAll shows; the Rs5Label1x and Rs5Text1x pairs from
    ''' ShowRs5TextForInput keep their visibility.
    ''' </summary>
    Sub HideBtnChAll()


        FramePkgNo.Visible = False
        FrameRest.Visible = False
        LabelPkTL.Visible = False
        TextPkTL.Visible = False
        BtnDoToPk.Visible = False
        BtnUnDo.Visible = False


    End Sub
    Sub ShowRs5TextForInput()

        BtnChRs5Size.Enabled = False
        ' The panel grows to 8000 units and the grid shrinks to 4000 so the rows below the grid
        ' fit; BtnUnDo_Click later sets the grid back to 4800.
        PanelRs5Pi.Height = ScrRate * 8000
        DGd5.Height = ScrRate * 4000

        LabelProcessPi.Visible = False
        LabelRs5NoStd.Visible = False


        ' Controls are found by prefix plus index, so LblPiExp0 through LblPiExp5 must exist in
        ' PanelRs5Pi; a missing name returns Nothing and the property access throws.
        For F = 0 To 5
            PanelRs5Pi.Controls("LblPiExp" & F).Visible = False
        Next


        ' Indexes 0 to 3 form the left column and 4 to 6 the right, each row 300 units apart,
        ' starting 50 below the grid. For example, F=5 uses row 1, so its top is the grid bottom
        ' plus 350*ScrRate.
        For F = 0 To 6
            ' AutoSize is turned off so the Height and Width set below are kept.
            PanelRs5Pi.Controls("Rs5Label1" & F).AutoSize = False

            If F <= 3 Then
                PanelRs5Pi.Controls("Rs5Label1" & F).Visible = True
                PanelRs5Pi.Controls("Rs5Label1" & F).Font = New Font("細明體", FontRate * 9)
                PanelRs5Pi.Controls("Rs5Label1" & F).Top = DGd5.Top + DGd5.Height + (ScrRate * 50) + (F * ScrRate * 300)
                PanelRs5Pi.Controls("Rs5Label1" & F).Left = DGd5.Left + (ScrRate2 * 100)
                PanelRs5Pi.Controls("Rs5Label1" & F).Height = ScrRate * 300
                PanelRs5Pi.Controls("Rs5Label1" & F).Width = ScrRate2 * 900

                PanelRs5Pi.Controls("Rs5Text1" & F).Visible = True
                PanelRs5Pi.Controls("Rs5Text1" & F).Top = PanelRs5Pi.Controls("Rs5Label1" & F).Top
                ' The textbox starts where its label ends: 100 + 900 puts it 1000*ScrRate2 right
                ' of the grid's left edge.
                PanelRs5Pi.Controls("Rs5Text1" & F).Left = PanelRs5Pi.Controls("Rs5Label1" & F).Left + PanelRs5Pi.Controls("Rs5Label1" & F).Width
                PanelRs5Pi.Controls("Rs5Text1" & F).Height = ScrRate * 300
                PanelRs5Pi.Controls("Rs5Text1" & F).Width = ScrRate2 * 800
                PanelRs5Pi.Controls("Rs5Text1" & F).Font = New Font("細明體", FontRate * 9)
                PanelRs5Pi.Controls("Rs5Text1" & F).Text = ""

            End If


            If F > 3 And F <= 6 Then
                PanelRs5Pi.Controls("Rs5Label1" & F).Visible = True
                PanelRs5Pi.Controls("Rs5Label1" & F).Font = New Font("細明體", FontRate * 9)
                PanelRs5Pi.Controls("Rs5Label1" & F).Top = DGd5.Top + DGd5.Height + (ScrRate * 50) + ((F - 4) * ScrRate * 300)
                ' The right column repeats that pattern with fixed numbers: label at 2300, textbox
                ' at 3200 = 2300 + 900.
                PanelRs5Pi.Controls("Rs5Label1" & F).Left = DGd5.Left + (ScrRate2 * 2300)
                PanelRs5Pi.Controls("Rs5Label1" & F).Height = ScrRate * 300
                PanelRs5Pi.Controls("Rs5Label1" & F).Width = ScrRate2 * 900

                PanelRs5Pi.Controls("Rs5Text1" & F).Visible = True
                PanelRs5Pi.Controls("Rs5Text1" & F).Top = DGd5.Top + DGd5.Height + (ScrRate * 50) + ((F - 4) * ScrRate * 300)
                PanelRs5Pi.Controls("Rs5Text1" & F).Left = DGd5.Left + (ScrRate2 * 3200)
                PanelRs5Pi.Controls("Rs5Text1" & F).Height = ScrRate * 300
                PanelRs5Pi.Controls("Rs5Text1" & F).Width = ScrRate2 * 800
                PanelRs5Pi.Controls("Rs5Text1" & F).Font = New Font("細明體", FontRate * 9)
                PanelRs5Pi.Controls("Rs5Text1" & F).Text = ""
            End If

        Next F


        ' Captions read: start box number, two fields kept at 0, net weight, gross weight and
        ' volume for one box, and a suffix letter.
        Rs5Label10.Text = "  箱號 1"
        Rs5Label11.Text = "  保持 0"
        Rs5Label12.Text = "  保持 0"
        Rs5Label13.Text = "一箱淨重"
        Rs5Label14.Text = "一箱毛重"
        Rs5Label15.Text = "一箱材積"
        Rs5Label16.Text = "附加字母"

        ' The start box number is one past LASTPKG; LASTPKG 12 gives 13.
        Rs5Text10.Text = LASTPKG + 1
        Rs5Text11.Text = 0
        Rs5Text12.Text = 0

        BtnUnDo.Visible = True
        ' The buttons go below Rs5Text13, the last left-column row. The right column has only
        ' three rows, so this clears both columns.
        BtnUnDo.Top = Rs5Text13.Top + Rs5Text13.Height + (ScrRate * 100)
        BtnUnDo.Left = DGd5.Left + (ScrRate2 * 100)
        BtnUnDo.Height = ScrRate * 400
        BtnUnDo.Width = ScrRate2 * 1400
        BtnUnDo.Text = "先不要做, 要重選"

        BtnDoToPk.Visible = True
        BtnDoToPk.Top = BtnUnDo.Top
        BtnDoToPk.Left = BtnUnDo.Left + BtnUnDo.Width + (ScrRate2 * 50)
        BtnDoToPk.Height = ScrRate * 400
        BtnDoToPk.Width = ScrRate2 * 2700
        ' The caption embeds MergeQty, the count of selected records to move into the packing
        ' list.
        BtnDoToPk.Text = "將所選的 " & MergeQty & " 筆轉入裝箱單"

    End Sub
    Sub ShowChooseBtnChAll()

        BtnChRs5Size.Enabled = False
        PanelRs5Pi.Height = ScrRate * 8000
        DGd5.Height = ScrRate * 4000

        LabelProcessPi.Visible = False
        LabelRs5NoStd.Visible = False


        For F = 0 To 5
            PanelRs5Pi.Controls("LblPiExp" & F).Visible = False
        Next

        ' This frame asks how to number boxes: continue from the last box or start at 1.
        ' Continuing is preselected below.
        FramePkgNo.Visible = True
        FramePkgNo.Top = DGd5.Top + DGd5.Height + (ScrRate * 50)
        FramePkgNo.Left = DGd5.Left
        FramePkgNo.Height = ScrRate * 400
        FramePkgNo.Width = DGd5.Width
        FramePkgNo.BackColor = Color.Pink
        FramePkgNo.Text = "編箱號方式"

        OptPkNo1.Visible = True
        OptPkNo1.Top = ScrRate * 150
        ' The options sit at half and three quarters of the frame width; a width of 4000 gives
        ' 2000 and 3000.
        OptPkNo1.Left = (FramePkgNo.Width / 4) * 2
        OptPkNo1.Width = ScrRate2 * 1000
        OptPkNo1.Text = "從尾箱繼續編"

        OptPkNo2.Visible = True
        OptPkNo2.Top = ScrRate * 150
        OptPkNo2.Left = (FramePkgNo.Width / 4) * 3
        OptPkNo2.Width = ScrRate2 * 1000
        OptPkNo2.Text = "從1號開始編"


        OptPkNo1.Checked = True

        FrameRest.Visible = True
        FrameRest.Top = FramePkgNo.Top + FramePkgNo.Height + (ScrRate * 100)
        FrameRest.Left = DGd5.Left
        FrameRest.Height = ScrRate * 400
        FrameRest.Width = DGd5.Width
        FrameRest.BackColor = Color.AliceBlue
        FrameRest.Text = "餘數處理方式"

        OptRest1.Visible = True
        OptRest1.Top = ScrRate * 150
        ' This uses FramePkgNo.Width, which equals FrameRest.Width because both are set to
        ' DGd5.Width.
        OptRest1.Left = (FramePkgNo.Width / 4) * 2
        OptRest1.Width = ScrRate2 * 1000
        OptRest1.Text = "當做一箱處理"

        OptRest2.Visible = True
        OptRest2.Top = ScrRate * 150
        OptRest2.Left = (FramePkgNo.Width / 4) * 3
        OptRest2.Width = ScrRate2 * 1000
        OptRest2.Text = "以後手動處理"
        ' For the remainder, handling it by hand later is preselected rather than treating it as
        ' one box.
        OptRest2.Checked = True

        LabelPkTL.Visible = True
        LabelPkTL.Top = FrameRest.Top + FrameRest.Height + (ScrRate * 100)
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

        ' In this layout both buttons are 300 high and 1500 wide, against 400 high in the input
        ' layout.
        BtnUnDo.Visible = True
        BtnUnDo.Top = LabelPkTL.Top + LabelPkTL.Height + (ScrRate * 100)
        BtnUnDo.Left = DGd5.Left
        BtnUnDo.Height = ScrRate * 300
        BtnUnDo.Width = ScrRate2 * 1500
        BtnUnDo.Text = "先不要做, 返回"

        BtnDoToPk.Visible = True
        BtnDoToPk.Top = LabelPkTL.Top + LabelPkTL.Height + (ScrRate * 100)
        BtnDoToPk.Left = BtnUnDo.Left + BtnUnDo.Width + (ScrRate2 * 50)
        BtnDoToPk.Height = ScrRate * 300
        BtnDoToPk.Width = ScrRate2 * 1500
        BtnDoToPk.Text = "正式轉入裝箱單 "

    End Sub
    Private Sub BtnUnDo_Click(sender As Object, e As EventArgs) Handles BtnUnDo.Click
        ' Clears the shared state set up for the transfer: Para2, ChAllRs5Size, MergeQty and
        ' RsOp5.
        Para2 = ""
        BtnChRs5Size.Enabled = True


        DGd5.Height = ScrRate * 4800
        ChAllRs5Size = "N"

        MergeQty = 0

        ' Rs5 is closed before its connection Conn5, and both are closed before CallRs5PiFile runs
        ' with RsOp5 already set to "N"; PiItemShow then runs last.
        Rs5.Close()
        Conn5.Close()
        RsOp5 = "N"
        Call CallRs5PiFile()

        PiItemShow()

    End Sub
End Class
