' Lets the user mark rows of grid DGd5 by clicking their first column, and shows or hides the
' panel of options used before rows are moved into a packing list. Each accepted click finds the
' matching Rs5 record, toggles its MEMK field between "*" and empty, writes the same mark into the
' clicked cell and saves the record, so the grid and Rs5 stay in step. In PK mode the click also
' moves a per-package-type counter up or down; in any other mode it first splits the row's
' quantity into full boxes and a remainder. ShowChooseBtnChAll lays out and reveals the options
' panel and disables BtnChRs5Size, while BtnUnDo_Click hides it again through HideBtnChAll,
' re-enables that button and resets ChAllRs5Size and Para2.
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when both the clicked cell and the grid's current cell are in column 0 of a data
    ''' row (RowIndex of at least 0, so header clicks are ignored). NowOPerType "PK" branches by
    ''' package type, and every other value takes the partial-box path. Clicking the same row again
    ''' clears its mark, so repeated clicks alternate between selected and unselected.
    ''' </summary>
    Private Sub DGd5_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGd5.CellMouseClick
        ' 如果是PARTIAL, 自動挑出最大箱數給BC, 剩餘新開一箱
        ' 如果是 2TO1, MTOM, PARTS, 點到那一箱再點那一次，取消，再點一次，加入。可點幾次

        Select Case NowOPerType
            Case "PK"
                If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 AndAlso DGd5.CurrentCell.ColumnIndex = 0 Then
                    ' 2TO1 checks column 7, the remainder column filled by the partial path, while
                    ' MTOM and PARTS check column 5; a non-numeric value is first replaced with
                    ' "0" so the CDbl conversion sees a number and the row is treated as zero.
                    If NowPkgType = "2TO1" Then
                        If Not IsNumeric(DGd5.Item(7, DGd5.CurrentRow.Index).Value) Then
                            DGd5.Item(7, DGd5.CurrentRow.Index).Value = "0"
                        End If
                        If CDbl(Str(DGd5.Item(7, DGd5.CurrentRow.Index).Value)) > 0 Then
                            ' Rs5 is requeried before each seek so it reflects saved changes, and
                            ' its index is set again because Seek matches against the current
                            ' index: ITMREC takes column 1 as its single key, FCTY takes column 2
                            ' then column 1.
                            If NowIndexRs5 = "ITMREC" Then
                                Rs5.Requery()
                                Rs5.Index = "ITMREC"
                                Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value))
                                ' A seek that finds no row leaves Rs5 at EOF, and then nothing is
                                ' marked, counted or saved.
                                If Not Rs5.EOF Then
                                    ' A blank MEMK means not yet selected, so the record and cell
                                    ' get "*" and Twoto1Qty rises by one; otherwise both are
                                    ' cleared and the count falls by one, keeping Twoto1Qty equal
                                    ' to the number of marked rows. Trim makes a MEMK of only
                                    ' spaces count as blank.
                                    If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                        Rs5.Fields("MEMK").Value = "*"
                                        DGd5.CurrentCell.Value = "*"
                                        Twoto1Qty = Twoto1Qty + 1
                                    Else
                                        Rs5.Fields("MEMK").Value = ""
                                        DGd5.CurrentCell.Value = ""
                                        Twoto1Qty = Twoto1Qty - 1
                                    End If
                                    ' Update writes the toggled MEMK back, so the mark survives
                                    ' the Requery done on the next click.
                                    Rs5.Update()
                                End If
                            Else
                                Rs5.Requery()
                                Rs5.Index = "FCTY"
                                Rs5.Seek(New Object() {CStr(DGd5.Item(2, DGd5.CurrentRow.Index).Value), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value)})
                                If Not Rs5.EOF Then
                                    If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                        Rs5.Fields("MEMK").Value = "*"
                                        DGd5.CurrentCell.Value = "*"
                                        Twoto1Qty = Twoto1Qty + 1
                                    Else
                                        Rs5.Fields("MEMK").Value = ""
                                        DGd5.CurrentCell.Value = ""
                                        Twoto1Qty = Twoto1Qty - 1
                                    End If
                                    Rs5.Update()
                                End If
                            End If
                        Else
                            ' Rows with no remainder cannot join a 2TO1 box; column 7 is blanked
                            ' here, and a later click turns that blank into "0" and shows this
                            ' message again.
                            MsgBox("多樣一箱只能選有 [餘數] 的 !!")
                            DGd5.Item(7, DGd5.CurrentRow.Index).Value = ""
                        End If
                    End If
                    ' These package-type blocks are separate Ifs rather than ElseIf, but
                    ' NowPkgType holds one value, so at most one of them runs per click.
                    If NowPkgType = "MTOM" Then
                        If Not IsNumeric(DGd5.Item(5, DGd5.CurrentRow.Index).Value) Then
                            DGd5.Item(5, DGd5.CurrentRow.Index).Value = "0"
                        End If
                        ' Same toggle as 2TO1, but the gate is column 5 and the count is kept in
                        ' MtoMQty.
                        If CDbl(Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value)) > 0 Then
                            If NowIndexRs5 = "ITMREC" Then
                                Rs5.Requery()
                                Rs5.Index = "ITMREC"
                                Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value))
                                If Not Rs5.EOF Then
                                    If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                        Rs5.Fields("MEMK").Value = "*"
                                        DGd5.CurrentCell.Value = "*"
                                        MtoMQty = MtoMQty + 1
                                    Else
                                        Rs5.Fields("MEMK").Value = ""
                                        DGd5.CurrentCell.Value = ""
                                        MtoMQty = MtoMQty - 1
                                    End If
                                    Rs5.Update()
                                End If
                            Else
                                Rs5.Requery()
                                Rs5.Index = "FCTY"
                                Rs5.Seek(New Object() {CStr(DGd5.Item(2, DGd5.CurrentRow.Index).Value), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value)})
                                If Not Rs5.EOF Then
                                    If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                        Rs5.Fields("MEMK").Value = "*"
                                        DGd5.CurrentCell.Value = "*"
                                        MtoMQty = MtoMQty + 1
                                    Else
                                        Rs5.Fields("MEMK").Value = ""
                                        DGd5.CurrentCell.Value = ""
                                        MtoMQty = MtoMQty - 1
                                    End If
                                    Rs5.Update()
                                End If
                            End If
                        Else
                            ' A zero quantity in column 5 means nothing to ship, so the column is
                            ' reset to "0" and no mark is made.
                            MsgBox("實出數量 = 0 ")
                            DGd5.Item(5, DGd5.CurrentRow.Index).Value = "0"
                        End If
                    End If

                    ' PARTS repeats the MTOM steps exactly, with PartsQty as the counter.
                    If NowPkgType = "PARTS" Then
                        If Not IsNumeric(DGd5.Item(5, DGd5.CurrentRow.Index).Value) Then
                            DGd5.Item(5, DGd5.CurrentRow.Index).Value = "0"
                        End If
                        If CDbl(Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value)) > 0 Then
                            If NowIndexRs5 = "ITMREC" Then
                                Rs5.Requery()
                                Rs5.Index = "ITMREC"
                                Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value))
                                If Not Rs5.EOF Then
                                    If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                        Rs5.Fields("MEMK").Value = "*"
                                        DGd5.CurrentCell.Value = "*"
                                        PartsQty = PartsQty + 1
                                    Else
                                        Rs5.Fields("MEMK").Value = ""
                                        DGd5.CurrentCell.Value = ""
                                        PartsQty = PartsQty - 1
                                    End If
                                    Rs5.Update()
                                End If
                            Else
                                Rs5.Requery()
                                Rs5.Index = "FCTY"
                                Rs5.Seek(New Object() {CStr(DGd5.Item(2, DGd5.CurrentRow.Index).Value), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value)})
                                If Not Rs5.EOF Then
                                    If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                        Rs5.Fields("MEMK").Value = "*"
                                        DGd5.CurrentCell.Value = "*"
                                        PartsQty = PartsQty + 1
                                    Else
                                        Rs5.Fields("MEMK").Value = ""
                                        DGd5.CurrentCell.Value = ""
                                        PartsQty = PartsQty - 1
                                    End If
                                    Rs5.Update()
                                End If
                            End If
                        Else
                            MsgBox("實出數量 = 0 ")
                            DGd5.Item(5, DGd5.CurrentRow.Index).Value = "0"
                        End If
                    End If
                End If
            Case Else
                'PKPARTIAL 
                If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 AndAlso DGd5.CurrentCell.ColumnIndex = 0 Then
                    ' Column 5 must hold a positive quantity; zero shows the message that the item
                    ' has already been fully shipped.
                    If Not IsNumeric(DGd5.Item(5, DGd5.CurrentRow.Index).Value) Then
                        DGd5.Item(5, DGd5.CurrentRow.Index).Value = "0"
                    End If
                    If CDbl(Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value)) > 0 Then
                        ' Columns 8 to 11 must all be numeric and positive before boxing; column 8
                        ' is the divisor below, so this check also keeps the division from
                        ' dividing by zero. When it fails, the message reports the per-box
                        ' quantity, weights or volume as missing.
                        If IsNumeric(DGd5.Item(8, DGd5.CurrentRow.Index).Value) AndAlso IsNumeric(DGd5.Item(9, DGd5.CurrentRow.Index).Value) AndAlso IsNumeric(DGd5.Item(10, DGd5.CurrentRow.Index).Value) AndAlso IsNumeric(DGd5.Item(11, DGd5.CurrentRow.Index).Value) AndAlso (CDbl(Str(DGd5.Item(8, DGd5.CurrentRow.Index).Value)) > 0 And CDbl(Str(DGd5.Item(9, DGd5.CurrentRow.Index).Value)) > 0 And CDbl(Str(DGd5.Item(10, DGd5.CurrentRow.Index).Value)) > 0 And CDbl(Str(DGd5.Item(11, DGd5.CurrentRow.Index).Value)) > 0) Then
                            ' Column 6 gets the whole boxes and column 7 the leftover: with 25 in
                            ' column 5 and 10 in column 8, column 6 becomes Int(2.5) = 2 and
                            ' column 7 becomes Str(25 - 2 * 10) = " 5", with the leading space Str
                            ' gives positive numbers.
                            DGd5.Item(6, DGd5.CurrentRow.Index).Value = Int(CDbl(Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value)) / CDbl(Str(DGd5.Item(8, DGd5.CurrentRow.Index).Value)))
                            DGd5.Item(7, DGd5.CurrentRow.Index).Value = Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value - Int(CDbl(Str(DGd5.Item(5, DGd5.CurrentRow.Index).Value)) / CDbl(Str(DGd5.Item(8, DGd5.CurrentRow.Index).Value))) * CDbl(Str(DGd5.Item(8, DGd5.CurrentRow.Index).Value)))
                            ' Same MEMK toggle as the PK branches, but no counter is changed on
                            ' this path.
                            If NowIndexRs5 = "ITMREC" Then
                                Rs5.Requery()
                                Rs5.Index = "ITMREC"
                                Rs5.Seek(Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value))
                                If Not Rs5.EOF Then
                                    If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                        Rs5.Fields("MEMK").Value = "*"
                                        DGd5.CurrentCell.Value = "*"
                                    Else
                                        Rs5.Fields("MEMK").Value = ""
                                        DGd5.CurrentCell.Value = ""
                                    End If
                                    Rs5.Update()
                                End If
                            Else
                                Rs5.Requery()
                                Rs5.Index = "FCTY"
                                Rs5.Seek(New Object() {CStr(DGd5.Item(2, DGd5.CurrentRow.Index).Value), Str(DGd5.Item(1, DGd5.CurrentRow.Index).Value)})
                                If Not Rs5.EOF Then
                                    If Trim(Rs5.Fields("MEMK").Value) = "" Then
                                        Rs5.Fields("MEMK").Value = "*"
                                        DGd5.CurrentCell.Value = "*"
                                    Else
                                        Rs5.Fields("MEMK").Value = ""
                                        DGd5.CurrentCell.Value = ""
                                    End If
                                    Rs5.Update()
                                End If
                            End If
                        Else
                            MsgBox("缺一箱裝數量, 淨毛重, 材積 !!")
                        End If
                    Else
                        MsgBox("此項已出完 !!!")
                    End If
                End If
        End Select
    End Sub


    Private Sub DGd5_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DGd5.CellMouseEnter

    End Sub

    ''' <summary>
    ''' Reverses the visibility changes ShowChooseBtnChAll makes to the frames, label, text box and
    ''' buttons; it does not restore BtnChRs5Size, the panel and grid heights or the labels that
    ''' method hides.
    ''' </summary>
    Sub HideBtnChAll()
        FramePkgNo.Visible = False
        FrameRest.Visible = False
        LabelPkTL.Visible = False
        TextPkTL.Visible = False
        BtnDoToPk.Visible = False
        BtnUnDo.Visible = False
    End Sub

    ''' <summary>
    ''' Builds the options panel below the grid as a vertical stack: each control's Top is the
    ''' previous control's Top plus its Height plus a gap, so resizing one shifts everything beneath
    ''' it. Vertical sizes and gaps scale by ScrRate and widths by ScrRate2.
    ''' </summary>
    Sub ShowChooseBtnChAll()
        ' BtnChRs5Size stays disabled while the panel is open; BtnUnDo_Click is what enables it
        ' again.
        BtnChRs5Size.Enabled = False
        PanelRs5Pi.Height = ScrRate * 8000
        DGd5.Height = ScrRate * 4000
        LabelProcessPi.Visible = False
        LabelRs5NoStd.Visible = False
        ' Each of the six labels LblPiExp0 to LblPiExp5 is looked up by name, so all of them must
        ' exist in PanelRs5Pi.
        For I = 0 To 5
            PanelRs5Pi.Controls("LblPiExp" & I).Visible = False
        Next

        FramePkgNo.Visible = True
        FramePkgNo.Top = DGd5.Top + DGd5.Height + ScrRate * 50
        FramePkgNo.Left = DGd5.Left
        FramePkgNo.Height = ScrRate * 400
        FramePkgNo.Width = DGd5.Width
        FramePkgNo.BackColor = Color.Pink
        FramePkgNo.Text = "編箱號方式"
        OptPkNo1.Visible = True
        OptPkNo1.Top = ScrRate * 150
        ' The two choices sit at half and three-quarters of the frame width; with a frame 800 wide
        ' they land at Left 400 and 600.
        OptPkNo1.Left = FramePkgNo.Width / 4 * 2
        OptPkNo1.Width = ScrRate2 * 1000
        OptPkNo1.Text = "從尾箱繼續編"
        OptPkNo2.Visible = True
        OptPkNo2.Top = ScrRate * 150
        OptPkNo2.Left = FramePkgNo.Width / 4 * 3
        OptPkNo2.Width = ScrRate2 * 1000
        OptPkNo2.Text = "從1號開始編"
        ' Box numbering defaults to continuing from the last box.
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
        ' Uses FramePkgNo's width, which equals FrameRest's because both are set to DGd5.Width.
        OptRest1.Left = FramePkgNo.Width / 4 * 2
        OptRest1.Width = ScrRate2 * 1000
        OptRest1.Text = "當做一箱處理"
        OptRest2.Visible = True
        OptRest2.Top = ScrRate * 150
        OptRest2.Left = FramePkgNo.Width / 4 * 3
        OptRest2.Width = ScrRate2 * 1000
        OptRest2.Text = "以後手動處理"
        ' The remainder defaults to being handled manually later rather than packed as its own
        ' box.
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
        ' The box-number suffix letter starts empty each time the panel opens.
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

    ''' <summary>
    ''' Cancels the pending transfer: sets ChAllRs5Size to "N", clears Para2, re-enables the button
    ''' ShowChooseBtnChAll disabled, hides the panel and then calls PiItemShow.
    ''' </summary>
    Private Sub BtnUnDo_Click(sender As Object, e As EventArgs) Handles BtnUnDo.Click
        ChAllRs5Size = "N"
        Para2 = ""
        BtnChRs5Size.Enabled = True
        HideBtnChAll()
        PiItemShow()
    End Sub


End Class
