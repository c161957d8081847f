' Handles the packing-mode buttons of the PkFromPi2 form and the flow that packs two or more items
' into one carton. Each mode button stores its mode in NowPkgType, zeroes that mode's selection
' counter and shows four instruction labels under DGd5. BtnChoOk_Click then checks the counter for
' the current mode before it opens the matching entry step. For 2TO1, PkNoAddFor2to1 lays out the
' carton entry fields. Pk2orMorePiLoop then writes each marked Rs5 row through Pk2orMoreTo1pkg,
' clears its marks and quantities, and moves Rs1 to show the new rows.
Imports ADODB

Partial Public Class PkFromPi2
    Inherits System.Windows.Forms.Form

    Private Sub Btn2to1_Click(sender As Object, e As EventArgs) Handles Btn2to1.Click
        ' With Twoto1Qty at zero, BtnChoOk_Click refuses to go on until items are marked again in
        ' this mode.
        NowPkgType = "2TO1" : Twoto1Qty = 0 : Btn2to1.BackColor = Color.Yellow
        Btnmtom.BackColor = Color.LightYellow : Btnparts.BackColor = Color.LightYellow

        For K As Integer = 0 To 3
            PanelRs5Pi.Controls("LblPiExp" & K).Visible = True
            ' Labels stack one row (ScrRate*280) apart, starting one row below the bottom of DGd5;
            ' with ScrRate 1, label 2 sits at DGd5 bottom + 280 + 560.
            PanelRs5Pi.Controls("LblPiExp" & K).Top = DGd5.Top + DGd5.Height + ScrRate * 280 + ScrRate * K * 280
            PanelRs5Pi.Controls("LblPiExp" & K).Left = DGd5.Left
            PanelRs5Pi.Controls("LblPiExp" & K).Height = ScrRate * 280
            PanelRs5Pi.Controls("LblPiExp" & K).Width = DGd5.Width
        Next
        LblPiExp0.BackColor = Color.Pink : LblPiExp1.BackColor = Color.Pink
        LblPiExp2.BackColor = Color.Pink : LblPiExp3.BackColor = Color.Pink
        ' The instructions say to pick at least two items that have a remainder, that only the
        ' remainder is packed, to mark by clicking the select column, and then to press the finish
        ' button to enter the carton data.
        LblPiExp0.Text = "1. 多樣一箱要選的 ITEM 是有[餘數] 的 ITEM. 至少要點選 2 項."
        LblPiExp1.Text = "2. 對於[箱數] 大於 0 的 ITEM, 也只會選 [餘數]"
        LblPiExp2.Text = "3. 如何點選:只要在 [選] 的欄位上點一下, 出現 * 號就可以. "
        LblPiExp3.Text = "4. 決定好要裝幾項後請點上面的 [點選完成] 就可輸入箱號材積."
    End Sub

    Private Sub Btnmtom_Click(sender As Object, e As EventArgs) Handles Btnmtom.Click
        NowPkgType = "MTOM" : MtoMQty = 0 : Btn2to1.BackColor = Color.LightYellow
        Btnmtom.BackColor = Color.Yellow : Btnparts.BackColor = Color.LightYellow

        ' Same label layout as the 2TO1 button; only the colour and the instruction text differ.
        For K As Integer = 0 To 3
            PanelRs5Pi.Controls("LblPiExp" & K).Visible = True
            PanelRs5Pi.Controls("LblPiExp" & K).Top = DGd5.Top + DGd5.Height + ScrRate * 280 + ScrRate * K * 280
            PanelRs5Pi.Controls("LblPiExp" & K).Left = DGd5.Left
            PanelRs5Pi.Controls("LblPiExp" & K).Height = ScrRate * 280
            PanelRs5Pi.Controls("LblPiExp" & K).Width = DGd5.Width
        Next
        LblPiExp0.BackColor = Color.LightSeaGreen : LblPiExp1.BackColor = Color.LightSeaGreen
        LblPiExp2.BackColor = Color.LightSeaGreen : LblPiExp3.BackColor = Color.LightSeaGreen
        LblPiExp0.Text = "1. 多樣多箱要選是[未出量] > 0 的 ITEM. 至少要點選 2 項."
        LblPiExp1.Text = "2. 如何點選:只要在 [選] 的欄位上點一下, 出現 * 號就可以. "
        LblPiExp2.Text = "3. 決定好要裝幾項後請點上面的 [點選完成] 就可輸入箱號材積."
        LblPiExp3.Text = "   及敘述明細[只有 10 列, 300 個位元]."
    End Sub

    Private Sub Btnparts_Click(sender As Object, e As EventArgs) Handles Btnparts.Click
        ' PartsQty is reset, so at least one main item must be marked before BtnChoOk_Click
        ' accepts the parts mode.
        NowPkgType = "PARTS" : PartsQty = 0 : Btn2to1.BackColor = Color.LightYellow
        Btnmtom.BackColor = Color.LightYellow : Btnparts.BackColor = Color.Yellow

        For K As Integer = 0 To 3
            PanelRs5Pi.Controls("LblPiExp" & K).Visible = True
            PanelRs5Pi.Controls("LblPiExp" & K).Top = DGd5.Top + DGd5.Height + ScrRate * 280 + ScrRate * K * 280
            PanelRs5Pi.Controls("LblPiExp" & K).Left = DGd5.Left
            PanelRs5Pi.Controls("LblPiExp" & K).Height = ScrRate * 280
            PanelRs5Pi.Controls("LblPiExp" & K).Width = DGd5.Width
        Next
        LblPiExp0.BackColor = Color.Aqua : LblPiExp1.BackColor = Color.Aqua
        LblPiExp2.BackColor = Color.Aqua : LblPiExp3.BackColor = Color.Aqua
        LblPiExp0.Text = "1. 零件分裝要先選主項, 可以一項也可以多項."
        LblPiExp1.Text = "2. 如何點選:只要在 [選] 的欄位上點一下, 出現 * 號就可以. "
        LblPiExp2.Text = "3. 決定好要裝幾項後請點上面的 [點選完成] 就可輸入箱號材積."
        LblPiExp3.Text = "   及敘述明細, 可以視需要一直輸入箱號及敘述.  "
    End Sub

    Private Sub BtnChoOk_Click(sender As Object, e As EventArgs) Handles BtnChoOk.Click
        ' Each mode checks its own counter; only the block matching NowPkgType runs its next step.
        If NowPkgType = "2TO1" Then
            If Twoto1Qty = 0 Then
                MsgBox("多樣一箱至少要點選 2 項. 你沒選選 ! ")
            ElseIf Twoto1Qty = 1 Then
                MsgBox("多樣一箱至少要點選 2 項.")
            Else
                PkNoAddFor2to1()
            End If
        End If

        If NowPkgType = "MTOM" Then
            ' Any count below two is rejected here before PkmTomMainDesAdd can run.
            If MtoMQty < 2 Then
                MsgBox("多樣多箱至少要點選 2 主項.")
            ElseIf MtoMQty = 1 Then
                MsgBox("多樣多箱至少要點選 2 項.")
            Else
                PkmTomMainDesAdd()
            End If
        End If

        If NowPkgType = "PARTS" Then
            ' The parts mode needs at least one main item, so zero or a negative count is
            ' rejected.
            If PartsQty <= 0 Then
                MsgBox("零件分裝至少要有 1 主項.")
            Else
                PkPartsMainPiLoop()
            End If
        End If
    End Sub

    Public Sub PkNoAddFor2to1()
        ' The packing list panel is placed at the form's left, and the PI panel and DGd5 are
        ' narrowed to 2500 units further right.
        PanelRs1Pk.Left = Me.Left : PanelRs1Pk.Width = Me.Left + ScrRate2 * 7000
        DGd1.Left = PanelRs1Pk.Left
        PanelRs5Pi.Left = Me.Left + ScrRate2 * 8500 : PanelRs5Pi.Width = ScrRate2 * 2500
        DGd5.Width = ScrRate2 * 2500

        ' Shows seven label and text box pairs, Label10 to Label16 and Text10 to Text16, with
        ' names built as "Label1" & K. Rows are ScrRate*300 apart starting at ScrRate*1000, and
        ' every text box is cleared.
        For K As Integer = 0 To 6
            PanelRs1Pk.Controls("Label1" & K).Visible = True
            PanelRs1Pk.Controls("Label1" & K).Top = ScrRate * 1000 + ScrRate * K * 300
            PanelRs1Pk.Controls("Label1" & K).Left = DGd1.Left + DGd1.Width + ScrRate2 * 100
            PanelRs1Pk.Controls("Label1" & K).Height = ScrRate * 300
            PanelRs1Pk.Controls("Label1" & K).Width = ScrRate2 * 600

            PanelRs1Pk.Controls("Text1" & K).Visible = True
            PanelRs1Pk.Controls("Text1" & K).Top = ScrRate * 1000 + ScrRate * K * 300
            PanelRs1Pk.Controls("Text1" & K).Left = DGd1.Left + DGd1.Width + ScrRate2 * 700
            PanelRs1Pk.Controls("Text1" & K).Height = ScrRate * 300
            PanelRs1Pk.Controls("Text1" & K).Width = ScrRate2 * 600
            PanelRs1Pk.Controls("Text1" & K).Text = ""
        Next

        ' The proposed carton number is one past LASTPKG. Text11 and Text12 are marked as not to
        ' be filled because Pk2orMorePiLoop sets them for each row.
        Text10.Text = LASTPKG + 1 : Label10.Text = "箱號"
        Label11.Text = "不用填" : Label12.Text = "不用填"
        Label13.Text = "淨重" : Label14.Text = "毛重"
        ' An FRTCAC of "2" labels the volume as CBM; any other value labels it as CFT.
        If ExpTableStru.FRTCAC = "2" Then
            Label15.Text = "CBM"
        Else
            Label15.Text = "CFT"
        End If
        Label16.Text = "附字母"
        BtnCfmDo.Visible = True
        ' The save button sits just below the last label, ScrRate*150 lower.
        BtnCfmDo.Top = Label16.Top + Label16.Height + ScrRate * 150
        BtnCfmDo.Left = Label16.Left
        BtnCfmDo.Height = ScrRate * 400
        BtnCfmDo.Width = Label16.Width + Text16.Width + ScrRate * 500
        BtnCfmDo.ForeColor = Color.Blue
        BtnCfmDo.Text = "請按 PageDown 或點此按鈕 儲存到裝箱單"
        Text10.Focus()
    End Sub

    Public Sub Pk2orMorePiLoop()
        ' PkBackRec keeps the selected count before Twoto1Qty is zeroed at the end, and is used
        ' later to step Rs1 back over the added rows.
        PkBackRec = Twoto1Qty
        ' The entered values are saved because the loop overwrites the text boxes per row and
        ' needs the originals for the first and last rows.
        OldText10 = Text10.Text : OldText11 = 0
        OldText12 = 0 : OldText13 = Text13.Text : OldText14 = Text14.Text
        OldText15 = Text15.Text : OldText16 = Text16.Text
        LASTPKG = LASTPKG

        ' The requery reloads Rs5, and the index is set again to match NowIndexRs5.
        If NowIndexRs5 = "ITMREC" Then
            Rs5.Requery() : Rs5.Index = "ITMREC"
        Else : Rs5.Requery() : Rs5.Index = "FCTY"
        End If
        Twoto1Trn = 1 ' 一箱出選多項.

        Rs5.MoveFirst() ' 要針對 rs5 來更新, 因為有可以集中出貨再單獨拉再出貨的, 分裝是一項一項出來的.
        Do While Not Rs5.EOF
            ' Only rows marked with * are packed. RECN and the factory are kept so the row can be
            ' found again after the requery below.
            If Rs5.Fields("MEMK").Value = "*" Then
                RECN = Rs5.Fields("ITMREC").Value : ExpTableStru.MFA = Rs5.Fields("FCTY").Value
                ' A marked row with zero BQ18 is not written, but it is still unmarked and still
                ' advances Twoto1Trn.
                If Rs5.Fields("BQ18").Value > 0 Then
                    ' The first row gets the entered carton number and Text16, and rows between
                    ' the first and the last get carton 0 and an empty Text16. OptItem1, OptItem2
                    ' or OptItem3 records which of these roles the row has.
                    If Twoto1Trn = 1 Then
                        Text10.Text = OldText10 : Text16.Text = OldText16 : OptItem1.Checked = True
                    ElseIf Twoto1Trn > 1 And Twoto1Trn < Twoto1Qty Then
                        Text10.Text = 0 : Text16.Text = "" : OptItem2.Checked = True
                    End If
                    ' Text12 carries the row's BQ18 quantity into the carton, and Text11 stays
                    ' zero.
                    Text11.Text = 0 : Text12.Text = Rs5.Fields("BQ18").Value

                    ' Only the last marked row gets the entered weights and volume; earlier rows
                    ' get 0, so the carton's weight is counted once. With 3 items: row 1 has
                    ' the entered carton and zero weights, row 2 has zeros, row 3 has carton 0 with
                    ' the weights.
                    If Twoto1Trn = Twoto1Qty Then
                        Text10.Text = 0 : Text16.Text = "" : Text13.Text = OldText13 : Text14.Text = OldText14
                        Text15.Text = OldText15 : OptItem3.Checked = True
                    Else
                        Text13.Text = 0 : Text14.Text = 0 : Text15.Text = 0
                    End If
                    Pk2orMoreTo1pkg()
                End If
                ' The mark and the quantity columns are cleared so the row is not selected again.
                Rs5.Fields("MEMK").Value = "" : Rs5.Fields("BQ20").Value = 0
                Rs5.Fields("BQ19").Value = 0 : Rs5.Fields("BQ18").Value = 0
                Rs5.Update() : Twoto1Trn += 1

                ' Requery loses the position, so Seek returns to the processed row by ITMREC, or
                ' by factory plus ITMREC under the FCTY index, and MoveNext continues from there.
                If NowIndexRs5 = "ITMREC" Then
                    Rs5.Requery() : Rs5.Index = "ITMREC" : Rs5.Seek(CDbl(RECN))
                Else
                    Rs5.Requery() : Rs5.Index = "FCTY" : Rs5.Seek(New Object() {ExpTableStru.MFA, RECN})
                End If
            End If
            Rs5.MoveNext()
        Loop
        Twoto1Qty = 0

        ' The carton entry fields and the save button are hidden once every marked row is written.
        For Ts As Integer = 0 To 6
            PanelRs1Pk.Controls("Label1" & Ts).Visible = False
            PanelRs1Pk.Controls("Text1" & Ts).Visible = False
        Next
        BtnCfmDo.Visible = False

        ' Rs1 goes to its last row and steps back PkBackRec times. After 3 items it ends three
        ' rows before the last; if it runs past the start, it moves to the first row.
        If PkBackRec > 0 Then
            Rs1.Requery() : Rs1.Index = "ITMREC" : Rs1.MoveLast()
            Do While PkBackRec > 0
                Rs1.MovePrevious()
                PkBackRec = PkBackRec - 1
            Loop
            If Rs1.BOF Then Rs1.MoveFirst()
            ' That row's ITMREC becomes the start of the small Rs1 view before both item lists are
            ' refreshed.
            BgnItemRs1 = Rs1.Fields("ITMREC").Value : NowRs1Size = "SMALL"
            BeginShowRs1 = "N"

            PkItemChoose() : NowRs5Size = "SMALL"
            PiItemShowForPkaddIn()
        End If
    End Sub

End Class
